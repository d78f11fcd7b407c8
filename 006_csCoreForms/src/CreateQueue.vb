' Dialog that collects a queue name. Enter in the text box presses cmdCREATE, which accepts only a
' non-empty name, stores it in QueueName and closes with OK, while cmdCANCEL closes with Cancel.
' Escape handling and key preview come from csDialogBaseForm.
Imports System
Imports System.Windows.Forms
Public Class CreateQueue
    Inherits Forms.csDialogBaseForm


    Private c_QueueName As String

    Public Property QueueName() As String
        Get
            Return c_QueueName
        End Get
        Set(ByVal value As String)
            c_QueueName = value
        End Set
    End Property

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Because the base form turns on KeyPreview, this runs before the text box's own KeyDown for
    ''' the same Enter press, moving focus backward through tab stops with wrapping.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(DirectCast(sender, Control), False, True, True, True)
        End If
    End Sub

    Private Sub cmdCREATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCREATE.Click
        If Len(txtQueueName.Text) = 0 Then
            MsgBox("キュー名を指定して下さい")
            txtQueueName.Select()
            Exit Sub
        End If
        ' QueueName is set only on this path, so after Cancel it keeps its previous value.
        QueueName = txtQueueName.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtQueueName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQueueName.KeyDown
        If e.KeyCode = Keys.Enter Then cmdCREATE.PerformClick()
    End Sub
End Class
