''' <summary>
''' One Left key-down moves the volume from the 12 read to 11, marks index 32 and enables Update.
''' </summary>
Public Class VolumeTests
    <Fact>
    Public Sub MovingTheBarMarksTheVolumeChanged()
        WithUnit(
            Sub(form)
                Send(form.Alarmvolumebar, &H100, Keys.Left)
                Assert.Equal(11, form.volumeLevel)
                Assert.True(form.changed(32))
                Assert.True(form.UpdateButton.Enabled)
            End Sub)
    End Sub
End Class
