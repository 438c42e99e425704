' Events options dialog tied to Form1 through mycaller11. TextBox1 holds a comma-separated list of
' cells where no server communication happens, and TextBox2 holds a user to watch for. Save writes
' both to the OBMENO registry key, copies them into Form1's nocells and userinarea, and hides the
' form.
Imports OpenNETCF.Win32
Public Class Form11
    Public mycaller11 As Form1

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
        ' Appends Form1's TextBox1 text after a comma, with no duplicate check; from an empty box,
        ' adding 1234 gives ",1234".
        TextBox1.Text = TextBox1.Text & "," & mycaller11.TextBox1.Text
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim mkey As RegistryKey
        ' Creating then reopening makes sure the key exists and gives a writable handle.
        Registry.CurrentUser.CreateSubKey("OBMENO").Close()
        mkey = Registry.CurrentUser.OpenSubKey("OBMENO", True)
        mkey.GetValue("nocells")
        mkey.SetValue("nocells", TextBox1.Text)
        mkey.GetValue("userinarea")
        mkey.SetValue("userinarea", TextBox2.Text)
        mkey.Close()

        mycaller11.nocells = TextBox1.Text
        mycaller11.userinarea = TextBox2.Text
        Me.Hide()
    End Sub

    Public Sub lang()
        'language support
        If mycaller11.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller11.langread("Events")
        MenuItem1.Text = mycaller11.langread("Cancel")
        MenuItem2.Text = mycaller11.langread("Options")
        Label1.Text = mycaller11.langread("When in this cell, do not communicate with the server")
        Label2.Text = mycaller11.langread("When this user is in the same cell as me, notify me")
        MenuItem3.Text = mycaller11.langread("Add Current Cell")
        MenuItem4.Text = mycaller11.langread("Save")
    End Sub
End Class
