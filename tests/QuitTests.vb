Public Class QuitTests
    <Fact>
    Public Sub QuitAsksAboutUnsavedChanges()
        Dim unit As Process = PlugInUnit()
        Try
            Using form As AisAlarm.Form1 = StartForm()
                form.SerialCombo.SelectedIndex = 6
                TypeInto(form.Controls.Find("MmsiNumber", True)(0), "232000000" & vbCr)
                AnswerMessageBox("Cancel")
                form.Button1.PerformClick()
                Assert.Equal("Alarm Box", Answered)
                Assert.False(form.IsDisposed)
                Assert.True(form.Visible)

                AnswerMessageBox("Yes")
                form.Button1.PerformClick()
                Assert.Equal("Alarm Box", Answered)
                Assert.False(form.Visible)
            End Using
            Using form As AisAlarm.Form1 = StartForm()
                Assert.Equal("232000000", form.mmsi(6))
            End Using
        Finally
            Unplug(unit)
        End Try
    End Sub
End Class
