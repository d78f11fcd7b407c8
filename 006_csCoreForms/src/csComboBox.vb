' ComboBox that ignores the mouse wheel and the Up and Down keys so the selection cannot change by
' accident, opens or closes its list with Ctrl+Space, and keeps a lone space from becoming its
' text.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
''' <summary>
''' マウスホイールとスペースキーを無効化コンボボックス
''' </summary>
''' <remarks></remarks>
Public Class csComboBox
    Inherits System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Windows WM_MOUSEWHEEL message; WndProc drops it instead of passing it to the base class.
    ''' </summary>
    Private Const WM_MOUSEWHEEL As Integer = 522

    ''' <summary>
    ''' Messageの処理対応
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim c_message As Integer = m.Msg
        Select Case c_message
            Case WM_MOUSEWHEEL
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub


    ''' <summary>
    ''' コンボボックスのキー操作可否
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub csComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Up Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.Down Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        ' Ctrl+Space toggles the list; when the text is empty the plain-Space check below also
        ' matches, which only sets the same flags again.
        If e.Control AndAlso e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            If DroppedDown Then
                DroppedDown = False
            Else
                DroppedDown = True
            End If
        End If

        If e.KeyCode = Keys.Space AndAlso Len(Me.Text) = 0 Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If

        ' ProcessKey is the code reported while an IME handles the keystroke; it is blocked only
        ' while the box is empty.
        If e.KeyCode = Keys.ProcessKey AndAlso Len(Me.Text) = 0 Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' コンボボックスのスペースの入力は無効にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub csComboBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Space Then
            ' Catches a single half-width or full-width space that still got through, for example
            ' via an IME, and clears it.
            If Me.Text = " " OrElse Me.Text = "　" Then
                Me.Text = ""
            End If
        End If
    End Sub

End Class
