Public Class EntryTests
    <Fact>
    Public Sub EntersAnMmsiInAnEmptySlotAndClearsIt()
        WithUnit(
            Sub(form)
                Dim box As TextBox = CType(form.Controls.Find("MmsiNumber", True)(0), TextBox)
                form.SerialCombo.SelectedIndex = 5
                TypeInto(box, "12a345x" & vbCr)
                Assert.Equal("12345X", box.Text)
                Assert.Equal("00012345X", form.mmsi(5))
                Assert.Equal(AisAlarm.Form1.FlagsEnum.DEFAULT_NEW, form.flags(5))
                Assert.Equal("00012345X", form.SerialCombo.Items(5))
                Assert.True(form.changed(5))
                Assert.True(form.UpdateButton.Enabled)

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
