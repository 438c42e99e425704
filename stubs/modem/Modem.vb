' Stand-in for the phone's GSM modem on a COM port (phone model 6), which cannot be had here. It
' opens its end of a socat pty pair (the program opens the other end through OBMENO_COMn) and
' answers AT commands: AT+CREG? gives +CREG: 2,1,"LAC","CID" in hex, from the serving cell LAC-CID
' in the file named by OBMENO_CELLFILE (re-read on each query); other commands give OK.
' Run: mono Modem.exe DEVICE
Module Modem
    Sub Main(ByVal args() As String)
        ' two streams: a write on a read-write FileStream drops what it had read ahead
        Dim line As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Dim answer As New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim command As String = ""
        Do
            Dim b As Integer = line.ReadByte()
            If b < 0 Then Exit Do
            If b <> 13 AndAlso b <> 10 Then command += Chr(b) : Continue Do
            If command = "" Then Continue Do
            Console.WriteLine("modem: asked " & command)
            Dim reply As String = vbCrLf & "OK" & vbCrLf
            If command.ToUpper() = "AT+CREG?" Then
                Dim cell() As String = File.ReadAllText(Environment.GetEnvironmentVariable("OBMENO_CELLFILE")).Trim().Split("-"c)
                reply = vbCrLf & String.Format("+CREG: 2,1,""{0:X4}"",""{1:X4}""", CInt(cell(0)), CInt(cell(1))) & reply
            End If
            Console.WriteLine("modem: answers " & reply.Trim().Replace(vbCrLf, " "))
            Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(reply)
            answer.Write(data, 0, data.Length)
            answer.Flush()
            command = ""
        Loop
    End Sub
End Module
