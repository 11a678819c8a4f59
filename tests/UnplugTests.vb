''' <summary>
''' Unplugging the unit and sending a device change brings back the searching panel. Plugging the
''' unit in again reconnects on its own.
''' </summary>
Public Class UnplugTests
    <Fact>
    Public Sub UnplugGoesBackToSearchingAndPlugInReconnects()
        Dim unit As Process = PlugInUnit()
        Try
            Using form As AisAlarm.Form1 = StartForm()
                Unplug(unit)
                ' WM_DEVICECHANGE is sent straight to the form so it checks the ports at once.
                Send(form, &H219, 0)
                Assert.True(form.searchingPanel.Visible)
                Assert.False(form.mainPanel.Visible)
                Assert.Equal("Not Connected", form.ToolStripStatusLabel1.Text)

                unit = PlugInUnit()
                ' No further message is sent; the form has to find the unit itself within 10
                ' seconds.
                Assert.True(WaitFor(Function() form.mainPanel.Visible AndAlso form.ToolStripStatusLabel1.Text = "Connected", 10000))
            End Using
        Finally
            Unplug(unit)
        End Try
    End Sub
End Class
