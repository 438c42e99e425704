' The GPS jobs: a receiver on a socat pty mapped to COM7, read by Form1's SerialPort2 and its timers.
Public Class GpsTests
    ''' <summary>
    ''' Fix1 is 45 degrees 30.1234 minutes N and 25 degrees 36 minutes E at 12.5 knots. 45 +
    ''' 30.1234/60 = 45.5020567, so the coordinates are expected as "N45.502056-25.6" and the speed
    ''' as "22".
    ''' </summary>
    Const Fix1 As String = "$GPRMC,101500,A,4530.1234,N,02536.0000,E,012.5,054.7,010125,,*00" + vbCrLf
    ''' <summary>
    ''' Fix2 has whole minutes: 45 + 30/60 = 45.5 and 25 + 30/60 = 25.5, which gives "N45.5-25.5".
    ''' Its 18.9 knots are expected as "33".
    ''' </summary>
    Const Fix2 As String = "$GPRMC,101501,A,4530.0000,N,02530.0000,E,018.9,054.7,010125,,*00" + vbCrLf

    ''' <summary>Starts Form1 on GPS port 7 and feeds the sentence until the timers hold a fix.</summary>
    Private Function Fixed(ByVal gps As Pty, ByVal ParamArray more() As Object) As Form1
        ' Extra key-value pairs are appended after the GPS port, model and autostart, so callers
        ' can add settings such as fpdegrees or the network and login.
        Settings(New Object() {"gpscomport", 7, "phone_model", 7, "autostart", "0"}.Concat(more).ToArray())
        Dim f As Form1 = StartMain()
        Assert.True(f.SerialPort2.IsOpen)
        ' Fix1 is resent on every pass because the timers need fresh data to promote the state.
        ' The wait ends when the status is "Fix obtained" and the sent coordinates equal the
        ' parsed ones, or after 8000 ms.
        Assert.True(WaitFor(Function()
                                gps.Send(Fix1)
                                Pump(200)
                                Return f.gpsfixed = "Fix obtained" AndAlso f.coordsmts = f.coords
                            End Function, 8000))
        Return f
    End Function

    ''' <summary>Closes the GPS port too (only Exit does), so that no later Form1 shares the pty.</summary>
    Private Sub Done(ByVal f As Form1)
        f.SerialPort2.Close()
        Finish(f)
    End Sub

    <Fact>
    Public Sub DetailsShowTheGpsStateAndLoggingAppendsFixes()
        Using gps As New Pty("COM7")
            Dim f As Form1 = Fixed(gps)
            Dim log As String = f.mtsfolder + "/database/gps.txt"
            ' The log is deleted first, so its later existence proves that the logging started
            ' here wrote it.
            File.Delete(log)
            ' "22" is Fix1's 12.5 knots. The key 'g' then opens Form9 bound to this Form1.
            Assert.True(WaitFor(Function() f.TextBox4.Text = "Fix obtained / 22 km/h"))
            Raise(f, "TextBox4_KeyPress", New KeyPressEventArgs("g"c))
            Dim d As Form9 = Application.OpenForms.OfType(Of Form9).First()
            Assert.True(d.Visible)
            Assert.Same(f, d.myCaller9)
            Assert.Equal("N45.502056-25.6", d.TextBox1.Text)
            Assert.Equal("22", d.TextBox2.Text)
            Assert.Equal("Fix obtained", d.TextBox3.Text)
            Assert.StartsWith("$GPRMC,101500,A", d.TextBox4.Text)
            ' No log file may exist before Start Logging is pressed.
            Assert.False(File.Exists(log))
            d.MenuItem3.PerformClick()
            Assert.True(f.logging)
            Assert.Equal("Stop Logging", d.MenuItem3.Text)
            ' After Fix2 the details update on their own, and the logged line holds the new
            ' coordinates between underscores.
            Assert.True(WaitFor(Function()
                                    gps.Send(Fix2)
                                    Pump(200)
                                    Return d.TextBox1.Text = "N45.5-25.5" AndAlso d.TextBox2.Text = "33"
                                End Function))
            Assert.True(WaitFor(Function() File.Exists(log) AndAlso File.ReadAllText(log).Contains("_N45.5-25.5_")))
            d.MenuItem3.PerformClick()
            Assert.False(f.logging)
            Assert.Equal("Start Logging", d.MenuItem3.Text)
            ' Back hides Form9 and stops its timer. Button5 must then show the same form again
            ' with the timer running.
            d.MenuItem1.PerformClick()
            Assert.False(d.Visible)
            Assert.False(d.Timer1.Enabled)
            f.Button5.PerformClick()
            Assert.True(d.Visible AndAlso d.Timer1.Enabled)
            Finish(d)
            Done(f)
        End Using
    End Sub

    <Fact>
    Public Sub SpeedSoundSpeaksTheSpeedOnTimer7()
        Dim sounds As String = Path.GetTempFileName()
        ' OBMENO_LOG points at a fresh file so that the sound lines can be read back. It is
        ' cleared at the end because the variable is process-wide.
        Environment.SetEnvironmentVariable("OBMENO_LOG", sounds)
        Using gps As New Pty("COM7")
            Dim f As Form1 = Fixed(gps, "gpsinterval", 1)
            f.MenuItem28.PerformClick()
            Assert.Equal("GPS speed voice enabled...", Shown.Last())
            Assert.True(WaitFor(Function()
                                    gps.Send(Fix2)
                                    Pump(200)
                                    ' Fix2's speed of 33 is expected to be spoken as 30.wav
                                    ' followed by 3.wav, each entry ending in "_" and a line feed.
                                    Return File.ReadAllText(sounds).Contains("sounds\30.wav_" + vbLf + "sound: \Storage Card\Program Files\StarTime\sounds\3.wav_")
                                End Function, 8000))
            f.MenuItem28.PerformClick()
            Assert.Equal("GPS speed voice disabled...", Shown.Last())
            Done(f)
        End Using
        Environment.SetEnvironmentVariable("OBMENO_LOG", Nothing)
    End Sub

    <Fact>
    Public Sub RestartCommandsAreWrittenToTheGpsPort()
        Using gps As New Pty("COM7")
            Settings("gpscomport", 7, "phone_model", 7, "autostart", "0")
            Dim f As Form1 = StartMain()
            ' The three restart items write @CD, @SW and @SR in click order, each ended by a
            ' carriage return, and Receive reads up to the last one.
            f.MenuItem20.PerformClick()
            f.MenuItem21.PerformClick()
            f.MenuItem22.PerformClick()
            Assert.Equal("@CD" + vbCr + "@SW" + vbCr + "@SR" + vbCr, gps.Receive("@SR" + vbCr))
            ' With the port closed, the same item must show the notice instead of writing.
            f.SerialPort2.Close()
            f.MenuItem20.PerformClick()
            Assert.Equal("The specified port is not opened...", Shown.Last())
            Done(f)
        End Using
    End Sub

    <Fact>
    Public Sub BluetoothRestartClosesAndOpensTheGpsPort()
        Using gps As New Pty("COM7")
            Dim f As Form1 = Fixed(gps)
            Ui.Answer = DialogResult.No
            ' F9 is declined first and then accepted. After the accepted restart the port must be
            ' open and must still deliver Fix2 into gpssent.
            Raise(f, "Form1_KeyDown", New KeyEventArgs(Keys.F9))
            Ui.Answer = DialogResult.Yes
            Raise(f, "Form1_KeyDown", New KeyEventArgs(Keys.F9))
            Assert.Equal(3, Shown.Count)
            Assert.True(f.SerialPort2.IsOpen)
            Assert.True(WaitFor(Function()
                                    gps.Send(Fix2)
                                    Pump(100)
                                    Return f.gpssent.StartsWith("$GPRMC,101501")
                                End Function))
            ' Pointing OBMENO_COM7 at a device that does not exist makes the next reopen through
            ' PictureBox16 fail, which leaves the port closed and shows the error.
            Environment.SetEnvironmentVariable("OBMENO_COM7", gps.Device + ".gone")
            Raise(f, "PictureBox16_Click")
            Assert.False(f.SerialPort2.IsOpen)
            Assert.Equal("Error occured while opening port 7", Shown.Last())
            Done(f)
        End Using
    End Sub

    <Fact>
    Public Sub GetLocationSendsCoordinatesAndSpeedOnlyWithAFix()
        Using server As New Server, gps As New Pty("COM7")
            Settings("networknew", "226", "phone", "alice", "password", "secret", "gpscomport", 7, "phone_model", 7, "autostart", "0")
            Dim f As Form1 = StartMain()
            ' Before any sentence arrives, the coordinates are "0.0-0.0", so the first lookup
            ' carries them with speed 0.
            Assert.True(WaitFor(Function() f.coordsmts = "0.0-0.0"))
            f.MenuItem1.PerformClick()
            f.MenuItem3.PerformClick()
            ' The lookup path is /v015, then net 226 and cell 1-1, then user, password,
            ' coordinates and speed joined by "_", as the server's lookup expects.
            Assert.True(WaitFor(Function() server.Log.Any(Function(l) l.Contains("/v0152261-1_alice_secret_0.0-0.0_0_"))))
            Done(f)
            ' The second start reaches a fix with the same login, so its lookup must carry Fix1's
            ' "N45.502056-25.6" and 22.
            f = Fixed(gps, "networknew", "226", "phone", "alice", "password", "secret")
            f.MenuItem1.PerformClick()
            f.MenuItem3.PerformClick()
            Assert.True(WaitFor(Function() server.Log.Any(Function(l) l.Contains("/v0152261-1_alice_secret_N45.502056-25.6_22_"))))
            Done(f)
        End Using
    End Sub

    <Fact>
    Public Sub FixIsPromotedAfterTwoTicksAndLostAfterThreeSecondsWithoutData()
        Using gps As New Pty("COM7")
            Settings("gpscomport", 7, "phone_model", 7, "autostart", "0")
            Dim f As Form1 = StartMain()
            ' Both timers are stopped, so each tick below runs by hand and is counted exactly.
            f.Timer5.Enabled = False
            f.Timer9.Enabled = False
            ' A sentence is parsed when the next "$" arrives, across reads.
            gps.Send(Fix1.Substring(0, 20))
            Pump(100)
            gps.Send(Fix1.Substring(20) + "$")
            ' The status becomes "Fixing position..." only after the "$" that closes the sentence.
            Assert.True(WaitFor(Function() f.gpsfixed = "Fixing position..."))
            Raise(f, "Timer5_Tick")
            ' One tick is not enough: the status stays and the sent coordinates remain 0.0-0.0.
            ' The second tick gives "Fix obtained", and the third copies the coordinates and
            ' speed.
            Assert.Equal("Fixing position...", f.gpsfixed)
            Assert.Equal("0.0-0.0", f.coordsmts)
            Raise(f, "Timer5_Tick")
            Assert.Equal("Fix obtained", f.gpsfixed)
            Raise(f, "Timer5_Tick")
            Assert.Equal("N45.502056-25.6", f.coordsmts)
            Assert.Equal("22", f.speedmts)
            ' Set three seconds back, Timer9 keeps the fix; set four seconds back, it drops it, so
            ' the limit lies between three and four seconds.
            f.ta = Now.AddSeconds(-3)
            Raise(f, "Timer9_Tick")
            Assert.Equal("Fix obtained", f.gpsfixed)
            f.ta = Now.AddSeconds(-4)
            Raise(f, "Timer9_Tick")
            Assert.Equal("Fix lost", f.gpsfixed)
            ' Without a fix the lost sound plays on the sixth tick.
            Dim sounds As String = Path.GetTempFileName()
            Environment.SetEnvironmentVariable("OBMENO_LOG", sounds)
            ' gpsinactive starts from zero, so the count of ticks up to the sound is exact.
            f.gpsinactive = 0
            For i As Integer = 1 To 5
                Raise(f, "Timer5_Tick")
            Next
            Assert.Equal("", File.ReadAllText(sounds))
            Raise(f, "Timer5_Tick")
            Assert.Equal("sound: " + f.mtsfolder + "\sounds\gps_not_fixed.wv" + vbLf, File.ReadAllText(sounds))
            Environment.SetEnvironmentVariable("OBMENO_LOG", Nothing)
            Done(f)
        End Using
    End Sub

    <Fact>
    Public Sub RegionalSettingsMessageAndFpdegreesReachTheSentCoordinates()
        Using gps As New Pty("COM7")
            Dim f As Form1 = Fixed(gps, "fpdegrees", "True")
            ' With fpdegrees the sent coordinates keep degrees and minutes: 4530.1234 becomes
            ' "N45.30.123" and 02536.0000 becomes "025.36.00".
            Assert.Equal("N45.30.123-025.36.00", f.coordsmts)
            f.Timer5.Enabled = False
            ' A minutes field of 75 is expected to put the regional-settings message in coords.
            ' The next tick keeps "Fix obtained" but sends "0.0-0.0".
            gps.Send("$GPRMC,101503,A,4575.0000,N,02536.0000,E,012.5,054.7,010125,,*00" + vbCrLf + "$")
            Assert.True(WaitFor(Function() f.coords = "change digit sign to ""."" from regional settings"))
            Raise(f, "Timer5_Tick")
            Assert.Equal("Fix obtained", f.gpsfixed)
            Assert.Equal("0.0-0.0", f.coordsmts)
            Done(f)
        End Using
    End Sub
End Class
