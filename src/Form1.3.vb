Imports Dialogs
Imports System.ComponentModel
Imports System.Threading.Thread
Imports obmeno_lib
Imports OpenNETCF.IO.Serial
Imports OpenNETCF
Imports Microsoft.WindowsMobile.PocketOutlook

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Instance initializers run right after MyBase.New and before InitializeComponent, so both
    ''' Port objects exist before any designer code or event handler can reach them. Each form
    ''' instance gets its own pair.
    ''' </summary>
    Public Overridable Property SerialPort2() As Port = New Port("COM7")
    Public Overridable Property SerialPort() As Port = New Port("COM4")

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
