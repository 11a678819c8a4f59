''' <summary>
''' With firstRun False and no unit plugged in, Form1 keeps searching.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub SearchesWhileNoUnitIsAttached()
        SetFirstRun(False)
        Using form As New AisAlarm.Form1()
            form.Show()
            ' The condition is never true, so this only pumps messages for 1.5 seconds.
            WaitFor(Function() False, 1500)
            Assert.True(form.searchingPanel.Visible)
            Assert.False(form.mainPanel.Visible)
            Assert.Equal("Not Connected", form.ToolStripStatusLabel1.Text)
        End Using
    End Sub
End Class
