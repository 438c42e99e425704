Imports Dialogs
Imports System.ComponentModel
Imports System.Threading.Thread
Imports obmeno_lib
Imports OpenNETCF.IO.Serial
Imports OpenNETCF
Imports Microsoft.WindowsMobile.PocketOutlook

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Keep InitializeComponent after MyBase.New. Code that uses the controls must come after
    ''' it, because the control fields are empty until then.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
