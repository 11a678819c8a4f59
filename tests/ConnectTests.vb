''' <summary>
''' Checks that Form1 finds the alarm unit on its port and reads all 32 slots and the volume, and
''' that pulling the unit out in the middle of the read still leaves 32 entries in the slot list.
''' WithUnit and StartForm start the unit and the form. The second test unplugs from a Windows Forms
''' timer, whose ticks run inside StartForm's WaitFor message loop.
''' </summary>
Public Class ConnectTests
    <Fact>
    Public Sub FindsTheUnitAndReadsIt()
        WithUnit(
            Sub(form)
                Assert.Equal("Connected", form.ToolStripStatusLabel1.Text)
                Assert.False(form.searchingPanel.Visible)
                Assert.Equal("S No. " & UnitSerial, form.SerialNumberLabel.Text)
                ' The port that answered is stored in the registry under AlarmBoxPort.
                Assert.Equal(UnitPort, Microsoft.Win32.Registry.GetValue(AppKey, "AlarmBoxPort", ""))
                Assert.Equal({"970XXXXXX", "972XXXXXX"}, form.mmsi.Take(2))
                Assert.Equal(New Byte() {&H49, &H6E, 0}, form.flags.Take(3))
                Assert.All(form.mmsi.Skip(2).Take(30), Sub(m) Assert.Equal("FFFFFFFFF", m))
                Assert.Equal(32, form.SerialCombo.Items.Count)
                ' The unit starts with the single stored word 12, so a volume of 12 shows it came
                ' from the unit.
                Assert.Equal(12, form.volumeLevel)
                Assert.Equal(12, form.Alarmvolumebar.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub ListsEverySlotWhenTheUnitGoesDuringTheRead()
        Dim unit As Process = PlugInUnit()
        ' Unplugs the unit once five slots have been read.
        Dim unplugging As New Timer With {.Interval = 10}
        AddHandler unplugging.Tick,
            Sub()
                ' The progress bar counts slots read, so 5 means five slots have come back.
                If Application.OpenForms.OfType(Of AisAlarm.Form1)().Any(Function(f) f.ToolStripProgressBar1.Value >= 5) Then
                    ' Disposed first so the tick cannot fire again while Unplug waits for the
                    ' process.
                    unplugging.Dispose()
                    Unplug(unit)
                End If
            End Sub
        unplugging.Start()
        Try
            Using form As AisAlarm.Form1 = StartForm()
                ' StartForm returned with the main panel shown even though the unit went before
                ' all slots were read.
                Assert.True(unit.HasExited)
                Assert.Equal(32, form.SerialCombo.Items.Count)
                Assert.Equal("<Empty Slot>", form.SerialCombo.Items(31))
            End Using
        Finally
            ' Unplug skips the kill when the process has already exited, so this second call only
            ' waits.
            Unplug(unit)
        End Try
    End Sub
End Class
