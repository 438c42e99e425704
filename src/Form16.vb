''' <summary>
''' Sends the user's status text to the server and shows the reply. mycaller16 supplies the server
''' address, protocol, credentials, URL encoding, error text and translations, so it must be set
''' before Save or lang runs. An empty status is refused before any request is made.
''' </summary>
Public Class Form16
    Public mycaller16 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        If TextBox1.Text = "" Then
            MessageBox.Show(mycaller16.langread("Please enter your status..."))
            Exit Sub
        End If
        Dim result As String
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The status is URL-encoded so that its spaces and underscores cannot be taken for the
            ' "_" separators. For example, "a b_c" becomes "a%20b%5Fc".
            Dim wPage As Net.HttpWebRequest = Net.HttpWebRequest.Create("http://" + mycaller16.ip + "/v" + mycaller16.protocol + "sts" + mycaller16.telefon + "_" + mycaller16.parola + "_" + mycaller16.URLEncode(TextBox1.Text))
            wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim wResp As Net.HttpWebResponse = wPage.GetResponse
            Dim sr As New IO.StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
            result = sr.ReadToEnd
            sr.Close()
            wResp.Close()
            Cursor.Current = Cursors.Default
            ' An empty reply gets the same error message as a failed request.
            If result = "" Then MessageBox.Show(mycaller16.errormessage) : Exit Sub
            MessageBox.Show(result)
        Catch
            ' Any exception from the request or the read resets the cursor and shows the error
            ' text.
            Cursor.Current = Cursors.Default
            MessageBox.Show(mycaller16.errormessage)
        End Try
    End Sub

    Public Sub lang()
        'language support
        If mycaller16.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller16.langread("Set Status")
        MenuItem1.Text = mycaller16.langread("Cancel")
        MenuItem2.Text = mycaller16.langread("Options")
        MenuItem3.Text = mycaller16.langread("Save")
        Label1.Text = mycaller16.langread("Your Status")
    End Sub
End Class
