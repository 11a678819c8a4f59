Public Class VolumeTests
    <Fact>
    Public Sub MovingTheBarMarksTheVolumeChanged()
        Dim unit As Process = PlugInUnit()
        Try
            Using form As AisAlarm.Form1 = StartForm()
                Send(form.Alarmvolumebar, &H100, Keys.Left)
                Assert.Equal(11, form.volumeLevel)
                Assert.True(form.changed(32))
                Assert.True(form.UpdateButton.Enabled)
            End Using
        Finally
            Unplug(unit)
        End Try
    End Sub
End Class
