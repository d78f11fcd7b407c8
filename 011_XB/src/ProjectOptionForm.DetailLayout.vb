Option Strict On
Option Explicit On
Imports csCore
Imports csCore.Lib
Imports csCore.Lib.Images
Imports csCore.Lib.TreeList
Partial Public Class ProjectOptionForm
    Inherits csCore.Forms.csDialogBaseForm

#Region "Windows Form デザイナーで生成されたコード "
#End Region
End Class
