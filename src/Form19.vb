''' <summary>
''' Lists the sign posts for the current location, fetched as plain text from Form1's server;
''' myCaller19 must be set before Refresh or lang runs. GetSignPostData first clears the list. It
''' then builds a GET URL from Form1's ip, protocol, reteanew and spcid and reads the whole reply as
''' ASCII. An empty reply, the server's not-available text or any exception shows a message and
''' leaves the list empty, with the wait cursor reset on each of these paths.
''' </summary>
Public Class Form19
    Public myCaller19 As Form1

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
        GetSignPostData()
    End Sub

    Public Sub GetSignPostData()
        ListView1.Clear()
        Dim tempresult As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim wPage As Net.HttpWebRequest = Net.HttpWebRequest.Create("http://" + myCaller19.ip + "/v" + myCaller19.protocol + "lsp" + myCaller19.reteanew + myCaller19.spcid)
            wPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"
            Dim wResp As Net.HttpWebResponse = wPage.GetResponse
            Dim sr As New IO.StreamReader(wResp.GetResponseStream, System.Text.Encoding.ASCII)
            tempresult = sr.ReadToEnd
            sr.Close()
            wResp.Close()
            Cursor.Current = Cursors.Default
            If tempresult = "" Then MessageBox.Show(myCaller19.errormessage) : Exit Sub
            ' Only this exact server text counts as no data; any other non-empty reply is split
            ' into list items.
            If tempresult = "The information is not available..." Then MessageBox.Show(myCaller19.langread("There is no sign post information available for this location...")) : Exit Sub
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(myCaller19.errormessage)
            Exit Sub
        End Try
        ' The loop stops one short of the last piece, which suits a reply ending in a comma:
        ' "A,B," splits into "A", "B", "" and adds two items, while "A,B" would add only "A".
        Dim strsp() As String = tempresult.Split(",")
        For i As Integer = 0 To strsp.Length - 2
            ListView1.Items.Add(New ListViewItem(strsp(i)))
        Next
    End Sub

    Public Sub lang()
        'language support
        If myCaller19.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller19.langread("Sign Posts")
        MenuItem1.Text = myCaller19.langread("Back")
        MenuItem2.Text = myCaller19.langread("Options")
        MenuItem3.Text = myCaller19.langread("Refresh")
    End Sub
End Class
