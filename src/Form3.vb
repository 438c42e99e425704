Public Class Form3
    Public myCaller As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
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
