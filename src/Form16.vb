Public Class Form16
    Public mycaller16 As Form1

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
        If mycaller16.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller16.langread("Set Status")
        MenuItem1.Text = mycaller16.langread("Cancel")
        MenuItem2.Text = mycaller16.langread("Options")
        MenuItem3.Text = mycaller16.langread("Save")
        Label1.Text = mycaller16.langread("Your Status")
    End Sub
End Class
