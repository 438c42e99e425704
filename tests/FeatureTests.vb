' The main window's features and tools: the forms it opens, the server's replies, and what
' the device stand-ins were asked (read from the file in OBMENO_LOG).
Public Class FeatureTests
    Private ReadOnly cellfile As String = Path.GetTempFileName()
    Private ReadOnly logfile As String = Path.GetTempFileName()

    ''' <summary>Alice on the radio's cell, after Refresh and, with a server, Get Location.</summary>
    Private Function Main(ByVal cell As String, Optional ByVal getlocation As Boolean = True) As Form1
        File.WriteAllText(cellfile, cell)
        Environment.SetEnvironmentVariable("OBMENO_CELLFILE", cellfile)
        Environment.SetEnvironmentVariable("OBMENO_LOG", logfile)
        ' With network 226 and cell 200-6699, a lookup reaches the server as cmd "226" and f(0)
        ' "200-6699", so its key there is "226|200-6699".
        Settings("networknew", "226", "phone", "alice", "password", "secret", "phone_model", 8, "autostart", "0")
        Dim f As Form1 = StartMain()
        ' An empty cell skips Refresh and Get Location, which leaves the form without a cell so
        ' that the cell jobs can be checked before any Refresh.
        If cell = "" Then Return f
        f.MenuItem1.PerformClick()
        If getlocation Then f.MenuItem3.PerformClick()
        Return f
    End Function

    Private Function Asked() As String
        Return File.ReadAllText(logfile)
    End Function

    <Fact>
    Public Sub SetStatusSendsTheTextAndRefusesAnEmptyOne()
        Using s As New Server
            Dim f As Form1 = Main("200-6699", False)
            f.MenuItem29.PerformClick()
            Dim st As Form16 = Opened(Of Form16)()
            ' The first press has an empty box, so only the prompt is expected. The single v015sts
            ' line in the server log at the end shows that this press sent nothing.
            st.MenuItem3.PerformClick()
            Assert.Equal("Please enter your status...", Shown.Last)
            st.TextBox1.Text = "At lunch, back_soon"
            st.MenuItem3.PerformClick()
            Assert.Equal("Status saved...", Shown.Last)
            ' The comma and underscore must survive. The server splits "alice_secret_At lunch,
            ' back_soon" into at most three parts, so g(2) is the whole status text.
            Assert.True(WaitFor(Function() s.Log.Contains("status of alice: At lunch, back_soon")))
            Assert.Equal(1, s.Log.Where(Function(l) l.Contains("v015sts")).Count)
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub SetReminderSavesAndClearsTheFields()
        Dim f As Form1 = Main("200-6699", False)
        f.Button9.PerformClick()
        Dim r As Form18 = Opened(Of Form18)()
        r.TextBox1.Text = "obor"
        r.TextBox2.Text = "Buy fruit"
        r.MenuItem3.PerformClick()
        Assert.False(r.Visible)
        ' Saving hides Form18 and copies both boxes into reminderdesc and remindertext.
        Assert.Equal("obor", f.reminderdesc)
        Assert.Equal("Buy fruit", f.remindertext)
        ' MenuItem33 must bring back the saved text. MenuItem4 must then empty both boxes and both
        ' fields, which are checked as one concatenation.
        f.MenuItem33.PerformClick()
        Assert.Equal("Buy fruit", r.TextBox2.Text)
        r.MenuItem4.PerformClick()
        Assert.Equal("", r.TextBox1.Text & r.TextBox2.Text & f.reminderdesc & f.remindertext)
        Finish(f)
    End Sub

    <Fact>
    Public Sub SignPostsListTheCellsPostsOrSayNoneAreAvailable()
        Using New Server
            Dim f As Form1 = Main("200-6699", False)
            ' Key 8 opens the sign post list for 200-6699, which is expected to hold exactly these
            ' two entries in this order.
            Key(f, Keys.D8)
            Dim sp As Form19 = Opened(Of Form19)()
            Assert.Equal({"Museum 200 m", "Train station 1 km"}, sp.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            ' After a move to 200-6700, which is expected to have no sign posts, the click must
            ' empty the list that is already open rather than keep the old entries, and must show
            ' the notice.
            File.WriteAllText(cellfile, "200-6700")
            f.MenuItem1.PerformClick()
            Raise(f, "PictureBox13_Click")
            Assert.Equal(0, sp.ListView1.Items.Count)
            Assert.Equal("There is no sign post information available for this location...", Shown.Last)
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub PublicTransportShowsTheSelectedLineWhole()
        Using New Server
            Dim f As Form1 = Main("200-6699", False)
            Key(f, Keys.D9)
            Dim pt As Form20 = Opened(Of Form20)()
            Assert.Equal(2, pt.ListView1.Items.Count)
            ' Selecting the second line fills TextBox1 with that line's full text, "Tram 21".
            pt.ListView1.Items(1).Selected = True
            Assert.Equal("Tram 21", pt.TextBox1.Text)
            ' After a move to a cell without lines, MenuItem38 must clear both the list and the
            ' text box as well as show the notice.
            File.WriteAllText(cellfile, "200-6700")
            f.MenuItem1.PerformClick()
            f.MenuItem38.PerformClick()
            Assert.Equal("There is no public transportation information available for this location...", Shown.Last)
            Assert.Equal(0, pt.ListView1.Items.Count)
            Assert.Equal("", pt.TextBox1.Text)
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub CellJobsAskForRefreshFirst()
        ' Cell "" means no Refresh ran, so each cell job below must refuse.
        Dim f As Form1 = Main("", False)
        Assert.Equal("", f.TextBox1.Text)
        Key(f, Keys.D8)
        Key(f, Keys.D9)
        f.MenuItem35.PerformClick()
        Key(f, Keys.D7)
        f.MenuItem8.PerformClick()
        ' There is one prompt per action, in order. The last comes from the picture item and
        ' spells "refresh" in lower case, and the assertion depends on that.
        Assert.Equal({"Press Refresh first...", "Press Refresh first...", "Press Refresh first...", "Press Refresh first...", "Press refresh first..."}, Shown.Skip(Shown.Count - 5))
        ' No list form may have opened, and the empty log shows that nothing was launched or
        ' written.
        Assert.False(Application.OpenForms.OfType(Of Form19).Any() OrElse Application.OpenForms.OfType(Of Form20).Any())
        Assert.Equal("", Asked())
        Finish(f)
    End Sub

    <Fact>
    Public Sub PointsSelfPosAndViewShowTheReplies()
        Using New Server
            Dim f As Form1 = Main("200-6699")
            ' The server builds this sentence from alice's Points, so the seed must give her 120.
            f.MenuItem41.PerformClick()
            Assert.Equal("You have 120 points", Shown.Last)
            f.Button8.PerformClick()
            ' Button8 shows the place as county, town and description joined by ", ".
            Assert.Equal("Bucuresti, Sector 1, Old Town", Shown.Last)
            f.Button4.PerformClick()
            ' Button4 shows the same text that TextBox3 holds, and that text begins with the
            ' description "Old Town".
            Assert.Equal(f.TextBox3.Text, Shown.Last)
            Assert.StartsWith("Old Town", f.TextBox3.Text)
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub SyncSetsTheServersUtcTime()
        Using New Server
            Dim f As Form1 = Main("200-6699", False)
            ' The time is read before the click. The expected prefix stops at the hour, so minutes
            ' and seconds may differ.
            Dim now As DateTime = DateTime.UtcNow
            f.MenuItem47.PerformClick()
            Assert.StartsWith(String.Format("set system time: {0}-{1}-{2} {3}:", now.Year, now.Month, now.Day, now.Hour), Asked())
            Assert.StartsWith("The date and time of your device have been synchronized", Shown.Last)
            Finish(f)
        End Using
        ' The log is emptied and no Server runs, so the second sync must fail with a communication
        ' error and set no time.
        File.WriteAllText(logfile, "")
        Dim g As Form1 = Main("200-6699", False)
        g.MenuItem47.PerformClick()
        Assert.StartsWith("Communication error", Shown.Last)
        Assert.Equal("", Asked())
        Finish(g)
    End Sub

    <Fact>
    Public Sub BrowserPagesOpenForTheCell()
        Using New Server
            Dim f As Form1 = Main("200-6700")
            ' At 200-6700 MenuItem10 is disabled. After a move to 200-6699 and Get Location it is
            ' enabled, so its state follows the current cell's lookup.
            Assert.False(f.MenuItem10.Enabled)
            File.WriteAllText(cellfile, "200-6699")
            f.MenuItem1.PerformClick()
            f.MenuItem3.PerformClick()
            Assert.True(f.MenuItem10.Enabled)
            f.MenuItem10.PerformClick()
            Key(f, Keys.F8)
            f.MenuItem35.PerformClick()
            Key(f, Keys.D7)
            f.MenuItem48.PerformClick()
            f.MenuItem30.PerformClick()
            f.MenuItem52.PerformClick()
            ' The seven launches come in click order. MenuItem10 and F8 both open the page p plus
            ' net 226 plus cell 200-6699, MenuItem35 opens the lhs page, key 7 opens the ltf page
            ' with _2, and three fixed pages follow.
            Dim b As String = "browser: IExplore.exe http://"
            Assert.Equal(New String() {b + "location-server.example/p226200-6699", b + "location-server.example/p226200-6699",
                b + "location-server.example/v015lhs226200-6699", b + "location-server.example/v015ltf226200-6699_2",
                b + "home.example", b + "www.vendor.example/updates/obmeno.htm", b + "forum.example/index.php?;wap2"},
                File.ReadAllLines(logfile))
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub TakePictureSavesTheCellsPicture()
        Dim picture As String = "/My Documents/My Pictures/200-6699.jpg"
        ' Any earlier picture is deleted, so the check proves that this click made the file, which
        ' is named after the cell, 200-6699.
        If File.Exists(picture) Then File.Delete(picture)
        Dim f As Form1 = Main("200-6699", False)
        f.MenuItem8.PerformClick()
        Assert.True(File.Exists(picture))
        Finish(f)
    End Sub

    <Fact>
    Public Sub BacklightTogglesWithItsCheckMark()
        Dim f As Form1 = Main("200-6699", False)
        f.MenuItem31.PerformClick()
        Assert.True(f.MenuItem31.Checked)
        ' Button7 must undo the menu's check mark, and each toggle writes one line, so the log
        ' holds the on line and then the off line.
        f.Button7.PerformClick()
        Assert.False(f.MenuItem31.Checked)
        Assert.Equal({"backlight required: 1", "backlight required: 0"}, File.ReadAllLines(logfile))
        Finish(f)
    End Sub

    <Fact>
    Public Sub SoftResetOnlyAfterYes()
        Dim f As Form1 = Main("200-6699", False)
        Ui.Answer = DialogResult.No
        ' With DialogResult.No as the answer, the reset must not be requested at all.
        f.MenuItem32.PerformClick()
        Assert.Equal("", Asked())
        Ui.Answer = DialogResult.Yes
        f.MenuItem32.PerformClick()
        Assert.Equal("Are you sure you want to reset the device?", Shown.Last)
        ' Trim drops the line end, and the ioctl code is compared exactly as written.
        Assert.Equal("reset requested: ioctl 0x0101003C", Asked().Trim())
        Finish(f)
    End Sub

    <Fact>
    Public Sub AboutShowsTheStartFormWithBack()
        Dim f As Form1 = Main("200-6699", False)
        ' About opens Form5 with Back enabled and its Timer1 off. Back must hide Form5 and leave
        ' the main form visible.
        f.MenuItem7.PerformClick()
        Dim about As Form5 = Opened(Of Form5)()
        Assert.True(about.MenuItem1.Enabled)
        Assert.False(about.Timer1.Enabled)
        about.MenuItem1.PerformClick()
        Assert.False(about.Visible)
        Assert.True(f.Visible)
        Finish(f)
    End Sub
End Class
