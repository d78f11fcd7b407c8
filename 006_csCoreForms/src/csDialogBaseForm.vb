' Base form for dialogs that lets Escape close the dialog with Cancel unless a subclass has set
' Processing to True.
Imports System.Windows.Forms
''' <summary>
''' ダイアログ用基本フォーム
''' </summary>
''' <remarks></remarks>
Public Class csDialogBaseForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 処理中かどうか
    ''' </summary>
    ''' <remarks></remarks>
    Private c_Processing As Boolean
    Public Property Processing() As Boolean
        Get
            Return c_Processing
        End Get
        Set(ByVal value As Boolean)
            c_Processing = value
        End Set
    End Property

    Public Sub New()
        ' KeyPreview lets the form see Escape before the focused control, so it works from any
        ' field.
        KeyPreview = True
        Processing = False
    End Sub

    ''' <summary>
    ''' ESCキーで抜けることが出来るように設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub csDialogBaseForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' While Processing is True, Escape is ignored and the dialog stays open.
        If Not Processing AndAlso e.KeyCode = Keys.Escape Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

End Class
