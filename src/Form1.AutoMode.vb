Imports System.IO
Imports System.Text
Imports System.Math
Imports System.Threading
Imports OpenNETCF
Imports OpenNETCF.Windows.Forms
Imports OpenNETCF.WindowsCE
Imports OpenNETCF.WindowsCE.Forms
Imports Microsoft.WindowsMobile
Imports Microsoft.WindowsMobile.Forms
Imports Microsoft.WindowsMobile.PocketOutlook
Imports Dialogs.teogpos
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' MenuItem11.Text doubles as the mode flag: it reads "Manual Mode" while auto mode runs.
    ''' Clicking then stops Timer1 and Timer2. Otherwise both timers start and the current place is
    ''' written to DisplayString under Software\RegDispPlugin.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        If MenuItem11.Text = "Manual Mode" Then
            Timer1.Enabled = False
            Timer2.Enabled = False
            MenuItem11.Text = "Auto Mode"
            Button6.Text = "Auto"
        Else
            ' Either empty value ends the click before any timer starts, so auto mode never runs
            ' without reteanew and telefon.
            If reteanew = "" Then
                MessageBox.Show(langread("Please specify your network operator..."))
                Exit Sub
            End If
            If telefon = "" Then
                MessageBox.Show(langread("Please specify your username..."))
                Exit Sub
            End If
            Timer1.Enabled = True
            Timer2.Enabled = True
            MenuItem11.Text = "Manual Mode"
            Button6.Text = "Manual"

            Dim registryKey As OpenNETCF.Win32.RegistryKey

            registryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin", True)
            registryKey.GetValue("DisplayString")
            ' With no description yet, a waiting text is stored instead of a place name.
            If TextBox3.Text = "" Then
                registryKey.SetValue("DisplayString", langread("Waiting for OBMENO to receive data..."))
            Else
                ' TextBox2 holds "county, town" as set by checkperiodically, so nouazona becomes
                ' the town, e.g. "North, Centre" gives "Centre". An exception from Remove is
                ' swallowed and nouazona keeps the full text.
                Dim nouazona As String = TextBox2.Text
                Try
                    nouazona = nouazona.Remove(0, nouazona.IndexOf(",") + 2)
                Catch
                End Try
                ' nouinf drops the "*" picture marker and the trailing "(!)" cache marker that
                ' checkperiodically appends, so the description can be compared with the town.
                Dim nouinf As String = TextBox3.Text
                If nouinf.IndexOf("*") <> -1 Then nouinf = nouinf.Remove(nouinf.IndexOf("*"), 1)
                If nouinf.IndexOf("(!)") <> -1 Then nouinf = nouinf.Remove(nouinf.Length - 3, 3)
                ' When the description equals the town, only the county is kept, so the town is
                ' not shown twice: "North, Centre" with "Centre*" gives "North, Centre*".
                If nouazona = nouinf Then
                    registryKey.SetValue("DisplayString", TextBox2.Text.Substring(0, TextBox2.Text.IndexOf(",")) + ", " + TextBox3.Text)
                Else
                    registryKey.SetValue("DisplayString", TextBox2.Text + ", " + TextBox3.Text)
                End If
            End If
            registryKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the cell, filters cells listed in nocells, then runs checkperiodically with both
    ''' timers stopped, so no tick starts another lookup while it runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' For phonemodel 6 MenuItem1_Click is not called at the start, and an empty TextBox1 ends
        ' the tick.
        If phonemodel <> 6 Then MenuItem1_Click(Me, e)
        If phonemodel = 6 Then
            If TextBox1.Text = "" Then
                Exit Sub
            End If
        End If
        If TextBox1.Text = "0-0" Then
            MenuItem1_Click(Me, e) 'cal cel putin de 2 ori
        End If
        ' After at most two extra reads the tick goes on, even if TextBox1 still holds "0-0".
        If TextBox1.Text = "0-0" Then
            MenuItem1_Click(Me, e) 'cal cel putin de 2 ori
        End If

        ' A nocells value equal to the whole cell id ends the tick at once.
        If TextBox1.Text = nocells Then
            Exit Sub
        End If
        Dim foundmeanwhile As Boolean
        Try
            ' nocells is split on ",". escape lets a listed cell through once: the first tick that
            ' finds a listed cell sets escape and carries on to the lookup, and the next tick that
            ' finds one exits. Any tick on an unlisted cell clears escape. A cell listed twice
            ' exits on its first tick, because the second match sees escape already True.
            Dim arr As String() = nocells.Split(",")
            Dim i As Integer
            For i = 0 To arr.Length - 1
                If arr(i) = TextBox1.Text Then
                    foundmeanwhile = True
                    If escape = False Then
                        escape = True
                    Else
                        Exit Sub
                    End If
                End If
            Next
            If foundmeanwhile = False Then escape = False
        Catch
        End Try
        Timer1.Enabled = False
        Timer2.Enabled = False
        checkperiodically()
        ' checkperiodically may switch the menu to "Auto Mode" on an unknown area, so the timers
        ' restart only if it still reads "Manual Mode".
        If MenuItem11.Text = "Manual Mode" Then
            Timer1.Enabled = True
            Timer2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' In auto mode this mirrors each new description into DisplayString, using the same
    ''' county/town merge as MenuItem11_Click. It also fires a one-time reminder.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged

        If TextBox2.Text = "" Then
            Exit Sub
        End If
        ' checkperiodically assigns TextBox3 several times per update: the base text, then the
        ' text with each suffix. This handler runs for each value, and lastdesc skips a value
        ' equal to the last one handled.
        If lastdesc = TextBox3.Text Then
            Exit Sub
        End If
        lastdesc = TextBox3.Text

        If MenuItem11.Text = "Manual Mode" Then
            Dim registryKey As OpenNETCF.Win32.RegistryKey
            registryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin", True)
            registryKey.GetValue("DisplayString")
            Dim nouazona As String = TextBox2.Text
            Try
                nouazona = nouazona.Remove(0, nouazona.IndexOf(",") + 2)
            Catch
            End Try
            Dim nouinf As String = TextBox3.Text
            If nouinf.IndexOf("*") <> -1 Then nouinf = nouinf.Remove(nouinf.IndexOf("*"), 1)
            If nouinf.IndexOf("(!)") <> -1 Then nouinf = nouinf.Remove(nouinf.Length - 3, 3)
            If nouazona = nouinf Then
                registryKey.SetValue("DisplayString", TextBox2.Text.Substring(0, TextBox2.Text.IndexOf(",")) + ", " + TextBox3.Text)
            Else
                registryKey.SetValue("DisplayString", TextBox2.Text + ", " + TextBox3.Text)
            End If
            registryKey.Close()

            ' The match is a case-insensitive substring test, e.g. reminderdesc "station" matches
            ' "Main Station*". Both reminder values are then cleared, so the reminder fires once.
            If reminderdesc <> "" Then
                If TextBox3.Text.ToLower.IndexOf(reminderdesc.ToLower) <> -1 Then
                    InTheHand.Sound.Play(mtsfolder + "\sounds\user_in_area.wv")
                    If remindertext <> "" Then
                        MessageBox.Show(langread("OBMENO Reminder") + ": " + remindertext)
                    End If
                    remindertext = ""
                    reminderdesc = ""
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the reused Form14, clears the new-message icon and text suffix, and fetches the
    ''' message list from the server.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        msgalert = False
        If myform14 Is Nothing Then
            myform14 = New Form14
            myform14.mycaller14 = Me
            myform14.lang()
        End If
        myform14.Show()
        ' Clearing alreadywarned lets the next new-message flag play its sound again.
        alreadywarned = False
        PictureBox1.Visible = False
        PictureBox11.Visible = True
        ' The suffix added by checkperiodically is cut from the end of the text.
        If TextBox3.Text.IndexOf(" / you have new messages") <> -1 Then
            TextBox3.Text = TextBox3.Text.Remove(TextBox3.Text.Length - " / you have new messages".Length, " / you have new messages".Length)
        End If

        Dim msgarr As String
        Dim responsedata As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim request As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create("http://" + ip + "/v" + protocol + "rms" + telefon + "_" + parola)
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim response As System.Net.HttpWebResponse = request.GetResponse()
            Dim reader As New StreamReader(response.GetResponseStream, Encoding.ASCII)
            responsedata = reader.ReadToEnd()
            reader.Close()
            response.Close()
            Cursor.Current = Cursors.Default
            If responsedata = "" Then
                MessageBox.Show(errormessage)
                Exit Sub
            End If
            If responsedata = "" Then
                MessageBox.Show(errormessage)
                Exit Sub
            End If
            ' These exact server replies end the click with a translated message and leave the
            ' list unchanged.
            If responsedata = "The information is not available..." Then
                MessageBox.Show(langread("There are no new messages..."))
                Exit Sub
            End If
            If responsedata = "Invalid password..." Then
                MessageBox.Show(langread("Invalid password..."))
                Exit Sub
            End If
            msgarr = responsedata
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(errormessage)
            Exit Sub
        End Try
        Dim i As Integer
        myform14.ListView1.Clear()
        ' strs is a form-level field, so the split records outlive this call. Element 0, the text
        ' before the first "%", is skipped. For example "x%A|1%B|2" lists "A" and "B".
        strs = msgarr.Split("%")
        For i = 1 To strs.Length - 1
            Dim strs2() As String = strs(i).Split("|")
            Dim Item1 As New System.Windows.Forms.ListViewItem
            Item1.Text = strs2(0)
            myform14.ListView1.Items.Add(Item1)
        Next
    End Sub

    ''' <summary>
    ''' Looks up the current cell and shows it. When MenuItem18 reads "Work Offline" it asks the
    ''' server and falls back to locations.txt if the request fails; otherwise it reads
    ''' locations.txt only. The record is county_town_description, where the description ends in six
    ''' flag digits that set icons, sounds and vibration.
    ''' </summary>
    Private Sub checkperiodically()

        ' ocupat blocks a second lookup while one runs. The early exits below clear it before
        ' returning.
        If ocupat = True Then Exit Sub
        ocupat = True
        ' Each feature has a lit/grey PictureBox pair. All start grey here, and the flags below
        ' light single ones.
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

        Dim county, town, msg As String
        Dim split() As String
        Dim display As String = ""
        Dim extra, fromcache, friendinarea, newmessages, signposts, transport, picture As Boolean
        ' In auto mode " <->" is appended to DisplayString while the lookup runs, unless it
        ' already ends in ">". The saved text in display is written back once a reply or cache
        ' entry is in hand.
        If MenuItem11.Text = "Manual Mode" Then
            Dim registryKey As OpenNETCF.Win32.RegistryKey
            registryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin", True)
            display = CStr(registryKey.GetValue("DisplayString"))
            If display.Substring(display.Length - 1, 1) <> ">" Then
                registryKey.SetValue("DisplayString", display + " <->")
            End If
            registryKey.Close()
        End If
        ' MenuItem10 is enabled again only when the picture flag is set.
        MenuItem10.Enabled = False
        lastcell = TextBox1.Text

        If MenuItem18.Text = "Work Offline" Then
            Dim request As System.Net.HttpWebRequest
            Try
                ' Without a GPS port, zero coordinates and speed are sent.
                If gpscomport = 0 Then
                    coordsmts = "0.0-0.0"
                    speedmts = "0"
                End If
                ' The cell id follows reteanew directly, then the fields are joined by "_". For
                ' example cell "100-5" gives
                ' ...reteanew100-5_telefon_parola_coordsmts_speedmts_userinarea.
                request = System.Net.HttpWebRequest.Create("http://" + ip + "/v" + protocol + reteanew + TextBox1.Text + "_" + telefon + "_" + parola + "_" + coordsmts + "_" + speedmts + "_" + userinarea)
                request.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
                Dim response As System.Net.HttpWebResponse = request.GetResponse()
                Dim reader As New StreamReader(response.GetResponseStream, Encoding.ASCII)
                Dim responsedata As String = reader.ReadToEnd()
                reader.Close()
                response.Close()
                Cursor.Current = Cursors.Default
                If responsedata = "" Then
                    MessageBox.Show(errormessage)
                    ocupat = False
                    Exit Sub
                End If
                If responsedata = "" Then
                    MessageBox.Show(errormessage)
                    ocupat = False
                    Exit Sub
                End If
                If MenuItem11.Text = "Manual Mode" Then
                    Dim registryKey As OpenNETCF.Win32.RegistryKey
                    registryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin", True)
                    registryKey.GetValue("DisplayString")
                    registryKey.SetValue("DisplayString", display)
                    registryKey.Close()
                End If

                ' "invalid password" and "0" end the lookup. Any other reply is taken as
                ' county_town_description.
                If responsedata = "invalid password" Then
                    TextBox2.Text = "Warning"
                    TextBox3.Text = "Invalid Password"
                    ocupat = False
                    Exit Sub
                End If
                ' On an unknown area an optional sound plays, and with stopautomode set auto mode
                ' is switched off, as in MenuItem11_Click.
                If responsedata = "0" Then
                    TextBox2.Text = "Warning"
                    TextBox3.Text = "Unknown Area"
                    ocupat = False
                    If soundunknown = True Then
                        InTheHand.Sound.Play(mtsfolder + "\sounds\unknown_area.wv")
                    End If
                    If stopautomode = True Then
                        Timer1.Enabled = False
                        Timer2.Enabled = False
                        MenuItem11.Text = "Auto Mode"
                        Button6.Text = "Auto"
                    End If
                    Exit Sub
                End If

                msg = responsedata

            Catch
                ' Any failure of the request falls back to the cache. fromcache later appends
                ' "(!)". A cache miss here shows "Unknown Area(!)" with no sound and no change of
                ' mode.
                fromcache = True
                msg = getcell(TextBox1.Text)
                If MenuItem11.Text = "Manual Mode" Then
                    Dim registryKey As OpenNETCF.Win32.RegistryKey
                    registryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin", True)
                    registryKey.GetValue("DisplayString")
                    registryKey.SetValue("DisplayString", display)
                    registryKey.Close()
                End If

                If msg = "" Then
                    TextBox2.Text = "Warning"
                    TextBox3.Text = "Unknown Area(!)"
                    ocupat = False
                    Exit Sub
                End If

            End Try
        Else
            ' Offline, only the cache is used, and a miss behaves like a server reply of "0".
            msg = getcell(TextBox1.Text)
            If MenuItem11.Text = "Manual Mode" Then
                Dim registryKey As OpenNETCF.Win32.RegistryKey
                registryKey = OpenNETCF.Win32.Registry.CurrentUser.OpenSubKey("Software\RegDispPlugin", True)
                registryKey.GetValue("DisplayString")
                registryKey.SetValue("DisplayString", display)
                registryKey.Close()
            End If

            If msg = "" Then
                TextBox2.Text = "Warning"
                TextBox3.Text = "Unknown Area"
                ocupat = False
                If soundunknown = True Then
                    InTheHand.Sound.Play(mtsfolder + "\sounds\unknown_area.wv")
                End If
                If stopautomode = True Then
                    Timer1.Enabled = False
                    Timer2.Enabled = False
                    MenuItem11.Text = "Auto Mode"
                    Button6.Text = "Auto"
                End If
                Exit Sub
            End If
        End If
        ' msg must split into at least three "_" fields: county, town, and description with flags.
        split = msg.Split("_")
        county = split(0)
        town = split(1)
        msg = split(2)
        ' Online replies are cached with the new-message flag and the friend flag forced to "0",
        ' so a later cache read never reports them. For example "Centre111111" is saved as
        ' "Centre011101".
        If MenuItem18.Text = "Work Offline" Then
            Dim auxmsg As String = msg.Substring(0, msg.Length - 6)
            auxmsg = auxmsg + "0" + msg.Substring(msg.Length - 5, 1) + msg.Substring(msg.Length - 4, 1) + msg.Substring(msg.Length - 3, 1) + "0" + msg.Substring(msg.Length - 1, 1)
            savecell(TextBox1.Text, county, town, auxmsg)
        End If

        TextBox2.Text = county + ", " + town
        ' The flags are read from the end, as in Timer2_Tick: new messages, picture, sign posts,
        ' transport, friend, extra.
        If msg.Substring(msg.Length - 6, 1) = "1" Then newmessages = True
        If msg.Substring(msg.Length - 5, 1) = "1" Then picture = True
        If msg.Substring(msg.Length - 4, 1) = "1" Then signposts = True
        If msg.Substring(msg.Length - 3, 1) = "1" Then transport = True
        If msg.Substring(msg.Length - 2, 1) = "1" Then friendinarea = True
        If msg.Substring(msg.Length - 1, 1) = "1" Then extra = True
        TextBox3.Text = msg.Substring(0, msg.Length - 6)
        ' Without a picture an optional sound plays. With one, "*" is appended and MenuItem10,
        ' disabled above, is enabled.
        If picture = False Then
            If nopic = True Then
                InTheHand.Sound.Play(mtsfolder + "\sounds\no_pic.wv")
            End If
        Else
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
            ' Timer3 stops the vibration after 2000 ms. The sound plays only until alreadywarned
            ' is cleared by MenuItem12_Click or Form1_Load.
            If vibratemsg = True Then
                Timer3.Interval = 2000
                Timer3.Enabled = True
                Vibrate.Play()
            End If
            If soundmsg = True Then
                If alreadywarned = False Then
                    InTheHand.Sound.Play(mtsfolder + "\sounds\new_message.wv")
                    alreadywarned = True
                End If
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
        ' fromcache is set only when the online request failed, so plain offline cache reads get
        ' no "(!)".
        If fromcache Then
            If comfailure = True Then
                InTheHand.Sound.Play(mtsfolder + "\sounds\com_failure.wv")
            End If
            TextBox3.Text = TextBox3.Text + "(!)"
        End If
        ' The comparison includes the suffixes, so a change of flags alone also vibrates, e.g.
        ' "Centre" to "Centre*".
        If TextBox3.Text <> prevtb3 Then
            If vibratecell = True Then
                Timer3.Interval = 300
                Timer3.Enabled = True
                Vibrate.Play()
            End If
        End If
        prevtb3 = TextBox3.Text
        ocupat = False
    End Sub

    ''' <summary>
    ''' Reuses Form6. TextBox1 is always overwritten, while TextBox2 keeps its earlier text when
    ''' usertomsg2 is empty.
    ''' </summary>
    Public Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click

        If myform6 Is Nothing Then
            myform6 = New Form6
            myform6.myCaller6 = Me
            myform6.lang()
        End If
        myform6.TextBox1.Text = usertomsg


        If usertomsg2 <> "" Then myform6.TextBox2.Text = usertomsg2
        myform6.Show()

    End Sub

    ''' <summary>
    ''' Its Interval, 300 or 2000 ms as set by the callers, sets how long the vibration lasts.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Vibrate.Stop()
    End Sub

    ''' <summary>
    ''' phonemodel counts from 1 while the combo index counts from 0: phonemodel 3 selects index 2,
    ''' and 0 leaves the selection unchanged.
    ''' </summary>
    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        If myform7 Is Nothing Then
            myform7 = New Form7
            myform7.mycaller7 = Me
            myform7.lang()
        End If
        myform7.Show()
        If phonemodel <> 0 Then myform7.ComboBox1.SelectedIndex = phonemodel - 1
        myform7.ComboBox2.SelectedIndex = comport
        myform7.ComboBox3.SelectedIndex = gpscomport
        myform7.CheckBox1.Checked = fpdegrees
    End Sub


    ''' <summary>
    ''' Builds "LAC-CID" as decimal text. For phonemodel 6 it only sends the AT+CREG query and
    ''' returns "". SerialPort_DataReceived later parses the reply into final.
    ''' </summary>
    Private Function getbestcell() As String

        Dim cellzero As String = ""
        Dim lacstr, ccidstr As String
        Dim CCid As Int16
        Dim CClac As Int16
        If phonemodel = 6 Then
            If comport = 9 Then CloseRasConnections()
            ' bigstring is cleared so the reply parser collects only this query's reply.
            bigstring = ""
            serialPort.PortName = "COM" + comport.ToString + ":"
            Try
                ' An open failure is ignored. sendmsgcom then finds the port closed and sends
                ' nothing.
                SerialPort.Open()
            Catch
            End Try
            Try
                ' Chr(13) ends each AT command.
                sendmsgcom("AT+CREG=2" + Chr(13))
                sendmsgcom("AT+CREG?" + Chr(13))
                finalprev = ""
                Timer8.Enabled = True
            Catch
            End Try
            Return cellzero
        End If

        If phonemodel = 7 Then
            cellzero = "1-1"
        Else
            If phonemodel = 8 Then
                TeoGPos.RILGetCellTowerInfos()
                ' The tower data is read 500 ms after the request. g_CID and g_LAC are form-level
                ' fields.
                Thread.Sleep(500)
                g_CID = TeoGPos.RILGetCID()
                g_LAC = TeoGPos.RILGetLAC()
                cellzero = g_LAC.ToString + "-" + g_CID.ToString
            Else
                Try
                    CCid = CGetCCCID(7, 7, phonemodel)
                Catch
                    CCid = "0"
                End Try
                Try
                    ' Abs makes the Int16 positive, e.g. -5 gives "5". Abs of -32768 overflows,
                    ' and the Catch sets "0".
                    ccidstr = Abs(CCid).ToString
                    If ccidstr.Substring(0, 1) = "-" Then ccidstr.Remove(0, 1)
                Catch
                    ccidstr = "0"
                End Try
                Try
                    CClac = CGetCCLAC(7, 7, phonemodel)
                Catch
                    CCid = "0"
                End Try
                Try
                    lacstr = Abs(CClac).ToString
                    If lacstr.Substring(0, 1) = "-" Then lacstr.Remove(0, 1)
                Catch
                    lacstr = "0"
                End Try
                cellzero = lacstr + "-" + ccidstr
                ' If either part is "0", the result is "1-1", the same value phonemodel 7 returns.
                ' For example LAC "0" with CID "57" gives "1-1".
                If ccidstr = "0" Or lacstr = "0" Then cellzero = "1-1"
            End If
        End If

        Return cellzero
    End Function

    ''' <summary>
    ''' Writes one byte per character through Output. It stops silently if the port is closed, and
    ''' write errors are swallowed.
    ''' </summary>
    Public Sub sendmsgcom(ByVal msg As String)
        Try
            For aa = 0 To msg.Length - 1
                With Me.SerialPort
                    If .IsOpen Then
                        Dim data(0) As Byte
                        data(0) = Asc(msg.Substring(aa, 1))
                        .Output = data
                    Else
                        Exit Sub
                    End If
                End With
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Like sendmsgcom but for SerialPort2. A closed port shows a message box, and write errors are
    ''' not caught here.
    ''' </summary>
    Public Sub sendmsgcom2(ByVal msg As String)
        For aa = 0 To msg.Length - 1
            With Me.SerialPort2
                If .IsOpen Then
                    Dim data(0) As Byte
                    data(0) = Asc(msg.Substring(aa, 1))
                    .Output = data
                Else
                    MsgBox("The specified port is not opened...")
                    Exit Sub
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Returns True only when the new port opens. Every failure leaves the default False with the
    ''' old port name restored.
    ''' </summary>
    Public Function OpenPort(ByVal Port As String) As Boolean
        ' Store the current state.
        Dim state = SerialPort.IsOpen
        ' Store the current port.
        Dim port_name = SerialPort.PortName
        ' Set the new port name.
        SerialPort.PortName = Port
        Try
            SerialPort.Open()
            ' The port has been successfully opened.
            OpenPort = True
            Exit Function
        Catch error_obj As Exception
            ' The port could not be opened, set the port back to the previous port.
            SerialPort.PortName = port_name
            ' If the port was open (e.g. a com port is open and you try to open a com port ) open the port.
            If state = True Then
                SerialPort.Open()
            End If
        End Try
        ' The port was not open before, close the port.
        If state = False And SerialPort.IsOpen = True Then
            SerialPort.Close()
        End If
    End Function


    ''' <summary>
    ''' Same steps as OpenPort, applied to SerialPort2.
    ''' </summary>
    Public Function OpenPort2(ByVal Port As String) As Boolean
        ' Store the current state.
        Dim state = SerialPort2.IsOpen
        ' Store the current port.
        Dim port_name = SerialPort2.PortName
        ' Set the new port name.
        SerialPort2.PortName = Port
        Try
            SerialPort2.Open()
            ' The port has been successfully opened.
            OpenPort2 = True
            Exit Function
        Catch error_obj As Exception
            ' The port could not be opened, set the port back to the previous port.
            SerialPort2.PortName = port_name
            ' If the port was open (e.g. a com port is open and you try to open a com port ) open the port.
            If state = True Then
                SerialPort2.Open()
            End If
        End Try
        ' The port was not open before, close the port.
        If state = False And SerialPort2.IsOpen = True Then
            SerialPort2.Close()
        End If
    End Function

End Class
