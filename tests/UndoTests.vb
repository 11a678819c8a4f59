''' <summary>
''' Leaves unsaved changes to slot 0's flags, slot 3 and the volume, then answers Yes to Undo and
''' checks that every value is back to what was read from the unit.
''' </summary>
Public Class UndoTests
    <Fact>
    Public Sub UndoAnsweredYesRestoresTheLastRead()
        WithUnit(
            Sub(form)
                form.NormalRelayButton.PerformClick()
                form.SerialCombo.SelectedIndex = 3
                TypeInto(form.Controls.Find("MmsiNumber", True)(0), "235000000" & vbCr)
                Send(form.Alarmvolumebar, &H100, Keys.Left)
                AnswerMessageBox("Yes")
                form.UndoButton.PerformClick()
                Assert.Equal(&H49, form.flags(0))
                Assert.Equal("FFFFFFFFF", form.mmsi(3))
                Assert.Equal(12, form.volumeLevel)
                Assert.Equal(12, form.Alarmvolumebar.Value)
                ' No True anywhere in changed, so the volume mark at index 32 went too.
                Assert.DoesNotContain(True, form.changed)
                Assert.False(form.UndoButton.Enabled)
            End Sub)
    End Sub
End Class
