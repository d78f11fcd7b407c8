Imports csCore.Forms
Imports csView
Imports quasaTro
Imports csCore
Imports csCore.Lib
Imports csCore.Lib.ShareData
Imports csEdit

Imports csCore.Lib.PRTAbility


Imports XB.Subroutines
Imports XB.ShareData
Imports XB.Window
Imports XB.SlideShow
Partial Public Class XB
    Inherits csCore.Forms.csXBForm
#Region "画面コントロール"
#End Region

End Class
