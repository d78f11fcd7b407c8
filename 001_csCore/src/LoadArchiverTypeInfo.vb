''' <summary>
''' 画像ローダー定義　展開用
''' </summary>
Public Structure LoadArchiverTypeInfo
    ''' <summary>
    ''' 中での名称
    ''' </summary>
    Dim Name As String
    ''' <summary>
    ''' 拡張子
    ''' </summary>
    Dim Extension As String
    ''' <summary>
    ''' 使用フラグ
    ''' </summary>
    Dim Use As Boolean
    ''' <summary>
    ''' 使用モジュール
    ''' </summary>
    Dim LoadType As LoadArchiverLoadTypeInfo
    ''' <summary>
    ''' 使用モジュールパス(LoadTypeがDLLの場合指定)
    ''' </summary>
    Dim Path As String
End Structure
