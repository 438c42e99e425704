''' <summary>
''' Saves the text of TextBox2 on the Form6 in mycaller25 to the path typed into TextBox1, creating
''' the folder first. Texts and messages come through that Form6's myCaller6, so both links must be
''' set before Save or lang. Any failure shows an error naming the path and keeps the dialog open.
''' </summary>
Public Class Form25
    Public mycaller25 As Form6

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
        Try
            ' The folder is everything before the last backslash, e.g. "\My Documents\notes.txt"
            ' gives "\My Documents"; a path with no backslash makes Substring throw and ends in
            ' the Catch.
            Dim folder As String = TextBox1.Text.Substring(0, TextBox1.Text.LastIndexOf("\"c))
            If Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
            Dim w As IO.StreamWriter = IO.File.CreateText(TextBox1.Text)
            w.Write(mycaller25.TextBox2.Text)
            w.Close()
        Catch
            MessageBox.Show(mycaller25.myCaller6.langread("Error accesing") + " " + TextBox1.Text)
            Exit Sub
        End Try
        Me.Hide()
    End Sub

    Public Sub lang()
        'language support
        If mycaller25.myCaller6.clang = "english" Then
            Exit Sub
        End If
        Me.Text = mycaller25.myCaller6.langread("Save to File")
        MenuItem1.Text = mycaller25.myCaller6.langread("Cancel")
        MenuItem2.Text = mycaller25.myCaller6.langread("Options")
        MenuItem3.Text = mycaller25.myCaller6.langread("Save")
        Label1.Text = mycaller25.myCaller6.langread("File")
    End Sub
End Class
