Public Class Form14
    Public mycaller14 As Form1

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
        If mycaller14.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller14.langread("Read Messages")
        MenuItem1.Text = mycaller14.langread("Back")
        MenuItem2.Text = mycaller14.langread("Options")
        MenuItem3.Text = mycaller14.langread("Reply")
        MenuItem4.Text = mycaller14.langread("Forward")
    End Sub
End Class
