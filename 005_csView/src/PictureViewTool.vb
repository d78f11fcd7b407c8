''' <summary>
''' 画像ビューワー コントロールバー
''' </summary>
Public Class PictureViewTool

End Class
