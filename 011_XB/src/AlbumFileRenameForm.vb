''' <summary>
''' Dialog that shows an album's name and file count, asks for a new base file name and a digit
''' width, and hands both back through NewFileName and NewFileKeta when closed with OK; the caller
''' must set AlbumName and AlbumFileCount before showing it, because Load reads them.
''' </summary>
Public Class AlbumFileRenameForm

    ''' <summary>画面に設定するアルバムID</summary>
    Public Property AlbumID As String

    ''' <summary>画面に設定するアルバム名</summary>
    Public Property AlbumName As String

    ''' <summary>画面に設定するアルバムの所有ファイル数</summary>
    Public Property AlbumFileCount As Integer

    ''' <summary>
    ''' Set only when the dialog closes with OK, so read it after checking the dialog result.
    ''' </summary>
    Public Property NewFileName As String
    Public Property NewFileKeta As Integer

#Region "ボタンクリック"

    Private Sub cmdEXEC_Click(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles cmdEXEC.Click
        ' An empty name is rejected before the character check; the dialog stays open with focus
        ' back in the text box.
        If Len(Me.txtNEWFILENAME.Text) = 0 Then
            MsgBox("新ファイル名を入力してください")
            Me.txtNEWFILENAME.Select()
            Exit Sub
        End If
        If csCore.CoreModules.IsValidFileName(Me.txtNEWFILENAME.Text) = False Then
            MsgBox("新ファイル名に指定出来ない文字が含まれています")
            Me.txtNEWFILENAME.Select()
            Exit Sub
        End If

        Me.NewFileName = Me.txtNEWFILENAME.Text
        Me.NewFileKeta = CInt(Me.nudNEWFILEKETA.Value)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    Private Sub Form_Load(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lblALBUMNAME.Text = Me.AlbumName
        Me.lblFILECNT.Text = Format(AlbumFileCount, "#,##0")
        Me.txtNEWFILENAME.Text = ""
        ' The default and minimum width are the digit count of AlbumFileCount, so 1234 files gives
        ' 4 and every file number fits.
        Me.nudNEWFILEKETA.Value = CDec(Len(CStr(AlbumFileCount)))
        Me.nudNEWFILEKETA.Minimum = CDec(Len(CStr(AlbumFileCount)))
        ' Ten is the most digits a positive Integer count can have.
        Me.nudNEWFILEKETA.Maximum = 10

        Me.txtNEWFILENAME.Select()
    End Sub
End Class
