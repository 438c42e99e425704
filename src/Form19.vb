Public Class Form19
    Public myCaller19 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Public Sub GetSightPostData()
    End Sub

    Public Sub lang()
        'language support
        If myCaller19.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller19.langread("Sign Posts")
        MenuItem1.Text = myCaller19.langread("Back")
        MenuItem2.Text = myCaller19.langread("Options")
        MenuItem3.Text = myCaller19.langread("Refresh")
    End Sub
End Class
