' Declares the ProcessForm class, whose Button2 click handler has an empty body, so the click runs
' no code of its own.
Option Explicit On
Option Strict On

Imports csCore.Forms

Public Class ProcessForm

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub
End Class
