' Stand-in for OpenNETCF.IO.Serial (Port, BaudRates, Parity, StopBits): a serial port of the phone.
' "COMn:" maps to the device path in the environment setting OBMENO_COMn (a socat pty in tries and
' tests). I/O hands on to System.IO.Ports; Mono raises no DataReceived, so a thread of its own polls
' the input and raises it.
Namespace OpenNETCF.IO.Serial
    Public Enum BaudRates
        CBR_4800 = 4800
        CBR_115200 = 115200
    End Enum

    Public Enum Parity
        NONE = 0
    End Enum

    Public Enum StopBits
        One = 1
    End Enum

    Public Class DetailedPortSettings
        Public BaudRate As BaudRates = BaudRates.CBR_4800
        Public ByteSize As Byte = 8
        Public Parity As Parity = Parity.NONE
        Public StopBits As StopBits = StopBits.One
    End Class

    Public Class Port
        Public Event DataReceived()
        Public PortName As String
        Public RThreshold As Integer = 1
        Public InputLen As Integer
        Public Settings As New DetailedPortSettings
        Private device As System.IO.Ports.SerialPort
        Private reader As System.Threading.Thread

        Public Sub New(ByVal name As String)
            PortName = name
        End Sub

        Public ReadOnly Property IsOpen() As Boolean
            Get
                Return device IsNot Nothing AndAlso device.IsOpen
            End Get
        End Property

        Public Function Open() As Boolean
            If IsOpen Then Return True
            Dim path As String = Environment.GetEnvironmentVariable("OBMENO_" & PortName.TrimEnd(":"c).ToUpper())
            If path = "" Then Throw New IOException(PortName & " is not mapped to a device")
            device = New System.IO.Ports.SerialPort(path, Settings.BaudRate, System.IO.Ports.Parity.None, Settings.ByteSize, System.IO.Ports.StopBits.One)
            device.Open()
            reader = New System.Threading.Thread(AddressOf Watch)
            reader.IsBackground = True
            reader.Start(device)
            Return True
        End Function

        Public Sub Close()
            If device IsNot Nothing Then device.Close()
            device = Nothing
        End Sub

        Private Sub Watch(ByVal watched As Object)
            Dim d As System.IO.Ports.SerialPort = watched
            Try
                While d.IsOpen
                    If d.BytesToRead >= Math.Max(RThreshold, 1) Then
                        RaiseEvent DataReceived()
                    Else
                        System.Threading.Thread.Sleep(20)
                    End If
                End While
            Catch
            End Try
        End Sub

        Public ReadOnly Property InBufferCount() As Integer
            Get
                If Not IsOpen Then Return 0
                Return device.BytesToRead
            End Get
        End Property

        Public ReadOnly Property Input() As Byte()
            Get
                Dim n As Integer = InBufferCount
                If InputLen > 0 Then n = Math.Min(n, InputLen)
                Dim data(n - 1) As Byte
                If n > 0 Then n = device.Read(data, 0, n)
                ReDim Preserve data(n - 1)
                Return data
            End Get
        End Property

        Public WriteOnly Property Output() As Byte()
            Set(ByVal value As Byte())
                If Not IsOpen Then Throw New IOException(PortName & " is not open")
                device.Write(value, 0, value.Length)
            End Set
        End Property
    End Class
End Namespace
