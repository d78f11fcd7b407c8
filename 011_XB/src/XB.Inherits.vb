Imports csCore.Forms

Partial Public Class XB
    Inherits csCore.Forms.csXBForm

End Class
