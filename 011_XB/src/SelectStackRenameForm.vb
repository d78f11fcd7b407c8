''' <summary>
''' Dialog for renaming five selection stacks, whose names are stored in the project configuration
''' under the keys SelectStackName1 to SelectStackName5. ProjectPath must be set before the form is
''' shown, because the Load handler uses it to read the current names into the text boxes. The reset
''' buttons only change the text boxes. The stored names change only when OK passes validation and
''' writes all five back. Cancel and the window's close both leave the stored names as they were.
''' </summary>
Public Class SelectStackRenameForm
    Inherits csCore.Forms.csDialogBaseForm
    Private c_ProjectPath As String

    Public Property ProjectPath() As String
        Get
            Return c_ProjectPath
        End Get
        Set(ByVal value As String)
            c_ProjectPath = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the same five keys that cmdOK_Click writes, so a key renamed on one side breaks the
    ''' round trip.
    ''' </summary>
    Private Sub InitForm()
        Me.txtSTACK_NAME_1.Text = csCore.CatalogModules.ReadConfig(ProjectPath, "SelectStackName1")
        Me.txtSTACK_NAME_2.Text = csCore.CatalogModules.ReadConfig(ProjectPath, "SelectStackName2")
        Me.txtSTACK_NAME_3.Text = csCore.CatalogModules.ReadConfig(ProjectPath, "SelectStackName3")
        Me.txtSTACK_NAME_4.Text = csCore.CatalogModules.ReadConfig(ProjectPath, "SelectStackName4")
        Me.txtSTACK_NAME_5.Text = csCore.CatalogModules.ReadConfig(ProjectPath, "SelectStackName5")
        txtSTACK_NAME_1.Select()
    End Sub
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The boxes are checked in order 1 to 5, and the first empty one stops the click. For
        ' example, if boxes 2 and 4 are empty, only box 2 is reported and focused. Text made only
        ' of spaces passes these checks.
        If Len(Me.txtSTACK_NAME_1.Text) = 0 Then
            MsgBox("選択スタック名1を指定してください")
            txtSTACK_NAME_1.Select()
            Exit Sub
        End If
        If Len(Me.txtSTACK_NAME_2.Text) = 0 Then
            MsgBox("選択スタック名2を指定してください")
            txtSTACK_NAME_2.Select()
            Exit Sub
        End If
        If Len(Me.txtSTACK_NAME_3.Text) = 0 Then
            MsgBox("選択スタック名3を指定してください")
            txtSTACK_NAME_3.Select()
            Exit Sub
        End If
        If Len(Me.txtSTACK_NAME_4.Text) = 0 Then
            MsgBox("選択スタック名4を指定してください")
            txtSTACK_NAME_4.Select()
            Exit Sub
        End If
        If Len(Me.txtSTACK_NAME_5.Text) = 0 Then
            MsgBox("選択スタック名5を指定してください")
            txtSTACK_NAME_5.Select()
            Exit Sub
        End If

        ' These writes run only after all five boxes are non-empty.
        csCore.CatalogModules.WriteConfig(ProjectPath, "SelectStackName1", Me.txtSTACK_NAME_1.Text)
        csCore.CatalogModules.WriteConfig(ProjectPath, "SelectStackName2", Me.txtSTACK_NAME_2.Text)
        csCore.CatalogModules.WriteConfig(ProjectPath, "SelectStackName3", Me.txtSTACK_NAME_3.Text)
        csCore.CatalogModules.WriteConfig(ProjectPath, "SelectStackName4", Me.txtSTACK_NAME_4.Text)
        csCore.CatalogModules.WriteConfig(ProjectPath, "SelectStackName5", Me.txtSTACK_NAME_5.Text)

        ' Setting OK tells a ShowDialog caller that new names were saved.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The default label is not stored until OK is clicked.
    ''' </summary>
    Private Sub cmdSTACK_RESET_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSTACK_RESET_1.Click
        Me.txtSTACK_NAME_1.Text = "選択スタック1"
    End Sub

    Private Sub cmdSTACK_RESET_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSTACK_RESET_2.Click
        Me.txtSTACK_NAME_2.Text = "選択スタック2"
    End Sub

    Private Sub cmdSTACK_RESET_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSTACK_RESET_3.Click
        Me.txtSTACK_NAME_3.Text = "選択スタック3"
    End Sub

    Private Sub cmdSTACK_RESET_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSTACK_RESET_4.Click
        Me.txtSTACK_NAME_4.Text = "選択スタック4"
    End Sub

    Private Sub cmdSTACK_RESET_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSTACK_RESET_5.Click
        Me.txtSTACK_NAME_5.Text = "選択スタック5"
    End Sub
End Class
