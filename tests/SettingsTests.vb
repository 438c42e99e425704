' The settings screens of Form1's Settings menu and the language switch.
Public Class SettingsTests
    ''' <summary>A Form1 started afresh, reading what the last one saved.</summary>
    Private Shared Function Restart(ByVal f As Form1) As Form1
        ' Checks Form1's settings screens. Each test saves settings, starts Form1, opens a
        ' settings form from its menu, fills it and presses save. It then checks Form1's fields at
        ' once and again after Restart, which finishes the window and starts a new one that reads
        ' what was saved. Callers must go on with Restart's return value, because the earlier
        ' window has been finished.
        Finish(f)
        Return StartMain()
    End Function

    <Fact>
    Public Sub YourIdSavesWhatANewStartReadsBack()
        Settings("phone_model", 7, "autostart", "0")
        Dim f As Form1 = StartMain()
        f.MenuItem5.PerformClick()
        Dim id As Form3 = Opened(Of Form3)()
        ' With no time zone in the saved settings, the form shows 2.
        Assert.Equal("2", id.ComboBox2.Text)
        id.ComboBox1.SelectedItem = "260 Poland"
        id.ComboBox2.SelectedItem = "-3"
        id.TextBox2.Text = "bob"
        id.TextBox3.Text = "pw"
        id.MenuItem3.PerformClick()
        Assert.False(id.Visible)
        ' The save takes effect at once: reteanew gets the code in front of the country name.
        Assert.Equal("260", f.reteanew)
        f = Restart(f)
        Assert.Equal("260", f.reteanew)
        Assert.Equal("bob", f.telefon)
        Assert.Equal("pw", f.parola)
        Assert.Equal("-3", f.tz)
        f.MenuItem5.PerformClick()
        id = Opened(Of Form3)()
        ' The stored code is shown back as the full "260 Poland" entry.
        Assert.Equal("260 Poland", id.ComboBox1.Text)
        Assert.Equal("-3", id.ComboBox2.Text)
        Assert.Equal("bob", id.TextBox2.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub YourIdRefusesAMissingUsernameOrOperator()
        Settings("phone_model", 7, "autostart", "0", "phone", "alice")
        Dim f As Form1 = StartMain()
        f.MenuItem5.PerformClick()
        Dim id As Form3 = Opened(Of Form3)()
        ' The operator is checked first. With none saved and the username cleared, the operator
        ' message appears; choosing the first operator then reaches the username message.
        id.TextBox2.Text = ""
        id.MenuItem3.PerformClick()
        Assert.Contains("Please specify your network operator...", Shown)
        id.ComboBox1.SelectedIndex = 0
        id.MenuItem3.PerformClick()
        Assert.Contains("Please specify your username...", Shown)
        ' A refused save leaves the form open and changes neither Form1 nor the stored settings;
        ' networknew stays unset.
        Assert.True(id.Visible)
        Assert.Equal("alice", f.telefon)
        Assert.Equal("alice", Setting("phone"))
        Assert.Null(Setting("networknew"))
        Finish(f)
    End Sub

    <Fact>
    Public Sub NewAccountOpensFromYourIdAndGoesToTheBrowser()
        Dim log As String = Path.GetTempFileName()
        ' The log collects what the program opens in the browser. It is reset after the click, so
        ' it does not outlive this test.
        Environment.SetEnvironmentVariable("OBMENO_LOG", log)
        Settings("phone_model", 7, "autostart", "0")
        Dim f As Form1 = StartMain()
        f.MenuItem5.PerformClick()
        Opened(Of Form3)().MenuItem4.PerformClick()
        Dim account As Form12 = Opened(Of Form12)()
        account.TextBox2.Text = "bob@example.org"
        account.MenuItem4.PerformClick()
        Environment.SetEnvironmentVariable("OBMENO_LOG", Nothing)
        ' The mail address entered in Form12 appears right after /v015atr5 in what was opened.
        Assert.Contains("/v015atr5bob@example.org", File.ReadAllText(log))
        Finish(f)
    End Sub

    <Fact>
    Public Sub HardwareSavesTheModelAndOpensTheNewGpsPort()
        ' A COM3 port exists for the length of the test, so that the GPS port can open.
        Using gps As New Pty("COM3")
            Settings("phone_model", 8, "autostart", "0")
            Dim f As Form1 = StartMain()
            f.MenuItem15.PerformClick()
            Dim hw As Form7 = Opened(Of Form7)()
            ' Model 8 shows at index 7, so the model is the index plus one; saving index 6 gives
            ' model 7, while both port indexes are stored as they are.
            Assert.Equal(7, hw.ComboBox1.SelectedIndex)
            Assert.Equal(9, hw.ComboBox2.SelectedIndex)
            Assert.Equal(0, hw.ComboBox3.SelectedIndex)
            hw.ComboBox1.SelectedIndex = 6
            hw.ComboBox2.SelectedIndex = 5
            hw.ComboBox3.SelectedIndex = 3
            hw.CheckBox1.Checked = True
            hw.MenuItem3.PerformClick()
            Assert.Equal(7, f.phonemodel)
            ' After the save, SerialPort2 is open for GPS and SerialPort stays closed.
            Assert.True(f.SerialPort2.IsOpen)
            Assert.False(f.SerialPort.IsOpen)
            f.MenuItem1.PerformClick()
            ' Refresh with model 7 gives 1-1.
            Assert.Equal("1-1", f.TextBox1.Text)
            f = Restart(f)
            Assert.Equal(7, f.phonemodel)
            Assert.Equal(5, f.comport)
            Assert.Equal(3, f.gpscomport)
            Assert.True(f.fpdegrees)
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub TimersRefuseWhatIsNotAWholeNumberAboveZero()
        Settings("phone_model", 7, "autostart", "0")
        Dim f As Form1 = StartMain()
        f.MenuItem23.PerformClick()
        Dim timers As Form13 = Opened(Of Form13)()
        Assert.Equal("5", timers.TextBox1.Text)
        ' Each bad value shows the same single message and leaves Timer2 at 30000 ms.
        For Each bad As String In New String() {"2.5", "0", "-1", "abc", ""}
            Shown.Clear()
            timers.TextBox2.Text = bad
            timers.MenuItem3.PerformClick()
            Assert.Equal("Please input whole numbers greater than 0...", Assert.Single(Shown))
            Assert.Equal(30000, f.Timer2.Interval)
        Next
        timers.TextBox1.Text = "2"
        timers.TextBox2.Text = "10"
        timers.TextBox3.Text = "15"
        timers.MenuItem3.PerformClick()
        ' TextBox1 is in minutes and the others are in seconds: 2 gives 120000 ms, 10 gives 10000
        ' and 15 gives 15000.
        Assert.Equal(120000, f.Timer1.Interval)
        Assert.Equal(10000, f.Timer2.Interval)
        Assert.Equal(15000, f.Timer7.Interval)
        f = Restart(f)
        Assert.Equal(120000, f.Timer1.Interval)
        Assert.Equal(15000, f.Timer7.Interval)
        Finish(f)
    End Sub

    ''' <summary>Automation and Alerts store "1" / "0"; a new start must read both back as Booleans.</summary>
    <Fact>
    Public Sub AutomationAlertsAndEventsTakeEffectAndSurviveARestart()
        Settings("phone_model", 7, "autostart", "0")
        Dim f As Form1 = StartMain()
        f.MenuItem40.PerformClick()
        Dim auto As Form22 = Opened(Of Form22)()
        ' Three boxes are ticked and autoget changes at once. After the restart, autoget,
        ' stopautomode and autonew read True and autostart reads False.
        auto.CheckBox1.Checked = True
        auto.CheckBox2.Checked = True
        auto.CheckBox4.Checked = True
        auto.MenuItem3.PerformClick()
        Assert.True(f.autoget)
        f.MenuItem26.PerformClick()
        Dim alerts As Form10 = Opened(Of Form10)()
        Assert.True(alerts.CheckBox2.Checked)
        alerts.CheckBox1.Checked = True
        ' Message vibration starts ticked; unticking it turns vibratemsg off at once.
        alerts.CheckBox2.Checked = False
        alerts.CheckBox7.Checked = True
        alerts.MenuItem2.PerformClick()
        Assert.False(f.vibratemsg)
        f.TextBox1.Text = "200-6699"
        ' The events form, opened with cell 200-6699, appends ",200-6699" to nocells and stores
        ' carol as userinarea.
        f.MenuItem6.PerformClick()
        Dim events As Form11 = Opened(Of Form11)()
        events.MenuItem3.PerformClick()
        events.TextBox2.Text = "carol"
        events.MenuItem4.PerformClick()
        Assert.Equal(",200-6699", f.nocells)
        f = Restart(f)
        Assert.True(f.autoget)
        Assert.True(f.stopautomode)
        Assert.False(f.autostart)
        Assert.True(f.autonew)
        Assert.True(f.vibratecell)
        Assert.False(f.vibratemsg)
        Assert.True(f.comfailure)
        Assert.Equal(",200-6699", f.nocells)
        Assert.Equal("carol", f.userinarea)
        Finish(f)
    End Sub

    <Fact>
    Public Sub LanguageSwitchChangesTheLabelsAndTheFormsAfterARestart()
        Settings("phone_model", 7, "autostart", "0")
        Dim f As Form1 = StartMain()
        ' MenuItem51 switches Form1's labels and menus to Romanian at once, leaves some button
        ' texts as they are, and asks for a restart.
        f.MenuItem51.PerformClick()
        Assert.Equal("ID Celulă", f.Label2.Text)
        Assert.Equal("Județ, Oraș", f.Label3.Text)
        Assert.Equal("Setări", f.MenuItem14.Text)
        Assert.Equal("SelfPos", f.Button8.Text)
        Assert.Contains("Reporniți OBMENO pentru ca modificările să aibă efect deplin...", Shown)
        f = Restart(f)
        Assert.Equal("ID Celulă", f.Label2.Text)
        f.MenuItem23.PerformClick()
        Dim timers As Form13 = Opened(Of Form13)()
        ' After the restart, the other forms open with Romanian titles, but this label stays in
        ' English.
        Assert.Equal("Temporizatoare", timers.Text)
        Assert.Equal("Check the server every (minutes)", timers.Label1.Text)
        ' MenuItem17 and MenuItem50 switch Form1 directly to Polish and to English, and the choice
        ' is stored in clang.
        f.MenuItem17.PerformClick()
        Assert.Equal("ID komórki", f.Label2.Text)
        f.MenuItem50.PerformClick()
        Assert.Equal("Cell ID", f.Label2.Text)
        Assert.Equal("english", Setting("clang"))
        Finish(f)
    End Sub
End Class
