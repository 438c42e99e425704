Public Class Form4
    Public myCaller3 As Form1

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
        If myCaller3.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller3.langread("Find User")
        MenuItem1.Text = myCaller3.langread("Back")
        MenuItem2.Text = myCaller3.langread("Options")
        MenuItem3.Text = myCaller3.langread("Find")
        Label1.Text = myCaller3.langread("Username")
        Label2.Text = myCaller3.langread("Earlier Finds")
        Label3.Text = myCaller3.langread("Location")
        Button1.Text = myCaller3.langread("Find")
    End Sub
End Class
