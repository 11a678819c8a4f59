''' <summary>
''' With an unsaved MMSI in slot 6, Quit asks first: Cancel keeps the window, and Yes writes the
''' change and closes.
''' </summary>
Public Class QuitTests
    <Fact>
    Public Sub QuitAsksAboutUnsavedChanges()
        WithUnit(
            Sub(form)
                form.SerialCombo.SelectedIndex = 6
                TypeInto(form.Controls.Find("MmsiNumber", True)(0), "232000000" & vbCr)
                ' The answer is set up before the click because PerformClick blocks inside the
                ' modal box, where the timer still ticks.
                AnswerMessageBox("Cancel")
                form.Button1.PerformClick()
                Assert.Equal("Alarm Box", Answered)
                Assert.False(form.IsDisposed)
                Assert.True(form.Visible)

                AnswerMessageBox("Yes")
                form.Button1.PerformClick()
                Assert.Equal("Alarm Box", Answered)
                Assert.False(form.Visible)
                ' A new form reading the same unit shows that Yes wrote slot 6 before closing.
                Using again As AisAlarm.Form1 = StartForm()
                    Assert.Equal("232000000", again.mmsi(6))
                End Using
            End Sub)
    End Sub
End Class
