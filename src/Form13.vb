''' <summary>
''' Edits the caller's three timer intervals: the server check in minutes, and the cell check and
''' GPS speed voice in seconds. mycaller13 must be set before lang or Save runs, since both go
''' through it. Save refuses any value below 1, stores the whole numbers under the OBMENO key of the
''' current user, converts them to milliseconds for the caller's timers and hides the form. Cancel
''' only hides it.
''' </summary>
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

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim cominterval, locinterval, gpsinterval As Integer
        ' TryParse leaves 0 for what is not a whole number, so one test refuses both.
        Integer.TryParse(TextBox1.Text, cominterval)
        Integer.TryParse(TextBox2.Text, locinterval)
        Integer.TryParse(TextBox3.Text, gpsinterval)
        If cominterval < 1 Or locinterval < 1 Or gpsinterval < 1 Then
            MessageBox.Show(mycaller13.langread("Please input whole numbers greater than 0..."))
            Exit Sub
        End If
        ' The registry keeps the numbers in the units the user typed, not in milliseconds.
        Dim mkey As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("OBMENO")
        mkey.SetValue("cominterval", cominterval)
        mkey.SetValue("locinterval", locinterval)
        mkey.SetValue("gpsinterval", gpsinterval)
        mkey.Close()

        ' Minutes are multiplied by 60000 and seconds by 1000, so 5 gives 300000 ms and 15 gives
        ' 15000 ms.
        mycaller13.Timer1.Interval = cominterval * 1000 * 60
        mycaller13.Timer2.Interval = locinterval * 1000
        mycaller13.Timer7.Interval = gpsinterval * 1000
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
