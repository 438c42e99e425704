Imports OpenNETCF
Imports OpenNETCF.IO.Serial
Imports OpenNETCF.IO
Imports OpenNETCF.Win32
Imports OpenNETCF.WindowsCE
Imports OpenNETCF.WindowsCE.Forms
Imports Microsoft.WindowsMobile.Forms
Imports Microsoft.WindowsMobile
Imports Microsoft.WindowsMobile.PocketOutlook
Imports Dialogs
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the shutdown sequence. When MenuItem11's caption reads "Manual Mode", the DisplayString
    ''' value under Software\RegDispPlugin is emptied first. Then the RIL session is stopped, both
    ''' serial ports are closed, and myCaller0 is closed.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If MenuItem11.Text = "Manual Mode" Then
            Dim myreg2 As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin", True)
            myreg2.GetValue("DisplayString")
            myreg2.SetValue("DisplayString", "")
            myreg2.Close()
        End If
        Dialogs.teogpos.TeoGPos.StopRIL()
        SerialPort.Close()
        SerialPort2.Close()
        myCaller0.Close()
    End Sub

    ''' <summary>
    ''' Refreshes the cell id shown in TextBox1. A phonemodel of 0 means no model has been chosen in
    ''' the settings, so the refresh is refused. Any exception from getbestcell or later is
    ''' swallowed, which leaves the boxes as they were.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If phonemodel = 0 Then
            MessageBox.Show(langread("Please select a phone model from Options - Settings - Hardware"))
            Exit Sub
        End If
        Try
            ' For model 6, the result of getbestcell is not written to TextBox1 here. The model-6
            ' follow-up is handled in TextBox1_TextChanged.
            If phonemodel <> 6 Then
                ' lastcell keeps the cell that was shown before this refresh.
                lastcell = TextBox1.Text
                Dim mycell As String = getbestcell()
                ' The comparison runs before TextBox1 is overwritten below. On a real change, the
                ' county/town and description of the old cell are cleared and the indicator icons
                ' are reset, so stale data never sits next to a new cell.
                If mycell <> TextBox1.Text Then 'changed 
                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    HideIcons()
                    If MenuItem11.Text = "Auto Mode" Then
                        If autoget = True Then
                            ' Timer10 is enabled only when the caption reads "Auto Mode" and the
                            ' autoget setting is on.
                            Timer10.Enabled = True
                        End If
                    End If
                End If
                ' Setting TextBox1 raises TextBox1_TextChanged when the text differs, and that
                ' handler disables MenuItem10.
                TextBox1.Text = mycell
            Else
                getbestcell()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Resets the six indicator pairs. Each lit icon (PictureBox1 to 6) is hidden and its partner
    ''' (PictureBox11 to 16) is shown. MenuItem3_Click then swaps single pairs back according to the
    ''' flags: 1 is new messages, 2 is picture, 3 is sign posts, 4 is transport, 5 is a friend in
    ''' the area and 6 is extra.
    ''' </summary>
    Public Sub HideIcons()
        PictureBox1.Visible = False
        PictureBox11.Visible = True

        PictureBox2.Visible = False
        PictureBox12.Visible = True

        PictureBox3.Visible = False
        PictureBox13.Visible = True

        PictureBox4.Visible = False
        PictureBox14.Visible = True

        PictureBox5.Visible = False
        PictureBox15.Visible = True

        PictureBox6.Visible = False
        PictureBox16.Visible = True
    End Sub

    ''' <summary>
    ''' Looks up the location record of the cell in TextBox1, either from the server or from the
    ''' local database. It then fills TextBox2 and TextBox3 and sets the icons, sounds and vibration
    ''' from the six trailing flag digits.
    ''' </summary>
    Public Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' The icons are reset before any check, so every early exit leaves all indicators off.
        HideIcons()
        If TextBox1.Text = "" Then
            MessageBox.Show(langread("Please press refresh first..."))
            Exit Sub
        End If
        If TextBox1.Text = langread("Please select a phone model...") Then
            Exit Sub
        End If
        If reteanew = "" Then
            MessageBox.Show(langread("Please specify your network operator..."))
            Exit Sub
        End If
        If telefon = "" Then
            MessageBox.Show(langread("Please specify your username..."))
            Exit Sub
        End If
        ' The picture menu stays disabled unless the record's picture flag turns it back on.
        MenuItem10.Enabled = False
        Dim county, description As String
        Dim newmessages, picture, friendinarea As Boolean
        Dim signposts, transport, extra As Boolean
        Try
            Dim place As String
            Dim town As String
            ' A caption of "Work Offline" means the program is online, so the server is queried.
            ' Any other caption uses getcell on the local database.
            If MenuItem18.Text = "Work Offline" Then
                Cursor.Current = Cursors.WaitCursor
                ' With no GPS port configured (gpscomport is 0), fixed coordinates "0.0-0.0" and
                ' speed "0" are sent.
                If gpscomport = 0 Then
                    coordsmts = "0.0-0.0"
                    speedmts = "0"
                End If
                ' Timer1 and Timer2 are stopped for the blocking request. They are started again,
                ' here or in the Catch, only while the caption reads "Manual Mode".
                Timer1.Enabled = False
                Timer2.Enabled = False
                Dim MyUri_tempor As String = "http://" + ip + "/v" + protocol + reteanew + TextBox1.Text + "_" + telefon + "_" + parola + "_" + coordsmts + "_" + speedmts + "_" + userinarea

                Dim request As HttpWebRequest = WebRequest.Create(MyUri_tempor)
                request.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
                Dim response As HttpWebResponse = request.GetResponse
                ' The reply body is read as ASCII text.
                Dim reader As New StreamReader(response.GetResponseStream, System.Text.Encoding.ASCII())
                Dim response_tempor As String = reader.ReadToEnd()
                reader.Close()
                response.Close()
                Cursor.Current = Cursors.Default
                If MenuItem11.Text = "Manual Mode" Then
                    Timer1.Enabled = True
                    Timer2.Enabled = True
                End If
                ' Several replies are status words rather than records. An empty reply shows
                ' errormessage, and three fixed strings report protocol, password and username
                ' errors.
                If response_tempor = "" Then
                    MessageBox.Show(errormessage)
                    Exit Sub
                End If
                If response_tempor = "protocolfailure" Then
                    MessageBox.Show(langread("A protocol violation occured. Possible reason - your phone is incorrectly selected..."))
                    Exit Sub
                End If
                If response_tempor = "invalid password" Then
                    MessageBox.Show(langread("The supplied password is incorrect..."))
                    Exit Sub
                End If
                If response_tempor = "invalid username" Then
                    MessageBox.Show(langread("The supplied username does not exist..."))
                    Exit Sub
                End If
                ' A reply of "0" means the server has no record for this cell, so Form2 is opened,
                ' prefilled with the cell id and the default county and town.
                If response_tempor = "0" Then
                    MessageBox.Show(langread("This cellid is not present in the database. Please insert information about this cellid."))
                    ' Form2 is created once and reused. The caller link and lang() are applied
                    ' only when it is first created.
                    If myform2 Is Nothing Then
                        myform2 = New Form2()
                        myform2.myCaller2 = Me
                        myform2.lang()
                    End If
                    myform2.Show()
                    myform2.TextBox1.Text = TextBox1.Text
                    myform2.TextBox2.Text = defcounty
                    myform2.TextBox4.Text = deftown
                    myform2.Text = langread("Add New location")
                    Exit Sub
                End If
                ' Any other reply is taken as a record of the form county_town_description.
                place = response_tempor
            Else
                ' getcell returns "" when the local database has no entry for the cell, which
                ' leads to the same Add New Location form.
                place = getcell(TextBox1.Text)
                If place = "" Then
                    MessageBox.Show(langread("This cellid is not present in the local database. Please insert information about this cellid."))
                    If myform2 Is Nothing Then
                        myform2 = New Form2()
                        myform2.myCaller2 = Me
                        myform2.lang()
                    End If
                    myform2.Show()
                    myform2.TextBox1.Text = TextBox1.Text
                    myform2.TextBox2.Text = defcounty
                    myform2.TextBox4.Text = deftown
                    myform2.Text = langread("Add New Location")
                    Exit Sub
                End If
            End If


            ' Only the first three underscore-separated fields are used. A description that
            ' contains "_" is cut at that character, and a record with fewer than three fields
            ' throws, which ends in the Catch with errormessage.
            Dim mydata() As String = place.Split("_"c)
            county = mydata(0)
            town = mydata(1)
            description = mydata(2)
            If MenuItem18.Text = "Work Offline" Then
                ' Online records are cached locally with the first flag (new messages) and the
                ' fifth flag (friend in area) forced to "0". For example, the description "Main
                ' St101111" is saved as "Main St001101". A description shorter than six characters
                ' throws here.
                Dim mycell1 As String = description.Substring(0, description.Length - 6)
                mycell1 = mycell1 + "0" + description.Substring(description.Length - 5, 1) + description.Substring(description.Length - 4, 1) + description.Substring(description.Length - 3, 1) + "0" + description.Substring(description.Length - 1, 1)
                savecell(TextBox1.Text, county, town, mycell1)
            End If
            ' MenuItem9_Click later splits this "county, town" text back at the first comma.
            TextBox2.Text = county + ", " + town
            'the last six characters are flags: new messages, picture, sign posts, transport,
            'a friend in the area, extra
            If description.Substring(description.Length - 6, 1) = "1" Then
                newmessages = True
            End If
            If description.Substring(description.Length - 5, 1) = "1" Then
                picture = True
            End If
            If description.Substring(description.Length - 4, 1) = "1" Then
                signposts = True
            End If
            If description.Substring(description.Length - 3, 1) = "1" Then
                transport = True
            End If
            If description.Substring(description.Length - 2, 1) = "1" Then
                friendinarea = True
            End If
            If description.Substring(description.Length - 1, 1) = "1" Then
                extra = True
            End If
            ' TextBox3 receives the description without its flags. Suffixes are then appended in a
            ' fixed order: "*" for a picture, then the friend text, then the new messages text.
            ' MenuItem9_Click strips them from the end in the reverse order.
            TextBox3.Text = description.Substring(0, description.Length - 6)
            ' The no_pic sound plays only when the record has no picture and the nopic setting is
            ' on.
            If picture = False And nopic = True Then
                InTheHand.Sound.Play(mtsfolder + "\sounds\no_pic.wv")
            End If
            If picture = True Then
                TextBox3.Text = TextBox3.Text + "*"
                MenuItem10.Enabled = True
                PictureBox12.Visible = False
                PictureBox2.Visible = True
            End If
            If friendinarea = True Then
                TextBox3.Text = TextBox3.Text + " / a friend is in the area"
                PictureBox15.Visible = False
                PictureBox5.Visible = True
                If soundusers = True Then
                    InTheHand.Sound.Play(mtsfolder + "\sounds\user_in_area.wv")
                End If
            End If
            If newmessages = True Then
                TextBox3.Text = TextBox3.Text + " / you have new messages"
                PictureBox11.Visible = False
                PictureBox1.Visible = True
                If vibratemsg = True Then
                    ' Timer3 is armed with 2000 ms here for new messages, and with 300 ms further
                    ' down for a changed location, each time alongside Vibrate.Play().
                    Timer3.Interval = 2000
                    Timer3.Enabled = True
                    Vibrate.Play()
                End If
                If soundmsg = True Then
                    InTheHand.Sound.Play(mtsfolder + "\sounds\new_message.wv")
                End If
            End If
            If signposts = True Then
                PictureBox13.Visible = False
                PictureBox3.Visible = True
            End If
            If transport = True Then
                PictureBox14.Visible = False
                PictureBox4.Visible = True
            End If
            If extra = True Then
                PictureBox16.Visible = False
                PictureBox6.Visible = True
            End If
            ' The comparison uses the full TextBox3 text, suffixes included. A change in the
            ' friend, message or picture flags alone therefore counts as a new location for the
            ' vibration.
            If TextBox3.Text <> prevtb3 Then
                If vibratecell = True Then
                    Timer3.Interval = 300
                    Timer3.Enabled = True
                    Vibrate.Play()
                End If
            End If
            prevtb3 = TextBox3.Text
        Catch
            ' Any failure, whether network, reply or parsing, restores the cursor and the timers
            ' the same way as the success path, then shows errormessage. MenuItem10 stays
            ' disabled.
            Cursor.Current = Cursors.Default
            If MenuItem11.Text = "Manual Mode" Then
                Timer1.Enabled = True
                Timer2.Enabled = True
            End If
            MessageBox.Show(errormessage)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the settings form (Form3), created once and reused. Its operator list is reloaded from
    ''' operators.txt, one entry per line, on every call.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If myform3 Is Nothing Then
            myform3 = New Form3()
            myform3.myCaller = Me
            myform3.lang()
        End If
        ' A missing file aborts before the form is shown, although Form3 has already been created
        ' by then.
        If Not File.Exists(mtsfolder + "\database\operators.txt") Then
            MessageBox.Show("Cannot find " + mtsfolder + "\database\operators.txt." + langread("This file is needed, please reinstall the product in the specified folder..."))
            Exit Sub
        End If
        Try
            Dim oRead As StreamReader
            oRead = New StreamReader(mtsfolder + "\database\operators.txt")
            myform3.ComboBox1.Items.Clear()
            Do While oRead.Peek() >= 0
                Dim strLine As String = oRead.ReadLine()
                myform3.ComboBox1.Items.Add(strLine)
            Loop
            oRead.Close()
        Catch
            MessageBox.Show(langread("An error ocurred while reading operators.txt. Please reinstall the product..."))
            Exit Sub
        End Try
        myform3.Show()
        ' The first three characters of each line are matched against the stored operator code.
        ' The loop does not stop at a match, so the last matching line is selected.
        For i As Integer = 0 To myform3.ComboBox1.Items.Count - 1
            If myform3.ComboBox1.Items(i).ToString.Substring(0, 3) = reteanew Then
                myform3.ComboBox1.SelectedIndex = i
            End If
        Next
        ' The time zone list is matched against tz by exact text.
        For i As Integer = 0 To myform3.ComboBox2.Items.Count - 1
            If myform3.ComboBox2.Items(i).ToString = tz Then
                myform3.ComboBox2.SelectedIndex = i
            End If
        Next
        myform3.TextBox2.Text = telefon
        myform3.TextBox3.Text = parola
    End Sub


    ''' <summary>
    ''' Shows Form5, created once and reused. Its Timer1 is stopped and its MenuItem1 is captioned
    ''' "Back" and enabled on every call.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        If myform5 Is Nothing Then
            myform5 = New Form5()
        End If
        myform5.Timer1.Enabled = False
        myform5.MenuItem1.Text = "Back"
        myform5.MenuItem1.Enabled = True
        myform5.Show()
    End Sub

    ''' <summary>
    ''' Opens Form2 to edit the record of the current cell. All three boxes must be filled, that is,
    ''' a lookup must have run first.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        If TextBox1.Text = "" Then
            MessageBox.Show(langread("You must get the existing data before trying to edit a location..."))
            Exit Sub
        End If
        If TextBox2.Text = "" Then
            MessageBox.Show(langread("You must get the existing data before trying to edit a location..."))
            Exit Sub
        End If
        If TextBox3.Text = "" Then
            MessageBox.Show(langread("You must get the existing data before trying to edit a location..."))
            Exit Sub
        End If
        ' For an "Unknown Area" text, the lookup in MenuItem3_Click is run instead of the edit,
        ' and it opens the add form when the cell has no record.
        If TextBox3.Text = "Unknown Area" Then
            MenuItem3_Click(sender, e)
            Exit Sub
        End If
        If TextBox3.Text = "Unknown Area(!)" Then
            MenuItem3_Click(sender, e)
            Exit Sub
        End If
        If myform2 Is Nothing Then
            myform2 = New Form2()
            myform2.myCaller2 = Me
            myform2.lang()
        End If
        myform2.Show()
        myform2.TextBox1.Text = TextBox1.Text
        ' The defaults are set first and are replaced only when TextBox2 contains a comma.
        myform2.TextBox2.Text = defcounty
        myform2.TextBox4.Text = deftown
        myform2.TextBox3.Text = TextBox3.Text
        If TextBox2.Text.IndexOf(",") <> -1 Then
            Try
                ' The county is the text before the first comma, and the town starts two
                ' characters later, skipping ", ". For example, "Kent, Dover" has its comma at
                ' index 4, giving "Kent" and the 5 characters from index 6, "Dover". The Try
                ' absorbs a comma at the very end.
                myform2.TextBox2.Text = TextBox2.Text.Substring(0, TextBox2.Text.IndexOf(","))
                myform2.TextBox4.Text = TextBox2.Text.Substring(TextBox2.Text.IndexOf(",") + 2, TextBox2.Text.Length - (TextBox2.Text.IndexOf(",") + 2))
            Catch
            End Try
        End If
        If myform2.TextBox3.Text <> "" Then
            If myform2.TextBox3.Text.IndexOf(" / you have new messages") <> -1 Then
                ' Each suffix is removed from the end of the text. The removal follows the reverse
                ' of the order in which MenuItem3_Click appends them, so "Main St* / a friend is
                ' in the area / you have new messages" becomes "Main St".
                myform2.TextBox3.Text = myform2.TextBox3.Text.Remove(myform2.TextBox3.Text.Length - " / you have new messages".Length, " / you have new messages".Length)
            End If
            If myform2.TextBox3.Text.IndexOf(" / a friend is in the area") <> -1 Then
                myform2.TextBox3.Text = myform2.TextBox3.Text.Remove(myform2.TextBox3.Text.Length - " / a friend is in the area".Length, " / a friend is in the area".Length)
            End If
            If myform2.TextBox3.Text.Substring(myform2.TextBox3.Text.Length - 1, 1) = "*" Then
                myform2.TextBox3.Text = myform2.TextBox3.Text.Remove(myform2.TextBox3.Text.Length - 1, 1)
            End If
            ' "(!)" is found anywhere in the text but is removed from the end, so the text must
            ' end with it.
            If myform2.TextBox3.Text.IndexOf("(!)") <> -1 Then
                myform2.TextBox3.Text = myform2.TextBox3.Text.Remove(myform2.TextBox3.Text.Length - "(!)".Length, "(!)".Length)
            End If
        End If
        myform2.Text = langread("Edit Location")
    End Sub


    ''' <summary>
    ''' Every cell change disables the picture menu. For model 6, the location boxes are cleared
    ''' and, when the caption reads "Auto Mode" and autoget is on, the lookup runs at once.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        MenuItem10.Enabled = False
        If phonemodel = 6 Then
            TextBox2.Text = ""
            TextBox3.Text = ""
            If MenuItem11.Text = "Auto Mode" Then
                If autoget = True Then
                    MenuItem3_Click(sender, e)
                End If
            End If
        End If
    End Sub


    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim startupInfo As Byte() = New Byte(128) {}
        Dim pi As New ProcessInfo
        Dim command As String = "IExplore.exe"
        Dim parameters As String = "http://" + ip + "/p" + reteanew + TextBox1.Text
        CreateProcess(command, parameters, IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, startupInfo, pi)
    End Sub

    ''' <summary>
    ''' Runs the startup work once, guarded by the once flag, because Activated fires every time the
    ''' form regains focus. The order is: start RIL, set the port defaults, load the settings,
    ''' translate the labels, open the ports, then auto-start or show the welcome message.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If once = False Then 'and its called only once not when the form is only activated
            once = True
            '==================================================================================
            'insert commads needed to be executed only once when starting the program here
            '==================================================================================
            teogpos.TeoGPos.StartRIL()
            ' COM9 at 115200 baud is only a default. For model 6, the port name is replaced below
            ' using the comport setting.
            With SerialPort
                .PortName = "COM9:"
                .RThreshold = 1
                .Settings.BaudRate = BaudRates.CBR_115200
                .Settings.ByteSize = 8
                .Settings.Parity = Parity.NONE
                .Settings.StopBits = StopBits.One
                .InputLen = 0
            End With
            ' The GPS port is set to 4800 baud, 8 data bits, no parity and one stop bit.
            With SerialPort2
                .PortName = "COM7:"
                .Settings.BaudRate = BaudRates.CBR_4800
                .Settings.ByteSize = 8
                .Settings.Parity = Parity.NONE
                .Settings.StopBits = StopBits.One
            End With
            protocol = "015"
            ' This value is overwritten by the phone_model setting, whose default is also 8.
            phonemodel = 8
            ' Both keys are created first so that OpenSubKey finds them on a first run, and each
            ' GetValue then falls back to its default.
            Registry.CurrentUser.CreateSubKey("Software\RegDispPlugin")
            Registry.CurrentUser.CreateSubKey("OBMENO")
            Dim myreg As RegistryKey = Registry.CurrentUser.OpenSubKey("OBMENO", True)
            reteanew = myreg.GetValue("networknew", "")
            telefon = myreg.GetValue("phone", "")
            parola = myreg.GetValue("password", "1234")
            ip = "location-server.example"
            defcounty = myreg.GetValue("defcounty", "")
            deftown = myreg.GetValue("deftown", "")
            vibratecell = myreg.GetValue("vibrate_cell", False)
            vibratemsg = myreg.GetValue("vibrate_msg", True)
            soundmsg = myreg.GetValue("sound_msg", False)
            phonemodel = myreg.GetValue("phone_model", 8)
            comport = myreg.GetValue("comport", 9)
            gpscomport = myreg.GetValue("gpscomport", 0)
            soundunknown = myreg.GetValue("sound_unknown", True)
            soundgpslost = myreg.GetValue("sound_gpslost", True)
            soundusers = myreg.GetValue("sound_users", True)
            ' cominterval is in minutes, so the default 5 gives 300000 ms. locinterval and
            ' gpsinterval are in seconds, so 30 gives 30000 ms.
            Timer1.Interval = myreg.GetValue("cominterval", 5) * 1000 * 60
            Timer2.Interval = myreg.GetValue("locinterval", 30) * 1000
            Timer7.Interval = myreg.GetValue("gpsinterval", 30) * 1000
            nocells = myreg.GetValue("nocells", "")
            userinarea = myreg.GetValue("userinarea", "")
            fpdegrees = myreg.GetValue("fpdegrees", False)
            stopautomode = myreg.GetValue("stopautomode", False)
            autostart = myreg.GetValue("autostart", True)
            comfailure = myreg.GetValue("com_failure", False)
            autoget = myreg.GetValue("autoget2", False)
            autonew = myreg.GetValue("autonew2", False)
            ' mtsfolder is the directory of the running executable. The sound and database paths
            ' are built from it.
            mtsfolder = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            nopic = myreg.GetValue("nopic", False)
            tz = myreg.GetValue("timezone", "2")
            clang = myreg.GetValue("clang", "english")
            myreg.Close()
            ' Labels are translated only for a language other than English.
            If clang <> "english" Then
                changelabels()
            End If
            ' The phone port is opened only for model 6. A failed open is caught and the port is
            ' closed, and any port still not open is closed again.
            If phonemodel = 6 Then
                SerialPort.PortName = "COM" + comport.ToString() + ":"
                Try
                    SerialPort.Open()
                Catch
                    SerialPort.Close()
                End Try
                If SerialPort.IsOpen = False Then
                    SerialPort.Close()
                End If
            End If
            ' The GPS port is used only when gpscomport is set; for example, 4 gives "COM4:".
            If gpscomport <> 0 Then
                SerialPort2.PortName = "COM" + gpscomport.ToString() + ":"
                Try
                    SerialPort2.Open()
                Catch
                    SerialPort2.Close()
                End Try
                If SerialPort2.IsOpen = False Then
                    SerialPort2.Close()
                End If
            End If
            ' With autostart on, MenuItem11_Click runs as if the user had chosen it. Otherwise the
            ' welcome message is shown.
            If autostart = True Then
                MenuItem11_Click(sender, e)
            End If
            If autostart = False Then
                MessageBox.Show(langread("Welcome to Mobile Tracking System") + vbCr + vbCr + langread("Please visit the product home page at") + " - http://www.product-home.example")
            End If
        End If
    End Sub
End Class
