Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the alarm unit's stand-in on a port of their own, Form1 as the program
''' starts it, answers to its message boxes and a wait that keeps Windows Forms running. tests/run
''' gives the test process a registry of its own and the modem-control library.
''' </summary>
Module TestSupport
    Public Const AppKey As String = "HKEY_CURRENT_USER\Software\WelraZo\Ais Alarm Box"
    Public Const UnitPort As String = "/dev/ttyUSB42"
    Public Const UnitSerial As String = "TS000042"

    ''' <summary>Stores firstRun, or removes it when Nothing.</summary>
    Sub SetFirstRun(ByVal value As Object)
        If value Is Nothing Then
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\WelraZo\Ais Alarm Box")
                key.DeleteValue("firstRun", False)
            End Using
        Else
            Registry.SetValue(AppKey, "firstRun", value)
        End If
    End Sub

    ''' <summary>Plugs in the alarm unit's stand-in, fresh from the factory, on UnitPort.</summary>
    Function PlugInUnit() As Process
        Dim unit As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AlarmUnit.exe")
        Dim socat As Process = Process.Start("socat", "pty,link=" & UnitPort & ",raw,echo=0 ""EXEC:mono " & unit & " " & UnitSerial & """")
        WaitFor(Function() IO.File.Exists(UnitPort))
        Return socat
    End Function

    ''' <summary>Stops the unit's stand-in; socat removes the port as it ends.</summary>
    Sub Unplug(ByVal unit As Process)
        If Not unit.HasExited Then Process.Start("kill", unit.Id.ToString()).WaitForExit()
        unit.WaitForExit()
    End Sub

    ''' <summary>Creates and shows Form1 as the program does, and waits until it has read the unit.</summary>
    Function StartForm() As AisAlarm.Form1
        SetFirstRun(False)
        ' The host stand-in's own code raises DataReceived, from a thread of its own as Windows does.
        Static raising As Threading.Thread
        If raising Is Nothing Then
            raising = New Threading.Thread(Sub()
                                               Do
                                                   Host.Host.RaiseDataReceived()
                                                   Threading.Thread.Sleep(1)
                                               Loop
                                           End Sub) With {.IsBackground = True}
            raising.Start()
        End If
        Dim form As New AisAlarm.Form1()
        form.Show()
        WaitFor(Function() form.mainPanel.Visible AndAlso form.mainPanel.Enabled AndAlso form.Alarmvolumebar.Visible, 20000)
        Return form
    End Function

    ''' <summary>Runs the test on Form1 started against a fresh unit, then unplugs the unit.</summary>
    Sub WithUnit(ByVal test As Action(Of AisAlarm.Form1))
        Dim unit As Process = PlugInUnit()
        Try
            Using form As AisAlarm.Form1 = StartForm()
                test(form)
            End Using
        Finally
            Unplug(unit)
        End Try
    End Sub

    ''' <summary>The title of the last message box that AnswerMessageBox answered.</summary>
    Public Answered As String

    ''' <summary>Clicks the button with this text on the next message box, as a user would.</summary>
    Sub AnswerMessageBox(ByVal answer As String)
        Answered = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    For Each button As Button In box.Controls.OfType(Of Button)()
                        If TypeOf box IsNot AisAlarm.Form1 AndAlso button.Text.Replace("&", "") = answer Then
                            timer.Dispose()
                            Answered = box.Text
                            button.PerformClick()
                            Return
                        End If
                    Next
                Next
            End Sub
        timer.Start()
    End Sub

    ''' <summary>Types the text into the control as the keyboard does, a WM_CHAR a character.</summary>
    Sub TypeInto(ByVal box As Control, ByVal text As String)
        For Each c As Char In text
            Send(box, &H102, AscW(c))
        Next
    End Sub

    ''' <summary>Hands a window message to the control's WndProc, as Windows does for input.</summary>
    Sub Send(ByVal target As Control, ByVal msg As Integer, ByVal wParam As Integer)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, New Object() {Message.Create(target.Handle, msg, New IntPtr(wParam), IntPtr.Zero)})
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 5000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(10)
        Loop While watch.ElapsedMilliseconds < milliseconds
        Return condition()
    End Function
End Module
