''' <summary>
''' A modal option dialog that previews the album and file names an imported ZIP will get, and lets
''' the user switch the album preview between ZipFileName and PreviewAlbumName with a checkbox. The
''' caller must set all three name properties before showing the form, because InitForm copies them
''' into the labels only once, on Load. Afterwards the caller reads DialogResult and
''' isUseFolderName.
''' </summary>
Public Class ZIPImportOption

#Region "プロパティ"

    Private c_ZipFileName As String
    Public Property ZipFileName() As String
        Get
            Return c_ZipFileName
        End Get
        Set(ByVal value As String)
            c_ZipFileName = value
        End Set
    End Property

    Private c_PreviewAlbumName As String

    Public Property PreviewAlbumName() As String
        Get
            Return c_PreviewAlbumName
        End Get
        Set(ByVal value As String)
            c_PreviewAlbumName = value
        End Set
    End Property

    Private c_PreviewFileName As String

    Public Property PreviewFileName() As String
        Get
            Return c_PreviewFileName
        End Get
        Set(ByVal value As String)
            c_PreviewFileName = value
        End Set
    End Property

    Public ReadOnly Property isUseFolderName() As Boolean
        Get
            Return chkUSE_FOLDERNAME.Checked
        End Get
    End Property

#End Region

#Region "フォームメソッド"

    Private Sub InitForm()
        ' Resetting the checkbox to False raises no CheckedChanged if it was already False, so the
        ' next line sets the album label to ZipFileName itself.
        chkUSE_FOLDERNAME.Checked = False
        Me.lblPreviewAlbumName.Text = ZipFileName
        ' Len returns 0 for both Nothing and an empty string, so either case locks the checkbox
        ' unchecked and the label stays on ZipFileName.
        If Len(PreviewAlbumName) = 0 Then
            chkUSE_FOLDERNAME.Enabled = False '存在しなければ選択不可
        End If
        lblPreviewFileName.Text = PreviewFileName
    End Sub

#End Region

#Region "フォームイベント"

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEXEC.Click
        ' Only this button sets OK, so the caller can tell a confirmation from any other way of
        ' closing.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        ' DialogResult is not set to OK here, so a caller checking for OK treats this as a cancel.
        Me.Close()
    End Sub

    Private Sub chkUSE_FOLDERNAME_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUSE_FOLDERNAME.CheckedChanged
        If chkUSE_FOLDERNAME.Checked = True Then
            lblPreviewAlbumName.Text = PreviewAlbumName
        Else
            Me.lblPreviewAlbumName.Text = ZipFileName
        End If
    End Sub

#End Region
End Class
