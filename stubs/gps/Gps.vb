' Stand-in for the phone's GPS receiver (NMEA at 4800 baud on a COM port), which cannot be had here.
' It writes one $GPRMC sentence a second (status A, a short route with a speed) to the device given on
' its command line, the far end of a socat pty whose near end the program opens as its GPS port, and
' prints the commands the program sends it (@CD, @SW, @SR restarts).
' Run: mono Gps.exe DEVICE
Module Gps
    ' ddmm.mmmm latitude N, dddmm.mmmm longitude E, speed in knots
    Dim route()() As String = {New String() {"4426.4100", "02605.8300", "021.6"}, New String() {"4426.5200", "02606.0100", "027.0"},
                               New String() {"4426.6300", "02606.1900", "032.4"}, New String() {"4426.7400", "02606.3700", "005.4"}}

    Sub Main(ByVal args() As String)
        Dim port As New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim ear As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Dim heard As New Threading.Thread(Sub()
                                              Dim got As String = ""
                                              Dim b As Integer = ear.ReadByte()
                                              While b >= 0
                                                  If b = 13 Then
                                                      Console.WriteLine("gps: got " & got) : got = ""
                                                  Else
                                                      got &= Chr(b)
                                                  End If
                                                  b = ear.ReadByte()
                                              End While
                                          End Sub)
        heard.IsBackground = True
        heard.Start()
        Dim i As Integer = 0
        While True
            Dim p() As String = route(i Mod route.Length)
            Dim body As String = "GPRMC," & Date.UtcNow.ToString("HHmmss") & ",A," & p(0) & ",N," & p(1) & ",E," & p(2) & ",054.7," & Date.UtcNow.ToString("ddMMyy") & ",,"
            Dim sum As Integer = 0
            For Each c As Char In body
                sum = sum Xor Asc(c)
            Next
            Dim data() As Byte = Text.Encoding.ASCII.GetBytes("$" & body & "*" & sum.ToString("X2") & vbCrLf)
            port.Write(data, 0, data.Length)
            port.Flush()
            i += 1
            Threading.Thread.Sleep(1000)
        End While
    End Sub
End Module
