' Shows two option words read from the settings file at CurrentSettingPath and writes both back
' only when the create button confirms; cancel closes with nothing saved. CurrentSettingPath must
' be set before the form loads, because Load reads it straight away.
Option Explicit On

Public Class NetDanbooruSearchOptionForm

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.txtOptionWord1.Text = csCore.CatalogModules.ReadConfig(CurrentSettingPath, "Option Word 1")
        Me.txtOptionWord2.Text = csCore.CatalogModules.ReadConfig(CurrentSettingPath, "Option Word 2")

    End Sub

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus forward through tab-stop controls, nested ones included, and wraps
            ' back to the start after the last one.
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmdCREATE_Click(sender As Object, e As EventArgs) Handles cmdCREATE.Click

        Me.DialogResult = DialogResult.OK

        ' Saving happens only here, so values typed and then cancelled never reach the settings
        ' file.
        csCore.CatalogModules.WriteConfig(CurrentSettingPath, "Option Word 1", Me.txtOptionWord1.Text)
        csCore.CatalogModules.WriteConfig(CurrentSettingPath, "Option Word 2", Me.txtOptionWord2.Text)

        Me.Close()

    End Sub

    Private Sub cmdCANCEL_Click(sender As Object, e As EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Property CurrentSettingPath As String

End Class
