''' <summary>
''' Changes slot 0's tone and each option button, and checks that every change touches only its own
''' bits of the flags and that returning to the read value clears the mark.
''' </summary>
Public Class OptionTests
    <Fact>
    Public Sub ToneAndOptionsChangeOnlyTheirBits()
        WithUnit(
            Sub(form)
                form.NormalAlarmCombo.SelectedIndex = 2
                ' The low bits take the tone index: index 1 reads as &H49, index 2 gives &H4A, and
                ' the higher bits are unchanged.
                Assert.Equal(&H4A, form.flags(0))
                Assert.True(form.changed(0))
                Assert.True(form.UpdateButton.Enabled AndAlso form.UndoButton.Enabled)

                Dim options As New Dictionary(Of Button, Integer) From {
                    {form.NormalRelayButton, &H4}, {form.NormalVisualButton, &H8}, {form.AutoCancelButton, &H10},
                    {form.TestRelayButton, &H20}, {form.TestVisualButton, &H40}, {form.TestAudioButton, &H80}}
                ' Each button flips one bit, for example &H4A Xor &H4 = &H4E. The second click
                ' flips it back, so each check starts from &H4A.
                For Each pair As KeyValuePair(Of Button, Integer) In options
                    pair.Key.PerformClick()
                    Assert.Equal(&H4A Xor pair.Value, form.flags(0))
                    pair.Key.PerformClick()
                Next

                ' Back at &H49, which matches the unit, so the slot is no longer marked and
                ' neither button is enabled.
                form.NormalAlarmCombo.SelectedIndex = 1
                Assert.Equal(&H49, form.flags(0))
                Assert.False(form.changed(0))
                Assert.False(form.UpdateButton.Enabled OrElse form.UndoButton.Enabled)
            End Sub)
    End Sub
End Class
