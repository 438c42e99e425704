Imports System.Net
Imports System.IO
Imports System.Text
Imports Microsoft.WindowsMobile.Forms


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs a value in TextBox1, which Refresh fills; otherwise it stops with a prompt. It asks
    ''' the server for the list matching that value and fills Form20's list with one row per
    ''' comma-separated item. Form20 is created on the first call and kept in myform20, so later
    ''' calls reuse the same window. myCaller20 and lang() are set up only at creation.
    ''' </summary>
    Public Sub MenuItem38_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        If TextBox1.Text = "" Then
            MessageBox.Show(langread("Press Refresh first..."))
            Exit Sub
        End If
        If myform20 Is Nothing Then
            myform20 = New Form20
            myform20.myCaller20 = Me
            myform20.lang()
        End If
        ' spcid is a form-level field. It keeps the value this request was made for after the
        ' handler returns.
        spcid = TextBox1.Text
        myform20.Show()
        ' The window is shown and emptied before the request. If the request fails, the window
        ' stays open with an empty list rather than stale rows.
        myform20.ListView1.Clear()
        myform20.TextBox1.Text = ""
        Dim i As Integer
        Dim stringtoprint As String
        Dim tempresult As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim wPage As HttpWebRequest = HttpWebRequest.Create("http://" + ip + "/v" + protocol + "lpt" + reteanew + TextBox1.Text)
            wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim wResp As HttpWebResponse = wPage.GetResponse
            ' The whole reply is read as ASCII text. Reader and response are closed before the
            ' reply is checked, so the early Exit Sub paths below leave nothing open.
            Dim sr As New StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
            tempresult = sr.ReadToEnd
            sr.Close()
            wResp.Close()
            Cursor.Current = Cursors.Default
            ' An empty reply and the exact not-available text are two separate outcomes, each with
            ' its own message. Any exception, such as a network failure or an HTTP error status,
            ' goes to the Catch instead. The Catch resets the cursor and shows errormessage.
            If tempresult = "" Then MessageBox.Show(errormessage) : Exit Sub
            If tempresult = "The information is not available..." Then MessageBox.Show(langread("There is no public transportation information available for this location...")) : Exit Sub
            stringtoprint = tempresult
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(errormessage)
            Exit Sub
        End Try

        ' The loop ends at Length - 2, so the last split element is not added. A reply such as
        ' "A,B," splits into {"A","B",""} and gives rows A and B. strspt is a form-level field and
        ' keeps this array after the handler ends.
        strspt = stringtoprint.Split(",")
        For i = 0 To strspt.Length - 2
            Dim piece As String = strspt(i)
            Dim item As ListViewItem = New ListViewItem
            item.Text = piece
            myform20.ListView1.Items.Add(item)
        Next
    End Sub

    ''' <summary>
    ''' Form22 is created once. Its four check boxes are reloaded from stopautomode, autostart,
    ''' autoget and autonew on every show, so a reused window always shows the current flags. Note
    ''' that the box numbers do not follow the flag order.
    ''' </summary>
    Private Sub MenuItem40_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        If myform22 Is Nothing Then
            myform22 = New Form22
            myform22.mycaller22 = Me
            myform22.lang()
        End If
        myform22.Show()
        myform22.CheckBox2.Checked = stopautomode
        myform22.CheckBox3.Checked = autostart
        myform22.CheckBox1.Checked = autoget
        myform22.CheckBox4.Checked = autonew
    End Sub

    ''' <summary>
    ''' Needs TextBox1 filled. It opens the camera for a 320x240 still whose default file name is
    ''' the TextBox1 text plus ".jpg". Any exception, including one raised when the camera types
    ''' cannot be used at run time, is reported with the framework message. The dialog result is not
    ''' checked.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        If TextBox1.Text = "" Then
            MessageBox.Show(langread("Press refresh first..."))
            Exit Sub
        End If
        Try
            Dim camera As CameraCaptureDialog = New CameraCaptureDialog
            Dim resolution As Size = New Size(320, 240)
            camera.Owner = Me
            camera.DefaultFileName = TextBox1.Text + ".jpg"
            camera.Title = "Cell Area Picture"
            camera.Resolution = resolution
            camera.Mode = CameraCaptureMode.Still
            camera.ShowDialog()
        Catch
            MessageBox.Show(langread("This feature is available only if .NET Compact Framework 2.0 is installed..."))
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Form4 is reused after first creation. TextBox3 is reloaded from usertofind before every
    ''' Show, so the window always starts with the last stored search value.
    ''' </summary>
    Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        If myform4 Is Nothing Then
            myform4 = New Form4
            myform4.myCaller3 = Me
            myform4.lang()
        End If
        myform4.TextBox3.Text = usertofind
        myform4.Show()
    End Sub
    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        If myform16 Is Nothing Then
            myform16 = New Form16
            myform16.mycaller16 = Me
            myform16.lang()
        End If
        myform16.Show()
    End Sub


    ''' <summary>
    ''' Runs only when gpscomport is non-zero. ta holds a time that is compared with Now. If more
    ''' than 3 whole seconds have passed, gpsfixed becomes "Fix lost". For example, ta at 12:00:00
    ''' and Now at 12:00:04 gives 4, so the fix is marked lost; exactly 3 does not.
    ''' </summary>
    Private Sub Timer9_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer9.Tick
        If gpscomport = 0 Then Exit Sub
        Dim difer As Long
        difer = DateDiff(DateInterval.Second, ta, Now)
        If difer > 3 Then gpsfixed = "Fix lost"
    End Sub

    ''' <summary>
    ''' KeyPress fires for every character key, and the key is not checked, so any key press runs
    ''' this. It opens messages while PictureBox1 is visible and otherwise shows the TextBox3 text.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If PictureBox1.Visible Then
            MenuItem12_Click(sender, e)
        Else
            MessageBox.Show(TextBox3.Text)
        End If
    End Sub

    ''' <summary>
    ''' Like the other text box KeyPress handlers here, this forwards every key press to a menu
    ''' handler. Key handling therefore follows any change to that menu action.
    ''' </summary>
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        MenuItem24_Click(sender, e)
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        MenuItem1_Click(sender, e)
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        MenuItem3_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sends telefon and parola to the server. Any non-empty reply is shown as it arrives, without
    ''' checking for the password or not-available texts used elsewhere.
    ''' </summary>
    Private Sub MenuItem41_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        Dim result As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim wPage As HttpWebRequest = HttpWebRequest.Create("http://" + ip + "/v" + protocol + "pnt" + telefon + "_" + parola)
            wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim wResp As HttpWebResponse = wPage.GetResponse
            Dim sr As New StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
            result = sr.ReadToEnd
            sr.Close()
            wResp.Close()
            Cursor.Current = Cursors.Default
            If result = "" Then MessageBox.Show(errormessage) : Exit Sub
            MessageBox.Show(result)
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(errormessage)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Disables itself first, so each enable gives one tick. Get Location runs only when TextBox1
    ''' already holds a value.
    ''' </summary>
    Private Sub Timer10_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer10.Tick
        Timer10.Enabled = False
        If TextBox1.Text = "" Then Exit Sub
        MenuItem3_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Clears msgalert, shows Form14 and loads the message archive for telefon and parola. The
    ''' password reply and the no-messages reply each get their own message before any parsing.
    ''' </summary>
    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        msgalert = False
        If myform14 Is Nothing Then
            myform14 = New Form14
            myform14.mycaller14 = Me
            myform14.lang()
        End If
        myform14.Show()

        Dim i As Integer
        Dim stringtoprint As String
        Dim tempresult As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim wPage As HttpWebRequest = HttpWebRequest.Create("http://" + ip + "/v" + protocol + "rm2" + telefon + "_" + parola)
            wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim wResp As HttpWebResponse = wPage.GetResponse
            Dim sr As New StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
            tempresult = sr.ReadToEnd
            sr.Close()
            wResp.Close()
            Cursor.Current = Cursors.Default
            If tempresult = "" Then MessageBox.Show(errormessage) : Exit Sub
            If tempresult = "" Then MessageBox.Show(errormessage) : Exit Sub
            If tempresult = "The information is not available..." Then MessageBox.Show(langread("There are no new messages...")) : Exit Sub
            If tempresult = "Invalid password..." Then MessageBox.Show(langread("Invalid password...")) : Exit Sub
            stringtoprint = tempresult
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(errormessage)
            Exit Sub
        End Try

        ' The list is cleared only after a good reply. When the request fails, the window, already
        ' shown above, keeps its earlier rows.
        myform14.ListView1.Clear()
        ' Split on "%". Element 0, the text before the first "%", is skipped. Each later piece is
        ' split on "|" and only its first field becomes a row. "x%A|1%B|2" gives rows A and B.
        ' strs is a form-level field and keeps the split result.
        strs = stringtoprint.Split("%")
        For i = 1 To strs.Length - 1
            Dim piece As String = strs(i)
            Dim dataline() As String = piece.Split("|")
            Dim item As ListViewItem = New ListViewItem
            item.Text = dataline(0)
            myform14.ListView1.Items.Add(item)
        Next

    End Sub


    ''' <summary>
    ''' Returns "1" if any whole line of the file equals cid, otherwise "". A missing file or a read
    ''' error also gives "". Both parameters have no declared type, so they are Object and the
    ''' comparison and ToString are resolved at run time.
    ''' </summary>
    Function existsentry(ByVal cid, ByVal fisier) As String
        If Not File.Exists(fisier) Then Return ""
        Try
            Dim reader1 As StreamReader = New StreamReader(fisier.ToString)
            existsentry = ""
            Do While reader1.Peek >= 0
                If cid = reader1.ReadLine Then existsentry = "1"
            Loop
            reader1.Close()
        Catch
            existsentry = ""
        End Try
    End Function

    ''' <summary>
    ''' Writes cid as one new line, creating the file if it does not exist. It does no duplicate
    ''' check of its own; existsentry is the lookup for that. There is no Try here, so I/O errors
    ''' reach the caller.
    ''' </summary>
    Sub appendentry(ByVal cid, ByVal fisier)
        Dim write1 As StreamWriter

        If File.Exists(fisier) Then
            write1 = File.AppendText(fisier)
        Else
            write1 = File.CreateText(fisier)
        End If
        write1.WriteLine(cid)
        write1.Close()
    End Sub

    ''' <summary>
    ''' DefaultButton2 makes No the default answer. Each step has its own Try, so a failure in one
    ''' does not skip the rest. The combo box clears are wrapped because myform4 or myform6 stays
    ''' Nothing until that window has been opened once. Reaching a member through Nothing throws,
    ''' and the exception is ignored here.
    ''' </summary>
    Private Sub MenuItem43_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        Dim message, title As String
        Dim response As MsgBoxResult
        message = langread("Are you sure you want to clear all the private data")
        title = "Clear All Private Data"
        response = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, title)
        If response = MsgBoxResult.Yes Then
            Try
                File.Delete(mtsfolder + "\database\finds.txt")
            Catch
            End Try
            Try
                File.Delete(mtsfolder + "\database\contacts.txt")
            Catch
            End Try
            Try
                myform4.ComboBox1.Items.Clear()
            Catch ex As Exception
            End Try
            Try
                myform6.ComboBox1.Items.Clear()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The clearing is done by the server. After confirmation, the reply text is shown unless it is
    ''' empty, the no-messages text or the invalid-password text.
    ''' </summary>
    Private Sub MenuItem44_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem44.Click
        Dim message, title As String
        Dim response As MsgBoxResult
        message = langread("Are you sure you want to clear the messages archive")
        title = "Clear Messages Archive"
        response = MsgBox(message, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, title)
        If response = MsgBoxResult.Yes Then
            Try
                Cursor.Current = Cursors.WaitCursor
                Dim tempresult As String
                Dim wPage As HttpWebRequest = HttpWebRequest.Create("http://" + ip + "/v" + protocol + "rm3" + telefon + "_" + parola)
                wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
                Dim wResp As HttpWebResponse = wPage.GetResponse
                Dim sr As New StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
                tempresult = sr.ReadToEnd
                sr.Close()
                wResp.Close()
                Cursor.Current = Cursors.Default
                If tempresult = "" Then MessageBox.Show(errormessage) : Exit Sub
                If tempresult = "The information is not available..." Then MessageBox.Show(langread("There are no new messages...")) : Exit Sub
                If tempresult = "Invalid password..." Then MessageBox.Show(langread("Invalid password...")) : Exit Sub
                MessageBox.Show(tempresult)
            Catch
                Cursor.Current = Cursors.Default
                MessageBox.Show(errormessage)
                Exit Sub
            End Try
        End If

    End Sub


    ''' <summary>
    ''' setST is first filled with the current system time, so any fields the reply does not set
    ''' keep current values rather than zero. The reply must be six comma-separated numbers in the
    ''' order year, month, day, hour, minute, second. Fewer fields, or a value that is not a number
    ''' or does not fit UInt16, throws inside the Try and shows errormessage without changing the
    ''' clock.
    ''' </summary>
    Private Sub MenuItem47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        Dim setST As SYSTEMTIME

        GetSystemTime(setST)
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim tempresult As String
            Dim wPage As HttpWebRequest = HttpWebRequest.Create("http://" + ip + "/v" + protocol + "tmr")
            wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim wResp As HttpWebResponse = wPage.GetResponse
            Dim sr As New StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
            tempresult = sr.ReadToEnd
            sr.Close()
            wResp.Close()
            Cursor.Current = Cursors.Default
            If tempresult = "" Then MessageBox.Show(errormessage) : Exit Sub

            Dim timearr() As String
            timearr = Split(tempresult, ",")
            setST.wYear = Convert.ToUInt16(timearr(0))
            setST.wMonth = Convert.ToUInt16(timearr(1))
            setST.wDay = Convert.ToUInt16(timearr(2))
            setST.wHour = Convert.ToUInt16(timearr(3))
            setST.wMinute = Convert.ToUInt16(timearr(4))
            setST.wSecond = Convert.ToUInt16(timearr(5))
            SetSystemTime(setST)

            MessageBox.Show(langread("The date and time of your device have been synchronized with the OBMENO server date and time."))

        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(errormessage)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' New Byte(128) gives indices 0 to 128, a 129-byte zeroed buffer passed as startup info. The
    ''' browser is started with a fixed address, and the CreateProcess result is not checked.
    ''' </summary>
    Private Sub MenuItem48_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem48.Click
        Dim startupInfo As Byte() = New Byte(128) {}
        Dim processInfo As New ProcessInfo
        CreateProcess("IExplore.exe", "http://home.example", IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, startupInfo, processInfo)
    End Sub

    ''' <summary>
    ''' English returns the phrase unchanged. Other languages build a lookup key by replacing
    ''' spaces, then commas, then slashes. "County, Town" becomes "County,_Town" and then
    ''' "County-_Town". The untransformed phrase is passed as the third argument. The result is item
    ''' 1 of the returned Collection, which is indexed from 1.
    ''' </summary>
    Function langread(ByVal aphrase As String) As String
        If clang = "english" Then Return aphrase
        Dim returnxmla As String
        returnxmla = aphrase
        aphrase = aphrase.Replace(" ", "_")
        aphrase = aphrase.Replace(",", "-")
        aphrase = aphrase.Replace("/", "#")
        Dim tempArrayList As Collection = clsXMLCfgFile.GetConfigInfo(clang, aphrase, returnxmla)
        langread = CStr(tempArrayList.Item(1))
    End Function

    ''' <summary>
    ''' Every menu, label and button caption is passed through langread. After a language change,
    ''' this is what updates the visible captions.
    ''' </summary>
    Private Sub changelabels()
        Label2.Text = langread("Cell ID")
        Label3.Text = langread("County, Town")
        Label4.Text = langread("Description")
        Label6.Text = langread("GPS Speed")
        MenuItem1.Text = langread("Refresh")
        MenuItem2.Text = langread("Options")
        MenuItem3.Text = langread("Get Location")
        MenuItem34.Text = langread("Info Location")
        MenuItem13.Text = langread("Write Message")
        MenuItem12.Text = langread("Read Messages")
        MenuItem39.Text = langread("Features")
        MenuItem19.Text = langread("GPS Functions")
        MenuItem16.Text = langread("Tools")
        MenuItem14.Text = langread("Settings")
        MenuItem4.Text = langread("Exit")
        MenuItem9.Text = langread("Edit")
        MenuItem35.Text = langread("History")
        MenuItem36.Text = langread("Traffic")
        MenuItem37.Text = langread("Sign Posts")
        MenuItem38.Text = langread("Public Transport")
        MenuItem10.Text = langread("View Picture")
        MenuItem8.Text = langread("Take Picture")
        MenuItem27.Text = langread("Find User")
        MenuItem29.Text = langread("Set Status")
        MenuItem33.Text = langread("Set Reminder")
        MenuItem24.Text = langread("Details")
        MenuItem25.Text = langread("Bluetooth Restart")
        MenuItem20.Text = langread("GPS Cold Restart")
        MenuItem21.Text = langread("GPS Warm Restart")
        MenuItem22.Text = langread("GPS Hot Restart")
        MenuItem28.Text = langread("GPS Speed Sound")
        MenuItem45.Text = langread("Private Data")
        MenuItem42.Text = langread("View Messages Archive")
        MenuItem44.Text = langread("Clear Messages Archive")
        MenuItem43.Text = langread("Clear All Private Data")
        MenuItem46.Text = langread("System Tools")
        MenuItem47.Text = langread("Sync Date and Time")
        MenuItem31.Text = langread("Force Backlight ON")
        MenuItem32.Text = langread("Soft Reset")
        MenuItem48.Text = langread("Home Page")
        MenuItem30.Text = langread("Check for Updates")
        MenuItem7.Text = langread("About OBMENO")
        MenuItem5.Text = langread("Your ID")
        MenuItem41.Text = langread("Your Points")
        MenuItem15.Text = langread("Hardware")
        MenuItem40.Text = langread("Automation")
        MenuItem23.Text = langread("Timers")
        MenuItem26.Text = langread("Alerts")
        MenuItem6.Text = langread("Events")
        MenuItem49.Text = langread("Language")
        Button3.Text = langread("Refresh")
        Button2.Text = langread("Edit")
        Button1.Text = langread("Get")
        Button4.Text = langread("View")
        Button5.Text = langread("Details")
        Button7.Text = langread("BkLight")
        Button9.Text = langread("Remind")
        Button8.Text = langread("SelfPos")
        MenuItem52.Text = langread("Support Forum")
    End Sub

    ''' <summary>
    ''' Captions are retranslated and emform is run before clang is saved, so the running form
    ''' changes first. The OpenSubKey call needs the subkey to already exist under CurrentUser;
    ''' otherwise regKey is Nothing and the next call throws, with no Try around it. The message
    ''' afterwards asks for a restart, since only the parts refreshed here change right away.
    ''' </summary>
    Private Sub afterwards()
        Cursor.Current = Cursors.WaitCursor
        changelabels()
        emform()
        Dim regKey As OpenNETCF.Win32.RegistryKey
        regKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("OBMENO", True)
        regKey.GetValue("clang")
        regKey.SetValue("clang", clang)
        regKey.Close()
        Cursor.Current = Cursors.Default
        MessageBox.Show(langread("Please restart OBMENO for the changes to take full effect..."))
    End Sub

    ''' <summary>
    ''' Each language menu item only sets clang and then calls afterwards, which retranslates, saves
    ''' and prompts.
    ''' </summary>
    Private Sub MenuItem50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        clang = "english"
        afterwards()
    End Sub

    Private Sub MenuItem51_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem51.Click
        clang = "romanian"
        afterwards()
    End Sub

    ''' <summary>
    ''' The picture and button click handlers below forward to menu handlers, so each action is
    ''' written once. A change to a menu handler also changes every picture or button that calls it.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        MenuItem12_Click(sender, e)
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        MenuItem27_Click(sender, e)
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        MenuItem10_Click(sender, e)
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        MenuItem38_Click(sender, e)
    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        MenuItem25_Click(sender, e)
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        MenuItem37_Click(sender, e)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MenuItem3_Click(sender, e)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MenuItem9_Click(sender, e)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        MenuItem1_Click(sender, e)
    End Sub

    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        MenuItem13_Click(sender, e)
    End Sub

    Private Sub PictureBox15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.Click
        MenuItem27_Click(sender, e)
    End Sub

    Private Sub PictureBox12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox12.Click
        MenuItem8_Click(sender, e)
    End Sub

    Private Sub PictureBox14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox14.Click
        MenuItem38_Click(sender, e)
    End Sub

    Private Sub PictureBox13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox13.Click
        MenuItem37_Click(sender, e)
    End Sub

    Private Sub PictureBox16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox16.Click
        MenuItem25_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Unlike TextBox3's KeyPress handler, this always shows the TextBox3 text and never opens
    ''' messages.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        MessageBox.Show(TextBox3.Text)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        MenuItem24_Click(sender, e)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        MenuItem11_Click(sender, e)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        MenuItem31_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sends only telefon. The reply is split on ";" and only the first field is shown. With no
    ''' ";", the split has one element, upper bound 0, so the whole reply is shown. "Here;x" shows
    ''' "Here".
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim tempresult As String
        Dim namearr() As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim wPage As HttpWebRequest = HttpWebRequest.Create("http://" + ip + "/v" + protocol + "ltr" + telefon)
            wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim wResp As HttpWebResponse = wPage.GetResponse
            Dim sr As New StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
            tempresult = sr.ReadToEnd
            sr.Close()
            wResp.Close()
            Cursor.Current = Cursors.Default

            namearr = Split(tempresult, ";")
            If namearr.GetUpperBound(0) = 0 Then
                MessageBox.Show(tempresult)
            Else
                MessageBox.Show(namearr(0))
            End If
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(errormessage)
            Exit Sub
        End Try

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        MenuItem33_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Starts the browser with a fixed forum address, using the same 129-byte startup buffer as the
    ''' home page item.
    ''' </summary>
    Private Sub MenuItem52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem52.Click
        Dim startupInfo As Byte() = New Byte(128) {}
        Dim processInfo As New ProcessInfo
        CreateProcess("IExplore.exe", "http://forum.example/index.php?;wap2", IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, startupInfo, processInfo)
    End Sub

End Class
