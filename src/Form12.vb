' Collects a username, e-mail address and referrer, then passes the request to Internet Explorer
' as a URL, launched through the coredll CreateProcess entry point. The URL is built from the ip
' and protocol values reached through mycaller12.myCaller. Translation also comes through
' mycaller12.myCaller, so mycaller12 must be set before lang or either submit handler runs.
' Button1 and Button2 call the menu handlers directly, so both routes apply the same checks. Each
' successful submit hides the form rather than closing it.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Public Class Form12
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The opener must assign this. Every handler except Cancel and lang's English path
    ''' dereferences it and fails with a null reference if it is unset.
    ''' </summary>
    Public mycaller12 As Form3

    ''' <summary>
    ''' Hiding keeps the form and its typed text alive, so the fields still hold their values when
    ''' it is shown again.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub


    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        If TextBox1.Text = "" Then
            MessageBox.Show(mycaller12.myCaller.langread("You must specify an username..."))
            Exit Sub
        End If

        ' Only the presence of "@" anywhere is tested, so "a@" passes and "@" alone passes.
        If TextBox2.Text.IndexOf("@") = -1 Then
            MessageBox.Show(mycaller12.myCaller.langread("You must specify a valid e-mail address..."))
            Exit Sub
        End If

        Dim m As Integer
        Dim pi As ProcessInfo
        Dim startupInfo() As Byte

        ' "^" is the field separator in the URL built below, so a username containing it would
        ' split into extra fields. "_" is refused by the same loop.
        For m = 0 To TextBox1.Text.Length - 1

            If TextBox1.Text.Substring(m, 1) = "_" Or TextBox1.Text.Substring(m, 1) = "^" Then
                MessageBox.Show("Invalid username (""_"" or ""^"" are not allowed)...")
                Exit Sub
            End If
        Next

        ' VB array bounds are inclusive, so this allocates 129 zeroed bytes to pass as the
        ' startup-info argument.
        startupInfo = New Byte(128) {}
        pi = New ProcessInfo()
        CreateProcess("IExplore.exe", "http://" + mycaller12.myCaller.ip + "/v" + mycaller12.myCaller.protocol + "atr4" + TextBox1.Text + "^" + TextBox2.Text + "^" + TextBox3.Text, System.IntPtr.Zero, System.IntPtr.Zero, 0, 0, System.IntPtr.Zero, System.IntPtr.Zero, startupInfo, pi)

        Me.Hide()
    End Sub


    ''' <summary>
    ''' Recovery sends only the e-mail address under the "atr5" command. Both other fields must
    ''' therefore be empty, the reverse of the create path's username rule.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        'empty fields check
        If TextBox1.Text <> "" Then
            MessageBox.Show(mycaller12.myCaller.langread("Username field must be empty. Please input only the e-mail address."))
            Exit Sub
        End If
        If TextBox2.Text.IndexOf("@") = -1 Then
            MessageBox.Show(mycaller12.myCaller.langread("You must specify a valid e-mail address..."))
            Exit Sub
        End If
        If TextBox3.Text <> "" Then
            MessageBox.Show(mycaller12.myCaller.langread("Referrer field must be empty. Please input only the e-mail address."))
            Exit Sub
        End If
        Dim pi As ProcessInfo
        Dim startupInfo() As Byte

        startupInfo = New Byte(128) {}
        pi = New ProcessInfo()
        CreateProcess("IExplore.exe", "http://" + mycaller12.myCaller.ip + "/v" + mycaller12.myCaller.protocol + "atr5" + TextBox2.Text, System.IntPtr.Zero, System.IntPtr.Zero, 0, 0, System.IntPtr.Zero, System.IntPtr.Zero, startupInfo, pi)

        Me.Hide()
    End Sub

    Public Sub lang()
        ' The designer text is already English, so langread lookups are made only for other
        ' languages.
        If mycaller12.myCaller.clang = "english" Then
            'Do nothing because text is already in english
            Exit Sub
        End If
        Me.Text = mycaller12.myCaller.langread("New Account")
        Label1.Text = mycaller12.myCaller.langread("Desired Username")
        Label2.Text = mycaller12.myCaller.langread("E-Mail Address")
        Label3.Text = mycaller12.myCaller.langread("Referrer")
        MenuItem1.Text = mycaller12.myCaller.langread("Cancel")
        MenuItem2.Text = mycaller12.myCaller.langread("Options")
        MenuItem3.Text = mycaller12.myCaller.langread("Create New Account")
        MenuItem4.Text = mycaller12.myCaller.langread("Recover Password or Username")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MenuItem3_Click(sender, e)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MenuItem4_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sequential layout lets the native call fill the four 32-bit fields in declared order:
    ''' process handle, thread handle, process ID, then thread ID.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Class ProcessInfo
        Public hProcess As Int32
        Public hThread As Int32
        Public ProcessID As Int32
        Public ThreadID As Int32
    End Class

    'Declaration for Invoking Application
    <DllImport("coredll.dll", EntryPoint:="CreateProcess")> _
    Protected Shared Function CreateProcess(ByVal imageName As String, ByVal cmdLine As String, ByVal lpProcessAttributes As System.IntPtr, ByVal lpThreadAttributes As System.IntPtr, ByVal boolInheritHandles As Int32, ByVal dwCreationFlags As Int32, ByVal lpEnvironment As System.IntPtr, ByVal lpCurrentDir As System.IntPtr, ByVal si() As Byte, ByVal pi As ProcessInfo) As Int32
    End Function

    Private Declare Function GetCapture Lib "coredll.dll" Alias "GetCapture" () As IntPtr
    Private Declare Function GetWindow Lib "coredll.dll" Alias "GetWindow" (ByVal hWnd As IntPtr, ByVal uCmd As Integer) As IntPtr

    Private Declare Function SendMessage Lib "coredll.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As UInt16, ByVal wParam As UInt16, ByVal lParam As UInt16) As UInt16

End Class
