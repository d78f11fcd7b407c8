' Shows a dialog for marking tags to exclude. On load it fills TagRemoveList from
' CurrentTagRemovePath together with BmpList, and lists each tag with a 除外 marker when its Remove
' flag is set. Clicking the second column toggles that marker and copies the new state into the
' matching TagRemoveInfo. OK writes TagRemoveList back to CurrentTagRemovePath, while Cancel
' closes without writing, so toggles are then not saved.
Imports System.Windows.Forms
Imports csCore

Public Class NetDanbooruTagRemoveForm
    Inherits csCore.Forms.csDialogBaseForm

#Region "crObject"
    ''' <summary>
    ''' Loaded in ListViewSet and saved by cmdOK_Click; list view rows follow it one-to-one, in
    ''' order.
    ''' </summary>
    Private TagRemoveList As List(Of TagRemoveInfo)
#End Region
#Region "Property"
    Public Property BmpList As List(Of BitmapInfo)
    Public Property TagList As List(Of TagInfo)
    Public Property CurrentTagRemovePath As String
#End Region
#Region "Function"
    Private Sub InitForm()
        Me.ListViewSet()
    End Sub
    Private Sub ListViewSet()
        ' CurrentTagRemovePath and BmpList must be set before Load fires, as both feed this load.
        ProjectEdit.LoadTagRemoveListInfoWithBmpList(Me.CurrentTagRemovePath, Me.TagRemoveList, Me.BmpList)
        Me.lsvTAGSETS.Items.Clear()
        For Each tagRemove As TagRemoveInfo In Me.TagRemoveList
            Dim lvi As New ListViewItem(tagRemove.TagName)
            If tagRemove.Remove Then
                lvi.SubItems.Add("除外")
            Else
                lvi.SubItems.Add("")
            End If
            Me.lsvTAGSETS.Items.Add(lvi)
        Next
    End Sub
#End Region
#Region "Form関連"
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.InitForm()
    End Sub
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Call ProjectEdit.WriteTagRemoveListInfo(Me.CurrentTagRemovePath, Me.TagRemoveList)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCANCEL_Click(sender As Object, e As EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
#Region "ListView"
    Private Sub lsvTAGSETS_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lsvTAGSETS.MouseClick
        Dim lvi As ListViewItem = Me.lsvTAGSETS.GetItemAt(e.X, e.Y)
        If IsNothing(lvi) Then
            Exit Sub
        End If
        Dim lsi As ListViewItem.ListViewSubItem = lvi.GetSubItemAt(e.X, e.Y)
        If IsNothing(lsi) Then
            Exit Sub
        End If
        ' Only index 1, the marker column, reacts; clicks on the tag name at index 0 do nothing.
        Dim n As Integer = lvi.SubItems.IndexOf(lsi)
        Select Case n
            Case 1
                If lvi.SubItems(1).Text = "除外" Then
                    lvi.SubItems(1).Text = ""
                Else
                    lvi.SubItems(1).Text = "除外"
                End If
                If Me.TagRemoveList.Count <> 0 Then
                    Dim tagRemove As TagRemoveInfo
                    Dim i As Integer
                    For i = 0 To Me.TagRemoveList.Count - 1
                        tagRemove = Me.TagRemoveList(i)
                        ' Matches by tag name and stops at the first hit, so with duplicate names
                        ' only the first entry changes.
                        If lvi.Text = tagRemove.TagName Then
                            If lvi.SubItems(1).Text = "除外" Then
                                tagRemove.Remove = True
                            Else
                                tagRemove.Remove = False
                            End If
                            ' Stores the copy back so the flag change holds even if TagRemoveInfo
                            ' is a value type.
                            Me.TagRemoveList(i) = tagRemove
                            Exit For
                        End If
                    Next
                End If
        End Select
    End Sub
#End Region
End Class
