''' <summary>
''' 画像ローダー定義
''' </summary>
Public Structure ManagedImageTypeInfo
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
    ''' Animate is False until set and separate from Use. In the Path note below, the DLL case
    ''' is LoadType SusieDLL.
    ''' </summary>
    Dim Animate As Boolean
    ''' <summary>
    ''' 使用モジュール
    ''' </summary>
    Dim LoadType As ManagedImageLoadTypeInfo
    ''' <summary>
    ''' 使用モジュールパス(LoadTypeがDLLの場合指定)
    ''' </summary>
    Dim Path As String
End Structure
