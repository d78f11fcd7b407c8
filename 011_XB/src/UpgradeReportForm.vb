''' <summary>
''' Shows change notes in a dialog. MSG is write-only and merely stored until the Load handler
''' copies it into txtMSG, so it must be assigned before the form is shown. Load also puts the caret
''' at the start with nothing selected and gives focus to the Close button, which closes the form.
''' </summary>
Public Class UpgradeReportForm
    Inherits csCore.Forms.csDialogBaseForm
    Public WriteOnly Property MSG() As String
        Set(ByVal value As String)
            c_MSG = value
        End Set
    End Property
    Private c_MSG As String
    '============================================================================
    ''' <summary>
    ''' フォームの初期化をします
    ''' </summary>
    Private Sub InitForm()
        Me.txtMSG.Text = c_MSG
        Me.ActiveControl = Me.txtMSG
        Me.txtMSG.SelectionStart = 0
        Me.txtMSG.SelectionLength = 0

        cmdCLOSE.Select()
    End Sub

    '============================================================================
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitForm()
    End Sub
    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        Me.Close()
    End Sub

End Class
