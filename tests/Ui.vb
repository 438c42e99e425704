' Test helpers: the program's forms run on the test's own thread; its message boxes are read and
' answered by a timer that runs inside their modal loop.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Public Shown As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private WithEvents closer As Timer

    Public Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Pumps until the condition holds or the time is up.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim until As DateTime = Now.AddMilliseconds(ms)
        While Now < until
            If condition() Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    Private Sub closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles closer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Shown.Add(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                f.DialogResult = Answer
            End If
        Next
    End Sub

    ''' <summary>A fresh registry key HKCU\OBMENO holding the given name/value pairs.</summary>
    Public Sub Settings(ByVal ParamArray pairs() As Object)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("OBMENO", False)
        Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("OBMENO")
        For i As Integer = 0 To pairs.Length - 1 Step 2
            key.SetValue(pairs(i), pairs(i + 1))
        Next
        key.Close()
    End Sub

    Public Function Setting(ByVal name As String) As Object
        Return Microsoft.Win32.Registry.CurrentUser.OpenSubKey("OBMENO").GetValue(name)
    End Function

    ''' <summary>Closes what an earlier test left open and starts answering message boxes.</summary>
    Public Sub Prepare()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Finish(f)
        Next
        Shown.Clear()
        Answer = DialogResult.OK
        If closer Is Nothing Then closer = New Timer With {.Interval = 50, .Enabled = True}
    End Sub

    ''' <summary>Starts the main window as the program does and waits until Form1_Activated ran.</summary>
    Public Function StartMain() As Form1
        Prepare()
        Dim f As New Form1
        f.myCaller0 = New Form5
        f.myCaller0.Timer1.Enabled = False
        f.Show()
        Assert.True(WaitFor(Function() f.once))
        Return f
    End Function

    ''' <summary>Closes the window and stops its timers, so that no later test hears them.</summary>
    Public Sub Finish(ByVal f As Form)
        For Each t As FieldInfo In f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
            If t.FieldType Is GetType(Timer) Then CType(t.GetValue(f), Timer).Enabled = False
        Next
        f.Close()
        f.Dispose()
        Pump(50)
    End Sub

    ''' <summary>The shown form of the given type, as a menu item just opened it.</summary>
    Public Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last(Function(x) x.Visible)
    End Function

    ''' <summary>A key pressed on the main window (its KeyPreview handler).</summary>
    Public Sub Key(ByVal f As Form1, ByVal k As Keys)
        Raise(f, "Form1_KeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>Calls one of the form's private handlers, as a key press or event would.</summary>
    Public Sub Raise(ByVal target As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, New Object() {target, If(e, EventArgs.Empty)})
    End Sub
End Module

''' <summary>A pty pair from socat: the program opens Device through OBMENO_COMn, the test talks on the other end.</summary>
Public Class Pty
    Implements IDisposable
    Public ReadOnly Device As String
    Private ReadOnly other As String
    Private ReadOnly socat As Process
    Private stream As FileStream

    Public Sub New(ByVal port As String)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Device = folder + "/device"
        other = folder + "/other"
        socat = Process.Start("socat", "pty,raw,echo=0,link=" + Device + " pty,raw,echo=0,link=" + other)
        Assert.True(WaitFor(Function() File.Exists(Device) AndAlso File.Exists(other)))
        Environment.SetEnvironmentVariable("OBMENO_" + port, Device)
        stream = New FileStream(other, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
    End Sub

    Public Sub Send(ByVal text As String)
        Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(text)
        stream.Write(data, 0, data.Length)
        stream.Flush()
    End Sub

    ''' <summary>Reads what the program wrote until it holds the expected text.</summary>
    Public Function Receive(ByVal expected As String) As String
        Dim got As String = ""
        Dim reader = Threading.Tasks.Task.Run(Sub()
                                                  While got.IndexOf(expected) = -1
                                                      Dim b As Integer = stream.ReadByte()
                                                      If b < 0 Then Exit While
                                                      got += Chr(b)
                                                  End While
                                              End Sub)
        WaitFor(Function() reader.IsCompleted)
        Return got
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not socat.HasExited Then socat.Kill()
    End Sub
End Class

''' <summary>
''' The location server stand-in, started afresh (seeded from stubs/server/seed.txt) on a free port,
''' and reached as the program reaches it: as its web proxy.
''' </summary>
Public Class Server
    Implements IDisposable
    Public Shared ReadOnly Seed As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Server).Assembly.Location), "../../../../stubs/server/seed.txt"))
    Public ReadOnly Uploads As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Public ReadOnly Log As New List(Of String)
    Private ReadOnly proc As Process

    Public Sub New()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(Server).Assembly.Location), "LocationServer.exe")
        proc = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" ""{3}""", exe, port, Seed, Uploads)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler proc.OutputDataReceived, Sub(sender, e)
                                                SyncLock Log
                                                    Log.Add(e.Data)
                                                End SyncLock
                                            End Sub
        proc.BeginOutputReadLine()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & port)
        Assert.True(WaitFor(Function() Ask("http://location-server.example/v015tmr").Contains(","), 10000))
    End Sub

    ''' <summary>A GET through the server, as the program sends it; "" while it cannot be reached.</summary>
    Public Shared Function Ask(ByVal url As String) As String
        Try
            Using client As New Net.WebClient
                Return client.DownloadString(url)
            End Using
        Catch
            Return ""
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
    End Sub
End Class
