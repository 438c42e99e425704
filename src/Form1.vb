' Holds the main form's shared state and its native entry points. All fields are public or friend,
' so any code with a reference to the form can read or change them, and nothing here locks them.
' The designer controls and the serial port are declared WithEvents, so any method in the class
' with a Handles clause on one of them receives that control's events. The DllImport declarations
' connect the form to Windows CE coredll.dll and to mtslib.dll.
Imports System
Imports System.Threading
Imports System.Threading.Thread
Imports System.Windows.Forms

Imports System.Runtime.InteropServices


Imports OpenNETCF.Threading
Imports System.Environment
Imports Microsoft.WindowsCE.Forms
Imports OpenNETCF.WindowsCE
Imports System.Windows.Forms.SystemColors
Imports System.Media
Imports System.Net.Sockets
Imports HTTPLibrary

Imports Microsoft.WindowsMobile.Samples.Location
Imports Microsoft.WindowsMobile.Status

Imports Microsoft.Win32

Partial Public Class Form1
Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The port object is built during field initialization, before the constructor body runs, with
    ''' the port name fixed as COM7. Because the field is WithEvents, assigning a new Port detaches
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Public WithEvents SerialPort2 As OpenNETCF.IO.Serial.Port = New OpenNETCF.IO.Serial.Port("COM7")
    ''' <summary>
    ''' Uninitialized String fields start as Nothing, not an empty string, so readers should use
    ''' String.IsNullOrEmpty or an equivalent check before calling members on them.
    ''' </summary>
    Public line, coords, coordsmts As String
    ''' <summary>
    ''' Boolean fields such as this one start as False until code sets them.
    ''' </summary>
    Public ocupatgps As Boolean
    ''' <summary>
    ''' Integer counters and settings here default to 0 when the form is created.
    ''' </summary>
    Public gpsinactive As Integer
    Public gpsspeed, gpsfixed, gpssent As String
    Public gpsfixedeta, gpscomport As Integer
    Public once, soundgpslost, soundusers As Boolean
    Public speedmts As String
    Public soundunknown As Boolean
    Public nocells, userinarea As String
    Public logging As Boolean
    Public prevtb3 As String
    Public escape, fpdegrees, stopautomode, autostart As Boolean
    Public comfailure As Boolean
    Public mtsfolder As String
    Public sentfromtimer2, nopic, alreadywarned As Boolean
    Public spcid, tz As String
    ''' <summary>
    ''' These designer controls are friend fields. The WithEvents keyword lets Handles clauses bind
    ''' menu clicks, timer ticks and button presses to methods of this class.
    ''' </summary>
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Public reteanew As String
    Public lastdir As String
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Public telefon, ip, parola, defcounty, deftown, protocol As String
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Public myCaller0 As Form5
    Private lastcell, lastdesc As String
    Private ocupat As Boolean
    Public vibratecell, vibratemsg, soundmsg As Boolean
    Public phonemodel As Integer
    Public msgalert As Boolean
    Public bigstring As String
    Public gpssound As Boolean
    ''' <summary>
    ''' Both arrays are declared without bounds, so they stay Nothing until assigned. Indexing them
    ''' or reading Length before assignment throws a NullReferenceException.
    ''' </summary>
    Public strs(), strspt() As String
    Public usertofind, usertomsg, usertomsg2, errormessage As String
    Public final, finalprev As String
    Public reminderdesc, remindertext As String
    Public autoget, autonew As Boolean
    ''' <summary>
    ''' An unassigned DateTime field holds DateTime.MinValue. Any elapsed-time arithmetic against it
    ''' before it is set gives a very large span.
    ''' </summary>
    Public ta As DateTime
    Public clang As String
    ''' <summary>
    ''' Both integers start at 0, so a 0 here cannot be told apart from "not yet set".
    ''' </summary>
    Public g_CID As Integer
    Public g_LAC As Integer
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer7 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer8 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer9 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer10 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem44 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem46 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem48 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem49 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem51 As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents MenuItem52 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' The default value of 0 is not a valid COM port number, so code that builds a port name from
    ''' this field must assign it first.
    ''' </summary>
    Public comport As Integer
    ''' <summary>
    ''' Each of these references is Nothing until a form is created and assigned. Code should check
    ''' for Nothing, or for a disposed form, before reusing one.
    ''' </summary>
    Private myform2 As Form2
    Private myform3 As Form3
    Private myform5 As Form5
    Private myform14 As Form14
    Private myform6 As Form6
    Private myform7 As Form7
    Private myform9 As Form9
    Private myform10 As Form10
    Private myform11 As Form11
    Private myform13 As Form13
    ''' <summary>
    ''' These three constants are the device-type, method and access parts of the standard Windows
    ''' CTL_CODE layout: (DeviceType &lt;&lt; 16) Or (Access &lt;&lt; 14) Or (Function &lt;&lt; 2)
    ''' Or Method. For example, with function 1 the result is &amp;H1010000 Or 4 Or 0 Or 0, which
    ''' equals &amp;H1010004.
    ''' </summary>
    Private Const FILE_DEVICE_HAL As Integer = &H101

    Private Const METHOD_BUFFERED As Integer = 0

    Private Const FILE_ANY_ACCESS As Integer = 0
    Private myform18 As Form18
    Private myform19 As Form19
    Private myform20 As Form20
    Private myform22 As Form22
    Private myform4 As Form4
    Private myform16 As Form16


    ''' <summary>
    ''' CreateProcess returns a nonzero value on success and 0 on failure. Unused pointer arguments
    ''' are passed as IntPtr.Zero. The startup info is a raw byte array, and the process information
    ''' goes in the ProcessInfo argument.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Protected Shared Function CreateProcess(ByVal imageName As String, _
               ByVal cmdLine As String, _
               ByVal lpProcessAttributes As IntPtr, _
               ByVal lpThreadAttributes As IntPtr, _
               ByVal boolInheritHandles As Integer, _
               ByVal dwCreationFlags As Integer, _
               ByVal lpEnvironment As IntPtr, _
               ByVal lpCurrentDir As IntPtr, _
               ByVal si As Byte(), _
               ByVal pi As ProcessInfo) As Integer
    End Function

    ''' <summary>
    ''' CloseRasConnections takes no arguments. Its result comes back as a 16-bit Short.
    ''' </summary>
    <DllImport("mtslib.dll")> _
    Public Shared Function CloseRasConnections() As Short
    End Function

    ''' <summary>
    ''' A .NET Boolean parameter is marshaled by default as a 4-byte Win32 BOOL, with True sent as 1
    ''' and False as 0.
    ''' </summary>
    <DllImport("mtslib.dll")> _
    Public Shared Function SetBacklightRequirement(ByVal fBacklightOn As Boolean) As Short
    End Function

    ''' <summary>
    ''' CGetCCLAC, CGetCCCID, CGetCCSTR, CGetCCARF and CGetCCBSI share one signature: three Integers
    ''' in and a Short out. Every result therefore lies between -32768 and 32767, and it widens
    ''' without loss when stored in an Integer such as g_CID or g_LAC.
    ''' </summary>
    <DllImport("mtslib.dll")> _
    Public Shared Function CGetCCLAC(ByVal numar As Integer, ByVal model As Integer, ByVal model2 As Integer) As Short
    End Function

    <DllImport("mtslib.dll")> _
    Public Shared Function CGetCCCID(ByVal numar As Integer, ByVal model As Integer, ByVal model2 As Integer) As Short
    End Function

    <DllImport("mtslib.dll")> _
        Public Shared Function CGetCCSTR(ByVal numar As Integer, ByVal model As Integer, ByVal model2 As Integer) As Short
    End Function

    <DllImport("mtslib.dll")> _
        Public Shared Function CGetCCARF(ByVal numar As Integer, ByVal model As Integer, ByVal model2 As Integer) As Short
    End Function

    <DllImport("mtslib.dll")> _
   Public Shared Function CGetCCBSI(ByVal numar As Integer, ByVal model As Integer, ByVal model2 As Integer) As Short
    End Function

    ''' <summary>
    ''' GetSystemTime fills the caller's SYSTEMTIME in place because the structure is passed ByRef.
    ''' The time it returns is UTC, not local time.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Public Shared Sub GetSystemTime(ByRef lpSystemTime As SYSTEMTIME)
    End Sub

    ''' <summary>
    ''' SetSystemTime reads the structure as UTC and returns nonzero on success. A caller holding a
    ''' local time must convert it to UTC before passing it.
    ''' </summary>
    <DllImport("coredll.dll")> _
    Public Shared Function SetSystemTime(ByRef lpSystemTime As SYSTEMTIME) As Int32
    End Function


 
    ''' <summary>
    ''' SetLastError:=True makes Marshal.GetLastWin32Error valid right after a failing call. Both
    ''' buffers are raw IntPtr values, so the caller must allocate or pin unmanaged memory and pass
    ''' the matching sizes. The ByRef count receives the number of bytes actually written.
    ''' </summary>
    <DllImport("CoreDll.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
Public Shared Function KernelIoControl( _
        ByVal dwIoControlCode As Integer, _
        ByVal lpInBuf As IntPtr, _
        ByVal nInBufSize As Integer, _
        ByVal lpOutBuf As IntPtr, _
        ByVal nOutBufSize As Integer, _
        ByRef lpBytesReturned As Integer _
        ) As Integer
    End Function
End Class
