' A modal editor for a single album's name, kana name, memo, LCM flag and group. The caller sets
' the four properties before showing the form. On load, the group combo is filled, and the
' controls are enabled only if an album whose DirectoryName equals AlbumID is found. On OK, the
' edits are written back into AlbumList, and the form returns DialogResult.OK. A preview box
' paints that album's key picture thumbnail unless previews are switched off.
Imports csCore.ImageModules
Imports csCore.DrawingModules
Imports csCore
Public Class AlbumOptionForm
    Private ItemSorter As AlbumListViewItemSorter
    Private c_AlbumGroupList As List(Of AlbumGroupInfo)
    Private c_AlbumList As List(Of AlbumInfo)
    Private c_LibraryPath As String
    Private c_AlbumID As String

    Public Property AlbumGroupList() As List(Of AlbumGroupInfo)
        Get
            Return c_AlbumGroupList
        End Get
        Set(ByVal value As List(Of AlbumGroupInfo))
            c_AlbumGroupList = value
        End Set
    End Property
    Public Property AlbumList() As List(Of AlbumInfo)
        Get
            Return c_AlbumList
        End Get
        Set(ByVal value As List(Of AlbumInfo))
            c_AlbumList = value
        End Set
    End Property
    Public Property LibraryPath() As String
        Get
            Return c_LibraryPath
        End Get
        Set(ByVal value As String)
            c_LibraryPath = value
        End Set
    End Property
    Public Property AlbumID() As String
        Get
            Return c_AlbumID
        End Get
        Set(ByVal value As String)
            c_AlbumID = value
        End Set
    End Property


    ''' <summary>
    ''' Needs AlbumGroupList to hold at least one group, because setting SelectedIndex to 0 on an
    ''' empty combo throws.
    ''' </summary>
    Private Sub InitForm()
        'グループ一覧のセットアップをする
        cobALBUMGROUP_UPD.Items.Clear()
        For Each ag_info As AlbumGroupInfo In AlbumGroupList
            cobALBUMGROUP_UPD.Items.Add(ag_info.Name)
        Next
        cobALBUMGROUP_UPD.SelectedIndex = 0

        txtALBUMNAME_UPD.Text = ""
        txtALBUMKANA_UPD.Text = ""
        txtALBUMMEMO_UPD.Text = ""
        chkUSELCM.Checked = False
        txtSEL_ALBUMID.Text = ""

        '全てのコントロールを無効にする
        cobALBUMGROUP_UPD.Enabled = False
        txtALBUMNAME_UPD.Enabled = False
        txtALBUMKANA_UPD.Enabled = False
        txtALBUMMEMO_UPD.Enabled = False
        chkUSELCM.Enabled = False
        cmdCLOSE.Enabled = False

        DispAlbumInfo()
        txtALBUMNAME_UPD.Select()
    End Sub
    ''' <summary>
    ''' Only the first album whose DirectoryName matches AlbumID is shown. If no group has that
    ''' album's GroupID, the combo keeps the first group from InitForm.
    ''' </summary>
    Private Sub DispAlbumInfo()
        For Each al_info As AlbumInfo In AlbumList
            If al_info.DirectoryName = AlbumID Then
                txtALBUMNAME_UPD.Text = al_info.AlbumName
                txtALBUMKANA_UPD.Text = al_info.KanaName
                txtALBUMMEMO_UPD.Text = al_info.Memo
                chkUSELCM.Checked = al_info.UseLCM
                For Each ag_info As AlbumGroupInfo In AlbumGroupList
                    If ag_info.ID = al_info.GroupID Then
                        cobALBUMGROUP_UPD.Text = ag_info.Name
                        Exit For
                    End If
                Next
                cobALBUMGROUP_UPD.Enabled = True
                txtALBUMNAME_UPD.Enabled = True
                txtALBUMKANA_UPD.Enabled = True
                txtALBUMMEMO_UPD.Enabled = True
                chkUSELCM.Enabled = True
                cmdCLOSE.Enabled = True
                Exit For
            End If
        Next
    End Sub
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub


    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click

        '入力チェック
        If Len(txtALBUMNAME_UPD.Text) = 0 Then
            MsgBox("アルバム名を指定してください")
            txtALBUMNAME_UPD.Select()
            Exit Sub
        End If

        Dim i As Integer
        For i = 0 To AlbumList.Count - 1
            Dim al_info As AlbumInfo = AlbumList(i)
            If al_info.DirectoryName = AlbumID Then
                al_info.AlbumName = txtALBUMNAME_UPD.Text
                al_info.KanaName = txtALBUMKANA_UPD.Text
                al_info.Memo = txtALBUMMEMO_UPD.Text
                al_info.UseLCM = chkUSELCM.Checked
                ' Groups are matched by display name, so with duplicate names the first one wins.
                ' If nothing matches, GroupID is left unchanged.
                For Each ag_info As AlbumGroupInfo In AlbumGroupList
                    If ag_info.Name = cobALBUMGROUP_UPD.Text Then
                        al_info.GroupID = ag_info.ID
                        Exit For
                    End If
                Next
                'クラス内容書き換え
                AlbumList(i) = al_info
                Exit For
            End If
        Next

        ' Setting OK lets the caller tell a save apart from closing the window.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub picPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPreview.Paint
        e.Graphics.Clear(BackColor)
        If chkNoPreview.Checked = True Then Exit Sub
        Dim cRect As New Rectangle(0, 0, picPreview.ClientSize.Width - 1, picPreview.ClientSize.Height - 1)
        Try
            For Each al_info As AlbumInfo In AlbumList
                If al_info.DirectoryName = AlbumID Then
                    'キーピクチャのサムネイル
                    Dim fname As String = LibraryPath & "/" & al_info.DirectoryName & "/" & al_info.KeyPicture
                    ' Every occurrence of "library" in the path is replaced. For example,
                    ' "D:/library/A01/k.jpg" becomes "D:/thumb/A01/k.jpg".
                    fname = Replace(fname, "library", "thumb")
                    ' A missing thumbnail leaves the box cleared to the back colour.
                    If System.IO.File.Exists(fname) = False Then Exit For
                    Using bm As New Bitmap(fname)
                        Dim sz As Size = GetResize(picPreview.Size, bm.Size, True)
                        ' The image is first redrawn at the computed size, and then that copy is
                        ' placed within cRect.
                        Using bm2 As New Bitmap(sz.Width, sz.Height)
                            Using g As Graphics = Graphics.FromImage(bm2)
                                g.DrawImage(bm, 0, 0, sz.Width, sz.Height)
                            End Using
                            e.Graphics.DrawImage(bm2, GetPaintRectangleForCenter(cRect, sz))
                        End Using
                    End Using

                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub chkNoPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoPreview.Click
        ' Refresh forces an immediate repaint, so toggling the check box shows or clears the
        ' preview at once.
        picPreview.Refresh()
    End Sub

    Private Sub mnuFILE_END_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closes without setting DialogResult, so no edits are written back.
        Me.Close()
    End Sub
End Class
