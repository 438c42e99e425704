' Stand-in for OpenNETCF.Win32.Registry and RegistryKey: hands on to Microsoft.Win32.Registry
' (under Mono kept in $HOME/.mono/registry).
Namespace OpenNETCF.Win32
    Public Class Registry
        Public Shared ReadOnly Property CurrentUser() As RegistryKey
            Get
                ' Keys are read and written in the host's HKEY_CURRENT_USER through
                ' Microsoft.Win32, not in the device registry that OpenNETCF.Win32 reaches.
                Return New RegistryKey(Microsoft.Win32.Registry.CurrentUser)
            End Get
        End Property
    End Class

    Public Class RegistryKey
        Private inner As Microsoft.Win32.RegistryKey

        Friend Sub New(ByVal key As Microsoft.Win32.RegistryKey)
            inner = key
        End Sub

        Public Function OpenSubKey(ByVal name As String, ByVal writable As Boolean) As RegistryKey
            Dim key As Microsoft.Win32.RegistryKey = inner.OpenSubKey(name, writable)
            If key Is Nothing Then Return Nothing
            Return New RegistryKey(key)
        End Function

        Public Function CreateSubKey(ByVal name As String) As RegistryKey
            Return New RegistryKey(inner.CreateSubKey(name))
        End Function

        Public Function GetValue(ByVal name As String, Optional ByVal defaultValue As Object = Nothing) As Object
            Return inner.GetValue(name, defaultValue)
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            inner.SetValue(name, value)
        End Sub

        Public Sub Close()
            inner.Close()
        End Sub
    End Class
End Namespace
