''' <summary>
''' Types into the MMSI box one WM_CHAR at a time to put a number in empty slot 5, commit it again
''' after an option change, and then clear it. The test checks the number, flags, list text, change
''' mark and Update button after each Enter.
''' </summary>
Public Class EntryTests
    <Fact>
    Public Sub EntersAnMmsiInAnEmptySlotAndClearsIt()
        WithUnit(
            Sub(form)
                Dim box As TextBox = CType(form.Controls.Find("MmsiNumber", True)(0), TextBox)
                form.SerialCombo.SelectedIndex = 5
                ' "12a345x" becomes "12345X": the letter a is dropped, x is kept upper-cased, and
                ' the stored value is padded with zeros on the left to nine characters.
                TypeInto(box, "12a345x" & vbCr)
                Assert.Equal("12345X", box.Text)
                Assert.Equal("00012345X", form.mmsi(5))
                Assert.Equal(AisAlarm.Form1.FlagsEnum.DEFAULT_NEW, form.flags(5))
                Assert.Equal("00012345X", form.SerialCombo.Items(5))
                Assert.True(form.changed(5))
                Assert.True(form.UpdateButton.Enabled)

                ' Options set after the number stay when the number is committed again.
                form.NormalRelayButton.PerformClick()
                ' Enter alone commits the same number again, and the relay bit set just before
                ' stays in the flags.
                TypeInto(box, vbCr)
                Assert.Equal(AisAlarm.Form1.FlagsEnum.DEFAULT_NEW Or AisAlarm.Form1.FlagsEnum.NORMAL_RELAY, form.flags(5))

                ' An empty box on Enter puts the slot back to FFFFFFFFF with flags 0, which
                ' matches what was read, so the mark and Update go.
                box.Clear()
                TypeInto(box, vbCr)
                Assert.Equal("FFFFFFFFF", form.mmsi(5))
                Assert.Equal(0, form.flags(5))
                Assert.Equal("<Empty Slot>", form.SerialCombo.Items(5))
                Assert.False(form.changed(5))
                Assert.False(form.UpdateButton.Enabled)
            End Sub)
    End Sub
End Class
