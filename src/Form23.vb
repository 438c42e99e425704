Imports System.Net
Imports System.IO
Imports System.Text
''' <summary>
''' Form that lets the user pick a local file, refuses some extensions, sends the file's bytes with
''' an HTTP PUT to a fixed address and hands the server's reply back to the calling form.
''' </summary>
Public Class Form23


    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Must be set by the caller before any handler or lang runs, because every member reaches the
    ''' shared state through mycaller23.mycaller17.myCaller6. That state includes the last folder,
    ''' translations, user name and password.
    ''' </summary>
    Public mycaller23 As obmeno.Form17
  
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' An empty lastdir becomes the root "\" so the dialog always gets a start folder. After a
        ' successful pick, the chosen file's folder is stored so the next browse opens there.
        If mycaller23.mycaller17.myCaller6.lastdir = "" Then
            mycaller23.mycaller17.myCaller6.lastdir = "\"
        End If

        Dim ofd As New OpenNETCF.Windows.Forms.OpenFileDialog(mycaller23.mycaller17.myCaller6.lastdir)
        If ofd.ShowDialog = vbOK Then
            TextBox1.Text = ofd.FileName
            mycaller23.mycaller17.myCaller6.lastdir = System.IO.Path.GetDirectoryName(ofd.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Upload handler: the existence check runs first, then the extension checks, then the upload.
    ''' Only if the upload returns without an exception is the reply passed to the calling form.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If (System.IO.File.Exists(TextBox1.Text) = False) Then
            MessageBox.Show(mycaller23.mycaller17.myCaller6.langread("The specified filename is incorrect..."))
            Exit Sub
        End If

        'aici o sa caut formaturi interzise

        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".php") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If
        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".htm") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If

        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".html") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If
        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".php3") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If
        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".js") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If
        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".pl") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If
        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".perl") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If
        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".py") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If

        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".aspx") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If
        If (System.IO.Path.GetExtension(TextBox1.Text).ToLower = ".asp") Then
            MessageBox.Show("File format is not allowed...")
            Exit Sub
        End If


        ' The cursor is reset on both paths. Any exception from UploadFileBinary lands here: a
        ' message is shown, the form stays open and TextBox2 is left unchanged.
        Try
            Cursor.Current = Cursors.WaitCursor
            UploadFileBinary(TextBox1.Text)
            Cursor.Current = Cursors.Default
        Catch
            Cursor.Current = Cursors.Default
            MessageBox.Show(mycaller23.mycaller17.myCaller6.langread("An error occured while trying to upload..."))
            Exit Sub
        End Try

        MessageBox.Show(mycaller23.mycaller17.myCaller6.langread("File succesfully uploaded..."))
        ' sharelink, filled by UploadFileBinary, is appended between "|" marks. For example, a
        ' reply "abc" turns "x" into "x|abc|". Both forms are then hidden.
        mycaller23.mycaller17.TextBox2.Text = mycaller23.mycaller17.TextBox2.Text + "|" + sharelink + "|"
        mycaller23.Hide()
        Me.Hide()

    End Sub


    ''' <summary>
    ''' Builds the request address from the file name, comment and credentials. It then streams the
    ''' file as the PUT body and stores the whole reply as sharelink. Errors are not caught here;
    ''' they reach MenuItem4_Click.
    ''' </summary>
    Public Sub UploadFileBinary(ByVal localFile As String)
        Dim uploadURL = "http://203.0.113.10:90/mobileshare/getfile.php"
        Dim numBytesRead As Integer
        Dim responseFromServer As String
        Dim Buffer(4096) As Byte
        Dim response As System.Net.HttpWebResponse
        Dim fileToUpload As FileStream
        Dim request As HttpWebRequest
        Dim requestStream As Stream
        Dim responseFromserverStream As StreamReader

        Dim commentnew As String
        ' Any "#" in the comment is turned into "-" before URL encoding.
        commentnew = TextBox4.Text.Replace("#", "-")
        Dim namenew As String
        namenew = TextBox1.Text
        ' Only the text after the last backslash is sent as the name. "\My Documents\a.jpg" splits
        ' into "", "My Documents" and "a.jpg", and words(2) is used. The name comes from TextBox1,
        ' while the bytes come from localFile.
        Dim mychars As [Char]() = New [Char](0) {}
        mychars(0) = "\"
        Dim words As String()
        words = namenew.Split(mychars)
        Dim apelstandard As String

        ' The file name and comment go through URLEncode, but telefon and parola are added as they
        ' stand.
        apelstandard = uploadURL + "??????filename=" + mycaller23.mycaller17.myCaller6.URLEncode(words(words.Length - 1)) + "??????user=" + mycaller23.mycaller17.myCaller6.telefon + "??????comment=" + mycaller23.mycaller17.myCaller6.URLEncode(commentnew) + "??????password=" + mycaller23.mycaller17.myCaller6.parola

        request = WebRequest.Create(apelstandard)
        request.Method = "PUT"
        ' With buffering on, the written body is held by the request before it is sent.
        request.AllowWriteStreamBuffering = True
        requestStream = request.GetRequestStream()

        fileToUpload = New FileStream(localFile, FileMode.Open, FileAccess.Read)
        Try
            ' Buffer(4096) has 4097 elements in Visual Basic, so each Read asks for up to 4097
            ' bytes. The loop stops when Read returns 0 at end of file, and only numBytesRead
            ' bytes are written, so the last short chunk is not padded.
            numBytesRead = fileToUpload.Read(Buffer, 0, Buffer.Length)
            Do While (numBytesRead > 0)
                requestStream.Write(Buffer, 0, numBytesRead)
                numBytesRead = fileToUpload.Read(Buffer, 0, Buffer.Length)
            Loop
        Finally
            ' Both streams are closed even if a read or write throws. The request stream must be
            ' closed before GetResponse is called below.
            fileToUpload.Close()
            requestStream.Close()
        End Try
        response = request.GetResponse()
        ' The reply is decoded as ASCII, and all of it becomes sharelink.
        responseFromserverStream = New StreamReader(response.GetResponseStream, Encoding.ASCII)
        responseFromServer = responseFromserverStream.ReadToEnd()
        responseFromserverStream.Close()
        response.Close()
        sharelink = responseFromServer

    End Sub

    ''' <summary>
    ''' Cancel only hides the form, so it can be shown again later with its fields intact.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Starts IExplore.exe with the site address as its command line. StringBuf and Pi fill the
    ''' native call's last two arguments, and the return value is not checked.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim StringBuf(128) As Byte
        Dim Pi As New ProcessInfo

        CreateProcess("IExplore.exe", "http://www.fileportal.example", IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, StringBuf, Pi)
    End Sub
    Public sharelink As String
    Protected Declare Function CreateProcess Lib "coredll.dll" (ByVal imageName As String, ByVal cmdLine As String, ByVal lpProcessAttributes As IntPtr, ByVal lpThreadAttributes As IntPtr, ByVal boolInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As IntPtr, ByVal lpCurrentDir As IntPtr, ByVal si() As Byte, ByVal pi As ProcessInfo) As Integer
    ''' <summary>
    ''' Sequential layout keeps the four Integer fields in their declared order, so the native call
    ''' can fill them by position.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Class ProcessInfo
        Public hProcess As Integer
        Public hThread As Integer
        Public ProcessID As Integer
        Public ThreadID As Integer
    End Class

    Private Declare Function GetCapture Lib "coredll.dll" () As IntPtr

    Private Declare Function GetWindow Lib "coredll.dll" (ByVal hWnd As IntPtr, ByVal uCmd As Integer) As IntPtr

    Private Declare Function SendMessage Lib "coredll.dll" (ByVal hWnd As IntPtr, ByVal msg As UShort, ByVal wParam As UShort, ByVal lParam As UShort) As UShort

    ''' <summary>
    ''' For "english" the designer captions stay. For any other language, each menu item and label
    ''' is re-captioned with langread of its English text.
    ''' </summary>
    Public Sub lang()
        If mycaller23.mycaller17.myCaller6.clang = "english" Then
        Else
            Me.MenuItem1.Text = mycaller23.mycaller17.myCaller6.langread("Cancel")
            Me.MenuItem2.Text = mycaller23.mycaller17.myCaller6.langread("Options")
            Me.Label1.Text = mycaller23.mycaller17.myCaller6.langread("Local File")
            Me.Label2.Text = mycaller23.mycaller17.myCaller6.langread("Your Comment")
            Me.MenuItem3.Text = mycaller23.mycaller17.myCaller6.langread("Browse")
            Me.MenuItem4.Text = mycaller23.mycaller17.myCaller6.langread("Upload")
            Me.MenuItem5.Text = mycaller23.mycaller17.myCaller6.langread("View Site")

        End If
    End Sub
End Class
