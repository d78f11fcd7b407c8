' Edits the name, memo and group of the one queue in QueueList whose QueueID matches the QueueID
' property, and offers group names from QueueGroupList. The caller must set all three properties
' before showing the form, because loading fills the group combo and then looks up the queue. The
' edit controls and the close button stay disabled unless that lookup finds the queue. On close,
' the matching list entry is changed in the caller's list and the form returns DialogResult.OK.
' LibraryPath is stored but not read here.
Imports csCore

Public Class QueueOptionForm
    Private c_QueueGroupList As List(Of QueueGroupInfo)
    Private c_QueueList As List(Of QueueInfo)
    Private c_LibraryPath As String
    Private c_QueueID As String

    Public Property QueueGroupList() As List(Of QueueGroupInfo)
        Get
            Return c_QueueGroupList
        End Get
        Set(ByVal Value As List(Of QueueGroupInfo))
            c_QueueGroupList = Value
        End Set
    End Property
    Public Property QueueList() As List(Of QueueInfo)
        Get
            Return c_QueueList
        End Get
        Set(ByVal Value As List(Of QueueInfo))
            c_QueueList = Value
        End Set
    End Property

    Public Property LibraryPath() As String
        Get
            Return c_LibraryPath
        End Get
        Set(ByVal Value As String)
            c_LibraryPath = Value
        End Set
    End Property

    Public Property QueueID() As String
        Get
            Return c_QueueID
        End Get
        Set(ByVal Value As String)
            c_QueueID = Value
        End Set
    End Property


    Private Sub InitForm()

        Dim foo As QueueGroupInfo

        'グループリストを設定
        cobALBUMGROUP_UPD.Items.Clear()
        For Each foo In QueueGroupList
            cobALBUMGROUP_UPD.Items.Add(foo.Name)
        Next
        ' QueueGroupList needs at least one entry, because setting index 0 on an empty combo
        ' raises an exception.
        cobALBUMGROUP_UPD.SelectedIndex = 0

        txtALBUMNAME_UPD.Text = ""
        txtALBUMMEMO_UPD.Text = ""
        txtSEL_ALBUMID.Text = ""

        ' Controls start disabled and DispQueueInfo enables them only when the ID is found, so an
        ' unknown ID leaves nothing to edit or save.
        cobALBUMGROUP_UPD.Enabled = False
        txtALBUMNAME_UPD.Enabled = False
        txtALBUMMEMO_UPD.Enabled = False
        cmdCLOSE.Enabled = False

        Call DispQueueInfo()


        txtALBUMNAME_UPD.Select()
    End Sub


    Private Sub DispQueueInfo()
        Dim queue_inf As QueueInfo

        For Each queue_inf In QueueList
            ' The first queue with a matching ID is shown and the loop stops, so later duplicates
            ' are ignored.
            If queue_inf.QueueID = QueueID Then
                txtALBUMNAME_UPD.Text = queue_inf.QueueName
                txtALBUMMEMO_UPD.Text = queue_inf.Memo

                Dim group_inf As QueueGroupInfo
                For Each group_inf In QueueGroupList
                    If group_inf.ID = queue_inf.GroupID Then
                        ' Sets the combo by group name. If no group matches GroupID, the combo
                        ' keeps index 0 from InitForm.
                        cobALBUMGROUP_UPD.Text = group_inf.Name
                        Exit For
                    End If
                Next

                cobALBUMGROUP_UPD.Enabled = True
                txtALBUMNAME_UPD.Enabled = True
                txtALBUMMEMO_UPD.Enabled = True
                cmdCLOSE.Enabled = True

                Exit For
            End If

        Next

    End Sub


    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub

    Private Sub cmdCLOSE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        ' An empty queue name blocks saving and returns focus to the name box.
        If Len(txtALBUMNAME_UPD.Text) = 0 Then
            MsgBox("キュー名を指定してください")
            txtALBUMNAME_UPD.Select()
            Exit Sub
        End If

        Dim i As Integer
        Dim q_info As QueueInfo
        '変更実施
        For i = 0 To QueueList.Count - 1
            q_info = QueueList(i)
            ' Uses the same first-match rule as DispQueueInfo, so the entry that was shown is the
            ' one that gets updated.
            If q_info.QueueID = QueueID Then
                q_info.QueueName = txtALBUMNAME_UPD.Text
                q_info.Memo = txtALBUMMEMO_UPD.Text

                Dim group_inf As QueueGroupInfo
                For Each group_inf In QueueGroupList
                    ' The group is matched back by display name, so the first group with that name
                    ' supplies the ID. If no name matches, GroupID keeps its old value.
                    If group_inf.Name = cobALBUMGROUP_UPD.Text Then
                        q_info.GroupID = group_inf.ID
                        Exit For
                    End If
                Next

                ' Writing q_info back at index i keeps the list entry updated whether QueueInfo is
                ' a class or a structure.
                QueueList(i) = q_info

                Exit For
            End If

        Next

        ' OK tells the caller that QueueList may now hold changed values.
        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub

End Class
