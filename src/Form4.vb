''' <summary>
''' Looks up another user's location by username on Form1's server and keeps a list of names already
''' found. The Find menu and the Find button share one handler. It sends the caller's own phone and
''' password with the name and shows the translated reply in TextBox1. After a real result it
''' appends the name to database\finds.txt under Form1's mtsfolder, unless the name is already
''' there. The combo box reloads that file whenever it gets focus and copies a picked name into the
''' username box.
''' </summary>
Public Class Form4
    Public myCaller3 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click, Button1.Click
        If TextBox3.Text = "" Then
            MessageBox.Show(myCaller3.langread("You failed to specify the username..."))
            Exit Sub
        End If
        Dim rs As String
        TextBox1.Text = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The path joins the caller's telefon and parola and the searched name with
            ' underscores, after Form1's protocol and the fnd command.
            Dim request As Net.HttpWebRequest = Net.WebRequest.Create("http://" + myCaller3.ip + "/v" + myCaller3.protocol + "fnd" + myCaller3.telefon + "_" + myCaller3.parola + "_" + TextBox3.Text)
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim response As Net.HttpWebResponse = request.GetResponse()
            Dim reader As New IO.StreamReader(response.GetResponseStream, System.Text.Encoding.ASCII)
            rs = reader.ReadToEnd()
            reader.Close()
            response.Close()
            Cursor.Current = Cursors.Default
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(myCaller3.errormessage)
            Exit Sub
        End Try
        ' An empty reply and the unknown-user reply stop here with TextBox1 left as cleared above;
        ' any other reply is shown through langread.
        If rs = "" Then MessageBox.Show(myCaller3.errormessage) : Exit Sub
        If rs = "Wrong user..." Then MessageBox.Show(myCaller3.langread("Unable to find the specified username...")) : Exit Sub
        TextBox1.Text = myCaller3.langread(rs)
        ' The two invalid-credential replies are shown but are not added to the finds.
        If rs = "invalid username" OrElse rs = "invalid password" Then Exit Sub
        ' An empty result from existsentry is taken to mean the name is not yet in the file, so
        ' each name is stored once.
        If myCaller3.existsentry(TextBox3.Text, myCaller3.mtsfolder + "\database\finds.txt") = "" Then
            myCaller3.appendentry(TextBox3.Text, myCaller3.mtsfolder + "\database\finds.txt")
            loadfind()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the combo items with the file's lines, one name per line; when the file is missing,
    ''' the old items stay.
    ''' </summary>
    Private Sub loadfind()
        If IO.File.Exists(myCaller3.mtsfolder + "\database\finds.txt") Then
            ComboBox1.Items.Clear()
            ComboBox1.Items.AddRange(IO.File.ReadAllLines(myCaller3.mtsfolder + "\database\finds.txt"))
        End If
    End Sub

    Private Sub ComboBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.GotFocus
        loadfind()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox3.Text = ComboBox1.Text
    End Sub

    Public Sub lang()
        'language support
        If myCaller3.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller3.langread("Find User")
        MenuItem1.Text = myCaller3.langread("Back")
        MenuItem2.Text = myCaller3.langread("Options")
        MenuItem3.Text = myCaller3.langread("Find")
        Label1.Text = myCaller3.langread("Username")
        Label2.Text = myCaller3.langread("Earlier Finds")
        Label3.Text = myCaller3.langread("Location")
        Button1.Text = myCaller3.langread("Find")
    End Sub
End Class
