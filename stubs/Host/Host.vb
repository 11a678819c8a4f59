Imports System.IO.Ports
Imports System.Reflection

''' <summary>
''' Stand-in for what Windows raises and Mono doesn't. It runs AisAlarm.exe in its own process
''' and, on a background thread, raises DataReceived on each open form's SerialPort while bytes
''' wait (Mono's SerialPort never raises it), and sends WM_DEVICECHANGE (&amp;H219) to each open
''' form when the list of serial ports changes (no window gets it under X11).
''' </summary>
Public Module Host
    Private Const WM_DEVICECHANGE As Integer = &H219

    <STAThread>
    Sub Main(ByVal args As String())
        Dim watcher As New Threading.Thread(AddressOf Watch)
        watcher.IsBackground = True
        watcher.Start()
        GetType(AisAlarm.Form1).Assembly.EntryPoint.Invoke(Nothing, New Object() {args})
    End Sub

    Private Sub Watch()
        Dim ports As String = String.Join(",", SerialPort.GetPortNames())
        Dim lastLook As Date = Date.Now
        Do
            RaiseDataReceived()
            If (Date.Now - lastLook).TotalMilliseconds >= 200 Then
                lastLook = Date.Now
                Dim nowPorts As String = String.Join(",", SerialPort.GetPortNames())
                If nowPorts <> ports Then
                    ports = nowPorts
                    For Each form As Form In OpenForms()
                        form.BeginInvoke(Sub() SendDeviceChange(form))
                    Next
                End If
            End If
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    ''' <summary>
    ''' Raises DataReceived, as Windows does from its own thread, on every SerialPort of every open
    ''' form that is open and has bytes waiting.
    ''' </summary>
    Public Sub RaiseDataReceived()
        For Each form As Form In OpenForms()
            For Each field As FieldInfo In form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
                Try
                    Dim port As SerialPort = TryCast(field.GetValue(form), SerialPort)
                    If port IsNot Nothing AndAlso port.IsOpen AndAlso port.BytesToRead > 0 Then
                        Dim e As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {SerialData.Chars}, Nothing)
                        GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {GetType(SerialDataReceivedEventArgs)}, Nothing).Invoke(port, New Object() {e})
                    End If
                Catch ex As Exception
                End Try
            Next
        Next
    End Sub

    ''' <summary>Hands WM_DEVICECHANGE to the form's WndProc; call it on the form's own thread.</summary>
    Private Sub SendDeviceChange(ByVal form As Form)
        Dim message As Message = Message.Create(form.Handle, WM_DEVICECHANGE, IntPtr.Zero, IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {message})
    End Sub

    Private Function OpenForms() As List(Of Form)
        Try
            Return Application.OpenForms.Cast(Of Form)().ToList()
        Catch ex As Exception
            Return New List(Of Form)()
        End Try
    End Function
End Module
