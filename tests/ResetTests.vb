''' <summary>
''' Writes changes to slot 0, slot 3 and the volume to the unit, then answers Yes to the reset and
''' checks that the form shows the factory values.
''' </summary>
Public Class ResetTests
    <Fact>
    Public Sub ResetAnsweredYesShowsTheFactoryDefaults()
        WithUnit(
            Sub(form)
                form.NormalRelayButton.PerformClick()
                form.SerialCombo.SelectedIndex = 3
                TypeInto(form.Controls.Find("MmsiNumber", True)(0), "244000000" & vbCr)
                ' &H100 is WM_KEYDOWN; one Left moves the bar down by one step.
                Send(form.Alarmvolumebar, &H100, Keys.Left)
                form.UpdateButton.PerformClick()
                form.SerialCombo.SelectedIndex = 1
                AnswerMessageBox("Yes")
                form.SetDefaultsButton.PerformClick()
                Assert.Equal({"970XXXXXX", "972XXXXXX", "FFFFFFFFF", "FFFFFFFFF"}, form.mmsi.Take(4))
                Assert.Equal(New Byte() {&H49, &H6E, 0, 0}, form.flags.Take(4))
                Assert.Equal("<Empty Slot>", form.SerialCombo.Items(3))
                Assert.Equal(12, form.Alarmvolumebar.Value)
                ' Index 32 marks the volume. Slots 0 and 3 now differ from what was written, while
                ' slots 1 and 2 already match the defaults and stay unmarked.
                Assert.True(form.changed(0) AndAlso form.changed(3) AndAlso form.changed(32))
                Assert.False(form.changed(1) OrElse form.changed(2))
                ' The reset leaves the slot selection where it was.
                Assert.Equal(1, form.SerialCombo.SelectedIndex)
            End Sub)
    End Sub
End Class
