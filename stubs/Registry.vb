' Stand-in for OpenNETCF.Win32's registry classes: hands on to Microsoft.Win32.Registry,
' which Mono keeps for this user.
Namespace OpenNETCF.Win32

    Public NotInheritable Class Registry

        Public Shared ReadOnly CurrentUser As New RegistryKey(Microsoft.Win32.Registry.CurrentUser)

    End Class

    Public Class RegistryKey

        Private ReadOnly key As Microsoft.Win32.RegistryKey

        Friend Sub New(ByVal key As Microsoft.Win32.RegistryKey)
            Me.key = key
        End Sub

        Private Shared Function Wrap(ByVal key As Microsoft.Win32.RegistryKey) As RegistryKey
            If key Is Nothing Then Return Nothing
            Return New RegistryKey(key)
        End Function

        Public Function OpenSubKey(ByVal name As String, ByVal writable As Boolean) As RegistryKey
            Return Wrap(key.OpenSubKey(name, writable))
        End Function

        Public Function CreateSubKey(ByVal name As String) As RegistryKey
            Return Wrap(key.CreateSubKey(name))
        End Function

        Public Function GetValue(ByVal name As String) As Object
            Return key.GetValue(name)
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            key.SetValue(name, value)
        End Sub

    End Class

End Namespace
