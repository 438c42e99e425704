' Plays a sound file through the Windows CE PlaySoundW call with no module handle and flags of
' zero, which plays it synchronously; the result is ignored.
Imports System
Imports System.Runtime.InteropServices
Namespace InTheHand
    Public Class Sound
        Private Declare Function PlaySoundW Lib "coredll.dll" ( _
            ByVal lpszName As String, _
            ByVal hModule As Integer, _
            ByVal dwFlags As Integer) As Integer

        Public Shared Sub Play(ByVal FileName As String)
            Dim Result As Integer
            Result = PlaySoundW(FileName, 0, 0)
        End Sub
    End Class
End Namespace
