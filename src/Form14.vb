''' <summary>
''' Lists received messages for the caller and lets the user reply to or forward the selected one.
''' parts maps the selected row to its strs entry and splits it on "|". Every handler starts from
''' parts and does nothing when no row is selected. Reply and Forward each store one field on the
''' caller, then run its MenuItem13_Click, the same handler its 4 key triggers.
''' </summary>
Public Class Form14
    Public mycaller14 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    ' The caller fills ListView1 from strs: item i is strs(i + 1), "from|text|time".
    Private Function parts() As String()
        If ListView1.SelectedIndices.Count = 0 Then Return Nothing
        Return mycaller14.strs(ListView1.SelectedIndices(0) + 1).Split("|")
    End Function

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim p() As String = parts()
        If p Is Nothing Then Exit Sub
        ' Each field of the entry goes on its own line, with the sender first.
        TextBox1.Text = String.Join(vbCrLf, p)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim p() As String = parts()
        If p Is Nothing Then Exit Sub
        ' Reply passes the sender field, while Forward below passes the text field instead.
        mycaller14.usertomsg = p(0)
        mycaller14.MenuItem13_Click(Me, e)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim p() As String = parts()
        If p Is Nothing Then Exit Sub
        mycaller14.usertomsg2 = p(1)
        mycaller14.MenuItem13_Click(Me, e)
    End Sub

    Public Sub lang()
        'language support
        If mycaller14.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller14.langread("Read Messages")
        MenuItem1.Text = mycaller14.langread("Back")
        MenuItem2.Text = mycaller14.langread("Options")
        MenuItem3.Text = mycaller14.langread("Reply")
        MenuItem4.Text = mycaller14.langread("Forward")
    End Sub
End Class
