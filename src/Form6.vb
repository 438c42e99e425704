Imports System.IO
Imports System.Net
Imports Microsoft.WindowsMobile.PocketOutlook
Imports Microsoft.WindowsMobile.Forms
''' <summary>
''' Composes a message and sends it to the destination in TextBox1, either as a phone SMS through a
''' Pocket Outlook session or as an HTTP GET to a server built from the calling Form1's address,
''' protocol, phone number and password. Shared state lives on myCaller6, which must be assigned
''' before the form is used: translation, folder paths, the error text and the usertomsg/usertofind
''' fields that Form1 reads back. A successful server send can add the recipient to contacts.txt,
''' and loadfind reloads ComboBox1 from that file whenever the combo box gains focus. Attachments
''' and draft saving go to Form17 and Form25, each created on first use and given this form as its
''' caller.
''' </summary>
Public Class Form6
    ''' <summary>
    ''' Set by the creating form; most handlers dereference it, so it must be assigned before any
    ''' menu is used.
    ''' </summary>
    Public myCaller6 As Form1
    ''' <summary>
    ''' Created on the first attachment request and then reused, so its state persists between
    ''' openings.
    ''' </summary>
    Private myform17 As Form17
    Private myform25 As Form25
    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub 'New

    ''' <summary>
    ''' Back hides instead of closing, so the instance and the typed text survive for the next time
    ''' Form1 shows it.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        TextBox2.Visible = False
        Me.Hide()
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
    End Sub
    ''' <summary>
    ''' Send runs validation first, then picks the path from ComboBox2; only a completed server
    ''' request reaches the code that sets usertomsg and hides the form.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        myCaller6.usertomsg2 = ""
        If TextBox1.Text = "" Then
            MessageBox.Show(myCaller6.langread("You failed to specify the destination..."))
            Exit Sub
        End If
        If TextBox2.Text = "" Then
            MessageBox.Show(myCaller6.langread("You failed to write your message..."))
            Exit Sub
        End If
        ' Only the exact text "SMS" takes the phone path; any other value, including the "OBMENO"
        ' default set on activation, goes to the server.
        If (ComboBox2.Text = "SMS") Then
            Try
                Cursor.Current = Cursors.WaitCursor
                Dim MyOutlookSession As OutlookSession = New OutlookSession()
                Dim MySMS As SmsMessage = New SmsMessage()
                MySMS.To.Add(New Recipient(TextBox1.Text))
                MySMS.Body = TextBox2.Text
                MyOutlookSession.SmsAccount.Send(MySMS)
                MyOutlookSession.Dispose()
            Catch
                Cursor.Current = Cursors.Default
                MessageBox.Show(myCaller6.langread("Message not sent..."))
                Exit Sub
            End Try
            Cursor.Current = Cursors.Default
            MessageBox.Show(myCaller6.langread("Message sent to") + " " + TextBox1.Text)
            ' The SMS path ends here, so the form stays open and usertomsg is not updated, unlike
            ' the server path.
            Exit Sub
        Else

            Try
                Cursor.Current = Cursors.WaitCursor
                Dim request2 As System.Net.HttpWebRequest

                request2 = WebRequest.Create("http://" + myCaller6.ip + "/v" + myCaller6.protocol + "msg" + myCaller6.telefon + "^" + TextBox1.Text + "^" + myCaller6.URLEncode(TextBox2.Text) + "^" + myCaller6.parola)

                Dim response2 As System.Net.HttpWebResponse
                Dim reader2 As StreamReader
                request2.UserAgent = "Mozilla/4.0 (compatible; MSIE 5.01; Windows NT 5.0)"

                response2 = request2.GetResponse

                ' The reply is read as ASCII and compared with three exact strings; any other
                ' reply shows nothing but still falls through to hide the form.
                reader2 = New StreamReader(response2.GetResponseStream, System.Text.Encoding.ASCII)
                Dim rs As String = reader2.ReadToEnd()
                reader2.Close()
                response2.Close()
                Cursor.Current = Cursors.Default

                If rs = "Wrong user..." Then
                    MessageBox.Show(myCaller6.langread("Unable to find the specified username..."))
                End If
                If rs = "Message sent..." Then
                    MessageBox.Show(myCaller6.langread("Message sent to") + " " + TextBox1.Text)
                    TextBox2.Text = ""
                    ' The recipient is appended only when existsentry returns an empty string for
                    ' it, and loadfind then refreshes ComboBox1 from the updated file.
                    If myCaller6.existsentry(TextBox1.Text, myCaller6.mtsfolder + "\database\contacts.txt") = "" Then
                        myCaller6.appendentry(TextBox1.Text, myCaller6.mtsfolder + "\database\contacts.txt")
                        loadfind()
                    End If
                End If
                If rs = "Message not sent..." Then
                    MessageBox.Show(myCaller6.langread("Message not sent..."))
                End If
            Catch
                Cursor.Current = Cursors.Default
                MessageBox.Show(myCaller6.errormessage)
                TextBox2.Visible = False
                Exit Sub
            End Try

        End If
        ' Reached only after a server request without an exception, whatever the reply; Form1 can
        ' read the last destination from usertomsg.
        TextBox2.Visible = False
        myCaller6.usertomsg = TextBox1.Text
        Me.Hide()
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If myform17 Is Nothing Then
            myform17 = New Form17
            myform17.mycaller17 = Me
            myform17.lang()
        End If
        myform17.Show()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' DefaultButton2 makes No the default answer, so the message is only cleared on an
        ' explicit Yes.
        Dim raspuns As MsgBoxResult = MsgBox(myCaller6.langread("Are you sure"), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, myCaller6.langread("Clear Message"))
        If raspuns = MsgBoxResult.Yes Then
            TextBox2.Text = ""
        End If
    End Sub
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' The destination is handed to Form1 before its find handler is called directly, so that
        ' screen opens with it filled in.
        myCaller6.usertofind = TextBox1.Text
        myCaller6.MenuItem27_Click(Me, e)

    End Sub
    ''' <summary>
    ''' The inner Try discards any failure reading the chosen contact's IM2 address, leaving
    ''' TextBox1 as it was; the outer one covers the dialog itself.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Try
            Dim Chooser As New ChooseContactDialog
            Chooser.HideNew = True
            Chooser.ShowDialog()
            Try
                Dim c As Contact = Chooser.SelectedContact
                TextBox1.Text = c.IM2Address.ToString
            Catch
            End Try
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same picker pattern as MenuItem8, but it copies the contact's first e-mail address.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Try
            Dim Chooser As New ChooseContactDialog
            Chooser.HideNew = True
            Chooser.ShowDialog()
            Try
                Dim c As Contact = Chooser.SelectedContact
                TextBox1.Text = c.Email1Address.ToString
            Catch
            End Try
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Builds a location line from Form1's TextBox2 and TextBox3, stripping the status markers that
    ''' Form1 appends to TextBox3.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Dim countytown As String = myCaller6.TextBox2.Text + ", "
        Dim description As String = myCaller6.TextBox3.Text
        If Not myCaller6.TextBox3.Text = "" Then
            ' The suffix is cut from the end once found anywhere; "Park / you have new messages"
            ' becomes "Park".
            If myCaller6.TextBox3.Text.IndexOf(" / you have new messages") <> -1 Then description = myCaller6.TextBox3.Text.Remove(myCaller6.TextBox3.Text.Length - " / you have new messages".Length, " / you have new messages".Length)
            ' A single trailing "*" is dropped, so "Park*" becomes "Park".
            If description.Substring(description.Length - 1, 1) = "*" Then description = description.Remove(description.Length - 1, 1)
            ' If "(!)" appears anywhere, the last three characters are removed.
            If description.IndexOf("(!)") <> -1 Then description = description.Remove(description.Length - "(!)".Length, "(!)".Length)
        End If

        ' countytown equals " , " only when Form1.TextBox2 holds a single space; an empty box
        ' gives ", " and the line is still appended.
        If countytown = " , " Then
            Exit Sub
        End If
        ' With TextBox2 "Cluj" and description "Park", the text "Cluj, Park at " plus the current
        ' time is appended after a blank line.
        TextBox2.Text = TextBox2.Text + vbCrLf + vbCrLf + countytown + description + " at " + Now.ToString

    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Typing, focusing or leaving the destination field reveals the message box, which Back
        ' and Send hide again.
        TextBox2.Visible = True

    End Sub
    ''' <summary>
    ''' Replaces ComboBox1's items with one entry per line of contacts.txt; if the file is missing,
    ''' the current list is left as it is.
    ''' </summary>
    Private Sub loadfind()
        If (File.Exists(myCaller6.mtsfolder + "\database\contacts.txt")) Then
            ComboBox1.Items.Clear()
            Dim objReader As StreamReader
            objReader = New StreamReader(myCaller6.mtsfolder + "\database\contacts.txt")
            Do While objReader.Peek() >= 0
                ComboBox1.Items.Add(objReader.ReadLine())
            Loop
            objReader.Close()
        End If
    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Choosing a saved contact copies it into the destination field that Send reads.
        TextBox1.Text = ComboBox1.Text
    End Sub

    Private Sub ComboBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.GotFocus
        loadfind()
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        TextBox2.Visible = True
    End Sub

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        TextBox2.Visible = True
    End Sub
    ''' <summary>
    ''' English returns early and keeps the designer text; any other language translates each
    ''' caption through langread, whose keys are passed exactly as written.
    ''' </summary>
    Public Sub lang()
        If myCaller6.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller6.langread("Find")
        Label1.Text = myCaller6.langread("Send to")
        Label2.Text = myCaller6.langread("Message")
        MenuItem1.Text = myCaller6.langread("Back")
        MenuItem2.Text = myCaller6.langread("Options")
        MenuItem3.Text = myCaller6.langread("Send Message")
        MenuItem5.Text = myCaller6.langread("Clear Message")
        MenuItem4.Text = myCaller6.langread("Add Attachement to Message")
        MenuItem6.Text = myCaller6.langread("Go to Find User Screen")

        MenuItem8.Text = myCaller6.langread("Get Username - IM2")
        MenuItem7.Text = myCaller6.langread("Get E-mail")
        MenuItem11.Text = myCaller6.langread("Get Telephone - Mobile")
        MenuItem9.Text = myCaller6.langread("Add My Current Location")
        MenuItem10.Text = myCaller6.langread("Contacts")
        Label3.Text = myCaller6.langread("Deliverer")
        Button1.Text = myCaller6.langread("Send")
        MenuItem12.Text = myCaller6.langread("File")
        MenuItem15.Text = myCaller6.langread("Extra")
        MenuItem13.Text = myCaller6.langread("Salveaza in Fisier")
        MenuItem14.Text = myCaller6.langread("Incarca din Fisier")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The on-screen button runs the same send logic and validation as the menu item.
        MenuItem3_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Handles both GotFocus and Activated; the "OBMENO" default is applied only while ComboBox2 is
    ''' empty, so a user's choice is kept.
    ''' </summary>
    Private Sub Form6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus, Me.Activated
        If ComboBox2.Text = "" Then
            ComboBox2.Text = "OBMENO"
        End If
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click

        Try
            Dim Chooser As New ChooseContactDialog
            Chooser.HideNew = True
            Chooser.ShowDialog()
            Try
                Dim c As Contact = Chooser.SelectedContact
                TextBox1.Text = c.MobileTelephoneNumber.ToString
            Catch
            End Try
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Form25 is created once, but the proposed path is refreshed on each open; destination "bob"
    ''' gives mtsfolder\drafts\bob.txt.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        If myform25 Is Nothing Then
            myform25 = New Form25

            myform25.mycaller25 = Me
            myform25.lang()
        End If
        myform25.TextBox1.Text = myCaller6.mtsfolder + "\drafts\" + TextBox1.Text + ".txt"
        myform25.Show()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        ' The dialog opens in the drafts folder, where MenuItem13 proposes saving.
        Dim MyOpenTextFileDialog As OpenNETCF.Windows.Forms.OpenFileDialog = New OpenNETCF.Windows.Forms.OpenFileDialog(myCaller6.mtsfolder + "\drafts\")
        If (MyOpenTextFileDialog.ShowDialog() = DialogResult.OK) Then
            Try
                Dim x As System.IO.StreamReader
                x = New System.IO.StreamReader(MyOpenTextFileDialog.FileName)
                TextBox2.Text = x.ReadToEnd

                Dim splito() As String = MyOpenTextFileDialog.FileName.Split("\"c)
                ' The destination is taken from the file name by dropping its last four
                ' characters, so "...\drafts\bob.txt" gives "bob"; a name shorter than four
                ' characters throws and reaches the Catch.
                TextBox1.Text = splito(splito.Length - 1).Substring(0, splito(splito.Length - 1).Length - 4)


                x.Close()
            Catch
                MessageBox.Show(myCaller6.langread("Error accesing") + " " + MyOpenTextFileDialog.FileName)
            End Try

        End If

    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

    End Sub
End Class
