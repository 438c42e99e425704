Public Class Form2
    Public myCaller2 As Form1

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
        If myCaller2.clang = "english" Then
            Exit Sub
        End If
        Me.Text = myCaller2.langread("Add New Location")
        MenuItem1.Text = myCaller2.langread("Cancel")
        MenuItem2.Text = myCaller2.langread("Options")
        MenuItem9.Text = myCaller2.langread("Save")
        Label1.Text = myCaller2.langread("Cell ID")
        Label2.Text = myCaller2.langread("County")
        Label4.Text = myCaller2.langread("Town")
        Label3.Text = myCaller2.langread("Description")
        Button2.Text = myCaller2.langread("Save")
    End Sub
End Class
