''' <summary>
''' Account dialog for the Form1 in myCaller. Save checks the operator and the username, then writes
''' the operator, username, password and time zone under the OBMENO key. It copies the same values
''' into Form1's reteanew, telefon, parola and tz before hiding. New Account / Recover opens a
''' Form12, made on first use and reused afterwards.
''' </summary>
Public Class Form3
    Public myCaller As Form1
    Dim myform12 As Form12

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
        ' Only the first three characters of the operator are kept, so a shorter text is refused
        ' before Substring(0, 3) could throw; e.g. "ABCxyz" is stored as "ABC".
        If ComboBox1.Text.Length < 3 Then
            MessageBox.Show(myCaller.langread("Please specify your network operator..."))
            Exit Sub
        End If
        ' Only the username is required; an empty password or time zone is saved as it is.
        If TextBox2.Text = "" Then
            MessageBox.Show(myCaller.langread("Please specify your username..."))
            Exit Sub
        End If
        Dim mkey As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("OBMENO")
        mkey.SetValue("networknew", ComboBox1.Text.Substring(0, 3))
        mkey.SetValue("phone", TextBox2.Text)
        mkey.SetValue("password", TextBox3.Text)
        mkey.SetValue("timezone", ComboBox2.Text)
        mkey.Close()

        myCaller.reteanew = ComboBox1.Text.Substring(0, 3)
        myCaller.telefon = TextBox2.Text
        myCaller.parola = TextBox3.Text
        myCaller.tz = ComboBox2.Text
        Me.Hide()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' Form12 gets this form as mycaller12 and is relabelled only when created; later clicks
        ' show the same instance.
        If myform12 Is Nothing Then
            myform12 = New Form12
            myform12.mycaller12 = Me
            myform12.lang()
        End If
        myform12.Show()
    End Sub

    Public Sub lang()
        'language support
        If myCaller.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller.langread("Your ID")
        MenuItem1.Text = myCaller.langread("Cancel")
        MenuItem2.Text = myCaller.langread("Options")
        MenuItem3.Text = myCaller.langread("Save")
        MenuItem4.Text = myCaller.langread("New Account / Recover")
        Label1.Text = myCaller.langread("Network Operator")
        Label2.Text = myCaller.langread("Username")
        Label3.Text = myCaller.langread("Password")
        Label4.Text = myCaller.langread("Time Zone")
    End Sub
End Class
