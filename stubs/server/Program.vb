' Stand-in for the location server (location-server.example, its port 90 uploads and Mobile Share
' at 203.0.113.10), which cannot be had. The client reaches it through http_proxy=http://127.0.0.1:PORT,
' so every request arrives here in proxy form. State lives in memory, seeded from a text file
' (format in seed.txt). It never contacts any outside address.
' Run: mono LocationServer.exe PORT SEEDFILE UPLOADFOLDER
Module Program
    Class User
        Public Name, Pw, Status As String
        Public Points As Integer
        Public Net, Cell, Coords, Speed As String ' last place seen (Net = "" until a lookup)
        Public NewMsgs As New List(Of String), Archive As New List(Of String) ' "from|text|time"
    End Class
    Class Place
        Public County, Town, Desc, Pic, Extra As String
    End Class

    Dim Users As New Dictionary(Of String, User)
    Dim Cells As New Dictionary(Of String, Place) ' key net|cell
    Dim Signs As New Dictionary(Of String, List(Of String))
    Dim Trans As New Dictionary(Of String, List(Of String))
    Dim UploadDir As String
    Const NA As String = "The information is not available..."

    Sub Main(ByVal args() As String)
        If args.Length < 3 Then
            Console.WriteLine("usage: mono LocationServer.exe PORT SEEDFILE UPLOADFOLDER") : Environment.Exit(2)
        End If
        UploadDir = args(2)
        Directory.CreateDirectory(UploadDir)
        For Each line In File.ReadAllLines(args(1))
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim f() As String = line.Split("|"c)
            Select Case f(0)
                Case "user" : Users(f(1)) = New User With {.Name = f(1), .Pw = f(2), .Points = CInt(f(3)), .Net = "", .Cell = "", .Status = ""}
                Case "cell" : Cells(f(1) & "|" & f(2)) = New Place With {.County = f(3), .Town = f(4), .Desc = f(5), .Pic = f(6), .Extra = f(7)}
                Case "signpost" : AddTo(Signs, f(1) & "|" & f(2), f(3))
                Case "transport" : AddTo(Trans, f(1) & "|" & f(2), f(3))
                Case "message" : If Users.ContainsKey(f(2)) Then Users(f(2)).NewMsgs.Add(f(1) & "|" & Clean(f(3)) & "|" & Now2())
            End Select
        Next
        Dim l As New HttpListener()
        l.Prefixes.Add("http://+:" & args(0) & "/")
        l.Start()
        Log("location server stand-in listening on port " & args(0))
        Do
            Dim ctx As HttpListenerContext = l.GetContext()
            Dim reply As String
            Try
                reply = Handle(ctx.Request)
            Catch ex As Exception
                Log("error: " & ex.Message) : reply = "protocolfailure"
            End Try
            Log("<- " & reply)
            Dim b() As Byte = Encoding.ASCII.GetBytes(reply)
            ctx.Response.StatusCode = 200
            ctx.Response.ContentType = "text/plain"
            ctx.Response.ContentLength64 = b.Length
            ctx.Response.OutputStream.Write(b, 0, b.Length)
            ctx.Response.Close()
        Loop
    End Sub

    Sub Log(ByVal s As String)
        Console.WriteLine(s) : Console.Out.Flush()
    End Sub

    Sub AddTo(ByVal d As Dictionary(Of String, List(Of String)), ByVal k As String, ByVal v As String)
        If Not d.ContainsKey(k) Then d(k) = New List(Of String)
        d(k).Add(v)
    End Sub

    Function Now2() As String
        Return DateTime.UtcNow.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

    Function Clean(ByVal s As String) As String ' keep the reply separators out of message text
        Return s.Replace("|", "/").Replace("%", " ")
    End Function

    ' "" when user and password match, else the lookup's words
    Function Check(ByVal u As String, ByVal p As String) As String
        If Not Users.ContainsKey(u) Then Return "invalid username"
        If Users(u).Pw <> p Then Return "invalid password"
        Return ""
    End Function

    Function PlaceText(ByVal u As User) As String
        Dim c As Place = Nothing
        If u.Net = "" OrElse Not Cells.TryGetValue(u.Net & "|" & u.Cell, c) Then Return ""
        Return c.County & ", " & c.Town & ", " & c.Desc
    End Function

    Function MsgList(ByVal m As List(Of String)) As String
        If m.Count = 0 Then Return NA
        Return m.Count & "%" & String.Join("%", m.ToArray())
    End Function

    Function Lines(ByVal d As Dictionary(Of String, List(Of String)), ByVal k As String) As String
        If Not d.ContainsKey(k) OrElse d(k).Count = 0 Then Return NA
        Return String.Join(",", d(k).ToArray()) & ","
    End Function

    Function IsCell(ByVal c As String) As Boolean
        Return Regex.IsMatch(c, "^[0-9]+-[0-9]+$")
    End Function

    Function Handle(ByVal rq As HttpListenerRequest) As String
        Dim raw As String = rq.RawUrl
        Log("-> " & rq.HttpMethod & " " & raw)
        If raw.StartsWith("http://") OrElse raw.StartsWith("https://") Then
            Dim i As Integer = raw.IndexOf("/", raw.IndexOf("//") + 2)
            raw = If(i < 0, "/", raw.Substring(i))
        End If
        Dim p As String = Uri.UnescapeDataString(raw)

        If rq.HttpMethod = "PUT" Then
            If p.StartsWith("/up.php") Then
                Dim q As String = p.Substring(p.IndexOf("filename=") + 9)
                Return Save(rq, q.Substring(Math.Max(q.LastIndexOf("\"c), q.LastIndexOf("/"c)) + 1), "OK")
            End If
            If p.StartsWith("/mobileshare/getfile.php") Then
                Dim kv As New Dictionary(Of String, String)
                For Each part In p.Split(New String() {"??????"}, StringSplitOptions.None)
                    Dim e As Integer = part.IndexOf("=")
                    If e > 0 Then kv(part.Substring(0, e)) = part.Substring(e + 1)
                Next
                If Not kv.ContainsKey("user") OrElse Not kv.ContainsKey("password") OrElse Not kv.ContainsKey("filename") _
                    OrElse Check(kv("user"), kv("password")) <> "" Then Return "invalid password"
                Dim n As String = kv("filename")
                n = n.Substring(Math.Max(n.LastIndexOf("\"c), n.LastIndexOf("/"c)) + 1)
                Return Save(rq, n, "http://location-server.example/mobileshare/" & n)
            End If
            Return "protocolfailure"
        End If

        If Not p.StartsWith("/v015") Then Return "protocolfailure"
        Dim r As String = p.Substring(5)
        Dim cmd As String = If(r.Length >= 3, r.Substring(0, 3), r)
        Dim a As String = If(r.Length >= 3, r.Substring(3), "")
        Dim f() As String = a.Split("_"c)
        Dim u As User = Nothing

        If Regex.IsMatch(cmd, "^[0-9]{3}$") Then ' lookup: net cell_user_password_coords_speed_userinarea
            If f.Length < 3 Then Return "protocolfailure"
            Dim ck As String = Check(f(1), f(2))
            If ck <> "" Then Return ck
            If Not IsCell(f(0)) Then Return "protocolfailure"
            Dim key As String = cmd & "|" & f(0)
            If Not Cells.ContainsKey(key) Then Return "0"
            u = Users(f(1))
            u.Net = cmd : u.Cell = f(0)
            u.Coords = If(f.Length > 3, f(3), "") : u.Speed = If(f.Length > 4, f(4), "")
            Dim c As Place = Cells(key)
            Dim fr As User = Nothing
            Dim friend1 As Boolean = f.Length > 5 AndAlso f(5) <> "" AndAlso Users.TryGetValue(f(5), fr) AndAlso fr.Net = cmd AndAlso fr.Cell = f(0)
            Return c.County & "_" & c.Town & "_" & c.Desc & If(u.NewMsgs.Count > 0, "1", "0") & If(c.Pic = "1", "1", "0") _
                & If(Signs.ContainsKey(key), "1", "0") & If(Trans.ContainsKey(key), "1", "0") & If(friend1, "1", "0") & If(c.Extra = "1", "1", "0")
        End If

        Select Case cmd
            Case "rms", "rm2", "rm3"
                If f.Length < 2 OrElse Check(f(0), f(1)) <> "" Then Return "Invalid password..."
                u = Users(f(0))
                If cmd = "rm3" Then u.Archive.Clear() : Return "Messages archive cleared..."
                If cmd = "rm2" Then Return MsgList(u.Archive)
                Dim s As String = MsgList(u.NewMsgs)
                u.Archive.AddRange(u.NewMsgs) : u.NewMsgs.Clear()
                Return s
            Case "msg"
                Dim m() As String = a.Split("^"c)
                If m.Length < 4 OrElse Check(m(0), m(m.Length - 1)) <> "" Then Return "Message not sent..."
                If Not Users.ContainsKey(m(1)) Then Return "Wrong user..."
                Dim text As String = String.Join("^", m, 2, m.Length - 3)
                Users(m(1)).NewMsgs.Add(m(0) & "|" & Clean(text) & "|" & Now2())
                Return "Message sent..."
            Case "lpt", "lsp" : Return Lines(If(cmd = "lpt", Trans, Signs), a.Substring(0, Math.Min(3, a.Length)) & "|" & If(a.Length > 3, a.Substring(3), ""))
            Case "pnt"
                If f.Length < 2 OrElse Check(f(0), f(1)) <> "" Then Return "Invalid password..."
                Return "You have " & Users(f(0)).Points & " points"
            Case "tmr"
                Dim t As DateTime = DateTime.UtcNow
                Return t.Year & "," & t.Month & "," & t.Day & "," & t.Hour & "," & t.Minute & "," & t.Second
            Case "ltr"
                If Not Users.TryGetValue(a, u) OrElse PlaceText(u) = "" Then Return NA
                Return PlaceText(u) & ";" & u.Net & " " & u.Cell
            Case "lad" ' net cell_user_password_county_town_description
                Dim g() As String = If(a.Length > 3, a.Substring(3), "").Split(New Char() {"_"c}, 6)
                If g.Length < 6 Then Return "protocolfailure"
                Dim ck As String = Check(g(1), g(2))
                If ck <> "" Then Return ck
                If Not IsCell(g(0)) Then Return "protocolfailure"
                Dim key As String = a.Substring(0, 3) & "|" & g(0)
                Dim old As Place = Nothing
                Cells.TryGetValue(key, old)
                Cells(key) = New Place With {.County = g(3), .Town = g(4), .Desc = g(5), _
                    .Pic = If(old Is Nothing, "0", old.Pic), .Extra = If(old Is Nothing, "0", old.Extra)}
                Return "Location saved..."
            Case "fnd"
                If f.Length < 3 Then Return "protocolfailure"
                Dim ck As String = Check(f(0), f(1))
                If ck <> "" Then Return ck
                If Not Users.TryGetValue(f(2), u) Then Return "Wrong user..."
                Dim pt As String = PlaceText(u)
                Return If(pt = "", NA, pt)
            Case "sts"
                Dim g() As String = a.Split(New Char() {"_"c}, 3)
                If g.Length < 3 Then Return "protocolfailure"
                Dim ck As String = Check(g(0), g(1))
                If ck <> "" Then Return ck
                Users(g(0)).Status = g(2)
                Log("status of " & g(0) & ": " & g(2))
                Return "Status saved..."
        End Select
        Return "protocolfailure"
    End Function

    Function Save(ByVal rq As HttpListenerRequest, ByVal name As String, ByVal ok As String) As String
        If name = "" OrElse name.Contains("..") Then Return "protocolfailure"
        Using fs As New FileStream(Path.Combine(UploadDir, name), FileMode.Create)
            rq.InputStream.CopyTo(fs)
        End Using
        Log("saved " & Path.Combine(UploadDir, name))
        Return ok
    End Function
End Module
