''' <summary>
''' Dialog that edits the reminder held by the Form1 in myCaller18, which must be set before any
''' menu or lang runs. Save copies the description filter and the reminder text into that Form1 and
''' hides. Cancel hides without copying. Clear empties both boxes and both Form1 fields at once but
''' leaves the dialog open, so a cleared reminder takes effect even without Save. lang relabels the
''' controls through Form1's langread unless clang is english.
''' </summary>
Public Class Form18
    Public myCaller18 As Form1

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
        myCaller18.reminderdesc = TextBox1.Text
        myCaller18.remindertext = TextBox2.Text
        Me.Hide()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
        myCaller18.reminderdesc = ""
        myCaller18.remindertext = ""
    End Sub

    Public Sub lang()
        'language support
        If myCaller18.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller18.langread("Set Reminder")
        MenuItem1.Text = myCaller18.langread("Cancel")
        MenuItem2.Text = myCaller18.langread("Options")
        MenuItem3.Text = myCaller18.langread("Save")
        MenuItem4.Text = myCaller18.langread("Clear")
        Label1.Text = myCaller18.langread("When the description contains")
        Label2.Text = myCaller18.langread("Remind me")
    End Sub
End Class
