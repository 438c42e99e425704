''' <summary>
''' Shows the public transport text for the item picked in ListView1, taken from Form1's strspt at
''' the same index, so the list must be filled in the same order as strspt. Selecting an item and
''' the View menu run one handler, which does nothing while nothing is selected; lang relabels
''' unless clang is english.
''' </summary>
Public Class Form20
    Public myCaller20 As Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Hide()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged, MenuItem3.Click
        If ListView1.SelectedIndices.Count = 0 Then Exit Sub
        TextBox1.Text = myCaller20.strspt(ListView1.SelectedIndices(0))
    End Sub

    Public Sub lang()
        'language support
        If myCaller20.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller20.langread("Public Transport")
        MenuItem1.Text = myCaller20.langread("Back")
        MenuItem2.Text = myCaller20.langread("Options")
        MenuItem3.Text = myCaller20.langread("View")
    End Sub
End Class
