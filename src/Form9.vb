''' <summary>
''' GPS details view for the Form1 in myCaller9. While Timer1 is enabled, each tick copies Form1's
''' coordinates, speed, fix state and last sentence into the four boxes; Back stops the timer and
''' hides. The options item toggles Form1's logging flag.
''' </summary>
Public Class Form9
    Public myCaller9 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Timer1.Enabled = False
        Me.Hide()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TextBox1.Text = myCaller9.coords
        TextBox2.Text = myCaller9.gpsspeed
        TextBox3.Text = myCaller9.gpsfixed
        TextBox4.Text = myCaller9.gpssent
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' The caption follows the new flag, so it names the action the next press will take: Stop
        ' Logging while logging is on, Start Logging while it is off.
        myCaller9.logging = Not myCaller9.logging
        If myCaller9.logging Then
            MenuItem3.Text = myCaller9.langread("Stop Logging")
        Else
            MenuItem3.Text = myCaller9.langread("Start Logging")
        End If
    End Sub

    Public Sub lang()
        'language support
        If myCaller9.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller9.langread("GPS Details")
        MenuItem1.Text = myCaller9.langread("Back")
        MenuItem2.Text = myCaller9.langread("Options")
        MenuItem3.Text = myCaller9.langread("Start Logging")
        Label1.Text = myCaller9.langread("Coordinates")
        Label2.Text = myCaller9.langread("Speed")
        Label3.Text = myCaller9.langread("Fix State")
        Label4.Text = myCaller9.langread("Last Sentence")
    End Sub
End Class
