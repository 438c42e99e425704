' Stand-ins for the phone's devices that cannot be had here: OpenNETCF.WindowsCE.Forms.Vibrate
' (prints), OpenNETCF.Windows.Forms.OpenFileDialog (WinForms' dialog), the Windows Mobile camera
' (a blank placeholder picture in its InitialDirectory), contact chooser (contacts from the text
' file in the setting OBMENO_CONTACTS, lines name|im2|email|mobile), SMS (prints) and the TeoGPos
' radio layer (the serving cell LAC-CID read from the file in the setting OBMENO_CELLFILE on each
' query).
Namespace OpenNETCF.WindowsCE.Forms
    Public Class Vibrate
        Public Shared Sub Play()
            Console.WriteLine("vibrate: on")
        End Sub

        Public Shared Sub [Stop]()
            Console.WriteLine("vibrate: off")
        End Sub
    End Class
End Namespace

Namespace OpenNETCF.Windows.Forms
    Public Class OpenFileDialog
        Private dialog As New System.Windows.Forms.OpenFileDialog

        Public Sub New(ByVal folder As String)
            dialog.InitialDirectory = folder.Replace("\", "/")
        End Sub

        Public Function ShowDialog() As DialogResult
            Return dialog.ShowDialog()
        End Function

        ' The device's paths use "\", as the callers expect.
        Public ReadOnly Property FileName() As String
            Get
                Return dialog.FileName.Replace("/", "\")
            End Get
        End Property
    End Class
End Namespace

Namespace Microsoft.WindowsMobile.Forms
    Public Enum CameraCaptureMode
        Still = 0
    End Enum

    Public Class CameraCaptureDialog
        Inherits System.ComponentModel.Component
        Public Owner As Control
        Public DefaultFileName As String
        ' The device saves its pictures here unless the caller names another folder.
        Public InitialDirectory As String = "\My Documents\My Pictures"
        Public Title As String
        Public Resolution As System.Drawing.Size = New System.Drawing.Size(320, 240)
        Public Mode As CameraCaptureMode

        ''' <summary>
        ''' This stub always returns OK after saving a blank JPEG of Resolution size as
        ''' InitialDirectory plus DefaultFileName, with no camera view and no way to cancel; the
        ''' Windows Mobile dialog lets the user take the picture or cancel.
        ''' </summary>
        Public Function ShowDialog() As DialogResult
            Dim folder As String = (InitialDirectory & "\").Replace("\", "/")
            Directory.CreateDirectory(folder)
            Using picture As New System.Drawing.Bitmap(Resolution.Width, Resolution.Height)
                picture.Save(folder & DefaultFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            Console.WriteLine("camera: " & folder & DefaultFileName)
            Return DialogResult.OK
        End Function
    End Class

    Public Class ChooseContactDialog
        Public HideNew As Boolean
        Public SelectedContact As PocketOutlook.Contact

        ''' <summary>
        ''' HideNew is ignored here, and the list comes from the OBMENO_CONTACTS file, not from the
        ''' device's Outlook contacts as in Windows Mobile.
        ''' </summary>
        Public Function ShowDialog() As DialogResult
            Dim contacts As New List(Of PocketOutlook.Contact)
            Dim file As String = Environment.GetEnvironmentVariable("OBMENO_CONTACTS")
            If file <> "" AndAlso System.IO.File.Exists(file) Then
                For Each line As String In System.IO.File.ReadAllLines(file)
                    Dim f() As String = (line & "|||").Split("|"c)
                    If f(0) <> "" Then contacts.Add(New PocketOutlook.Contact With {.Name = f(0), .IM2Address = f(1), .Email1Address = f(2), .MobileTelephoneNumber = f(3)})
                Next
            End If
            Dim list As New ListBox With {.Dock = DockStyle.Fill, .DataSource = contacts, .DisplayMember = "Name"}
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Dim form As New Form With {.Text = "Contacts", .AcceptButton = ok}
            form.Controls.Add(list)
            form.Controls.Add(ok)
            Dim result As DialogResult = form.ShowDialog()
            If result = DialogResult.OK Then SelectedContact = list.SelectedItem
            Return result
        End Function
    End Class
End Namespace

Namespace Microsoft.WindowsMobile.PocketOutlook
    Public Class Contact
        Public Property Name As String
        Public Property IM2Address As String
        Public Property Email1Address As String
        Public Property MobileTelephoneNumber As String
    End Class

    Public Class Recipient
        Public Address As String

        Public Sub New(ByVal address As String)
            Me.Address = address
        End Sub
    End Class

    Public Class SmsMessage
        Public [To] As New List(Of Recipient)
        Public Body As String
    End Class

    Public Class SmsAccount
        ''' <summary>
        ''' This stub writes each recipient and the body to the console and sends nothing; the
        ''' Windows Mobile SmsAccount sends the message as an SMS.
        ''' </summary>
        Public Sub Send(ByVal message As SmsMessage)
            For Each r As Recipient In message.To
                Console.WriteLine("sms to " & r.Address & ": " & message.Body)
            Next
        End Sub
    End Class

    Public Class OutlookSession
        Implements IDisposable
        Public SmsAccount As New SmsAccount

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

Namespace Dialogs.teogpos
    Public Class TeoGPos
        Private Shared lac, cid As Integer

        Public Shared Sub StartRIL()
            Console.WriteLine("radio: started")
        End Sub

        Public Shared Sub StopRIL()
            Console.WriteLine("radio: stopped")
        End Sub

        Public Shared Sub RILGetCellTowerInfos()
            lac = 0 : cid = 0
            Try
                Dim parts() As String = File.ReadAllText(Environment.GetEnvironmentVariable("OBMENO_CELLFILE")).Trim().Split("-"c)
                lac = CInt(parts(0)) : cid = CInt(parts(1))
            Catch
            End Try
        End Sub

        Public Shared Function RILGetCID() As Integer
            Return cid
        End Function

        Public Shared Function RILGetLAC() As Integer
            Return lac
        End Function
    End Class
End Namespace
