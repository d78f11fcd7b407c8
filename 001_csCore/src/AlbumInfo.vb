Option Strict On
''' <summary>
''' Album entry as held by the library. Being a structure, it is copied on assignment, so
''' editing a copy taken from a list leaves the stored entry unchanged. A new instance has
''' LibraryVisible and ListVisible False, so the shown-by-default values must be set explicitly.
''' </summary>
Public Structure AlbumInfo
    ''' <summary>
    ''' アルバムタイプ
    ''' </summary>
    Dim Type As AlbumTypeInfo
    ''' <summary>
    ''' アルバム情報名称
    ''' </summary>
    Dim AlbumName As String
    ''' <summary>
    ''' アルバム情報格納ディレクトリ名
    ''' </summary>
    Dim DirectoryName As String
    ''' <summary>
    ''' アルバム数
    ''' </summary>
    Dim Count As Integer
    ''' <summary>
    ''' インポート元ディレクトリ
    ''' </summary>
    Dim SourceFolder As String
    ''' <summary>
    ''' キー写真
    ''' </summary>
    Dim KeyPicture As String
    ''' <summary>
    ''' ライブラリ表示(初期値：表示する)
    ''' </summary>
    Dim LibraryVisible As Boolean
    ''' <summary>
    ''' ビュワーのリスト表示(初期値：表示する)
    ''' </summary>
    Dim ListVisible As Boolean
    ''' <summary>
    ''' アルバム名カナ
    ''' </summary>
    Dim KanaName As String
    ''' <summary>
    ''' アルバムメモ
    ''' </summary>
    Dim Memo As String
    ''' <summary>
    ''' 最終表示ファイル
    ''' </summary>
    Dim LastDispFile As String
    ''' <summary>
    ''' イメージ表示オプション
    ''' </summary>
    Dim ImageViewOption As ImageViewOptionInfo
    ''' <summary>
    ''' ライブラリ表示ファイル数(管理用)
    ''' </summary>
    Dim LibraryFileCount As Integer
    ''' <summary>
    ''' アルバムグループID
    ''' </summary>
    Dim GroupID As String
    ''' <summary>
    ''' 使用言語定義
    ''' </summary>
    Dim UseLCM As Boolean
End Structure
''' <summary>
''' アルバムタイプ
''' </summary>
Public Enum AlbumTypeInfo
    ''' <summary>
    ''' No member is 0, yet 0 is the value of an unset Type.
    ''' </summary>
    Album = 1
    LinkAlbum = 2
End Enum
