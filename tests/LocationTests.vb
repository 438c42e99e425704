' The location jobs of the main window (Refresh, Get Location, Add/Edit Location, auto mode) against
' the location server stand-in, and the branches they rest on.
Public Class LocationTests
    ''' <summary>
    ''' Drives the main window's location work end to end: each test writes the radio's cell into a
    ''' temporary file, points the program at it and at a sound log through environment variables,
    ''' and starts Form1 through Start. It then presses keys, clicks menus or raises timer handlers
    ''' directly, and checks the text boxes, icons, dialogs, cache file, sound log and server
    ''' request log. cellfile and sounds belong to the test instance, so a test that rewrites
    ''' cellfile part-way changes what the next Refresh or tick reads. Cache depends on the started
    ''' window's folder, so it can only be used after Start.
    ''' </summary>
    Private ReadOnly cellfile As String = Path.GetTempFileName()
    Private ReadOnly sounds As String = Path.GetTempFileName()

    ' The main window as the program starts it, the radio in the given cell, an empty local database.
    Private Function Start(ByVal cell As String, ByVal ParamArray pairs() As Object) As Form1
        File.WriteAllText(cellfile, cell)
        ' These variables are process-wide, so each Start repoints them at this instance's two
        ' files and the last Start wins.
        Environment.SetEnvironmentVariable("OBMENO_CELLFILE", cellfile)
        Environment.SetEnvironmentVariable("OBMENO_LOG", sounds)
        ' The caller's pairs are appended after the fixed ones, so a key can appear twice. The
        ' tests expect the later value to take effect, such as "password", "wrong" giving the
        ' wrong-password reply.
        Settings(New Object() {"networknew", "226", "phone", "alice", "password", "secret", "phone_model", 8, "autostart", "0"}.Concat(pairs).ToArray())
        Dim f As Form1 = StartMain()
        ' The local database is deleted only after the window has started, so every lookup in a
        ' test begins against an empty local cache.
        File.Delete(Cache(f))
        ' The welcome is awaited and then cleared, so that Shown holds only what the test
        ' triggers; later asserts index into Shown by position.
        Assert.True(WaitFor(Function() Shown.Count > 0)) ' the welcome
        Shown.Clear()
        Return f
    End Function

    Private Function Cache(ByVal f As Form1) As String
        Return f.mtsfolder + "/database/locations.txt"
    End Function

    ''' <summary>
    ''' Counts the location lookups logged for network 226 and skips Nothing entries. The lock keeps
    ''' the server from appending to the log while the count runs.
    ''' </summary>
    Private Function Lookups(ByVal s As Server) As Integer
        SyncLock s.Log
            Return s.Log.Where(Function(l) l IsNot Nothing AndAlso l.StartsWith("-> GET http://location-server.example/v015226")).Count()
        End SyncLock
    End Function

    <Fact>
    Public Sub GetLocationShowsTheServersAnswerWithItsFlagsAndCachesIt()
        Using New Server
            ' Asks the server directly first, confirming that it knows cell 200-6699 for bob
            ' before the window queries it.
            Assert.StartsWith("Bucuresti", Server.Ask("http://location-server.example/v015226200-6699_bob_pw_0_0_"))
            ' Setting userinarea to bob gives the friend flag in the reply its " / a friend is in
            ' the area" suffix and its user_in_area sound.
            Dim f As Form1 = Start("200-6699", "userinarea", "bob", "sound_msg", 1, "vibrate_msg", 1)
            ' Key D1 refreshes, copying the radio's cell from cellfile into TextBox1; D2 then runs
            ' Get Location on that cell.
            Key(f, Keys.D1)
            Assert.Equal("200-6699", f.TextBox1.Text)
            Key(f, Keys.D2)
            Assert.Equal("Bucuresti, Sector 1", f.TextBox2.Text)
            ' Each raised flag adds one " / " suffix after the description, the friend before the
            ' messages.
            Assert.Equal("Old Town* / a friend is in the area / you have new messages", f.TextBox3.Text)
            ' messages, picture, sign posts, transport, friend lit; extra not
            Assert.Equal({True, True, True, True, True, False}, {f.PictureBox1.Visible, f.PictureBox2.Visible, f.PictureBox3.Visible, f.PictureBox4.Visible, f.PictureBox5.Visible, f.PictureBox6.Visible})
            Assert.False(f.PictureBox11.Visible)
            Assert.True(f.PictureBox16.Visible)
            Assert.True(f.MenuItem10.Enabled)
            Dim played As String = File.ReadAllText(sounds)
            Assert.Contains("sounds\user_in_area.wv", played)
            Assert.Contains("sounds\new_message.wv", played)
            ' the cache keeps picture, sign posts, transport and extra, not messages nor friend
            Assert.Equal("200-6699_Bucuresti_Sector 1_Old Town011100", File.ReadAllLines(Cache(f))(0))
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub GetLocationChecksItsInputAndTheServersErrorWords()
        Using New Server
            ' Phone model 7 and a wrong password are set; defcounty Ilfov is what later pre-fills
            ' the county in Form2.
            Dim f As Form1 = Start("200-6699", "phone_model", 7, "password", "wrong", "defcounty", "Ilfov")
            ' Get Location before any Refresh gives the first expected message.
            f.MenuItem3.PerformClick()
            f.reteanew = ""
            ' Refresh here yields 1-1 rather than the cellfile value, as it also does after
            ' switching to model 7 in the hardware test.
            f.MenuItem1.PerformClick()
            Assert.Equal("1-1", f.TextBox1.Text)
            ' Each of the next clicks fails one check, in this order: missing operator, missing
            ' username, the server's wrong-password reply (alice with "wrong"), unknown user, and
            ' the malformed cell "1-x", which comes back as a protocol violation.
            f.MenuItem3.PerformClick()
            f.reteanew = "226"
            f.telefon = ""
            f.MenuItem3.PerformClick()
            f.telefon = "alice"
            f.MenuItem3.PerformClick()
            f.telefon = "nobody"
            f.MenuItem3.PerformClick()
            f.telefon = "alice" : f.parola = "secret"
            f.TextBox1.Text = "1-x"
            f.MenuItem3.PerformClick()
            Assert.Equal({"Please press refresh first...", "Please specify your network operator...", "Please specify your username...",
                          "The supplied password is incorrect...", "The supplied username does not exist...",
                          "A protocol violation occured. Possible reason - your phone is incorrectly selected..."}, Shown.ToArray())
            ' None of these failures writes a place into TextBox2.
            Assert.Equal("", f.TextBox2.Text)
            Shown.Clear()
            f.TextBox1.Text = "9-9"
            ' Button1 also runs Get Location. An unknown cell opens Form2 with the cell and the
            ' default county filled in and the city left empty.
            f.Button1.PerformClick()
            Assert.Equal("This cellid is not present in the database. Please insert information about this cellid.", Shown.Single())
            Dim add As Form2 = Application.OpenForms.OfType(Of Form2).Single()
            Assert.True(add.Visible)
            Assert.Equal({"9-9", "Ilfov", ""}, {add.TextBox1.Text, add.TextBox2.Text, add.TextBox4.Text})
            Finish(add)
            Finish(f)
        End Using
        ' the server cannot be reached: auto mode goes on
        Dim g As Form1 = Start("200-6699")
        ' Outside the Using block no server answers. Refresh, then MenuItem11 turns auto mode on,
        ' and Get Location shows errormessage once while both timers stay enabled.
        g.MenuItem1.PerformClick()
        g.MenuItem11.PerformClick()
        g.MenuItem3.PerformClick()
        Assert.Equal(g.errormessage, Shown.Single())
        Assert.True(g.Timer1.Enabled AndAlso g.Timer2.Enabled)
        Finish(g)
    End Sub

    <Fact>
    Public Sub AddLocationOnlineSavesOnTheServerAndShowsIt()
        Using s As New Server
            Dim f As Form1 = Start("300-1")
            f.MenuItem1.PerformClick()
            ' The server does not know cell 300-1, so Get Location opens Form2.
            f.MenuItem3.PerformClick()
            Dim add As Form2 = Application.OpenForms.OfType(Of Form2).Single()
            add.TextBox2.Text = "Cluj"
            add.MenuItem9.PerformClick()
            add.TextBox4.Text = "Cluj-Napoca"
            add.TextBox3.Text = "Central_Park"
            add.Button2.PerformClick()
            ' Three messages by now: the not-in-database notice, one from MenuItem9 pressed before
            ' the city was filled, and the refusal of the underscore, which would clash with the
            ' request's underscore separators. The form stays open.
            Assert.Equal(3, Shown.Count)
            Assert.True(add.Visible)
            add.TextBox3.Text = "Central Park"
            add.Button2.PerformClick()
            Assert.False(add.Visible)
            ' WaitFor is used because the request may reach the log after the click returns. The
            ' fields are joined by underscores after lad, the network and the cell, and the space
            ' goes out as %20.
            Assert.True(WaitFor(Function() s.Log.Contains("-> GET http://location-server.example/v015lad226300-1_alice_secret_Cluj_Cluj-Napoca_Central%20Park")))
            Assert.Equal("Cluj, Cluj-Napoca", f.TextBox2.Text)
            Assert.Equal("Central Park / you have new messages", f.TextBox3.Text)
            ' Edit fills the form from the window, without the suffixes
            f.Button2.PerformClick()
            Assert.Equal({"300-1", "Cluj", "Cluj-Napoca", "Central Park"}, {add.TextBox1.Text, add.TextBox2.Text, add.TextBox4.Text, add.TextBox3.Text})
            ' MenuItem1 hides the form again without a new save.
            add.MenuItem1.PerformClick()
            Assert.False(add.Visible)
            Finish(add)
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub OfflineGetLocationReadsTheLocalDatabaseAndAddsToIt()
        ' phone model 3: the cell comes through the phone library
        Dim f As Form1 = Start("200-6700", "phone_model", 3)
        ' Key D0 switches to offline, after which the same menu item offers Work Online.
        Key(f, Keys.D0)
        Assert.Equal("Work Online", f.MenuItem18.Text)
        Assert.Equal("Working offline!", Shown.Single())
        ' A line for 200-6699 is planted with flags 010000; reading it back gives the description
        ' "Old Town*".
        File.WriteAllText(Cache(f), "200-6699_Bucuresti_Sector 1_Old Town010000" + vbCrLf)
        f.MenuItem1.PerformClick()
        Assert.Equal("200-6700", f.TextBox1.Text)
        f.MenuItem3.PerformClick()
        ' 200-6700 is absent, so the local-database wording comes second, after "Working
        ' offline!".
        Assert.Equal("This cellid is not present in the local database. Please insert information about this cellid.", Shown(1))
        Dim add As Form2 = Application.OpenForms.OfType(Of Form2).Single()
        add.TextBox2.Text = "Bucuresti" : add.TextBox4.Text = "Sector 2" : add.TextBox3.Text = "Obor"
        ' With no server running, saving writes the new cell to the cache with all six flags at 0
        ' and shows it at once.
        add.MenuItem9.PerformClick()
        Assert.Equal({"Bucuresti, Sector 2", "Obor"}, {f.TextBox2.Text, f.TextBox3.Text})
        Assert.Contains("200-6700_Bucuresti_Sector 2_Obor000000", File.ReadAllLines(Cache(f)))
        File.WriteAllText(cellfile, "200-6699")
        ' Switching to the planted 200-6699 reads it back without a new message, so Shown still
        ' holds two.
        f.MenuItem1.PerformClick()
        f.MenuItem3.PerformClick()
        Assert.Equal({"Bucuresti, Sector 1", "Old Town*"}, {f.TextBox2.Text, f.TextBox3.Text})
        Assert.Equal(2, Shown.Count)
        Finish(add)
        Finish(f)
    End Sub

    <Fact>
    Public Sub AutoModeFollowsTheCellAndWritesTheDisplayString()
        ' Reads the DisplayString value that the program writes under the current user's registry
        ' key.
        Dim display = Function() Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin").GetValue("DisplayString")
        Using s As New Server
            ' stopautomode is on; the unknown-area step further down expects auto mode to stop.
            Dim f As Form1 = Start("200-6700", "phone", "bob", "password", "pw", "stopautomode", 1)
            Key(f, Keys.D3)
            Assert.Equal("Auto Mode enabled!", Shown.Single())
            Assert.Equal({"Manual Mode", "Manual"}, {f.MenuItem11.Text, f.Button6.Text})
            Assert.True(f.Timer1.Enabled AndAlso f.Timer2.Enabled)
            Assert.Equal("Waiting for OBMENO to receive data...", display())
            ' a new cell missing from the local database is asked from the server
            Raise(f, "Timer2_Tick")
            Assert.Equal("Obor Market", f.TextBox3.Text)
            Assert.Equal("Bucuresti, Sector 2, Obor Market", display())
            ' a cell in the nocells list is not asked twice
            f.nocells = "200-6700"
            ' Across the three Timer1 ticks below, with nocells first "200-6700" and then
            ' ",200-6700", exactly one more lookup reaches the server. Pump gives any request
            ' those ticks started time to arrive before the count.
            Dim asked As Integer = Lookups(s)
            Raise(f, "Timer1_Tick")
            f.nocells = ",200-6700"
            Raise(f, "Timer1_Tick")
            Raise(f, "Timer1_Tick")
            Pump(300)
            Assert.Equal(asked + 1, Lookups(s))
            ' a reminder fires once when the description holds its text
            f.reminderdesc = "old town" : f.remindertext = "buy bread"
            File.WriteAllText(cellfile, "200-6699")
            Raise(f, "Timer2_Tick")
            Assert.Equal("OBMENO Reminder: buy bread", Shown(1))
            Assert.Equal("", f.reminderdesc)
            ' an unknown area plays its sound and stops auto mode
            File.WriteAllText(cellfile, "400-4")
            Raise(f, "Timer2_Tick")
            Assert.Equal({"Warning", "Unknown Area", "Auto Mode", "Auto"}, {f.TextBox2.Text, f.TextBox3.Text, f.MenuItem11.Text, f.Button6.Text})
            Assert.Contains("sounds\unknown_area.wv", File.ReadAllText(sounds))
            Assert.False(f.Timer1.Enabled)
            ' Auto mode is turned back on for the server-less checks.
            f.MenuItem11.PerformClick()
            ' without the server, the local database answers with "(!)"
            s.Dispose()
            File.WriteAllText(cellfile, "200-6699")
            Raise(f, "Timer1_Tick")
            Assert.Equal("Old Town*(!)", f.TextBox3.Text)
            File.WriteAllText(cellfile, "500-5")
            Raise(f, "Timer1_Tick")
            Assert.Equal("Unknown Area(!)", f.TextBox3.Text)
            Finish(f)
        End Using
    End Sub
End Class
