' Messages, attachments, drafts and Find User, through Form1 and the forms it opens, against the
' location server stand-in.

Public Class MessageTests
    ''' <summary>
    ''' Exercises Form1's messaging side against the location server. Start saves settings, deletes
    ''' the contacts and finds lists in db, then refreshes and gets the location, so the window has
    ''' a cell and the server's messages flag. Write addresses the compose form and fills its text,
    ''' and Child reads the private form fields that Form1 and its child forms keep, so tests go on
    ''' using an earlier w after further Write calls. Blocking dialogs are answered by OnDialog,
    ''' which must be armed before the click that opens them, because that click does not return
    ''' until the dialog closes.
    ''' </summary>
    Private Shared ReadOnly db As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location) + "/database/"

    Private Shared Function Start() As Form1
        Settings("networknew", "226", "phone", "alice", "password", "secret", "phone_model", 7, "autostart", "0")
        File.Delete(db + "contacts.txt")
        File.Delete(db + "finds.txt")
        Dim f As Form1 = StartMain()
        f.MenuItem1.PerformClick()
        f.MenuItem3.PerformClick()
        Return f
    End Function

    Private Shared Function Child(ByVal owner As Object, ByVal name As String) As Object
        ' Reads a public or non-public instance field by name through reflection. With a misspelt
        ' name, GetField returns Nothing and the GetValue call then throws.
        Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(owner)
    End Function

    Private Shared Function Write(ByVal f As Form1, ByVal [to] As String, ByVal text As String) As Form6
        ' usertomsg is set before MenuItem13 so that the compose form opens addressed to it; the
        ' form is then taken from Form1's myform6 field.
        f.usertomsg = [to]
        f.MenuItem13.PerformClick()
        Dim w As Form6 = Child(f, "myform6")
        w.TextBox2.Text = text
        Return w
    End Function

    ''' <summary>Answers the next blocking dialog titled title (its ShowDialog runs inside the test's call).</summary>
    Private Shared Sub OnDialog(ByVal title As String, ByVal answer As Action(Of Form))
        ' A WinForms Timer ticks on the UI thread, and the modal loop inside ShowDialog keeps
        ' dispatching its ticks, so this handler runs while the test's click is still blocked. It
        ' polls every 100 ms.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The loop works on a copy of OpenForms, because answering can
                               ' close a form and change the collection during the loop.
                               For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' The timer is stopped before answering a visible form whose
                                   ' title matches exactly. If no such dialog opens, it keeps
                                   ' polling.
                                   If d.Visible AndAlso d.Text = title Then t.Stop() : answer(d)
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and collects every descendant of type T, each parent
    ''' before its children; c itself is left out.
    ''' </summary>
    Private Shared Function Controls(Of T As Control)(ByVal c As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each x As Control In c.Controls
            If TypeOf x Is T Then found.Add(x)
            found.AddRange(Controls(Of T)(x))
        Next
        Return found
    End Function

    ''' <summary>Picks the file in the file dialog that the OpenFileDialog stand-in opens.</summary>
    Private Shared Sub ChooseFile(ByVal file As String)
        OnDialog("Open", Sub(d)
                             ' The first drop-down whose text can be typed into takes the path,
                             ' and the Open button then chooses it.
                             Controls(Of ComboBox)(d).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                             Controls(Of Button)(d).First(Function(b) b.Text = "Open").PerformClick()
                         End Sub)
    End Sub

    <Fact>
    Public Sub WriteMessageSendsThroughTheServerAndKeepsTheContact()
        Using s As New Server
            Dim f As Form1 = Start()
            Dim w As Form6 = Write(f, "bob", "See you at 5")
            w.Button1.PerformClick()
            Assert.Equal("Message sent to bob", Shown.Last())
            ' The request carries alice^bob^text^secret, with each ^ sent as %5E and each space as
            ' %20.
            Assert.Contains(s.Log, Function(l) l.Contains("v015msgalice%5Ebob%5ESee%20you%20at%205%5Esecret"))
            Assert.False(w.Visible)
            ' A successful send records the recipient once, both in contacts.txt and in the
            ' recipient drop-down.
            Assert.Equal({"bob"}, File.ReadAllLines(db + "contacts.txt"))
            Assert.Equal("bob", w.ComboBox1.Items(0))
            Assert.Equal("bob", f.usertomsg)
            ' The characters &, # and + reach bob's inbox unchanged; the inbox is read straight
            ' from the server with bob's credentials.
            Write(f, "bob", "Tea & cake at #2, 5+1 pm").MenuItem3.PerformClick()
            Assert.Contains("|Tea & cake at #2, 5+1 pm|", Server.Ask("http://location-server.example/v015rmsbob_pw"))
            ' The server's other reply words, and the checks before sending.
            Write(f, "zed", "hi").MenuItem3.PerformClick()
            Assert.Equal("Unable to find the specified username...", Shown.Last())
            f.parola = "wrong"
            Write(f, "bob", "hi").MenuItem3.PerformClick()
            Assert.Equal("Message not sent...", Shown.Last())
            Write(f, "", "hi").MenuItem3.PerformClick()
            Assert.Equal("You failed to specify the destination...", Shown.Last())
            Write(f, "bob", "").MenuItem3.PerformClick()
            Assert.Equal("You failed to write your message...", Shown.Last())
            Assert.Equal({"bob"}, File.ReadAllLines(db + "contacts.txt"))
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub WriteMessageSendsAnSms()
        Dim f As Form1 = Start()
        Dim w As Form6 = Write(f, "0722000001", "Call me")
        ' Once the number is the recipient, the send-type combo is awaited until it reads OBMENO,
        ' and only then set to SMS.
        Assert.True(WaitFor(Function() w.ComboBox2.Text = "OBMENO"))
        w.ComboBox2.Text = "SMS"
        Dim out As New StringWriter
        Dim old As TextWriter = Console.Out
        ' The SMS line goes to the console, so the output is captured around the click and then
        ' restored.
        Console.SetOut(out)
        w.MenuItem3.PerformClick()
        Console.SetOut(old)
        Assert.Contains("sms to 0722000001: Call me", out.ToString())
        Assert.Equal("Message sent to 0722000001", Shown.Last())
        Finish(f)
    End Sub

    <Fact>
    Public Sub WriteMessageExtrasContactsPlaceAndClear()
        Using New Server
            ' Points the Contacts dialog at a contacts file next to the server's seed folder.
            Environment.SetEnvironmentVariable("OBMENO_CONTACTS", Path.Combine(Path.GetDirectoryName(Server.Seed), "../contacts.txt"))
            Dim f As Form1 = Start()
            Dim w As Form6 = Write(f, "", "Here")
            Dim items() As MenuItem = {w.MenuItem8, w.MenuItem7, w.MenuItem11}
            Dim got() As String = {"alice", "alice@mail.example", "0722000002"}
            ' MenuItem8, MenuItem7 and MenuItem11 each open Contacts. Picking the second entry
            ' puts that contact's name, mail address or phone number into TextBox1.
            For i As Integer = 0 To 2
                OnDialog("Contacts", Sub(d)
                                         Controls(Of ListBox)(d)(0).SelectedIndex = 1
                                         d.DialogResult = DialogResult.OK
                                     End Sub)
                items(i).PerformClick()
                Assert.Equal(got(i), w.TextBox1.Text)
            Next
            w.MenuItem9.PerformClick()
            ' MenuItem9 appends two line breaks and the current place, given as county, city,
            ' description and an "at" part.
            Assert.Matches("^Here\r\n\r\nIlfov, Voluntari, Fixed test cell at .+$", w.TextBox2.Text)
            ' Each marker is taken off the text left by the one before.
            f.TextBox3.Text = "Old Town* / you have new messages"
            w.TextBox2.Text = ""
            w.MenuItem9.PerformClick()
            Assert.StartsWith(vbCrLf + vbCrLf + "Ilfov, Voluntari, Old Town at ", w.TextBox2.Text)
            Ui.Answer = DialogResult.Yes
            ' MenuItem5 empties the text after Yes is given to its confirmation.
            w.MenuItem5.PerformClick()
            Assert.Equal("", w.TextBox2.Text)
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub ReadMessagesShowsRepliesForwardsAndArchives()
        Using s As New Server
            Dim f As Form1 = Start()
            ' The Get Location in Start left the messages suffix on the description.
            Assert.EndsWith(" / you have new messages", f.TextBox3.Text)
            ' Opening the inbox lists bob's single message and takes the suffix off the
            ' description.
            f.MenuItem12.PerformClick()
            Dim r As Form14 = Child(f, "myform14")
            Assert.Equal("bob", r.ListView1.Items.Cast(Of ListViewItem).Single().Text)
            Assert.DoesNotContain("you have new messages", f.TextBox3.Text)
            r.ListView1.Items(0).Selected = True
            Assert.Contains("Hello there", r.TextBox1.Text)
            ' MenuItem3 replies, addressing Form6 to the sender; MenuItem4 forwards, copying the
            ' body into the same form.
            r.MenuItem3.PerformClick()
            Dim w As Form6 = Child(f, "myform6")
            Assert.Equal("bob", w.TextBox1.Text)
            r.MenuItem4.PerformClick()
            Assert.Equal("Hello there", w.TextBox2.Text)
            ' Read messages went to the archive: the inbox is empty and the flag is off.
            f.MenuItem12.PerformClick()
            Assert.Equal("There are no new messages...", Shown.Last())
            ' A new Get Location shows the plain description, because the server no longer has an
            ' unread flag.
            f.MenuItem3.PerformClick()
            Assert.Equal("Fixed test cell", f.TextBox3.Text)
            ' MenuItem42 opens the archive in the same Form14. After it is cleared with a Yes
            ' answer, opening it again gives the no-new-messages wording.
            f.MenuItem42.PerformClick()
            Assert.Equal("bob", r.ListView1.Items(0).Text)
            Ui.Answer = DialogResult.Yes
            f.MenuItem44.PerformClick()
            Assert.Equal("Messages archive cleared...", Shown.Last())
            f.MenuItem42.PerformClick()
            Assert.Equal("There are no new messages...", Shown.Last())
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub AttachmentsUploadCameraLinkAndMobileShare()
        Using s As New Server
            Dim f As Form1 = Start()
            Dim w As Form6 = Write(f, "bob", "Look")
            w.MenuItem4.PerformClick()
            ' The attachment form is held in Form6's myform17 field.
            Dim a As Form17 = Child(w, "myform17")
            Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            IO.File.WriteAllText(file + ".txt", "notes")
            ' ChooseFile is armed before MenuItem5 opens the blocking Open dialog; the chosen path
            ' comes back with backslashes.
            ChooseFile(file + ".txt")
            a.MenuItem5.PerformClick()
            Assert.Equal(file.Replace("/", "\") + ".txt", a.TextBox1.Text)
            a.MenuItem4.PerformClick()
            Assert.Equal("File uploaded succesfully...", Shown.Last())
            Dim name As String = Path.GetFileName(file) + ".txt"
            ' Uploading appends "|number_alice_name|" to the message, and the server keeps the
            ' file under that name with its content unchanged.
            Assert.Matches("^Look\|[0-9]+_alice_" + name + "\|$", w.TextBox2.Text)
            Assert.Equal("notes", IO.File.ReadAllText(Directory.GetFiles(s.Uploads, "*_alice_" + name).Single()))
            ' MenuItem3 leaves an existing file path in TextBox1, and its upload is stored as a
            ' .jpg named after alice.
            a.MenuItem3.PerformClick()
            Assert.True(IO.File.Exists(a.TextBox1.Text))
            a.MenuItem4.PerformClick()
            Assert.Single(Directory.GetFiles(s.Uploads, "*_alice_alice*.jpg"))
            ' Uploading the same file again keeps both copies, told apart only by the leading
            ' number.
            a.TextBox1.Text = file.Replace("/", "\") + ".txt"
            a.MenuItem4.PerformClick()
            Assert.Equal(2, Directory.GetFiles(s.Uploads, "*_alice_" + name).Length)
            a.TextBox1.Text = "\no\such\file.jpg"
            a.MenuItem4.PerformClick()
            Assert.Equal("The specified filename is incorrect...", Shown.Last())
            ' MenuItem7 appends the link as it is, between pipes, without uploading it.
            a.TextBox1.Text = "http://files.example/a.pdf"
            a.MenuItem7.PerformClick()
            Assert.EndsWith("|http://files.example/a.pdf|", w.TextBox2.Text)
            ' Mobile Share: the fixed address is reached through the proxy only.
            a.MenuItem6.PerformClick()
            Dim m As Form23 = Child(a, "myform23")
            IO.File.WriteAllText(file + " #2.txt", "notes")
            m.TextBox1.Text = file.Replace("/", "\") + " #2.txt"
            m.TextBox4.Text = "my notes"
            m.MenuItem4.PerformClick()
            Assert.Equal("File succesfully uploaded...", Shown.Last())
            Assert.EndsWith("|http://location-server.example/mobileshare/" + Path.GetFileName(file) + " #2.txt|", w.TextBox2.Text)
            Assert.Contains(s.Log, Function(l) l.StartsWith("-> PUT http://203.0.113.10:90/mobileshare/getfile.php??????filename=" + Path.GetFileName(file) + "%20%232.txt??????user=alice??????comment=my%20notes"))
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub MobileShareRefusesScriptsAndMissingFiles()
        Using s As New Server
            Dim f As Form1 = Start()
            Write(f, "bob", "x").MenuItem4.PerformClick()
            Dim a As Form17 = Child(Child(f, "myform6"), "myform17")
            a.MenuItem6.PerformClick()
            Dim m As Form23 = Child(a, "myform23")
            Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            ' Each listed script extension is refused before any upload, even though the file
            ' exists.
            For Each ext As String In {".php", ".htm", ".html", ".php3", ".js", ".pl", ".perl", ".py", ".aspx", ".asp"}
                IO.File.WriteAllText(file + ext, "x")
                m.TextBox1.Text = file + ext
                m.MenuItem4.PerformClick()
                Assert.Equal("File format is not allowed...", Shown.Last())
            Next
            ' .jpg passes the extension check, but the file was never created, so the missing-file
            ' message follows.
            m.TextBox1.Text = file + ".jpg"
            m.MenuItem4.PerformClick()
            Assert.Equal("The specified filename is incorrect...", Shown.Last())
            Assert.DoesNotContain(s.Log, Function(l) l IsNot Nothing AndAlso l.Contains("PUT"))
            Finish(f)
        End Using
    End Sub

    <Fact>
    Public Sub DraftIsSavedAndLoadedBack()
        Dim f As Form1 = Start()
        ' Drafts from earlier runs are removed, so the checks below see only this draft.
        If Directory.Exists(f.mtsfolder + "/drafts") Then Directory.Delete(f.mtsfolder + "/drafts", True)
        Dim w As Form6 = Write(f, "bob", "Draft text" + vbCrLf + "line 2")
        ' MenuItem13 opens Form25 with drafts\bob.txt under the program folder, written with
        ' backslashes.
        w.MenuItem13.PerformClick()
        Dim d As Form25 = Child(w, "myform25")
        Assert.Equal(f.mtsfolder + "\drafts\bob.txt", d.TextBox1.Text)
        d.MenuItem3.PerformClick()
        Assert.False(d.Visible)
        ' Saving writes the message text exactly, line breaks included, and nothing else.
        Assert.Equal(w.TextBox2.Text, File.ReadAllText(f.mtsfolder + "/drafts/bob.txt"))
        w.TextBox1.Text = ""
        w.TextBox2.Text = ""
        ChooseFile(f.mtsfolder + "/drafts/bob.txt")
        ' With both boxes blank, loading restores the text, and restores the recipient from the
        ' file name, since the file holds only the text.
        w.MenuItem14.PerformClick()
        Assert.Equal("bob", w.TextBox1.Text)
        Assert.Equal("Draft text" + vbCrLf + "line 2", w.TextBox2.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub FindUserShowsThePlaceAndKeepsTheFinds()
        Using s As New Server
            Dim f As Form1 = Start()
            Dim w As Form6 = Write(f, "alice", "")
            ' MenuItem6 opens Find User, filled in with the compose form's recipient.
            w.MenuItem6.PerformClick()
            Dim u As Form4 = Child(f, "myform4")
            Assert.Equal("alice", u.TextBox3.Text)
            u.Button1.PerformClick()
            Assert.Equal("Ilfov, Voluntari, Fixed test cell", u.TextBox1.Text)
            ' The lookup is fnd followed by caller, password and target, joined by underscores.
            Assert.Contains(s.Log, Function(l) l.EndsWith("/v015fndalice_secret_alice"))
            u.MenuItem3.PerformClick()
            ' After both finds of alice, finds.txt holds the name only once.
            Assert.Equal({"alice"}, File.ReadAllLines(db + "finds.txt"))
            Assert.Equal({"alice"}, u.ComboBox1.Items.Cast(Of String).ToArray())
            ' bob has no place but is still kept; the unknown zed and the empty name are refused
            ' and not kept.
            u.TextBox3.Text = "bob"
            u.MenuItem3.PerformClick()
            Assert.Equal("The information is not available...", u.TextBox1.Text)
            u.TextBox3.Text = "zed"
            u.MenuItem3.PerformClick()
            Assert.Equal("Unable to find the specified username...", Shown.Last())
            u.TextBox3.Text = ""
            u.MenuItem3.PerformClick()
            Assert.Equal("You failed to specify the username...", Shown.Last())
            Assert.Equal({"alice", "bob"}, File.ReadAllLines(db + "finds.txt"))
            ' Clear All Private Data
            Write(f, "bob", "hi").MenuItem3.PerformClick()
            Assert.Equal(1, w.ComboBox1.Items.Count)
            Ui.Answer = DialogResult.Yes
            f.MenuItem43.PerformClick()
            Assert.False(File.Exists(db + "finds.txt"))
            Assert.False(File.Exists(db + "contacts.txt"))
            Assert.Empty(u.ComboBox1.Items)
            Assert.Empty(w.ComboBox1.Items)
            Finish(f)
        End Using
    End Sub
End Class
