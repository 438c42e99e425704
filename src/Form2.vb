''' <summary>
''' Adds a location (cell ID, county, town, description) for the Form1 in myCaller2, set before use.
''' The Save menu and button share one handler. It checks the four boxes, then either sends them
''' with the user's phone and password to the server in one GET request or passes them to Form1's
''' savecell. On success by either path it hides and runs Form1's MenuItem3 handler; on failure the
''' form stays open.
''' </summary>
Public Class Form2
    Public myCaller2 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click, Button2.Click
        For Each t As TextBox In New TextBox() {TextBox1, TextBox2, TextBox4, TextBox3}
            ' The fields are joined with underscores in the request below, so an underscore is
            ' refused in every box, as is an empty box.
            If t.Text = "" OrElse t.Text.IndexOf("_") <> -1 Then
                MessageBox.Show(myCaller2.langread("Please fill in every field, without the character") + " _")
                Exit Sub
            End If
        Next
        ' A menu item offering to work offline means the program is online, so the location goes
        ' to the server; any other caption sends it to savecell instead.
        If myCaller2.MenuItem18.Text = "Work Offline" Then
            Try
                Cursor.Current = Cursors.WaitCursor
                Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create("http://" + myCaller2.ip + "/v" + myCaller2.protocol + "lad" + myCaller2.reteanew + TextBox1.Text + "_" + myCaller2.telefon + "_" + myCaller2.parola + "_" + TextBox2.Text + "_" + TextBox4.Text + "_" + TextBox3.Text)
                request.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
                Dim response As System.Net.HttpWebResponse = request.GetResponse
                Dim reader As New System.IO.StreamReader(response.GetResponseStream, System.Text.Encoding.ASCII)
                Dim rs As String = reader.ReadToEnd()
                reader.Close()
                response.Close()
                Cursor.Current = Cursors.Default
                ' Any reply but the exact success text counts as failure: a non-empty reply is
                ' shown translated through langread, an empty one as the general error.
                If rs <> "Location saved..." Then
                    MessageBox.Show(If(rs = "", myCaller2.errormessage, myCaller2.langread(rs)))
                    Exit Sub
                End If
            Catch
                Cursor.Current = Cursors.Default
                MessageBox.Show(myCaller2.errormessage)
                Exit Sub
            End Try
        Else
            ' The description handed on gets six zeros appended, e.g. "Home" becomes "Home000000".
            myCaller2.savecell(TextBox1.Text, TextBox2.Text, TextBox4.Text, TextBox3.Text + "000000")
        End If
        Me.Hide()
        myCaller2.MenuItem3_Click(sender, e)
    End Sub

    Public Sub lang()
        'language support
        If myCaller2.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller2.langread("Add New Location")
        MenuItem1.Text = myCaller2.langread("Cancel")
        MenuItem2.Text = myCaller2.langread("Options")
        MenuItem9.Text = myCaller2.langread("Save")
        Label1.Text = myCaller2.langread("Cell ID")
        Label2.Text = myCaller2.langread("County")
        Label4.Text = myCaller2.langread("Town")
        Label3.Text = myCaller2.langread("Description")
        Button2.Text = myCaller2.langread("Save")
    End Sub
End Class
