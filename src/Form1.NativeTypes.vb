' Switches the interface language to Polish from a menu item, then hands off to afterwards(). It
' also declares two sequential data layouts: a four-Integer process record and an eight-Short
' date-and-time record.
Imports System
Imports OpenNETCF.WindowsCE.Forms
Imports OpenNETCF.Win32
Imports OpenNETCF.Threading
Imports OpenNETCF
Imports System.Xml.XPath
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        clang = "polish"

        afterwards()
    End Sub

    ''' <summary>
    ''' Field order matters under sequential layout, so reordering these fields changes the memory
    ''' layout.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Class ProcessInfo
        Public hProcess As Integer
        Public hThread As Integer
        Public ProcessID As Integer
        Public ThreadID As Integer
    End Class

    Public Structure SYSTEMTIME
        Public wYear As Short
        Public wMonth As Short
        Public wDayOfWeek As Short
        Public wDay As Short
        Public wHour As Short
        Public wMinute As Short
        Public wSecond As Short
        Public wMilliseconds As Short
    End Structure
End Class
