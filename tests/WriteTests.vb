''' <summary>
''' Tests Update against the unit: a write that succeeds and is read back by a second form; a write
''' to a missing unit that keeps the marks; and a unit pulled out during a write that is found again
''' later.
''' </summary>
Public Class WriteTests
    <Fact>
    Public Sub WritesTheMarkedSlotsAndTheVolume()
        WithUnit(
            Sub(form)
                form.NormalRelayButton.PerformClick()
                form.SerialCombo.SelectedIndex = 4
                TypeInto(form.Controls.Find("MmsiNumber", True)(0), "211000000" & vbCr)
                Send(form.Alarmvolumebar, &H100, Keys.Left)
                form.UpdateButton.PerformClick()
                Assert.Equal("211000000", form.holdMmsi(4))
                ' &H49 with the relay bit &H4 set gives &H4D.
                Assert.Equal(&H4D, form.holdFlags(0))
                Assert.DoesNotContain(True, form.changed)
                Assert.False(form.UpdateButton.Enabled OrElse form.UndoButton.Enabled)
                ' A second Form1 on the same unit process reads back what the first one wrote.
                Using again As AisAlarm.Form1 = StartForm()
                    Assert.Equal("211000000", again.mmsi(4))
                    Assert.Equal(AisAlarm.Form1.FlagsEnum.DEFAULT_NEW, again.flags(4))
                    Assert.Equal(&H4D, again.flags(0))
                    Assert.Equal(11, again.volumeLevel)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ShowsTheErrorAndKeepsTheMarksWhenTheUnitIsGone()
        Dim unit As Process = PlugInUnit()
        ' No Try here because the test unplugs the unit itself before the write.
        Using form As AisAlarm.Form1 = StartForm()
            form.NormalRelayButton.PerformClick()
            Unplug(unit)
            ' OK answers the error box that the failed write shows.
            AnswerMessageBox("OK")
            form.UpdateButton.PerformClick()
            Assert.Equal("Alarm Box", Answered)
            Assert.True(form.changed(0))
            ' holdFlags keeps the last value read, &H49, since nothing reached the unit.
            Assert.Equal(&H49, form.holdFlags(0))

            ' Quit, answered Yes, keeps the window and its changes when the write fails.
            AnswerMessageBox("Yes")
            ' Both timers poll at once. Each clicks only a button with its own text, so Yes takes
            ' the quit prompt and OK takes the error that follows.
            AnswerMessageBox("OK")
            form.Button1.PerformClick()
            Assert.True(form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub FindsTheUnitAgainAfterItWentDuringAWrite()
        Dim unit As Process = PlugInUnit()
        Try
            Using form As AisAlarm.Form1 = StartForm()
                form.NormalRelayButton.PerformClick()
                ' Unplugs the unit as soon as the write has opened the port.
                Dim unplugging As New Threading.Thread(
                    Sub()
                        ' This runs on its own thread because PerformClick holds the UI thread for
                        ' the whole write.
                        Do Until form.AlarmBoxCom.IsOpen
                            Threading.Thread.Sleep(1)
                        Loop
                        Unplug(unit)
                    End Sub)
                unplugging.Start()
                AnswerMessageBox("OK")
                form.UpdateButton.PerformClick()
                ' The Join makes sure the unit has gone before the error box is checked.
                unplugging.Join()
                Assert.Equal("Alarm Box", Answered)

                ' The device change sends the form back to searching before the unit returns.
                Send(form, &H219, 0)
                unit = PlugInUnit()
                Assert.True(WaitFor(Function() form.mainPanel.Visible AndAlso form.ToolStripStatusLabel1.Text = "Connected", 10000))
            End Using
        Finally
            Unplug(unit)
        End Try
    End Sub
End Class
