Public Class Form7
    Public mycaller7 As Form1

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
        If mycaller7.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller7.langread("Hardware")
        MenuItem1.Text = mycaller7.langread("Cancel")
        MenuItem2.Text = mycaller7.langread("Options")
        MenuItem3.Text = mycaller7.langread("Save")
        Label1.Text = mycaller7.langread("Phone Model")
        Label2.Text = mycaller7.langread("Modem COM Port")
        Label3.Text = mycaller7.langread("GPS COM Port")
        CheckBox1.Text = mycaller7.langread("Coordinates in degrees and minutes")
    End Sub
End Class
