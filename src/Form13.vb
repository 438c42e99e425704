Public Class Form13
    Public mycaller13 As Form1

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
        If mycaller13.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller13.langread("Timers")
        MenuItem1.Text = mycaller13.langread("Cancel")
        MenuItem2.Text = mycaller13.langread("Options")
        MenuItem3.Text = mycaller13.langread("Save")
        Label1.Text = mycaller13.langread("Check the server every (minutes)")
        Label2.Text = mycaller13.langread("Check the cell every (seconds)")
        Label3.Text = mycaller13.langread("Speak the GPS speed every (seconds)")
    End Sub
End Class
