''' <summary>
''' Stand-in for the AIS alarm unit, a device these machines don't have. It reads the commands
''' that Form1 sends from standard input and answers on standard output; stubs/unit joins it to a
''' serial port with socat. It keeps its 32 slots and stored words in memory, starting from the
''' factory settings. The serial number (8 characters) is its first argument.
''' </summary>
Module AlarmUnit
    Private ReadOnly mmsi(31) As String
    Private ReadOnly flags(31) As Byte
    Private ReadOnly words As New Dictionary(Of Integer, Integer) From {{&H19, 12}}

    Sub Main(ByVal args As String())
        Dim serialNumber As String = If(args.Length > 0, args(0), "00000001")
        mmsi(0) = "970XXXXXX"
        flags(0) = &H49
        mmsi(1) = "972XXXXXX"
        flags(1) = &H6E
        For I As Integer = 2 To 31
            mmsi(I) = "FFFFFFFFF"
        Next

        Dim line As String = Console.ReadLine()
        While line IsNot Nothing
            Dim reply As String = Answer(line.Trim(), serialNumber)
            If reply IsNot Nothing Then Console.Write(reply + vbCrLf)
            line = Console.ReadLine()
        End While
    End Sub

    ''' <summary>The reply to one command line, or Nothing for a line it doesn't understand.</summary>
    Private Function Answer(ByVal line As String, ByVal serialNumber As String) As String
        Try
            Dim command As String = line.Substring(0, 4)
            Dim body As String = line.Substring(4)
            Select Case command
                Case "&00:"
                    If body = "" Then Return "#00:AISALARM" + serialNumber + "0100000000"
                Case "&80:"
                    If body.Length = 2 Then
                        Dim slot As Integer = Convert.ToInt32(body, 16)
                        Return "#80:" + body + mmsi(slot) + flags(slot).ToString("X2") + "00"
                    End If
                Case "&81:"
                    If body.Length = 13 Then
                        Dim slot As Integer = Convert.ToInt32(body.Substring(0, 2), 16)
                        flags(slot) = Convert.ToByte(body.Substring(11, 2), 16)
                        mmsi(slot) = body.Substring(2, 9)
                        Return "#81:" + body + "00"
                    End If
                Case "&01:"
                    If body.Length = 4 Then
                        Dim value As Integer = 0
                        words.TryGetValue(Convert.ToInt32(body, 16), value)
                        Return "#01:" + body + value.ToString("X4") + "00"
                    End If
                Case "&02:"
                    If body.Length = 8 Then
                        words(Convert.ToInt32(body.Substring(0, 4), 16)) = Convert.ToInt32(body.Substring(4, 4), 16)
                        Return "#02:" + body + "00"
                    End If
            End Select
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
End Module
