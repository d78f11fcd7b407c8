''' <summary>
''' Declares a form type whose body here adds nothing to csCore.Forms.csOpacityForm.
''' </summary>
Public Class ThumbnailForm
    Inherits csCore.Forms.csOpacityForm

End Class
