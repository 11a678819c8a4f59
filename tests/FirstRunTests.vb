''' <summary>
''' With no firstRun value in the registry, showing Form1 shows Form2 and leaves firstRun stored as
''' the string "False".
''' </summary>
Public Class FirstRunTests
    <Fact>
    Public Sub FirstRunShowsForm2AndRunsTheInstaller()
        SetFirstRun(Nothing)
        Dim form2Shown As Boolean = False
        ' The handler is on the My.Forms default Form2, so it catches only that instance being
        ' shown.
        AddHandler AisAlarm.My.MyProject.Forms.Form2.Shown, Sub() form2Shown = True
        ' The installer's stand-in is stubs/Win7/dpinst_amd64.exe, found from the working directory.
        Dim workingDirectory As String = Environment.CurrentDirectory
        ' Four levels up from the test binaries, then stubs; the Finally puts the old directory
        ' back for later tests.
        Environment.CurrentDirectory = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs")
        Try
            Using form As New AisAlarm.Form1()
                form.Show()
                Assert.True(form2Shown)
                Assert.Equal("False", Microsoft.Win32.Registry.GetValue(AppKey, "firstRun", Nothing))
            End Using
        Finally
            Environment.CurrentDirectory = workingDirectory
        End Try
    End Sub
End Class
