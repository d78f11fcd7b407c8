' Declares a picture view tool field, with events, on this partial form class.
Partial Public Class XB
    Inherits csCore.Forms.csXBForm
    ''' <summary>
    ''' WithEvents moves any Handles-based handlers to the new object whenever this field is
    ''' reassigned.
    ''' </summary>
    Public WithEvents pvtMAIN As csView.PictureViewTool
End Class
