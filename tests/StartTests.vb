' The start of the program, and the rules in the first commit's code that the location jobs rest on.
Public Class StartTests
    ''' <summary>
    ''' Folder of the assembly that holds Form1; the splash test expects the main window's mtsfolder
    ''' to equal it.
    ''' </summary>
    Private Shared ReadOnly exeFolder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)

    <Fact>
    Public Sub SplashBringsUpMainWindowWithTheRegistrySettings()
        ' Settings wipes and recreates HKCU\OBMENO before writing these pairs, so no value from an
        ' earlier test leaks in. phone_model is stored as an integer and the others as strings.
        Settings("networknew", "226", "phone", "alice", "cominterval", "3", "phone_model", 7, "autostart", "0")
        ' The splash is built by hand rather than through StartMain, so Prepare is called directly
        ' to close leftover forms and start the message-box answering timer.
        Prepare()
        Dim splash As New Form5
        splash.Show()
        Dim main As Form1 = Nothing
        ' Waits up to 8000 ms for a visible Form1 whose once flag is set.
        Assert.True(WaitFor(Function()
                                main = Application.OpenForms.OfType(Of Form1).FirstOrDefault(Function(f) f.Visible)
                                Return main IsNot Nothing AndAlso main.once
                            End Function, 8000))
        Assert.Same(splash, main.myCaller0)
        Assert.False(splash.Visible)
        Assert.Equal("226", main.reteanew)
        Assert.Equal("alice", main.telefon)
        Assert.Equal(7, main.phonemodel)
        ' cominterval "3" is expected to become 3 × 60 × 1000 = 180000 ms.
        Assert.Equal(180000, main.Timer1.Interval)
        Assert.Equal(exeFolder, main.mtsfolder)
        ' The closer timer in Ui records each message box's text in Shown and dismisses it with
        ' Answer.
        Assert.True(WaitFor(Function() Shown.Count > 0))
        Assert.StartsWith("Welcome to Mobile Tracking System", Shown(0))
        ' This click is expected to dispose the splash that started the main window.
        main.MenuItem4.PerformClick()
        Assert.True(splash.IsDisposed)
        Finish(main)
    End Sub

    <Fact>
    Public Sub RefreshShowsTheRadiosCell()
        Dim cellfile As String = Path.GetTempFileName()
        File.WriteAllText(cellfile, "200-6699")
        ' The test expects the refresh to read the cell from the file this variable names.
        Environment.SetEnvironmentVariable("OBMENO_CELLFILE", cellfile)
        Settings("networknew", "226", "phone", "alice", "phone_model", 8, "autostart", "0")
        Dim f As Form1 = StartMain()
        f.MenuItem1.PerformClick()
        Assert.Equal("200-6699", f.TextBox1.Text)
        ' Rewriting the file checks that Button3 reads it again instead of keeping the first
        ' value.
        File.WriteAllText(cellfile, "201-7000")
        f.Button3.PerformClick()
        Assert.Equal("201-7000", f.TextBox1.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub Hex2DecReadsHexDigitsAndRefusesOthers()
        Dim f As New Form1
        Assert.Equal(200, f.Hex2Dec("00C8"))
        ' 0x1A2B = 4096 + 10·256 + 2·16 + 11 = 6699; lowercase digits are accepted.
        Assert.Equal(6699, f.Hex2Dec("1a2b"))
        Assert.Equal(0, f.Hex2Dec("1G2B"))
        Assert.Equal(0, f.Hex2Dec(""))
    End Sub

    <Fact>
    Public Sub ParseGPRMCGivesCoordinatesSpeedAndFixState()
        Dim f As New Form1
        f.gpsfixed = "Fix lost"
        f.ParseGPRMC("$GPRMC,123519,A,4530.1234,N,02536.0000,E,012.5,084.4,230394,003.1,W*6A")
        ' 4530.1234 N gives 45 + 30.1234/60 = 45.502056, and 02536.0000 E gives 25 + 36/60 = 25.6.
        Assert.Equal("N45.502056-25.6", f.coords)
        Assert.Equal("22", f.gpsspeed)
        Assert.Equal("Fixing position...", f.gpsfixed)
        ' With fpdegrees set, coordinates keep the degrees.minutes form instead of decimal
        ' degrees.
        f.fpdegrees = True
        f.ParseGPRMC("$GPRMC,123520,V,4530.1234,N,02536.0000,E,5,084.4,230394,003.1,W*6A")
        Assert.Equal("N45.30.123-025.36.00", f.coords)
        ' A speed field of "5", with no decimal point, is expected to yield this message.
        Assert.Equal("speed parsing error", f.gpsspeed)
        Assert.Equal("Fix lost", f.gpsfixed)
        f.fpdegrees = False
        f.ParseGPRMC("$GPRMC,123521,A,4575.0000,N,02536.0000,E,000.0,084.4,230394,003.1,W*6A")
        ' 75 minutes is out of range, and the test expects the regional-separator message in
        ' coords.
        Assert.Equal("change digit sign to ""."" from regional settings", f.coords)
    End Sub

    <Fact>
    Public Sub LocationsFileKeepsOneRecordPerCell()
        Dim f As New Form1
        f.mtsfolder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The database subfolder has to exist before locations.txt can be written inside it.
        Directory.CreateDirectory(f.mtsfolder + "/database")
        Assert.False(f.cellexists("200-6699"))
        Assert.Equal("", f.getcell("200-6699"))
        f.TextBox1.Text = "200-6699"
        f.savecell("200-6699", "Bucuresti", "Sector 1", "Old Town010000")
        f.savecell("200-6700", "Bucuresti", "Sector 2", "Obor000000")
        ' Saving 200-6699 a second time must replace its record, so only two non-empty lines
        ' remain.
        f.savecell("200-6699", "Bucuresti", "Sector 1", "Centre100000")
        Assert.True(f.cellexists("200-6699"))
        ' getcell joins the three saved fields with underscores.
        Assert.Equal("Bucuresti_Sector 1_Centre100000", f.getcell("200-6699"))
        Assert.Equal("Bucuresti_Sector 2_Obor000000", f.getcell("200-6700"))
        Assert.Equal(2, File.ReadAllLines(f.mtsfolder + "/database/locations.txt").Count(Function(l) l <> ""))
    End Sub

    <Fact>
    Public Sub URLEncodeKeepsOnlyLettersAndDigits()
        Dim f As New Form1
        ' Space, '-' and '.' become %20, %2D and %2E.
        Assert.Equal("a%20b%2D1%2E", f.URLEncode("a b-1."))
        Assert.Equal("a+b", f.URLEncode("a b", True))
        Assert.Equal("a b-c d", f.URLDecode("a%20b%2Dc+d"))
    End Sub

    <Fact>
    Public Sub ConfigFileIsCreatedWrittenAndRead()
        Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".config")
        ' Reading a missing file creates it and returns the default; Item(1) is the value.
        Assert.Equal("Cell ID", clsXMLCfgFile.GetConfigInfo("romanian", "Cell_ID", "Cell ID", file).Item(1))
        Assert.True(IO.File.Exists(file))
        Assert.True(clsXMLCfgFile.WriteConfigInfo("romanian", "Cell_ID", "Celula", file))
        Assert.True(clsXMLCfgFile.WriteConfigInfo("romanian", "Exit", "Iesire", file))
        ' Writing an existing key replaces its value rather than adding a second entry.
        Assert.True(clsXMLCfgFile.WriteConfigInfo("romanian", "Cell_ID", "Celula GSM", file))
        Assert.Equal("Celula GSM", clsXMLCfgFile.GetConfigInfo("romanian", "Cell_ID", "Cell ID", file).Item(1))
        Assert.Equal("Iesire", clsXMLCfgFile.GetConfigInfo("romanian", "Exit", "Exit", file).Item(1))
        Assert.Equal("Refresh", clsXMLCfgFile.GetConfigInfo("polish", "Refresh", "Refresh", file).Item(1))
        ' An empty key returns two items for the romanian section, matching its two distinct keys.
        Assert.Equal(2, clsXMLCfgFile.GetConfigInfo("romanian", "", "", file).Count)
    End Sub

    <Fact>
    Public Sub LangreadFallsBackToTheEnglishPhrase()
        Dim f As New Form1
        f.clang = "english"
        Assert.Equal("Get Location", f.langread("Get Location"))
        f.clang = "romanian"
        ' A phrase with no translation comes back as the English text passed in.
        Assert.Equal("No such phrase, here", f.langread("No such phrase, here"))
    End Sub
End Class

Public Class ModemTests
    <Fact>
    Public Sub RefreshAsksTheModemAndReadsTheCregReply()
        ' Pty points OBMENO_COM6 at a socat pty, matching comport 6 below. Using kills socat at
        ' the end.
        Using modem As New Pty("COM6")
            Settings("networknew", "226", "phone", "alice", "phone_model", 6, "comport", 6, "autostart", "0")
            Dim f As Form1 = StartMain()
            Assert.True(f.SerialPort.IsOpen)
            f.MenuItem1.PerformClick()
            Assert.Contains("AT+CREG=2" + vbCr + "AT+CREG?" + vbCr, modem.Receive("AT+CREG?" + vbCr))
            ' LAC 00C8 and cell 1A2B are expected to show as 200-6699, the same hex reading that
            ' Hex2Dec does.
            modem.Send(vbCrLf + "+CREG: 2,1,""00C8"",""1A2B""" + vbCrLf + "OK" + vbCrLf)
            Assert.True(WaitFor(Function() f.TextBox1.Text = "200-6699"))
            Assert.False(f.SerialPort.IsOpen)
            Finish(f)
        End Using
    End Sub
End Class
