Option Strict On
''' <summary>
''' LibraryVisible and ListVisible are False in a new instance despite the shown-by-default
''' notes; Count is 0 and ID Nothing until set.
''' </summary>
Public Structure KeywordInfo
    ''' <summary>
    ''' キーワード
    ''' </summary>
    Dim Value As String
    ''' <summary>
    ''' キーワードごとの件数
    ''' </summary>
    Dim Count As Integer
    ''' <summary>
    ''' キーワードID
    ''' </summary>
    Dim ID As String
    ''' <summary>
    ''' キー写真
    ''' </summary>
    Dim KeyPicture As String
    ''' <summary>
    ''' キーワードライブラリ表示(初期値：表示する)
    ''' </summary>
    Dim LibraryVisible As Boolean
    ''' <summary>
    ''' キーワードビュワーのリスト表示(初期値：表示する)
    ''' </summary>
    Dim ListVisible As Boolean
    ''' <summary>
    ''' 最終表示ファイル
    ''' </summary>
    Dim LastDispFile As String
End Structure
