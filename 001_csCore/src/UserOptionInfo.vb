' Groups one user's option set: a master Use flag, an optional sort order, key picture settings,
' hidden-file search, and settings for the view board, PCL and IMV areas. Colors and option
' choices are kept as strings and amounts as Integers, so their format is fixed by the code that
' reads and writes them. As a Structure, a new value starts with every flag False, every number 0
' and every string Nothing.
Option Strict On
Public Structure UserOptionInfo
    ''' <summary>
    ''' ユーザーオプション設定使用
    ''' </summary>
    Dim Use As Boolean
    ''' <summary>
    ''' Sort順使用
    ''' </summary>
    Dim UserSort As Boolean
    ''' <summary>
    ''' Sort順
    ''' </summary>
    Dim SortInfo As SortInfo
    ''' <summary>
    ''' キー写真変更を実施するか
    ''' </summary>
    Dim UseKeyPicture As Boolean
    ''' <summary>
    ''' キー写真ディレクトリ
    ''' </summary>
    Dim KeyPicturePath As String
    ''' <summary>
    ''' ファイル検索時、隠し属性のファイルを検索対象にtry9
    ''' </summary>
    Dim HiddenFileDisp As Boolean
    ''' <summary>
    ''' 対象フォルダとかをすべて合わせてシャッフル
    ''' </summary>
    Dim UserViewBoard As Boolean
    Dim ViewBoardOption As String
    Dim ViewBoardOption1BackColor As String
    Dim ViewBoardOption2BackColor1 As String
    Dim ViewBoardOption2BackColor2 As String

    Dim ViewBoardOption2Cource As String

    Dim ViewBoardOption3FilePath As String

    Dim ViewBoardOption4FolderPath As String
    Dim ViewBoardOption4Random As Boolean
    ''' <summary>
    ''' Integer refresh time; this structure checks neither its unit nor a zero or negative value.
    ''' </summary>
    Dim ViewBoardOption4RefreshTime As Integer


    ''' <summary>
    ''' One overall padding kept beside the four per-side values below; the structure does not keep
    ''' them in step.
    ''' </summary>
    Dim ViewBoardPadding As Integer

    Dim ViewBoardPaddingTop As Integer

    Dim ViewBoardPaddingBottom As Integer

    Dim ViewBoardPaddingLeft As Integer

    Dim ViewBoardPaddingRight As Integer

    Dim UserPCL As Boolean

    ''' <summary>
    ''' Reuses pvViewCource, so only 1, 2 and 5 are named; the default 0 is none of them.
    ''' </summary>
    Dim PCLViewBoardPaintCourseOption As pvViewCource

    Dim PCLViewBoardDispTimingOption As String

    Dim PCLViewBoardImageSourceOption As String

    Dim PCLSize As Integer

    Dim PCLPadding As Integer

    Dim PCLPaddingTop As Integer

    Dim PCLPaddingBottom As Integer

    Dim PCLPaddingLeft As Integer

    Dim PCLPaddingRight As Integer

    Dim PCLMargin As Integer

    Dim PCLBackColorOption As String

    Dim PCLBackColorOption2BackColor As String

    Dim PCLBackColorOption2Opacity As Boolean

    ''' <summary>
    ''' The Boolean above switches opacity on; this Integer holds the amount, with no range enforced
    ''' here.
    ''' </summary>
    Dim PCLBackColorOption2OpacityValue As Integer

    Dim PCLBorderColorOption As String

    Dim PCLBorderColorOption2BackColor As String

    Dim PCLSelectBackColorOption As String

    Dim PCLSelectBackColorOption2BackColor As String

    Dim PCLHighLightColorOption As String

    Dim PCLHighLightColorOption2Color As String

    Dim PCLImageBorderColorOption As String

    Dim PCLImageBorderColorOption2BackColor As String

    Dim ViewImageDispOption As String

    Dim IMVBackColorOption As String

    Dim IMVBackColorOption2BackColor As String

    Dim IMVBackColorOption2Opacity As Boolean

    Dim IMVBackColorOption2OpacityValue As Integer

End Structure
