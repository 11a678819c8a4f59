Imports Microsoft.Win32

''' <summary>
''' What the tests share: the registry values they start from and a wait that keeps Windows
''' Forms running. tests/run gives the test process a registry of its own.
''' </summary>
Module TestSupport
    Public Const AppKey As String = "HKEY_CURRENT_USER\Software\WelraZo\Ais Alarm Box"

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
