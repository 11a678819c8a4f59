Public Class ConnectTests
    <Fact>
    Public Sub FindsTheUnitAndReadsIt()
        WithUnit(
            Sub(form)
                Assert.Equal("Connected", form.ToolStripStatusLabel1.Text)
                Assert.False(form.searchingPanel.Visible)
                Assert.Equal("S No. " & UnitSerial, form.SerialNumberLabel.Text)
                Assert.Equal(UnitPort, Microsoft.Win32.Registry.GetValue(AppKey, "AlarmBoxPort", ""))
                Assert.Equal({"970XXXXXX", "972XXXXXX"}, form.mmsi.Take(2))
                Assert.Equal(New Byte() {&H49, &H6E, 0}, form.flags.Take(3))
                Assert.All(form.mmsi.Skip(2).Take(30), Sub(m) Assert.Equal("FFFFFFFFF", m))
                Assert.Equal(32, form.SerialCombo.Items.Count)
                Assert.Equal(12, form.volumeLevel)
                Assert.Equal(12, form.Alarmvolumebar.Value)
            End Sub)
    End Sub
End Class
