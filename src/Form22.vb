''' <summary>
''' Automation settings dialog. Save writes the four check boxes under the OBMENO key of the current
''' user, then copies them into the matching Boolean fields of the Form1 in mycaller22 and hides.
''' Cancel hides and keeps neither. The registry copy is what persists the choice, while the fields
''' carry it to the Form1 already running.
''' </summary>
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

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' Stored as "1" / "0" like the alerts; Form1 reads them back into Booleans.
        Dim mkey As OpenNETCF.Win32.RegistryKey = OpenNETCF.Win32.Registry.CurrentUser.CreateSubKey("OBMENO")
        ' The value names autoget2 and autonew2 differ from the Form1 fields autoget and autonew
        ' that they feed; code reading the key back must use these names.
        mkey.SetValue("autoget2", IIf(CheckBox1.Checked, "1", "0"))
        mkey.SetValue("stopautomode", IIf(CheckBox2.Checked, "1", "0"))
        mkey.SetValue("autostart", IIf(CheckBox3.Checked, "1", "0"))
        mkey.SetValue("autonew2", IIf(CheckBox4.Checked, "1", "0"))
        mkey.Close()

        mycaller22.autoget = CheckBox1.Checked
        mycaller22.stopautomode = CheckBox2.Checked
        mycaller22.autostart = CheckBox3.Checked
        mycaller22.autonew = CheckBox4.Checked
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
