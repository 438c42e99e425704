Public Class Form22
    Public mycaller22 As Form1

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
        If mycaller22.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller22.langread("Automation")
        MenuItem1.Text = mycaller22.langread("Cancel")
        MenuItem2.Text = mycaller22.langread("Options")
        MenuItem3.Text = mycaller22.langread("Save")
        CheckBox1.Text = mycaller22.langread("Get the location when the cell changes")
        CheckBox2.Text = mycaller22.langread("Stop auto mode in an unknown area")
        CheckBox3.Text = mycaller22.langread("Start in auto mode")
        CheckBox4.Text = mycaller22.langread("Add new locations automatically")
    End Sub
End Class
