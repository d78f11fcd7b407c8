Imports csCore.PRTLib

Public Class PrintTests
    <Fact>
    Public Sub MarginSettingFormHandsBackTheMarginsItWasGiven()
        Using f As New MarginSettingForm With {.MarginTop = 10, .MarginLeft = 20, .MarginRight = 30, .MarginBottom = 40}
            f.Show()
            f.nudMARGIN_RIGHT.Value = 25
            f.cmdOK.PerformClick()
            Assert.Equal({10, 20, 25, 40}, {f.MarginTop, f.MarginLeft, f.MarginRight, f.MarginBottom})
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
    End Sub
End Class
