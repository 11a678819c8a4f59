' Configures an alarm box over a serial port. It finds the box by sending an identify command to
' each port, reads 32 slot records (a nine-character MMSI plus a flag byte) and a volume value,
' lets the user edit them, and writes back the slots marked changed plus the volume. Each exchange
' writes one command line and then polls RxBuffer, which the DataReceived handler replaces with
' each CRLF-terminated reply. The mmsi, flags and volumeLevel fields hold the edited values, the
' hold copies hold the last values read or written, and changed records where they differ.
' startTimer repeats the port search until a box answers, and the loading flag stops control
' events from counting code-driven updates as user edits.
Imports System.IO.Ports
Imports System.Threading
Imports System.Text.RegularExpressions

Public Class Form1

    ''' <summary>
    ''' Flag byte layout for one slot: the low two bits (mask &amp;H3) are a value from 0 to 3 that
    ''' picks the normal alarm type and maps directly to NormalAlarmCombo's index; bits 2 and 3 are
    ''' the normal relay and light; bits 4 to 7 are the test options. The defaults are combinations
    ''' of these bits: DEFAULT_SART &amp;H49 = TEST_LIGHT + NORMAL_LIGHT + SWEEP_UP, DEFAULT_MOB
    ''' &amp;H6E = TEST_LIGHT + TEST_RELAY + NORMAL_LIGHT + NORMAL_RELAY + SWEEP_DN, and DEFAULT_NEW
    ''' &amp;H09 = NORMAL_LIGHT + SWEEP_UP.
    ''' </summary>
    Enum FlagsEnum As Byte
        NO_ALARM = &H0
        SWEEP_UP = &H1
        SWEEP_DN = &H2
        OTHER_ALARM = &H3
        NORMAL_RELAY = &H4
        NORMAL_LIGHT = &H8
        TEST_AUTO_CANCEL = &H10
        TEST_RELAY = &H20
        TEST_LIGHT = &H40
        TEST_TONE = &H80
        DEFAULT_SART = &H49
        DEFAULT_MOB = &H6E
        DEFAULT_NEW = &H9
    End Enum

    ''' <summary>
    ''' Addresses in the box's non-volatile memory, sent as four hex digits, so VOLUME_ADDRESS goes
    ''' out as "0019", the same text as AudioVolLocation.
    ''' </summary>
    Enum NvmLocations As UInt16
        VOLUME_ADDRESS = &H19
    End Enum
   
    Public Const AudioVolLocation As String = "0019"
    Public Const AutoTestLocation As String = "001A"

    Private loading As Boolean = False
    Private found As Boolean = False
    Public main_location(2) As Integer
    Public buttoncolor As Color
    Public Startup_Blocker As Boolean = False
    Public release_plb As Boolean = False

    ' Serial Commands 

    Private Const IdentMsg As String = "&00:"
    ''' <summary>
    ''' Each request is one of these prefixes, then its hex arguments, then CRLF. The checks below
    ''' expect the reply to start with "#" followed by the same two-digit code.
    ''' </summary>
    Public ReadNVM As String = "&01:"
    Public WriteNVM As String = "&02:"
    Public WSnoMsg As String = "&05:"
    Public FlashDMsg As String = "&10:"
    Public readMmsiId As String = "&80:"
    Public setMmsiId As String = "&81:"

    Public alarmBoxPort As String

    ''' <summary>
    ''' Holds only the latest reply line, without its CRLF. Each received line replaces it rather
    ''' than adding to it, so callers clear it before sending and then wait for the expected length.
    ''' </summary>
    Public RxBuffer As String
    Public TxBuffer As String
    Public SerialNumber As String = ""

    ''' <summary>
    ''' Indexed by slot, 0 to 31, matching the SerialCombo item index. An MMSI of "FFFFFFFFF" is
    ''' treated as an empty slot throughout the form.
    ''' </summary>
    Public mmsi(32) As String
    Public flags(32) As Byte
    Public holdMmsi(32) As String
    Public holdFlags(32) As Byte


    Public volumeLevel As Byte
    Public holdVolumeLevel As Byte


    ''' <summary>
    ''' Indexes 0 to 31 mark slots whose MMSI or flags differ from the hold copies, and index 32
    ''' marks a volume that differs from holdVolumeLevel.
    ''' </summary>
    Public changed(33) As Boolean
    ''' <summary>
    ''' Used by the logo click handler to open a web address with the shell's default handler.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" _
       Alias "ShellExecuteA" _
       (ByVal hwnd As IntPtr, _
       ByVal lpOperation As String, _
       ByVal lpFile As String, _
       ByVal lpParameters As String, _
       ByVal lpDirectory As String, _
       ByVal nShowCmd As Integer) As IntPtr
    Private AlarmBoxConnected As Boolean = False

    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Long) As Long
    ''' <summary>
    ''' Opens alarmBoxPort, sends the identify command and waits up to 10 polls of 5 ms for a
    ''' 30-character reply. The port counts as the box only if the reply starts with the expected
    ''' 12-character prefix; characters 12 to 19 are then stored as SerialNumber. The port is closed
    ''' again on every path, and any exception, such as a missing or busy port, simply yields False.
    ''' </summary>
    Private Function isAlarmBox() As Boolean
        Dim connected As Boolean = False
        Try


            AlarmBoxCom.PortName = alarmBoxPort
            AlarmBoxCom.Open()
            If AlarmBoxCom.IsOpen = True Then
                Application.DoEvents()

                RxBuffer = ""

                Dim I As Integer = 0
                AlarmBoxCom.Write(IdentMsg + vbCrLf)
                ' DoEvents inside the loop lets queued events run while the reply arrives. The
                ' loop ends early once 30 characters are present, and a shorter reply after the
                ' last poll fails the length check below.
                While (I < 10 And RxBuffer.Length < 30)
                    Thread.Sleep(5)
                    Application.DoEvents()
                    I += 1
                End While

                If RxBuffer.Length = 30 Then
                    If RxBuffer.Substring(0, 12) = "#00:AISALARM" Then
                        SerialNumber = RxBuffer.Substring(12, 8)
                        connected = True
                    End If
                End If
                AlarmBoxCom.Close()
            End If

        Catch ex As Exception
            AlarmBoxCom.Close()
        End Try

        Return connected
    End Function

    ''' <summary>
    ''' Tries the port saved from the last run first, but only if it is still present in the
    ''' system's port list. If that fails, it probes every port in list order, which includes the
    ''' saved port again. On success the port name is saved under the per-user registry key for the
    ''' next start; on failure alarmBoxPort is cleared.
    ''' </summary>
    Private Function InitialiseAlarmBoxComms() As Boolean
        Dim ret As Boolean = False
        Dim ports As String()
        Dim portCount As Integer
        Dim I As Integer

        ports = IO.Ports.SerialPort.GetPortNames
        portCount = ports.Length
        ' A missing registry value leaves alarmBoxPort as Nothing, which VB's string comparison
        ' treats as equal to "", so that case goes straight to the full scan.
        If alarmBoxPort <> "" Then
            For I = 0 To portCount - 1
                If ports(I) = alarmBoxPort Then
                    ret = isAlarmBox()
                End If
            Next
        End If
        If Not ret Then
            I = 0
            Do Until ret Or I >= portCount
                alarmBoxPort = ports(I)
                ret = isAlarmBox()
                I += 1
            Loop
        End If
        If ret Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WelraZo\Ais Alarm Box", "AlarmBoxPort", alarmBoxPort)
        Else
            alarmBoxPort = ""
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Reads one slot record and requires the caller to have opened the port; readData opens it
    ''' once for all 32 reads. For index 5 it sends "&amp;80:05". A 19-character reply is split into
    ''' "#80:" (0 to 3), the echoed index (4 to 5), a nine-character MMSI (6 to 14) and the hex flag
    ''' byte (15 to 16); the last two characters are not checked here.
    ''' </summary>
    Private Function readMessage80(ByVal index As Byte) As Boolean
        Dim ret As Boolean = False
        Try

            If AlarmBoxCom.IsOpen = True Then

                Dim I As Integer = 0
                ' The 100 ms pause comes before RxBuffer is cleared, so a late reply to the
                ' previous command cannot be read as this one's answer. The wait after sending
                ' allows up to 60 polls of 5 ms.
                Thread.Sleep(100)
                RxBuffer = ""
                AlarmBoxCom.Write(readMmsiId + index.ToString("X2") + vbCrLf)
                While (I < 60 And RxBuffer.Length < 19)
                    Thread.Sleep(5)
                    Application.DoEvents()
                    I += 1
                End While

                If RxBuffer.Length = 19 Then
                    If RxBuffer.Substring(0, 4) = "#80:" Then
                        If RxBuffer.Substring(4, 2) = index.ToString("X2") Then
                            mmsi(index) = RxBuffer.Substring(6, 9)
                            flags(index) = Convert.ToByte(RxBuffer.Substring(15, 2), 16)
                            ret = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Writes one slot record and opens and closes the port itself. For index 3, MMSI "000000123"
    ''' and flags &amp;H09, it sends "&amp;81:0300000012309". The write counts as done only if the
    ''' 19-character reply echoes the index and ends in the status "00".
    ''' </summary>
    Private Function writeMessage80(ByVal index As Byte) As Boolean
        Dim ret As Boolean = False
        Try

            AlarmBoxCom.PortName = alarmBoxPort
            AlarmBoxCom.Open()
            If AlarmBoxCom.IsOpen = True Then

                Dim I As Integer = 0
                Thread.Sleep(100)
                RxBuffer = ""
                AlarmBoxCom.Write(setMmsiId + index.ToString("X2") + mmsi(index) + flags(index).ToString("X2") + vbCrLf)
                While (I < 60 And RxBuffer.Length < 19)
                    Thread.Sleep(5)
                    Application.DoEvents()
                    I += 1
                End While

                If RxBuffer.Length = 19 Then
                    If RxBuffer.Substring(0, 4) = "#81:" Then
                        If RxBuffer.Substring(4, 2) = index.ToString("X2") And RxBuffer.Substring(17, 2) = "00" Then
                            ret = True
                        End If
                    End If
                End If
                AlarmBoxCom.Close()
            End If

        Catch ex As Exception
            AlarmBoxCom.Close()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Reads a four-hex-digit value from the given address, but always stores the result in
    ''' volumeLevel and keeps only its low four bits, so the result is 0 to 15. For example, the
    ''' reply "#01:0019000C00" gives 12. Convert.ToByte throws if the value is above 00FF; the Catch
    ''' then closes the port and the method returns False, leaving volumeLevel as it was.
    ''' </summary>
    Private Function readFromNvm(ByVal address As UInt16) As Boolean
        Dim ret As Boolean = False
        Try
            AlarmBoxCom.PortName = alarmBoxPort
            AlarmBoxCom.Open()

            If AlarmBoxCom.IsOpen = True Then

                Dim I As Integer = 0
                Thread.Sleep(100)
                RxBuffer = ""
                AlarmBoxCom.Write(ReadNVM + address.ToString("X4") + vbCrLf)
                While (I < 60 And RxBuffer.Length < 14)
                    Thread.Sleep(5)
                    Application.DoEvents()
                    I += 1
                End While

                If RxBuffer.Length = 14 Then
                    If RxBuffer.Substring(0, 4) = "#01:" Then
                        If RxBuffer.Substring(4, 4).Equals(address.ToString("X4")) And RxBuffer.Substring(12, 2) = "00" Then
                            volumeLevel = Convert.ToByte(RxBuffer.Substring(8, 4), 16)
                            volumeLevel = volumeLevel And &HF
                            ret = True
                        End If
                    End If
                End If
                AlarmBoxCom.Close()
            End If

        Catch ex As Exception
            AlarmBoxCom.Close()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Writes a 16-bit value to an address, for example "&amp;02:0019000C" for volume 12. It
    ''' succeeds only on a 14-character "#02:" reply that echoes the address and carries the status
    ''' "00" in its last two characters.
    ''' </summary>
    Private Function writeToNvm(ByVal address As UInt16, ByVal value As UInt16) As Boolean
        Dim ret As Boolean = False
        Try
            AlarmBoxCom.PortName = alarmBoxPort
            AlarmBoxCom.Open()

            If AlarmBoxCom.IsOpen = True Then

                Dim I As Integer = 0
                Thread.Sleep(100)
                RxBuffer = ""
                AlarmBoxCom.Write(WriteNVM + address.ToString("X4") + value.ToString("X4") + vbCrLf)
                While (I < 60 And RxBuffer.Length < 14)
                    Thread.Sleep(5)
                    Application.DoEvents()
                    I += 1
                End While
                If RxBuffer.Length = 14 Then
                    If RxBuffer.Substring(0, 4) = "#02:" Then
                        If RxBuffer.Substring(4, 4).Equals(address.ToString("X4")) And RxBuffer.Substring(12, 2) = "00" Then
                            ret = True
                        End If
                    End If
                End If
                AlarmBoxCom.Close()
            End If

        Catch ex As Exception
            AlarmBoxCom.Close()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Runs the base handling first, then reacts to window message &amp;H219. While the main panel
    ''' is shown, the box is probed again; if it no longer answers, the form returns to the
    ''' searching panel and restarts the search timer. While already searching, only the status text
    ''' changes, because the timer is still retrying.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        If (m.Msg = &H219) Then

            If mainPanel.Visible Then
                If Not isAlarmBox() Then
                    mainPanel.Visible = False
                    searchingPanel.Visible = True
                    startTimer.Start()
                    ToolStripStatusLabel1.Text = "Not Connected"
                End If
            Else
                ToolStripStatusLabel1.Text = "Attempting to connect..."
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts in the searching state and loads the saved port name. On the first run it shows Form2
    ''' for about five seconds, runs the installer found in a folder chosen by OS version and
    ''' bitness, waits for it to exit and records in the registry that the first run is done. It
    ''' then starts the search timer in every case.
    ''' </summary>
    Private Sub formLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mainPanel.Visible = False
        searchingPanel.Visible = True
        ToolStripStatusLabel1.Text = "Not Connected"
        ToolStripStatusLabel2.Text = ""
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Maximum = 32
        ToolStripProgressBar1.Value = 0
        SerialNumberLabel.Text = ""
        alarmBoxPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WelraZo\Ais Alarm Box", "AlarmBoxPort", vbNullString)
        ' A missing value defaults to True, so the first start runs the installer. The outer If
        ' also maps Nothing to True, and the stored False comes back as text that VB converts to
        ' False.
        If If(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WelraZo\Ais Alarm Box", "firstRun", True), True) Then
            Dim dirname As String
            Dim subname As String
            ' Only OS version 6.2 uses the Win8 folder; every other version uses the Win7 folder.
            If Environment.OSVersion.Version.Major = 6 And Environment.OSVersion.Version.Minor = 2 Then
                dirname = "Win8"
            Else
                dirname = "Win7"
            End If
            If Environment.Is64BitOperatingSystem Then
                subname = dirname & "\dpinst_amd64.exe"
            Else
                subname = dirname & "\dpinst_x86.exe"
            End If


            Form2.Show()
            Application.DoEvents()
            Threading.Thread.Sleep(5000)

            ' If the installer fails to start, the exception is swallowed and firstRun stays
            ' unset, so the installer runs again on the next start.
            Try
                Dim myProcess As New Process
                myProcess.StartInfo.FileName = subname
                myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                myProcess.Start()


                myProcess.WaitForExit()
                Console.WriteLine(myProcess.ExitCode.ToString)
                myProcess.Close()
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WelraZo\Ais Alarm Box", "firstRun", False)
                Threading.Thread.Sleep(3000)
                Form2.Close()
                Application.DoEvents()
            Catch ex As Exception

            End Try
            Form2.Close()
            Application.DoEvents()
        End If
        startTimer.Start()
    End Sub



    Private Sub welraZoLogoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click, PictureBox1.Click

        Const SW_SHOWNORMAL = 1
        ShellExecute(IntPtr.Zero, "open", "http://www.marine-safety.example", "0", "0", SW_SHOWNORMAL)
    End Sub

    ''' <summary>
    ''' Stops the timer during the attempt so ticks cannot overlap. On success it shows the main
    ''' panel and serial number and loads all settings; otherwise it restarts the timer for another
    ''' scan.
    ''' </summary>
    Private Sub startTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startTimer.Tick
        startTimer.Stop()
        If InitialiseAlarmBoxComms() Then
            searchingPanel.Visible = False
            mainPanel.Visible = True
            ToolStripStatusLabel1.Text = "Connected"
            SerialNumberLabel.Text = "S No. " + SerialNumber
            readData()
            startTimer.Stop()
        Else
            startTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs when serial data arrives. ReadTo returns the text before CRLF, so the reply lengths
    ''' checked elsewhere do not count the terminator. If no full line arrives within the 5 ms
    ''' ReadTimeout, the exception is swallowed and RxBuffer keeps its value.
    ''' </summary>
    Private Sub processDataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles AlarmBoxCom.DataReceived
        Try
            If AlarmBoxCom.IsOpen Then
                AlarmBoxCom.ReadTimeout = 5
                RxBuffer = AlarmBoxCom.ReadTo(vbCrLf)
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Reads all 32 slots over one open port, fills the selector, then reads the volume, which
    ''' opens the port again because the slot loop closed it. Finally it copies everything into the
    ''' hold arrays and clears the change marks, so the device state becomes the baseline for Undo
    ''' and change detection.
    ''' </summary>
    Private Sub readData()
        loading = True
        mainPanel.Enabled = False
        ToolStripProgressBar1.Visible = True
        ToolStripStatusLabel2.Text = "Retrieving settings..."
        Application.DoEvents()



        AlarmBoxCom.PortName = alarmBoxPort


        Try
            AlarmBoxCom.Open()
            If AlarmBoxCom.IsOpen = True Then
                For I As Byte = 0 To 31
                    ' The progress bar moves only on successful reads, so a failed slot keeps
                    ' whatever values its arrays already held.
                    If readMessage80(I) Then
                        ToolStripProgressBar1.Value = I + 1
                        Application.DoEvents()
                    End If
                Next

                AlarmBoxCom.Close()
            End If
        Catch ex As Exception

        End Try
        Try
            ToolStripProgressBar1.Value = 0
            ToolStripStatusLabel2.Text = ""
            ToolStripProgressBar1.Visible = False
        Catch ex As Exception
            Exit Sub
        End Try

        updateCombo()
        mainPanel.Enabled = True

        ' loading is still True here, so entry-control events fired by selecting slot 0 do not
        ' change any flags.
        If SerialCombo.SelectedIndex = -1 Then SerialCombo.SelectedIndex = 0
        mainPanel.Enabled = True
        loading = False

        readFromNvm(NvmLocations.VOLUME_ADDRESS)
        Alarmvolumebar.Value = volumeLevel

        changed(32) = False

        For I As Byte = 0 To 31
            holdFlags(I) = flags(I)
            holdMmsi(I) = mmsi(I)
            changed(I) = False
        Next
        holdVolumeLevel = volumeLevel
        Alarmvolumebar.Visible = True
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Builds the items so each item index equals its slot index: items 0 and 1 are fixed labels
    ''' for the two group slots, and items 2 to 31 show the MMSI or "&lt;Empty Slot&gt;". Handlers
    ''' rely on this mapping when they use SelectedIndex as an array index.
    ''' </summary>
    Private Sub updateCombo()


        SerialCombo.Items.Clear()
        SerialCombo.Items.Add("ALL AIS SART's")
        SerialCombo.Items.Add("ALL MOB's")
        Try
            For I As Integer = 2 To 31
                If mmsi(I) <> "" AndAlso mmsi(I).ToUpper <> "FFFFFFFFF" Then
                    SerialCombo.Items.Add(mmsi(I))
                Else
                    SerialCombo.Items.Add("<Empty Slot>")
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' An empty slot disables the entry controls and clears the text box. Slots 0 and 1 keep their
    ''' MMSI read-only, so only their flags can be edited.
    ''' </summary>
    Private Sub serialComboSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialCombo.SelectedIndexChanged
        Dim slot As Integer = SerialCombo.SelectedIndex
        If mmsi(slot) = "FFFFFFFFF" Then
            EntryPanel.Enabled = False
            MmsiNumber.Text = ""
        Else
            EntryPanel.Enabled = True
            MmsiNumber.Text = mmsi(slot)
        End If
        If slot < 2 Then
            MmsiNumber.ReadOnly = True
        Else
            MmsiNumber.ReadOnly = False
        End If


        updateEntries()
    End Sub

    ''' <summary>
    ''' Sets each entry control from the selected slot's flag byte. Setting NormalAlarmCombo's index
    ''' fires its change handler, which writes back the same low two bits, so the flags do not
    ''' change.
    ''' </summary>
    Private Sub updateEntries()
        Dim slot As Integer = SerialCombo.SelectedIndex

        NormalAlarmCombo.SelectedIndex = flags(slot) And &H3

        If (flags(slot) And FlagsEnum.NORMAL_RELAY) <> 0 Then
            NormalRelayButton.Text = "X"
        Else
            NormalRelayButton.Text = ""
        End If

        If (flags(slot) And FlagsEnum.NORMAL_LIGHT) <> 0 Then
            NormalVisualButton.Text = "X"
        Else
            NormalVisualButton.Text = ""
        End If

        If (((flags(slot) And FlagsEnum.TEST_TONE) = FlagsEnum.TEST_TONE)) Then
            TestAudioButton.Text = "X"
        Else
            TestAudioButton.Text = ""
        End If

        If ((flags(slot) And FlagsEnum.TEST_LIGHT) = FlagsEnum.TEST_LIGHT) Then
            TestVisualButton.Text = "X"
        Else
            TestVisualButton.Text = ""
        End If

        If ((flags(slot) And FlagsEnum.TEST_RELAY) = FlagsEnum.TEST_RELAY) Then
            TestRelayButton.Text = "X"
        Else
            TestRelayButton.Text = ""
        End If

        If ((flags(slot) And FlagsEnum.TEST_AUTO_CANCEL) = FlagsEnum.TEST_AUTO_CANCEL) Then
            AutoCancelButton.Text = "X"
        Else
            AutoCancelButton.Text = ""
        End If


    End Sub


    ''' <summary>
    ''' Replaces only the low two bits. For example, flags &amp;H49 with index 2 gives (&amp;H49 And
    ''' Not &amp;H3) Or 2 = &amp;H4A.
    ''' </summary>
    Private Sub normalAlarmComboSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalAlarmCombo.SelectedIndexChanged
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            flags(slot) = (flags(slot) And Not &H3) Or NormalAlarmCombo.SelectedIndex
            If (flags(slot) And FlagsEnum.NORMAL_LIGHT) <> 0 Then NormalVisualButton.Text = "X"
            ' Each toggle handler compares with the hold copy rather than simply setting the mark,
            ' so toggling a bit twice clears the slot's change mark again.
            changed(slot) = (flags(slot) <> holdFlags(slot))
            checkChanged()
        End If

    End Sub

    ''' <summary>
    ''' Toggles NORMAL_RELAY and keeps the button text in step with the bit. The other toggle
    ''' handlers below follow the same pattern for their own bits.
    ''' </summary>
    Private Sub normalRelayButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalRelayButton.Click
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            If (flags(slot) And FlagsEnum.NORMAL_RELAY) <> 0 Then
                NormalRelayButton.Text = " "
                flags(slot) = flags(slot) And Not FlagsEnum.NORMAL_RELAY
            Else
                NormalRelayButton.Text = "X"
                flags(slot) = flags(slot) Or FlagsEnum.NORMAL_RELAY
            End If
            changed(slot) = (flags(slot) <> holdFlags(slot))
            checkChanged()
        End If
    End Sub

    Private Sub NormalVisualButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NormalVisualButton.Click
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            If (flags(slot) And FlagsEnum.NORMAL_LIGHT) <> 0 Then
                NormalVisualButton.Text = " "
                flags(slot) = flags(slot) And Not FlagsEnum.NORMAL_LIGHT
            Else
                NormalVisualButton.Text = "X"
                flags(slot) = flags(slot) Or FlagsEnum.NORMAL_LIGHT
            End If
            changed(slot) = (flags(slot) <> holdFlags(slot))
            checkChanged()
        End If
    End Sub

    Private Sub TestAudioButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestAudioButton.Click
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            If (flags(slot) And FlagsEnum.TEST_TONE) <> 0 Then
                TestAudioButton.Text = " "
                flags(slot) = flags(slot) And Not FlagsEnum.TEST_TONE
            Else
                TestAudioButton.Text = "X"
                flags(slot) = flags(slot) Or FlagsEnum.TEST_TONE
            End If
            changed(slot) = (flags(slot) <> holdFlags(slot))
            checkChanged()
        End If
    End Sub

    Private Sub TestVisualButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestVisualButton.Click
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            If (flags(slot) And FlagsEnum.TEST_LIGHT) <> 0 Then
                TestVisualButton.Text = " "
                flags(slot) = flags(slot) And Not FlagsEnum.TEST_LIGHT
            Else
                TestVisualButton.Text = "X"
                flags(slot) = flags(slot) Or FlagsEnum.TEST_LIGHT
            End If
            changed(slot) = (flags(slot) <> holdFlags(slot))
            checkChanged()
        End If
    End Sub

    Private Sub TestRelayButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestRelayButton.Click
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            If (flags(slot) And FlagsEnum.TEST_RELAY) <> 0 Then
                flags(slot) = flags(slot) And Not FlagsEnum.TEST_RELAY
                TestRelayButton.Text = " "
            Else
                TestRelayButton.Text = "X"
                flags(slot) = flags(slot) Or FlagsEnum.TEST_RELAY
            End If
            changed(slot) = (flags(slot) <> holdFlags(slot))
            checkChanged()
        End If
    End Sub

    Private Sub AutoCancelButtonClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCancelButton.Click
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            If (flags(slot) And FlagsEnum.TEST_AUTO_CANCEL) <> 0 Then
                AutoCancelButton.Text = " "
                flags(slot) = flags(slot) And Not FlagsEnum.TEST_AUTO_CANCEL
            Else
                AutoCancelButton.Text = "X"
                flags(slot) = flags(slot) Or FlagsEnum.TEST_AUTO_CANCEL
            End If
            changed(slot) = (flags(slot) <> holdFlags(slot))
            checkChanged()
        End If
    End Sub

    Private Sub MmsiNumberLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MmsiNumber.Leave
        numberLeave()
    End Sub
    ''' <summary>
    ''' Accepts up to nine digits or X characters and left-pads with zeros, so "123" becomes
    ''' "000000123". An empty text empties the slot and clears its flags. Any other text, such as
    ''' ten characters, leaves the slot unchanged. Slots 0 and 1 get the new MMSI without their
    ''' fixed combo labels changing.
    ''' </summary>
    Private Sub numberLeave()
        If Not loading Then
            Dim slot As Integer = SerialCombo.SelectedIndex
            Dim newMmsi As String = MmsiNumber.Text
            Dim wasEmpty As Boolean = (mmsi(slot) = "FFFFFFFFF")


            If Regex.IsMatch(newMmsi, "^[Xx0-9]+$") And newMmsi.Length <= 9 Then
                While newMmsi.Length < 9
                    newMmsi = "0" + newMmsi
                End While
                mmsi(slot) = newMmsi
                If slot > 1 Then
                    ' Replacing the combo item can fire selection events, so loading is set around
                    ' it to keep them from acting as edits.
                    loading = True
                    SerialCombo.Items(slot) = newMmsi
                    loading = False
                    ' Only a slot that is empty now and was also empty at the last read or write
                    ' gets DEFAULT_NEW flags. Re-entering a number in a slot that held one before
                    ' keeps its current flags.
                    If holdMmsi(slot) = "FFFFFFFFF" And wasEmpty Then
                        Me.flags(slot) = FlagsEnum.DEFAULT_NEW
                        updateEntries()
                    End If
                End If
                EntryPanel.Enabled = True
            ElseIf newMmsi.Length = 0 Then
                mmsi(slot) = "FFFFFFFFF"
                Me.flags(slot) = 0
                updateEntries()
                SerialCombo.Items(slot) = "<Empty Slot>"
                EntryPanel.Enabled = False
            End If


            changed(slot) = (mmsi(slot) <> holdMmsi(slot)) Or (Me.flags(slot) <> holdFlags(slot))
            checkChanged()
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the number at once. Lowercase x is turned into X, and any key other than a
    ''' digit, X or Backspace is replaced with a null character instead of the key.
    ''' </summary>
    Private Sub MmsiNumberKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MmsiNumber.KeyPress
        Dim keycode As Char = e.KeyChar
        e.Handled = False
        If keycode = ControlChars.Cr Then
            e.KeyChar = Nothing
            numberLeave()
            Exit Sub
        End If
        If keycode < "0" Or keycode > "9" Then
            If keycode = "x" Then
                keycode = "X"
            End If
            If Not (keycode = "X" Or keycode = ControlChars.Back) Then
                e.KeyChar = Nothing
                Exit Sub
            End If
            e.KeyChar = keycode
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, restores every slot and the volume from the hold copies and rebuilds the
    ''' selector under loading. Reselecting the previous slot then refreshes the entry controls.
    ''' checkChanged runs even on No, which leaves the buttons as they were.
    ''' </summary>
    Private Sub UndoButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoButton.Click

        Dim slot As Integer = SerialCombo.SelectedIndex

        If MsgBox("This will undo all changes made since the last upload. Are you sure you want to do that?", vbQuestion + vbYesNo, "Alarm Box") = MsgBoxResult.Yes Then
            For I As Integer = 0 To 31
                flags(I) = holdFlags(I)
                mmsi(I) = holdMmsi(I)
                changed(I) = False
            Next
            volumeLevel = holdVolumeLevel
            changed(32) = False

            loading = True
            updateCombo()
            Alarmvolumebar.Value = volumeLevel
            loading = False
            SerialCombo.SelectedIndex = slot

        End If
        checkChanged()
    End Sub

    ''' <summary>
    ''' Sets slot 0 to the SART default group, slot 1 to the MOB default group, empties slots 2 to
    ''' 31 and sets the volume to 12. These changes stay local until Update writes them.
    ''' </summary>
    Private Sub SetDefaultsButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetDefaultsButton.Click

        Dim slot As Integer = SerialCombo.SelectedIndex

        If MsgBox("This will set all values back to the Factory defaults. Are you sure you want to do that?", vbQuestion + vbYesNo, "Alarm Box") = MsgBoxResult.Yes Then


            flags(0) = FlagsEnum.DEFAULT_SART
            mmsi(0) = "970XXXXXX"
            flags(1) = FlagsEnum.DEFAULT_MOB
            mmsi(1) = "972XXXXXX"
            ' A slot is marked changed only if the defaults differ from the last read or written
            ' copy.
            If flags(0) <> holdFlags(0) Or mmsi(0) <> holdMmsi(0) Then changed(0) = True
            If flags(1) <> holdFlags(1) Or mmsi(1) <> holdMmsi(1) Then changed(1) = True
            For I As Integer = 2 To 31
                flags(I) = 0
                mmsi(I) = "FFFFFFFFF"
                If flags(I) <> holdFlags(I) Or mmsi(I) <> holdMmsi(I) Then
                    changed(I) = True
                End If
            Next
            loading = True

            updateCombo()

            loading = False
            SerialCombo.SelectedIndex = slot
            volumeLevel = 12
            Alarmvolumebar.Value = volumeLevel
            changed(32) = (volumeLevel <> holdVolumeLevel)
            checkChanged()


        End If
    End Sub

    Private Sub UpdateButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateButton.Click

        processUpdate()
    End Sub

    ''' <summary>
    ''' Writes only slots marked changed, and each write opens and closes the port on its own. The
    ''' volume is written every time, even when unchanged. A slot that fails keeps its change mark
    ''' and its old hold copy, so Update and Undo stay enabled for a retry. loading and the disabled
    ''' panel block edits while the writes run.
    ''' </summary>
    Private Sub processUpdate()
        Dim problemOccured As Boolean = False
        loading = True
        mainPanel.Enabled = False
        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Value = 0
        ToolStripStatusLabel2.Text = "Writing settings..."
        Application.DoEvents()

        For I As Byte = 0 To 31
            If changed(I) = True Then
                If writeMessage80(I) Then
                    ' The bar shows the last successfully written slot plus one, so it can jump
                    ' past unchanged slots.
                    ToolStripProgressBar1.Value = I + 1
                    Application.DoEvents()

                    holdFlags(I) = flags(I)
                    holdMmsi(I) = mmsi(I)
                    changed(I) = False
                Else
                    problemOccured = True
                End If

            End If
        Next
        If writeToNvm(NvmLocations.VOLUME_ADDRESS, volumeLevel) Then
            holdVolumeLevel = volumeLevel
            changed(32) = False
        Else
            problemOccured = True
        End If

        If problemOccured Then
            MsgBox("There was a problem writing the settings to the alarm box. Please check the connection try again", MsgBoxStyle.Critical, "Alarm Box")
        End If
        checkChanged()
        ToolStripProgressBar1.Value = 0
        ToolStripStatusLabel2.Text = ""
        ToolStripProgressBar1.Visible = False
        mainPanel.Enabled = True
        loading = False
    End Sub

    ''' <summary>
    ''' Enables Update and Undo together if any of the 33 marks (32 slots plus volume) is set, and
    ''' disables both otherwise.
    ''' </summary>
    Private Sub checkChanged()
        UpdateButton.Enabled = False
        UndoButton.Enabled = False
        For I As Integer = 0 To 32
            If changed(I) Then
                UpdateButton.Enabled = True
                UndoButton.Enabled = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The scroll value becomes volumeLevel directly. The mark clears again if the bar returns to
    ''' the held value.
    ''' </summary>
    Private Sub AlarmVolumeBarScroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Alarmvolumebar.Scroll
        volumeLevel = Alarmvolumebar.Value
        changed(32) = (volumeLevel <> holdVolumeLevel)
        checkChanged()
    End Sub

    ''' <summary>
    ''' Asks only when at least one change mark is set. No closes and discards the changes, and
    ''' Cancel keeps the form open.
    ''' </summary>
    Private Sub Form1FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim changeMade As Boolean = False
        For I As Integer = 0 To 32
            If changed(I) Then
                changeMade = True
                Exit For
            End If
        Next
        If changeMade Then
            ' After Yes the form stays open while a change could not be written.
            Dim myRes As MsgBoxResult = MsgBox("You have made change that have not been written to the Alarm Box. Do you want to write them now?" + vbCrLf + vbCrLf + "Clicking No will discard your changes.", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Alarm Box")
            If myRes = MsgBoxResult.Yes Then
                processUpdate()
                e.Cancel = changed.Contains(True)
            ElseIf myRes = MsgBoxResult.No Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Closing goes through Form1FormClosing, so unsaved changes still prompt the user.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Public Sub reset_vars()
    End Sub
End Class
