''' <summary>
''' Empty form that only runs the designer's InitializeComponent when created.
''' </summary>
Public Class HistoryForm

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
