' Alert settings dialog owned by Form1 through mycaller10, which must be assigned before Save or
' lang() runs. Save makes sure the OBMENO key exists under the current user, writes each of the
' seven check boxes as "1" or "0", and closes the key. It then copies the same flags into Form1's
' fields and hides the form. Cancel only hides, writing nothing, and lang() relabels the controls
' through Form1's langread when the language isn't English.
Imports OpenNETCF.Win32
Public Class Form10
    Public mycaller10 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Hiding rather than closing keeps this instance alive, so the caller can show it again.
        Me.Hide()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim mkey As RegistryKey
        ' CreateSubKey creates the key if it is absent; that handle is closed and the key is
        ' reopened with write access for the writes below.
        Registry.CurrentUser.CreateSubKey("OBMENO").Close()
        mkey = Registry.CurrentUser.OpenSubKey("OBMENO", True)

        mkey.GetValue("vibrate_cell")
        ' Flags are stored as the strings "1" and "0", not as numbers.
        If CheckBox1.Checked Then
            mkey.SetValue("vibrate_cell", "1")
        Else
            mkey.SetValue("vibrate_cell", "0")
        End If

        mkey.GetValue("vibrate_msg")
        If CheckBox2.Checked Then
            mkey.SetValue("vibrate_msg", "1")
        Else
            mkey.SetValue("vibrate_msg", "0")
        End If

        mkey.GetValue("sound_msg")
        If CheckBox3.Checked Then
            mkey.SetValue("sound_msg", "1")
        Else
            mkey.SetValue("sound_msg", "0")
        End If

        mkey.GetValue("sound_gpslost")
        If CheckBox4.Checked Then
            mkey.SetValue("sound_gpslost", "1")
        Else
            mkey.SetValue("sound_gpslost", "0")
        End If

        mkey.GetValue("sound_users")
        If CheckBox5.Checked Then
            mkey.SetValue("sound_users", "1")
        Else
            mkey.SetValue("sound_users", "0")
        End If

        mkey.GetValue("sound_unknown")
        If CheckBox6.Checked Then
            mkey.SetValue("sound_unknown", "1")
        Else
            mkey.SetValue("sound_unknown", "0")
        End If

        mkey.GetValue("com_faiulre")
        If CheckBox7.Checked Then
            mkey.SetValue("com_failure", "1")
        Else
            mkey.SetValue("com_failure", "0")
        End If

        mkey.Close()

        ' Updating Form1 directly lets the new settings apply at once, without rereading the
        ' registry.
        mycaller10.vibratecell = CheckBox1.Checked
        mycaller10.vibratemsg = CheckBox2.Checked
        mycaller10.soundmsg = CheckBox3.Checked
        mycaller10.soundgpslost = CheckBox4.Checked
        mycaller10.soundusers = CheckBox5.Checked
        mycaller10.soundunknown = CheckBox6.Checked
        mycaller10.comfailure = CheckBox7.Checked

        Me.Hide()
    End Sub
    Public Sub lang()
        'language support
        If mycaller10.clang = "english" Then
            Exit Sub
        End If
        ' Under English the existing captions stay; otherwise each caption is looked up by its
        ' English text.
        Me.Text = mycaller10.langread("Alerts")
        MenuItem1.Text = mycaller10.langread("Cancel")
        MenuItem2.Text = mycaller10.langread("Save")
        CheckBox1.Text = mycaller10.langread("Vibrate on new cell")
        CheckBox2.Text = mycaller10.langread("Vibrate on new message")
        CheckBox3.Text = mycaller10.langread("Sound on new message")
        CheckBox4.Text = mycaller10.langread("Sound on GPS fix lost")
        CheckBox5.Text = mycaller10.langread("Sound on other users in area")
        CheckBox6.Text = mycaller10.langread("Sound on unknown area")
        CheckBox7.Text = mycaller10.langread("Sound on communication failure")
    End Sub
End Class
