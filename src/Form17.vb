' Lets the user attach either an uploaded file or an http link to a message on the calling Form6
' window, appending the result to mycaller17.TextBox2 between "|" markers. A local file path can
' be typed, browsed for, or pre-filled from a camera capture, and is then sent over HTTP by
' myCaller6.UploadFileBinary. Links go straight into TextBox2 without an upload. mycaller17 must
' be set before any handler or lang runs, because almost every path reads it. The form hides
' instead of closing, so it can be shown again.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsMobile.Forms
Imports OpenNETCF.WindowsCE


Partial Public Class Form17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigned by the caller; a Nothing value makes nearly every handler throw
    ''' NullReferenceException.
    ''' </summary>
    Public mycaller17 As Form6
    ''' <summary>
    ''' Created on first use in MenuItem6_Click and then reused for later clicks.
    ''' </summary>
    Private myform23 As Form23

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Hiding keeps the instance and TextBox1's contents for the next Show.
        Me.Hide()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        If Me.TextBox1.Text.IndexOf("^") <> -1 Then
            MessageBox.Show("Character ""^"" is not supported...")
            Return
        End If


        If File.Exists(Me.TextBox1.Text) = False Then

            MessageBox.Show(mycaller17.myCaller6.langread("The specified filename is incorrect..."))
            Return

        End If

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim uploadurl As String
            Dim uploadfile As String
            ' The host comes from myCaller6.ip with fixed port 90, and the file name is placed in
            ' the query string behind "uploads\".
            uploadurl = "http://" & mycaller17.myCaller6.ip & ":90/up.php?filename=uploads\"
            uploadfile = mycaller17.myCaller6.DateTimeToFile(Now) & "_" & mycaller17.myCaller6.telefon & "_"
            Dim fileparts As String()
            ' For example, "\My Documents\a.jpg" splits into "", "My Documents" and "a.jpg". The
            ' last part gives a name like <DateTimeToFile(Now)>_<telefon>_a.jpg. Text with no
            ' backslash is used whole.
            fileparts = Me.TextBox1.Text.Split(New [Char]() {"\"c})
            uploadfile = uploadfile & fileparts(fileparts.Length - 1)
            ' Only uploadfile is URL-encoded; the base URL is appended as is.
            mycaller17.myCaller6.UploadFileBinary(Me.TextBox1.Text, uploadurl & mycaller17.myCaller6.URLEncode(uploadfile))
            Cursor.Current = Cursors.Default
            ' The server-side name, not the local path, is what gets recorded in the message.
            mycaller17.TextBox2.Text = mycaller17.TextBox2.Text & "|" & uploadfile & "|"
            Me.TextBox1.Text = ""

            MessageBox.Show(mycaller17.myCaller6.langread("File uploaded succesfully..."))
            Me.Hide()

        Catch
            ' Any exception in naming or uploading ends here, and TextBox1 keeps its value so the
            ' user can retry.
            Cursor.Current = Cursors.Default
            MessageBox.Show(mycaller17.myCaller6.errormessage)

        End Try


    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click


        Dim myfile As String = mycaller17.myCaller6.DateTimeToFile(Now)
        ' TextBox1 is filled before the dialog runs and stays filled even if capture is cancelled
        ' or fails. The name here has no "_" separators, unlike the upload name.
        Me.TextBox1.Text = "\Storage Card\My Documents\My Pictures\" & mycaller17.myCaller6.telefon & myfile & ".jpg"
        Dim ccd As CameraCaptureDialog

        Try
            ccd = New CameraCaptureDialog
            ccd.Owner = Me
            ccd.DefaultFileName = mycaller17.myCaller6.telefon & myfile & ".jpg"
            ccd.InitialDirectory = "\Storage Card\My Documents\My Pictures"
            ccd.Title = "Quick Picture"
            ccd.Mode = CameraCaptureMode.Still
            ' The dialog result is ignored, so nothing confirms that the file was actually saved.
            ccd.ShowDialog()
            ccd.Dispose()

        Catch
            MessageBox.Show(mycaller17.myCaller6.langread("This feature is available only if .NET Compact Framework 2.0 is installed..."))

        End Try


    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click



        ' An empty lastdir falls back to the root "\" so the dialog has a starting folder.
        If mycaller17.myCaller6.lastdir = "" Then
            mycaller17.myCaller6.lastdir = "\"
        End If

        Dim ofile As OpenNETCF.Windows.Forms.OpenFileDialog
        ofile = New OpenNETCF.Windows.Forms.OpenFileDialog(mycaller17.myCaller6.lastdir)
        If ofile.ShowDialog() = DialogResult.OK Then

            Me.TextBox1.Text = ofile.FileName
            ' The chosen folder is remembered for the next Browse.
            mycaller17.myCaller6.lastdir = Path.GetDirectoryName(ofile.FileName)

        End If

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

        If myform23 Is Nothing Then
            myform23 = New Form23
            myform23.mycaller23 = Me
            ' lang runs only once, when Form23 is first created.
            myform23.lang()


        End If

        myform23.Show()

    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click

        If Me.TextBox1.Text = "" Then
            MessageBox.Show(mycaller17.myCaller6.langread("You failed to specify your link..."))
            Return
        End If

        If Me.TextBox1.Text.StartsWith("http://") = False Then
            MessageBox.Show("The link must start with ""http://""")
            Return
        End If

        mycaller17.TextBox2.Text = mycaller17.TextBox2.Text & "|" & Me.TextBox1.Text & "|"
        Me.Hide()

    End Sub


    Sub lang()

        ' For English the designer captions stay; otherwise each caption is passed through
        ' langread.
        If mycaller17.myCaller6.clang = "english" Then
            Return
        End If

        Me.Text = mycaller17.myCaller6.langread("Add Attachement")
        MenuItem1.Text = mycaller17.myCaller6.langread("Back")

        MenuItem2.Text = mycaller17.myCaller6.langread("Options")
        MenuItem4.Text = mycaller17.myCaller6.langread("Upload")
        MenuItem7.Text = mycaller17.myCaller6.langread("As http link")
        MenuItem3.Text = mycaller17.myCaller6.langread("From Camera")
        MenuItem5.Text = mycaller17.myCaller6.langread("Browse")

        Me.Label1.Text = mycaller17.myCaller6.langread("Type in the path and the filename for the file you want to send as attachemetn to your message")

        Me.Label2.Text = mycaller17.myCaller6.langread("Make sure you write your message before the attachement information delimiter")


    End Sub

End Class
