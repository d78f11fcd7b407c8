Option Strict On
''' <summary>
''' アルバム固有のイメージビューオプション
''' </summary>
Public Structure ImageViewOptionInfo
    ''' <summary>
    ''' 表示モード
    ''' </summary>
    Dim ViewMode As pvViewMode
    ''' <summary>
    ''' 表示スタイル
    ''' </summary>
    Dim ViewStyle As pvViewStyle
    ''' <summary>
    ''' スクロールモード
    ''' </summary>
    Dim ViewScrollMode As pvViewScrollMode
    ''' 順番
    Dim ViewCource As pvViewCource
    ''' <summary>
    ''' サムネイル表示
    ''' </summary>
    Dim ViewThumbnailDisp As Boolean
    ''' <summary>
    ''' サムネイル表示位置
    ''' </summary>
    Dim ViewThumbnailPosition As pvThumbnailPosition
    ''' <summary>
    ''' しおり表示
    ''' </summary>
    Dim ViewBookmarkDisp As Boolean
End Structure
