' Stand-in for OpenNETCF.IO.Serial (Port, BaudRates, Parity, StopBits): a serial port of the phone.
' "COMn:" maps to the device path in the environment setting OBMENO_COMn (a socat pty in tries and
' tests). Mono's System.IO.Ports refuses a pty, so the device is read and written through libc, and a
' thread of its own collects the input and raises DataReceived.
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
        Private fd As Integer = -1
        Private reader As System.Threading.Thread
        Private received As New List(Of Byte)

        Private Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer) As Integer
        Private Declare Function read Lib "libc" (ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
        Private Declare Function write Lib "libc" (ByVal fd As Integer, ByVal buffer() As Byte, ByVal count As IntPtr) As IntPtr
        Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

        Public Sub New(ByVal name As String)
            PortName = name
        End Sub

        Public ReadOnly Property IsOpen() As Boolean
            Get
                Return fd >= 0
            End Get
        End Property

        Public Function Open() As Boolean
            If IsOpen Then Return True
            Dim path As String = Environment.GetEnvironmentVariable("OBMENO_" & PortName.TrimEnd(":"c).ToUpper())
            ' The port name is looked up in the OBMENO_COMn setting, and a name with no mapping
            ' throws here; OpenNETCF's Port opens the device port of that name directly.
            If path = "" Then Throw New IOException(PortName & " is not mapped to a device")
            ' O_RDWR Or O_NOCTTY Or O_NONBLOCK
            Dim opened As Integer = open(path, &H2 Or &H100 Or &H800)
            If opened < 0 Then Throw New IOException("cannot open " & path)
            SyncLock received
                received.Clear()
            End SyncLock
            fd = opened
            reader = New System.Threading.Thread(AddressOf Watch)
            reader.IsBackground = True
            reader.Start(opened)
            Return True
        End Function

        Public Sub Close()
            Dim closed As Integer = fd
            fd = -1
            ' The reader ends before the number is freed, so that an Open after it does not share it.
            If reader IsNot Nothing AndAlso reader IsNot System.Threading.Thread.CurrentThread Then reader.Join()
            If closed >= 0 Then close(closed)
        End Sub

        Private Sub Watch(ByVal watched As Object)
            Dim buffer(255) As Byte
            While fd = watched
                Dim n As Integer = read(watched, buffer, New IntPtr(256)).ToInt32()
                If n > 0 Then
                    SyncLock received
                        received.AddRange(buffer.Take(n))
                    End SyncLock
                End If
                If InBufferCount >= Math.Max(RThreshold, 1) AndAlso fd = watched Then
                    RaiseEvent DataReceived()
                ElseIf n <= 0 Then
                    System.Threading.Thread.Sleep(20)
                End If
            End While
        End Sub

        Public ReadOnly Property InBufferCount() As Integer
            Get
                SyncLock received
                    Return received.Count
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Input() As Byte()
            Get
                SyncLock received
                    Dim n As Integer = received.Count
                    If InputLen > 0 Then n = Math.Min(n, InputLen)
                    Dim data() As Byte = received.Take(n).ToArray()
                    received.RemoveRange(0, n)
                    Return data
                End SyncLock
            End Get
        End Property

        Public WriteOnly Property Output() As Byte()
            Set(ByVal value As Byte())
                If Not IsOpen OrElse write(fd, value, New IntPtr(value.Length)).ToInt32() < 0 Then Throw New IOException(PortName & " cannot be written")
            End Set
        End Property
    End Class
End Namespace
