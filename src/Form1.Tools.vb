' Handles Form1 actions that show and act on the current cell: decoding a cell lookup into text,
' icons, sounds and vibration; mapping number and function keys to menu handlers; speaking the GPS
' speed on a timer; HTTP helpers for cell info, file upload/download and URL encoding; and
' launching the browser or a device reset through native calls. TextBox1 holds the current cell id
' and links them. Timer8 copies `final` into it and then may call tempshow, which reads it through
' cellexists and getcell. prevtb3 keeps the text tempshow last showed, so a vibration fires only
' when the shown text changes. The browser menu items use TextBox1 to build their addresses.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Threading
Imports OpenNETCF.Net
Imports OpenNETCF.WindowsCE.Forms
Imports Microsoft.WindowsMobile.PocketOutlook


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses the lookup result for the cell in TextBox1 as "county_town_cell" and updates the text
    ''' boxes, icons, sounds and vibration. If cellexists is False it runs Timer1_Tick instead and
    ''' returns without touching prevtb3.
    ''' </summary>
    Private Sub tempshow(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cell As String
        ' cellexists decides the path. If it is False, Timer1_Tick handles the cell and the method
        ' returns before any text box or prevtb3 changes.
        If cellexists(TextBox1.Text) Then
        Else
            Timer1_Tick(sender, e)
            Exit Sub
        End If

        Try
            ' The lookup must split on "_" into at least three parts, and the cell part must have
            ' at least six characters. Any exception here, such as from too few parts or a short
            ' cell part, is swallowed by the empty Catch, and execution carries on to the prevtb3
            ' update.
            Dim stringsarray() As String = getcell(TextBox1.Text).Split("_"c)
            Dim county = stringsarray(0)
            Dim town = stringsarray(1)
            cell = stringsarray(2)
            TextBox2.Text = county & ", " & town
            ' The last six characters of the cell part are one-character flags, each on only when
            ' it is "1". For "ABC101010" the text is "ABC", with new messages, sign posts and a
            ' friend in the area on, and picture, transport and extra off.
            Dim newmessages As Boolean
            Dim picture As Boolean
            Dim signposts As Boolean
            Dim transport As Boolean
            Dim friendinarea As Boolean
            Dim extra As Boolean
            If cell.Substring(cell.Length - 6, 1) = "1" Then newmessages = True
            If cell.Substring(cell.Length - 5, 1) = "1" Then picture = True
            If cell.Substring(cell.Length - 4, 1) = "1" Then signposts = True
            If cell.Substring(cell.Length - 3, 1) = "1" Then transport = True
            If cell.Substring(cell.Length - 2, 1) = "1" Then friendinarea = True
            If cell.Substring(cell.Length - 1, 1) = "1" Then extra = True
            ' TextBox3 starts as the cell text without its flags. The "*" and the " / ..."
            ' suffixes below are appended in flag order, so the full text reflects both the cell
            ' and its flags.
            TextBox3.Text = cell.Substring(0, cell.Length - 6)
            ' The no-picture sound plays on every call while the picture flag is off and nopic is
            ' set, not only when the flag first changes.
            If picture = False Then
                If nopic Then InTheHand.Sound.Play(mtsfolder + "\sounds\no_pic.wv")
            End If
            If picture = True Then
                ' The asterisk marks that a picture exists, and MenuItem10 (reached by F8 in
                ' Form1_KeyDown) is enabled. This method only switches icon pairs to their "on"
                ' picture and never back.
                TextBox3.Text = TextBox3.Text & "*"
                MenuItem10.Enabled = True
                PictureBox12.Visible = False
                PictureBox2.Visible = True
            End If


            If friendinarea = True Then
                TextBox3.Text = TextBox3.Text & " / a friend is in the area"
                PictureBox15.Visible = False
                PictureBox5.Visible = True
                If soundusers = True Then InTheHand.Sound.Play(mtsfolder + "\sounds\user_in_area.wv")
            End If


            If newmessages = True Then
                TextBox3.Text = TextBox3.Text & " / you have new messages"
                PictureBox11.Visible = False
                PictureBox1.Visible = True
                ' Timer3 is started with a 2000 ms interval here, against 300 ms for a plain cell
                ' change below, so the message vibration is the longer of the two.
                If vibratemsg = True Then
                    Timer3.Interval = 2000
                    Timer3.Enabled = True
                    OpenNETCF.WindowsCE.Forms.Vibrate.Play()
                End If

                If soundmsg = True Then
                    ' alreadywarned limits the new-message sound to once. This method sets it but
                    ' never clears it, so the sound stays silent on later calls until other code
                    ' resets the flag.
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
            ' TextBox3 holds the cell text plus its flag suffixes, so a change in flags alone (for
            ' example, a new message appearing) also counts as a change and triggers the 300 ms
            ' vibration.
            If TextBox3.Text <> prevtb3 Then
                If vibratecell = True Then
                    Timer3.Interval = 300
                    Timer3.Enabled = True
                    OpenNETCF.WindowsCE.Forms.Vibrate.Play()
                End If
            End If

        Catch
        End Try
        ' This runs after the Catch too, so a failed parse still records whatever TextBox3 held as
        ' the previous text.
        prevtb3 = TextBox3.Text
    End Sub

    Private Sub Form1_KeyDown(ByVal sender As Object,
ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The F1, F2, arrow and Enter branches are empty, so those keys do nothing here. The digit
        ' keys, F8 and F9 are forwarded to menu handlers.
        If e.KeyCode = Keys.F1 Then

        End If
        If e.KeyCode = Keys.F2 Then

        End If
        If e.KeyCode = Keys.Up Then

        End If
        If e.KeyCode = Keys.Down Then

        End If
        If e.KeyCode = Keys.Left Then

        End If
        If e.KeyCode = Keys.Right Then

        End If
        If e.KeyCode = Keys.Enter Then

        End If
        If e.KeyCode = Keys.D1 Then MenuItem1_Click(sender, e)
        If e.KeyCode = Keys.D2 Then MenuItem3_Click(sender, e)
        If e.KeyCode = Keys.D3 Then
            MenuItem11_Click(sender, e)
            ' MenuItem11_Click has already run, so its text now names the mode the user could
            ' switch to. "Auto Mode" therefore means manual mode was just turned on.
            If MenuItem11.Text = "Auto Mode" Then
                MessageBox.Show(langread("Manual Mode enabled!"))
            End If
            If MenuItem11.Text = "Manual Mode" Then
                MessageBox.Show(langread("Auto Mode enabled!"))
            End If

        End If

        If e.KeyCode = Keys.D4 Then MenuItem13_Click(sender, e)
        If e.KeyCode = Keys.D5 Then MenuItem12_Click(sender, e)
        If e.KeyCode = Keys.D6 Then MenuItem27_Click(sender, e)
        If e.KeyCode = Keys.D7 Then MenuItem36_Click(sender, e)
        If e.KeyCode = Keys.D8 Then MenuItem37_Click(sender, e)
        If e.KeyCode = Keys.D9 Then MenuItem38_Click(sender, e)
        If e.KeyCode = Keys.F8 Then MenuItem10_Click(sender, e)

        If e.KeyCode = Keys.D0 Then
            MenuItem18_Click(sender, e)
            ' Works like the D3 case: after MenuItem18_Click runs, the menu text "Work Offline"
            ' means the program is now online.
            If MenuItem18.Text = "Work Offline" Then
                MessageBox.Show(langread("Working online!"))
            End If
            If MenuItem18.Text = "Work Online" Then
                MessageBox.Show((langread("Working offline!")))
            End If
        End If

        If e.KeyCode = Keys.F9 Then
            Dim m As String = "Are you sure you want to restart the bluetooth service?"
            ' DefaultButton2 makes No the default, so a stray Enter does not restart the service.
            ' Only Yes reaches MenuItem25_Click.
            Dim r As MsgBoxResult = MsgBox(m, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Bluetooth Restart")
            If r = MsgBoxResult.Yes Then
                MenuItem25_Click(sender, e)
            Else
                Exit Sub

            End If
        End If

    End Sub


    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        ' Form13 is created and localized once, then reused. The interval boxes are refilled on
        ' every open so they show the current timer settings.
        If myform13 Is Nothing Then
            myform13 = New Form13
            myform13.mycaller13 = Me
            myform13.lang()
        End If
        myform13.Show()
        ' Timer intervals are in milliseconds. Timer1 is shown in minutes (300000 / 60 / 1000 =
        ' 5), while Timer2 and Timer7 are shown in seconds (15000 / 1000 = 15). The rounded number
        ' is converted to text on assignment.
        myform13.TextBox1.Text = Math.Round(Timer1.Interval / 60 / 1000)
        myform13.TextBox2.Text = Math.Round(Timer2.Interval / 1000)
        myform13.TextBox3.Text = Math.Round(Timer7.Interval / 1000)

    End Sub

    Private Sub Timer7_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer7.Tick
        ' Speech runs only when the voice option is on, a GPS port is set and the fix text is
        ' exactly "Fix obtained". A speed of 0 is also skipped below.
        If gpssound = False Then Exit Sub
        If gpscomport = 0 Then Exit Sub
        If gpsfixed <> "Fix obtained" Then Exit Sub
        Dim spd As Integer
        ' gpsspeed is converted to Integer on assignment. If that conversion throws, the tick ends
        ' silently.
        Try
            spd = gpsspeed
        Catch
            Exit Sub
        End Try
        If spd = 0 Then Exit Sub
        ' Each spoken number is a sound file named after the value in a fixed folder on the
        ' storage card; the path does not use mtsfolder. Speeds below 10 play one file, for
        ' example 7 plays "7.wav_".
        If spd < 10 Then
            Dim som As String = "\Storage Card\Program Files\StarTime\sounds\" & spd.ToString & ".wav_"
            InTheHand.Sound.Play(som)
        End If
        ' Two-digit speeds from 10 to 59 are chosen by their first digit. Teens play a single file
        ' of their own, for example 14 plays "14.wav_".
        If spd < 60 And spd > 9 Then
            If spd.ToString.Substring(0, 1) = "1" Then
                If spd.ToString.Substring(1, 1) = "0" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\10.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "1" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\11.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "2" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\12.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "3" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\13.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "4" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\14.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "5" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\15.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "6" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\16.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "7" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\17.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "8" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\18.wav_")
                End If
                If spd.ToString.Substring(1, 1) = "9" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\19.wav_")
                End If

            End If

            ' From 20 to 59 the tens file plays first, followed by the units file unless the units
            ' digit is 0. For example, 37 plays "30.wav_" then "7.wav_", and 40 plays only
            ' "40.wav_".
            If spd.ToString.Substring(0, 1) = "2" Then
                InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\20.wav_")
                If spd.ToString.Substring(1, 1) <> "0" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\" & spd.ToString.Substring(1, 1) & ".wav_")
                End If
            End If

            If spd.ToString.Substring(0, 1) = "3" Then
                InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\30.wav_")
                If spd.ToString.Substring(1, 1) <> "0" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\" & spd.ToString.Substring(1, 1) & ".wav_")
                End If
            End If


            If spd.ToString.Substring(0, 1) = "4" Then
                InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\40.wav_")
                If spd.ToString.Substring(1, 1) <> "0" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\" & spd.ToString.Substring(1, 1) & ".wav_")
                End If
            End If
            If spd.ToString.Substring(0, 1) = "5" Then
                InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\50.wav_")
                If spd.ToString.Substring(1, 1) <> "0" Then
                    InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\" & spd.ToString.Substring(1, 1) & ".wav_")
                End If
            End If
        End If
        ' Speeds of 60 and up are read digit by digit. For example, 125 plays "1.wav_", "2.wav_"
        ' and "5.wav_" in that order.
        If spd > 59 Then
            For i As Integer = 0 To spd.ToString.Length - 1
                InTheHand.Sound.Play("\Storage Card\Program Files\StarTime\sounds\" & spd.ToString.Substring(i, 1) & ".wav_")
            Next
        End If


    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        ' Flips the flag that Timer7_Tick checks first, so the change takes effect from the next
        ' tick.
        gpssound = Not gpssound
        If gpssound = True Then
            MessageBox.Show(langread("GPS speed voice enabled..."))
        Else
            MessageBox.Show(langread("GPS speed voice disabled..."))
        End If
    End Sub

    Sub getcninfo(ByVal cell As String)
        Dim txttosearch As String
        ' The cell text must have at least three space-separated tokens. The second and third are
        ' joined with a hyphen, so "x 123 456" becomes "123-456". Fewer tokens lead to the error
        ' message and an early return.
        Dim stringsarray() As String = cell.Split(" "c)
        Try
            txttosearch = stringsarray(1) & "-" & stringsarray(2)
        Catch ex As Exception
            MessageBox.Show("An error occures when processing this cellid. Try again later by pressing refresh...")
            Exit Sub
        End Try
        Dim textoresp As String
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The address is built from ip, protocol, the "cn2" marker, reteanew, "_" and the
            ' joined tokens. The reply is read as ASCII and shown as is.
            Dim request As HttpWebRequest = WebRequest.Create("http://" & ip & "/v" & protocol & "cn2" & reteanew & "_" & txttosearch)
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim webResponse As System.Net.HttpWebResponse = request.GetResponse()
            Dim reader As StreamReader = New StreamReader(webResponse.GetResponseStream, System.Text.Encoding.ASCII)
            textoresp = reader.ReadToEnd
            reader.Close()
            webResponse.Close()
            ' An empty reply and any request failure both show errormessage. Each exit path
            ' restores the default cursor first.
            If textoresp = "" Then
                Cursor.Current = Cursors.Default
                MessageBox.Show(errormessage)
                Exit Sub
            End If
            Cursor.Current = Cursors.Default

            MessageBox.Show(textoresp)
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(errormessage)
            Exit Sub

        End Try
    End Sub


    Sub UploadFileBinary(ByVal localFile As String, ByVal uploadUrl As String)

        ' Create a request
        Dim udtWRequest As HttpWebRequest = WebRequest.Create(uploadUrl)
        ' Use the PUT command
        udtWRequest.Method = "PUT"
        ' No ContentLength is set, so write buffering keeps the body in memory until it is sent
        ' when the response is requested.
        udtWRequest.AllowWriteStreamBuffering = True
        ' Get a stream to write data to
        Dim CutFilehdl As System.IO.Stream = udtWRequest.GetRequestStream()
        ' Open the file for reading. This file will be transferred to the server.
        Dim UploadFilehdl As New System.IO.FileStream(localFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        ' Create a byte-array as buffer.
        Dim Buffer(4096) As Byte
        ' Buffer(4096) has 4097 elements in Visual Basic. The loop copies chunks until Read
        ' returns 0, writing only the readBytes actually read.
        Dim readBytes As Int32
        Try
            ' Read the content of the local file
            readBytes = UploadFilehdl.Read(Buffer, 0, Buffer.Length)
            ' Continue writing data to the remote server until all data has been transfered
            While (readBytes > 0)
                CutFilehdl.Write(Buffer, 0, readBytes)
                readBytes = UploadFilehdl.Read(Buffer, 0, Buffer.Length)
            End While
        Finally
            ' close both the stream to the cutfile and local file
            UploadFilehdl.Close()
            ' The Finally closes both streams even if a read or write throws. The response is
            ' requested only after the request stream is closed, and any exception goes to the
            ' caller.
            CutFilehdl.Close()
        End Try
        ' Get the response.
        Dim udtWResponse As HttpWebResponse = udtWRequest.GetResponse
        udtWResponse.Close()

    End Sub

    Public Sub DownloadFileBinary(ByVal localFile As String, ByVal downloadUrl As String)

        ' Create a request
        Dim udtWRequest As HttpWebRequest = WebRequest.Create(downloadUrl)
        ' Set method to GET
        udtWRequest.Method = "GET"
        ' Get the response.
        Dim udtWResponse As HttpWebResponse = udtWRequest.GetResponse
        ' Stream to read the answer
        Dim CutFilehdl As Stream = udtWResponse.GetResponseStream
        ' Create a stream to write the file to the local disk
        Dim DownFilehdl As New FileStream(localFile, System.IO.FileMode.Create)
        ' Create a byte-array as buffer.
        Dim Buffer(4096) As Byte
        ' Copies the response body to the file in chunks until Read returns 0. FileMode.Create
        ' replaces any existing file at localFile.
        Dim readBytes As Int32
        ' Read the content of the response
        readBytes = CutFilehdl.Read(Buffer, 0, Buffer.Length)
        ' Continue writing data to the local file until all data has been read
        While (readBytes > 0)
            DownFilehdl.Write(Buffer, 0, readBytes)
            readBytes = CutFilehdl.Read(Buffer, 0, Buffer.Length)
        End While
        ' close both the stream to the cutfile and local file
        CutFilehdl.Close()
        DownFilehdl.Close()

    End Sub

    ''' <summary> joins year, month, day, hour, minute, second and millisecond of a date
    ''' </summary>
    Public Function DateTimeToFile(ByVal dt As DateTime) As String

        ' The parts are not zero-padded, so results differ in length and can coincide. For
        ' example, month 1 with day 12 and month 11 with day 2 both give "112" after the year.
        Return String.Concat(New String() {dt.Year.ToString, dt.Month.ToString,
         dt.Day.ToString, dt.Hour.ToString, dt.Minute.ToString,
         dt.Second.ToString, dt.Millisecond.ToString})

    End Function

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The startup block passed to CreateProcess is 129 zeroed bytes. The browser gets the
        ' address as its command line, and the return value and process info are not checked.
        Dim ptrStartupInfo As Byte() = New Byte(128) {}
        Dim procInfo As New ProcessInfo

        CreateProcess("IExplore.exe", "http://www.vendor.example/mobile/smcmobile2.asx", IntPtr.Zero, IntPtr.Zero, _
            0, 0, IntPtr.Zero, IntPtr.Zero, ptrStartupInfo, procInfo)
    End Sub

    Private Sub MenuItem30_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Dim ptrStartupInfo As Byte() = New Byte(128) {}
        Dim procInfo As New ProcessInfo

        CreateProcess("IExplore.exe", "http://www.vendor.example/updates/obmeno.htm", IntPtr.Zero, IntPtr.Zero, _
            0, 0, IntPtr.Zero, IntPtr.Zero, ptrStartupInfo, procInfo)
    End Sub

    Private Sub Timer8_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer8.Tick
        ' Acts only when `final` has changed since the last copy and contains a hyphen. The timer
        ' then stops itself, so it must be re-enabled to watch for the next value.
        If finalprev = final Then Exit Sub
        If final.IndexOf("-") = -1 Then Exit Sub
        TextBox1.Text = final
        finalprev = final
        Timer8.Enabled = False
        ' TextBox1 is set before tempshow runs because tempshow reads the cell from it. The
        ' sentfromtimer2 flag is cleared first so a later tick does not repeat the call.
        If sentfromtimer2 Then
            sentfromtimer2 = False
            tempshow(Me, e)
            Exit Sub
        End If
    End Sub

    Public Function URLEncode(ByVal StringToEncode As String, Optional ByVal UsePlusRatherThanHexForSpace As Boolean = False) As String

        Dim TempAns As String = ""
        Dim CurChr As Integer
        Dim i As Integer

        ' Mid and the loop index are 1-based. Digits and ASCII letters pass through unchanged; a
        ' space becomes "+" or "%20"; every other character becomes "%" plus its hex code padded
        ' to two digits, so "a b-" gives "a%20b%2D".
        For i = 1 To Len(StringToEncode)

            CurChr = Asc(Mid(StringToEncode, i, 1))

            Select Case CurChr

                Case 48 To 57, 65 To 90, 97 To 122

                    TempAns = TempAns & Mid(StringToEncode, i, 1)

                Case 32

                    If UsePlusRatherThanHexForSpace = True Then
                        TempAns = TempAns & "+"
                    Else
                        TempAns = TempAns & "%" & Hex(32)
                    End If

                Case Else

                    TempAns = TempAns & "%" & Hex(Asc(Mid(StringToEncode, i, 1))).PadLeft(2, "0"c)

            End Select

        Next

        URLEncode = TempAns

    End Function

    Public Function URLDecode(ByVal StringToDecode As String) As String

        Dim TempAns As String = ""
        Dim CurChr As Integer

        CurChr = 1

        ' Walks the 1-based position. "+" becomes a space, and "%" reads the next two characters
        ' as hex through Val("&h..") and Chr, then skips them, so "a%20b+c" gives "a b c".
        Do Until CurChr - 1 >= Len(StringToDecode)

            Select Case Mid(StringToDecode, CurChr, 1)

                Case "+"
                    TempAns = TempAns & " "
                Case "%"
                    TempAns = TempAns & Chr(Val("&h" + Mid(StringToDecode, CurChr + 1, 2)))
                    CurChr = CurChr + 2
                Case Else
                    TempAns = TempAns & Mid(StringToDecode, CurChr, 1)

            End Select

            CurChr = CurChr + 1

        Loop

        URLDecode = TempAns

    End Function

    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        ' The backlight setting is given the inverse of the current check state, and the check is
        ' then flipped, so the menu mark and the setting stay in step.
        SetBacklightRequirement(Not MenuItem31.Checked)
        MenuItem31.Checked = Not MenuItem31.Checked
    End Sub

    Private Function CTL_CODE(ByVal DeviceType As Integer, ByVal Func As Integer,
                              ByVal Method As Integer, ByVal Access As Integer) As Integer
        ' Packs the fields into one control code: device type in bits 16 and up, access at bit 14,
        ' function at bit 2 and method in the low bits. For example, (1, 15, 0, 0) gives 65536 +
        ' 60 = 65596.
        Return ((DeviceType << 16) Or (Access << 14) Or (Func << 2) Or Method)
    End Function

    Private Function ResetPocketPC() As Integer
        Dim l As Integer
        ' Sends function &HF with buffered method and any access to KernelIoControl with no input
        ' or output buffers. The returned value is passed back, but MenuItem32_Click ignores it.
        Dim controlcode As Integer = CTL_CODE(FILE_DEVICE_HAL, &HF, METHOD_BUFFERED, FILE_ANY_ACCESS)
        Return KernelIoControl(controlcode, IntPtr.Zero, 0, IntPtr.Zero, 0, l)

    End Function

    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        Dim m As String = "Are you sure you want to reset the device?"
        ' As with the Bluetooth restart, No is the default button, and only an explicit Yes calls
        ' ResetPocketPC.
        Dim r As MsgBoxResult = MsgBox(m, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Device Reset")
        If r = MsgBoxResult.Yes Then
            ResetPocketPC()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        ' Form18 is created and localized once. Its two text boxes are refilled from reminderdesc
        ' and remindertext before every Show.
        If myform18 Is Nothing Then
            myform18 = New Form18
            myform18.myCaller18 = Me
            myform18.lang()
        End If
        myform18.TextBox1.Text = reminderdesc
        myform18.TextBox2.Text = remindertext
        myform18.Show()
    End Sub

    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
        ' An empty TextBox1 means no cell has been loaded yet. The address then combines ip,
        ' protocol, the "lhs" marker, reteanew and the cell id.
        If TextBox1.Text = "" Then
            MessageBox.Show("Press Refresh first...")
            Exit Sub
        End If
        Dim ptrStartupInfo As Byte() = New Byte(128) {}
        Dim procInfo As New ProcessInfo

        CreateProcess("IExplore.exe", "http://" & ip & "/v" & protocol & "lhs" & reteanew & TextBox1.Text, IntPtr.Zero, IntPtr.Zero, _
            0, 0, IntPtr.Zero, IntPtr.Zero, ptrStartupInfo, procInfo)
    End Sub

    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        If TextBox1.Text = "" Then
            MessageBox.Show("Press Refresh first...")
            Exit Sub
        End If
        Dim ptrStartupInfo As Byte() = New Byte(128) {}
        Dim procInfo As New ProcessInfo

        ' Same guard as MenuItem35_Click, but with the "ltf" marker, and tz is appended after "_".
        CreateProcess("IExplore.exe", "http://" & ip & "/v" & protocol & "ltf" & reteanew & TextBox1.Text & "_" & tz, IntPtr.Zero, IntPtr.Zero, _
            0, 0, IntPtr.Zero, IntPtr.Zero, ptrStartupInfo, procInfo)
    End Sub

    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        If TextBox1.Text = "" Then
            MessageBox.Show(langread("Press Refresh first..."))
            Exit Sub
        End If
        ' Form19 is created and localized only once. Later calls reuse it and fetch sign-post data
        ' again for the current cell.
        If myform19 Is Nothing Then
            myform19 = New Form19
            myform19.myCaller19 = Me
            myform19.lang()
        End If
        ' spcid must be set before GetSignPostData runs, since it is copied from TextBox1 only
        ' here.
        spcid = TextBox1.Text
        myform19.Show()
        myform19.GetSignPostData()
    End Sub

End Class
