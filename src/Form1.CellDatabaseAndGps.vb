' Reads a serial reply containing "CREG" and turns two four-digit hexadecimal numbers from it into
' a decimal "first-second" string. It also keeps a cell text database in locations.txt and decodes
' GPS sentences from a second serial port. GPS bytes collect in line through
' SerialPort2_DataReceived, and each complete $GPRMC sentence passes through Parse and ParseGPRMC
' into coords, gpsspeed and gpsfixed. Timer5 and Timer6 read those fields to advance the fix
' state, log to gps.txt and show status. Timer2 looks up the cell id in TextBox1 with cellexists
' and getcell, which use the same cid_county_town_description record format that savecell writes.
Imports OpenNETCF.WindowsCE.Forms


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Joins bytes from SerialPort into bigstring until it contains "CREG". It then reads two hex
    ''' numbers after the first double quote into final and closes the port. Every failure exits
    ''' silently: if the second read throws, final keeps only the first number.
    ''' </summary>
    Private Sub SerialPort_DataReceived() Handles SerialPort.DataReceived
        Timer4.Enabled = False
        ' Waiting 100 ms before reading Input lets bytes that arrive in that window come in the
        ' same read.
        Threading.Thread.Sleep(100)
        Try
            Dim buffer() As Byte = SerialPort.Input
            If buffer.Length > 0 Then
                ' Nothing in this handler clears bigstring, so a reply split over several events
                ' is joined before the "CREG" test.
                bigstring += System.Text.Encoding.ASCII.GetString(buffer, 0, buffer.Length)
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        If bigstring.IndexOf("CREG") = -1 Then
            Exit Sub
        End If

        Dim posn As Integer
        Dim ridc As String
        Try

            posn = bigstring.IndexOf(ControlChars.Quote)
            ' The first double quote must be at index 2 or later; otherwise the handler waits for
            ' more input.
            If posn < 2 Then
                Exit Sub
            End If

            ' Example: for text "00A1","1B2C" the four characters after the first quote are "00A1"
            ' (161). Offset 8 from that quote lands on "1B2C" (6956), giving final "161-6956".
            ridc = bigstring.Substring(posn + 1, 4)
            final = Hex2Dec(ridc).ToString

            ' When comport is 9 the second number is read one character further on, which fits a
            ' reply that has one extra character between the two quoted values.
            If comport <> 9 Then
                ridc = bigstring.Substring(posn + 8, 4)
            Else
                ridc = bigstring.Substring(posn + 9, 4)
            End If
            final = final & "-" & Hex2Dec(ridc).ToString
            SerialPort.Close()

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Converts a hexadecimal string to a Double. Letters may be either case, because the input is
    ''' upper-cased. Any character other than 0-9 or A-F makes it return 0 at once, and an empty
    ''' string also gives 0.
    ''' </summary>
    Public Function Hex2Dec(ByVal InputData As String) As Double
        Dim i, NL As Integer
        Dim N As Double
        Hex2Dec = 0 : N = 1
        InputData = UCase(InputData)
        NL = Len(InputData)
        For i = 1 To NL
            If Not IsNumeric(Mid(InputData, i, 1)) Then
                If Mid(InputData, i, 1) <> "A" Then
                    If Mid(InputData, i, 1) <> "B" Then
                        If Mid(InputData, i, 1) <> "C" Then
                            If Mid(InputData, i, 1) <> "D" Then
                                If Mid(InputData, i, 1) <> "E" Then
                                    If Mid(InputData, i, 1) <> "F" Then
                                        Exit Function
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' Walks from the last character to the first. N goes 1, 16, 256 and so on, so "1F" gives
        ' 15*1 + 1*16 = 31.
        N = 0
        For i = NL To 1 Step -1
            N = N * 16
            If N = 0 Then
                N = 1
            End If
            Select Case Mid(InputData, i, 1)
                Case "0" : Hex2Dec = Hex2Dec + N * 0
                Case "1" : Hex2Dec = Hex2Dec + N * 1
                Case "2" : Hex2Dec = Hex2Dec + N * 2
                Case "3" : Hex2Dec = Hex2Dec + N * 3
                Case "4" : Hex2Dec = Hex2Dec + N * 4
                Case "5" : Hex2Dec = Hex2Dec + N * 5
                Case "6" : Hex2Dec = Hex2Dec + N * 6
                Case "7" : Hex2Dec = Hex2Dec + N * 7
                Case "8" : Hex2Dec = Hex2Dec + N * 8
                Case "9" : Hex2Dec = Hex2Dec + N * 9
                Case "A" : Hex2Dec = Hex2Dec + N * 10
                Case "B" : Hex2Dec = Hex2Dec + N * 11
                Case "C" : Hex2Dec = Hex2Dec + N * 12
                Case "D" : Hex2Dec = Hex2Dec + N * 13
                Case "E" : Hex2Dec = Hex2Dec + N * 14
                Case "F" : Hex2Dec = Hex2Dec + N * 15
            End Select
        Next
    End Function

    ''' <summary>
    ''' Adds or replaces the record for cid in locations.txt as cid_county_town_desc. A new id is
    ''' appended, creating the file if needed. A known id has every line with that first field
    ''' rewritten, and the whole file is written back. Any exception is swallowed, so a failed save
    ''' leaves no trace.
    ''' </summary>
    Sub savecell(ByVal cid, ByVal county, ByVal town, ByVal desc)
        Try
            If cellexists(cid) = False Then
                Dim sw As IO.StreamWriter
                If System.IO.File.Exists(mtsfolder + "\database\locations.txt") = True Then
                    sw = System.IO.File.AppendText(mtsfolder + "\database\locations.txt")
                Else
                    sw = System.IO.File.CreateText(mtsfolder + "\database\locations.txt")
                End If
                ' WriteLine after vbCrLf leaves a blank line after each appended record. The
                ' rewrite branch skips empty lines, so those blanks disappear the next time a
                ' known cell is saved.
                sw.WriteLine(cid + "_" + county + "_" + town + "_" + desc + vbCrLf)
                sw.Close()
            Else
                Dim sr As New IO.StreamReader(mtsfolder + "\database\locations.txt")
                Dim sb As New System.Text.StringBuilder
                Dim line As String
                Dim part As String
                Dim pbuff() As String
                ' Reading goes on only while Peek returns a positive value. Lines without the id
                ' are copied unchanged.
                While sr.Peek > 0
                    line = sr.ReadLine
                    part = line
                    If line <> "" Then
                        Try
                            pbuff = line.Split("_")
                            line = pbuff(0)
                        Catch ex As Exception
                            line = "error"
                        End Try
                        If line = cid Then
                            sb.Append(cid + "_" + county + "_" + town + "_" + desc + vbCrLf)
                        Else
                            sb.Append(part + vbCrLf)
                        End If
                    End If
                End While
                sr.Close()
                ' Opening a StreamWriter on the path overwrites the file with the rebuilt text. sr
                ' is closed first, so the file is no longer open for reading.
                Dim swx As New IO.StreamWriter(mtsfolder + "\database\locations.txt")
                swx.Write(sb.ToString)
                swx.Close()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True if any line's text before the first "_" equals cid. A missing file or any read
    ''' error gives False. The scan always reads to the end even after a match.
    ''' </summary>
    Function cellexists(ByVal cid) As Boolean
        Try
            If System.IO.File.Exists(mtsfolder + "\database\locations.txt") = False Then
                cellexists = False
                Exit Function
            End If
            Try

                Dim sr As New System.IO.StreamReader(mtsfolder + "\database\locations.txt")
                Dim line As String
                Dim pbuff() As String
                cellexists = False
                While sr.Peek() >= 0
                    line = sr.ReadLine
                    pbuff = line.Split("_")
                    line = pbuff(0)
                    If (line = cid) Then
                        cellexists = True
                    End If
                End While

                sr.Close()
                Exit Function
            Catch fileEx As Exception
                cellexists = False
                Exit Function
            End Try
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns county_town_description from the record whose first field equals cid. A missing
    ''' file, no match or any error gives "". The loop keeps going after a match, so the last
    ''' matching line wins. A description containing "_" is cut at its first underscore, because
    ''' only pbuff(3) is kept.
    ''' </summary>
    Function getcell(ByVal cid) As String
        getcell = ""
        Try
            If System.IO.File.Exists(mtsfolder + "\database\locations.txt") = False Then
                getcell = ""
                Exit Function
            End If
            Try

                Dim sr As New System.IO.StreamReader(mtsfolder + "\database\locations.txt")
                Dim line As String
                Dim pbuff() As String
                getcell = ""
                While sr.Peek() >= 0
                    line = sr.ReadLine
                    pbuff = line.Split("_")
                    line = pbuff(0)
                    If (line = cid) Then
                        getcell = pbuff(1) + "_" + pbuff(2) + "_" + pbuff(3)
                    End If
                End While

                sr.Close()
                Exit Function
            Catch fileEx As Exception
                getcell = ""
                Exit Function
            End Try
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Timer4 only switches itself off here; SerialPort_DataReceived also disables it on every
    ''' receive.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Timer4.Enabled = False

    End Sub

    ''' <summary>
    ''' Stamps ta with the time of each receive. On a read error it sets gpssent to "comm error" and
    ''' keeps nothing from that read.
    ''' </summary>
    Private Sub SerialPort2_DataReceived() Handles SerialPort2.DataReceived
        ta = Now
        Dim sx As String
        Try
            Dim buffer() As Byte = SerialPort2.Input
            sx = ""
            If buffer.Length > 0 Then
                sx = System.Text.Encoding.ASCII.GetString(buffer, 0, buffer.Length)
            End If
        Catch ex As Exception
            gpssent = "comm error"
            Exit Sub
        End Try
        Try
            If sx.Length < 1 Then
                Exit Sub
            End If
            Dim I As Integer
            ' A sentence is parsed only when the next "$" arrives. Until then its characters wait
            ' in line, which persists across events. gpssent therefore always shows the last
            ' complete sentence.
            For I = 0 To sx.Length - 1
                If sx.Substring(I, 1) = "$" Then
                    Parse(line)
                    gpssent = line
                    line = ""
                End If
                line = line & sx.Substring(I, 1)

            Next
        Catch ex As Exception
            gpssent = "parse error"
        End Try


    End Sub

    ''' <summary>
    ''' Splits on commas and passes only sentences whose first field is exactly "$GPRMC" to
    ''' ParseGPRMC. Any other sentence, including the empty text before the very first "$", returns
    ''' False.
    ''' </summary>
    Function Parse(ByVal sentence As String) As Boolean
        Dim words() As String
        words = GetWords(sentence)
        Dim sentenceid As String = words(0)
        If (sentenceid = "$GPRMC") Then
            Return ParseGPRMC(sentence)
        End If
    End Function

    Function GetWords(ByVal sentence As String) As String()
        Dim words() As String
        words = sentence.Split(",")
        Return words
    End Function

    ''' <summary>
    ''' Uses the NMEA 0183 RMC fields: 2 status, 3 latitude ddmm.mmmm, 4 N/S, 5 longitude
    ''' dddmm.mmmm, 6 E/W, 7 speed in knots. Position is updated only when fields 3 to 6 are all
    ''' present. A sentence with fewer than eight fields throws out of this function, and the caller
    ''' reports "parse error".
    ''' </summary>
    Function ParseGPRMC(ByVal sentence As String) As Boolean
        Dim words() As String
        Dim latminutes As String
        Dim lonminutes As String
        Dim latdegconverted As String
        Dim londegconverted As String
        Dim londegrees As String
        Dim latdegrees As String
        words = GetWords(sentence)
        If ((words(3) <> "") And (words(4) <> "") And (words(5) <> "") And (words(6) <> "")) Then
            Try
                ' Example: "4530.1234" splits into degrees "45" and minutes "30.1234". In decimal
                ' mode, 45 + 30.1234/60 prints as 45.5020566666667, which the nine-character limit
                ' cuts to "45.502056".
                latdegrees = words(3).Substring(0, 2)
                latminutes = words(3).Substring(2, words(3).Length - 2)
                ' With fpdegrees set, the degrees and the minutes text are simply joined with a
                ' dot, so "4530.1234" becomes "45.30.1234".
                If fpdegrees = True Then
                    latdegconverted = latdegrees + "." + latminutes
                Else
                    latdegconverted = (CInt(latdegrees) + CDbl(latminutes) * (1 / 60)).ToString
                End If
                If (latdegconverted.Length > 9) Then
                    latdegconverted = latdegconverted.Substring(0, 9)
                End If
                ' Longitude carries three degree digits. For example, "02606.3000" gives 26 +
                ' 6.3/60 = "26.105".
                londegrees = words(5).Substring(0, 3)
                lonminutes = words(5).Substring(3, words(5).Length - 3)
                If fpdegrees = True Then
                    londegconverted = londegrees + "." + lonminutes
                Else
                    londegconverted = (CInt(londegrees) + CDbl(lonminutes) * (1 / 60)).ToString
                End If
                If (londegconverted.Length > 9) Then
                    londegconverted = londegconverted.Substring(0, 9)
                End If
                ' Produces, for example, "N45.502056-26.105". The N/S letter leads, but the E/W
                ' letter in field 6 is checked and never included.
                coords = words(4) + latdegconverted + "-" + londegconverted
                ' Minutes can only exceed 59 when CDbl did not take "." as the decimal point under
                ' the device's number format. In that case coords holds the regional-settings
                ' message, which Timer5 refuses to use or log.
                If CDbl(lonminutes) > 59 Then
                    coords = "change digit sign to ""."" from regional settings"
                End If
                If CDbl(latminutes) > 59 Then
                    coords = "change digit sign to ""."" from regional settings"
                End If
            Catch ex As Exception

            End Try
        End If

        Dim spk As Double

        If (words(7) <> "") Then
            Try
                ' Only the first three characters are read, so "022.4" knots becomes 22 * 1.852 =
                ' 40.744, rounded to 41 km/h. A field shorter than three characters sets the error
                ' text instead.
                spk = CDbl(words(7).Substring(0, 3))
                spk = spk * 1.852
                spk = Math.Round(spk)
                gpsspeed = spk.ToString
            Catch ex As Exception
                gpsspeed = "speed parsing error"
            End Try
        End If
        ' "V" always drops the fix state to "Fix lost". "A" moves only from "Fix lost" to "Fixing
        ' position...", leaving the other states as they are. Timer5 finishes the move to "Fix
        ' obtained".
        If (words(2) <> "") Then
            Select Case words(2)
                Case "A"
                    If gpsfixed = "Fix lost" Then
                        gpsfixed = "Fixing position..."
                    End If
                Case "V"
                    gpsfixed = "Fix lost"
            End Select
        End If


        Return True
    End Function

    ''' <summary>
    ''' Runs the fix state machine and publishes position. coordsmts and speedmts are reset every
    ''' tick, so they hold real values only on ticks where a fix is obtained.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        coordsmts = "0.0-0.0"
        speedmts = "0"
        ' Two consecutive ticks in "Fixing position..." promote it to "Fix obtained". Any other
        ' state restarts the count.
        If gpsfixed = "Fixing position..." Then
            gpsfixedeta = gpsfixedeta + 1
            If gpsfixedeta = 2 Then
                gpsfixedeta = 0
                gpsfixed = "Fix obtained"
            End If
        Else
            gpsfixedeta = 0
        End If

        ' Counts ticks without a fix and plays the lost-GPS sound every sixth one, when that sound
        ' is enabled and a GPS port is set. The counter is not cleared while a fix is held.
        If gpsfixed <> "Fix obtained" Then
            gpsinactive = gpsinactive + 1
            If gpsinactive = 6 Then
                If soundgpslost = True And gpscomport <> 0 Then
                    InTheHand.Sound.Play(mtsfolder + "\sounds\gps_not_fixed.wv")
                End If
                gpsinactive = 0
                Exit Sub
            End If
        Else
            If coords = "change digit sign to ""."" from regional settings" Then Exit Sub
            coordsmts = coords
            speedmts = gpsspeed

            If logging = False Then Exit Sub
            ' ocupatgps keeps a second tick from writing the log while a write is in progress.
            If ocupatgps = True Then Exit Sub
            ocupatgps = True

            Dim sw As IO.StreamWriter
            If System.IO.File.Exists(mtsfolder + "\database\gps.txt") = True Then
                sw = System.IO.File.AppendText(mtsfolder + "\database\gps.txt")
            Else
                sw = System.IO.File.CreateText(mtsfolder + "\database\gps.txt")
            End If
            ' Writes one log record per tick in the form time_coords_TextBox3 text_speed. The
            ' extra vbCrLf leaves a blank line after each record.
            sw.WriteLine(Now.ToString + "_" + coords + "_" + TextBox3.Text + "_" + gpsspeed + vbCrLf)
            sw.Close()
            ocupatgps = False
        End If
    End Sub


    ''' <summary>
    ''' Shows the fix state in TextBox4, adding speed once fixed, and blanks it when no GPS port is
    ''' configured.
    ''' </summary>
    Private Sub Timer6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer6.Tick
        If gpscomport = 0 Then
            TextBox4.Text = ""
        Else
            TextBox4.Text = gpsfixed
            If TextBox4.Text = "Fix obtained" Then
                TextBox4.Text = TextBox4.Text + " / " + gpsspeed + " km/h"
            End If
        End If
    End Sub

    ''' <summary>
    ''' This and the next two handlers send fixed two-letter commands ending in a carriage return
    ''' through sendmsgcom2.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        sendmsgcom2("@CD" + vbCr)
    End Sub
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        sendmsgcom2("@SW" + vbCr)
    End Sub
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        sendmsgcom2("@SR" + vbCr)
    End Sub
    'show gps info in form 9
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        ' Form9 is created once and reused. Its fields are refilled from the current GPS values
        ' each time it is opened.
        If myform9 Is Nothing Then
            myform9 = New Form9
            myform9.myCaller9 = Me
            myform9.lang()
        End If
        myform9.TextBox1.Text = coords
        myform9.TextBox2.Text = gpsspeed
        myform9.TextBox3.Text = gpsfixed
        myform9.TextBox4.Text = gpssent
        myform9.Timer1.Enabled = True
        myform9.Show()
    End Sub
    ''' <summary>
    ''' Closes and reopens the GPS port. Each step has its own Try, so the open is still attempted
    ''' if the close fails.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Try
            SerialPort2.Close()
        Catch ex As Exception
            MessageBox.Show(langread("Error occured while closing port..."))
        End Try
        Try
            SerialPort2.Open()
        Catch ex As Exception
            MessageBox.Show(langread("Error occured while opening port") + " " + gpscomport.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the localized communication-error text in errormessage, with one hint per line
    ''' separated by vbCr.
    ''' </summary>
    Private Sub emform()
        errormessage = langread("Communication error... to attempt to fix the problem") + ":" + vbCr + vbCr
        errormessage = errormessage + "- " + langread("make sure that your GPRS connection is available - check for coverage and try to open random pages in IE") + vbCr
        errormessage = errormessage + "- " + langread("try again later") + vbCr
        errormessage = errormessage + "- " + langread("try restarting the application")
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ParseGPRMC only leaves "Fix lost" on an "A" status, so this starting value is what lets
        ' a fix ever be reported.
        gpsfixed = "Fix lost"
        ' The first "$" from the GPS port parses the sentence gathered so far, which must not be Nothing.
        line = ""
        emform()
        alreadywarned = False

    End Sub


    ''' <summary>
    ''' Toggles the menu text only; nothing else here reads it.
    ''' </summary>
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        If MenuItem18.Text = "Work Offline" Then
            MenuItem18.Text = "Work Online"

        ElseIf MenuItem18.Text = "Work Online" Then
            MenuItem18.Text = "Work Offline"
        End If
    End Sub

    ''' <summary>
    ''' Form10 is built once. On every open its checkboxes are reloaded from the current alert
    ''' settings after Show.
    ''' </summary>
    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        If myform10 Is Nothing Then
            myform10 = New Form10
            myform10.mycaller10 = Me
            myform10.lang()
        End If
        myform10.Show()
        myform10.CheckBox1.Checked = vibratecell
        myform10.CheckBox2.Checked = vibratemsg
        myform10.CheckBox3.Checked = soundmsg
        myform10.CheckBox4.Checked = soundgpslost
        myform10.CheckBox5.Checked = soundusers
        myform10.CheckBox6.Checked = soundunknown
        myform10.CheckBox7.Checked = comfailure
    End Sub

    ''' <summary>
    ''' Form11 is built once and refilled with nocells and userinarea on every open.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        If myform11 Is Nothing Then
            myform11 = New Form11
            myform11.mycaller11 = Me
            myform11.lang()
        End If
        myform11.Show()
        myform11.TextBox1.Text = nocells
        myform11.TextBox2.Text = userinarea
    End Sub

    ''' <summary>
    ''' After MenuItem1_Click runs, this handler reacts only if TextBox1 changed to a non-empty
    ''' value. A known cell is shown from its database record, and an unknown one is handed to
    ''' Timer1_Tick. With phonemodel 6 it stops right after the call and sets sentfromtimer2.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        sentfromtimer2 = False
        Dim pid As String
        pid = TextBox1.Text
        MenuItem1_Click(sender, e)
        If phonemodel = 6 Then
            sentfromtimer2 = True
            Exit Sub
        End If
        If pid <> TextBox1.Text Then
            If TextBox1.Text <> "" Then
                If cellexists(TextBox1.Text) Then
                    Dim cell As String
                    Dim cellparts() As String
                    Dim town As String
                    Dim county As String
                    Dim options As String
                    Dim newmessages As Boolean
                    Dim picture As Boolean
                    Dim signposts As Boolean
                    Dim transport As Boolean
                    Dim extra As Boolean
                    Dim friendinarea As Boolean
                    Try
                        cell = getcell(TextBox1.Text)
                        ' The record from getcell splits as county, town and description. A record
                        ' with fewer parts throws, and the rest of the update is skipped.
                        cellparts = cell.Split("_")
                        county = cellparts(0)
                        town = cellparts(1)
                        options = cellparts(2)
                        TextBox2.Text = county + ", " + town

                        ' The last six characters of the description are flags, in this order:
                        ' new messages, picture, sign posts, transport, a friend in the area,
                        ' extra. The text before them is shown. Example: "Centre010011" shows
                        ' "Centre" and sets picture, friend and extra. A description shorter than
                        ' six characters throws, and the rest of the update is skipped.
                        TextBox3.Text = options.Substring(0, options.Length - 6)
                        If options.Substring(options.Length - 6, 1) = "1" Then
                            newmessages = True
                        End If
                        If options.Substring(options.Length - 5, 1) = "1" Then
                            picture = True
                        End If
                        If options.Substring(options.Length - 4, 1) = "1" Then
                            signposts = True
                        End If
                        If options.Substring(options.Length - 3, 1) = "1" Then
                            transport = True
                        End If
                        If options.Substring(options.Length - 2, 1) = "1" Then
                            friendinarea = True
                        End If
                        If options.Substring(options.Length - 1, 1) = "1" Then
                            extra = True
                        End If
                        TextBox3.Text = options.Substring(0, options.Length - 6)
                        ' A cell without a picture only plays the no-picture sound when nopic is
                        ' set. A cell with one gets a "*" after its text and turns on the picture
                        ' menu and icon.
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
                            TextBox3.Text = TextBox3.Text + " / " + "a friend is in the area"
                            PictureBox15.Visible = False
                            PictureBox5.Visible = True
                            If soundusers = True Then InTheHand.Sound.Play(mtsfolder + "\sounds\user_in_area.wv")
                        End If
                        ' Message alerts vibrate with a 2000 ms Timer3 interval. The sound plays
                        ' only while alreadywarned is False, which this file clears only in
                        ' Form1_Load.
                        If newmessages = True Then
                            TextBox3.Text = TextBox3.Text + " / " + "you have new messages"
                            PictureBox11.Visible = False
                            PictureBox1.Visible = True
                            If vibratemsg = True Then
                                Timer3.Interval = 2000
                                Timer3.Enabled = True
                                Vibrate.Play()
                            End If
                            If soundmsg = True Then
                                If alreadywarned <> True Then
                                    InTheHand.Sound.Play(mtsfolder + "\sounds\new_message.wv")
                                    alreadywarned = True
                                End If
                            End If
                        End If
                        ' Each flag only switches its lit icon on and its other icon off. Nothing
                        ' here switches them back when a later cell lacks the flag.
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
                        ' Short vibration marks a change of shown text. Because the "*" and
                        ' suffixes are part of the compared text, a change in flags alone also
                        ' counts.
                        If TextBox3.Text <> prevtb3 Then
                            If vibratecell = True Then
                                Timer3.Interval = 300
                                Timer3.Enabled = True
                                Vibrate.Play()
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    prevtb3 = TextBox3.Text
                Else
                    ' A changed cell id that has no database record is handed to Timer1_Tick.
                    Timer1_Tick(sender, e)
                End If
            End If

        End If
    End Sub

End Class
