''' <summary>
''' Hardware settings dialog. Save stores the phone model, modem port, GPS port and the
''' degrees-and-minutes choice under the OBMENO key and copies them into the Form1 in mycaller7. It
''' then reopens any serial port the new choice affects and hides. The changes are found by
''' comparing with Form1's old values, so they are worked out before those fields are overwritten.
''' </summary>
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

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim mkey As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("OBMENO")
        ' The model is stored one above its combo index (index 0 is model 1), but both ports as
        ' their index, so port index n opens "COMn:" below.
        mkey.SetValue("phone_model", ComboBox1.SelectedIndex + 1)
        mkey.SetValue("comport", ComboBox2.SelectedIndex)
        mkey.SetValue("gpscomport", ComboBox3.SelectedIndex)
        mkey.SetValue("fpdegrees", IIf(CheckBox1.Checked, "1", "0"))
        mkey.Close()

        ' A changed port is opened at once; the modem's port only when the modem is the phone.
        Dim modemchanged As Boolean = ComboBox2.SelectedIndex <> mycaller7.comport Or mycaller7.phonemodel <> 6
        Dim gpschanged As Boolean = ComboBox3.SelectedIndex <> mycaller7.gpscomport
        mycaller7.phonemodel = ComboBox1.SelectedIndex + 1
        mycaller7.comport = ComboBox2.SelectedIndex
        mycaller7.gpscomport = ComboBox3.SelectedIndex
        mycaller7.fpdegrees = CheckBox1.Checked
        If modemchanged And mycaller7.phonemodel = 6 Then
            mycaller7.SerialPort.Close()
            mycaller7.OpenPort("COM" + mycaller7.comport.ToString + ":")
        End If
        If gpschanged Then
            mycaller7.SerialPort2.Close()
            ' GPS index 0 closes the GPS port and opens none, e.g. changing from 2 to 0 closes
            ' COM2: and leaves it closed.
            If mycaller7.gpscomport <> 0 Then mycaller7.OpenPort2("COM" + mycaller7.gpscomport.ToString + ":")
        End If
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
