' Stand-in for InTheHand.Win32's registry classes: each call is handed on to Microsoft.Win32's
' registry, which Mono keeps in files.
Namespace InTheHand.Win32
    ''' <summary>
    ''' Only DWord is defined here, where InTheHand's RegistryValueKind also has the other value
    ''' kinds such as String and Binary.
    ''' </summary>
    Public Enum RegistryValueKind
        DWord = Global.Microsoft.Win32.RegistryValueKind.DWord
    End Enum

    Public NotInheritable Class Registry
        Public Shared ReadOnly LocalMachine As New RegistryKey(Global.Microsoft.Win32.Registry.LocalMachine)
    End Class

    Public Class RegistryKey
        Private ReadOnly key As Global.Microsoft.Win32.RegistryKey

        Friend Sub New(key As Global.Microsoft.Win32.RegistryKey)
            Me.key = key
        End Sub

        Public Function OpenSubKey(name As String, writable As Boolean) As RegistryKey
            Dim subKey = key.OpenSubKey(name, writable)
            Return If(subKey Is Nothing, Nothing, New RegistryKey(subKey))
        End Function

        Public Function CreateSubKey(name As String) As RegistryKey
            Return New RegistryKey(key.CreateSubKey(name))
        End Function

        Public Sub SetValue(name As String, value As Object, kind As RegistryValueKind)
            key.SetValue(name, value, CType(kind, Global.Microsoft.Win32.RegistryValueKind))
        End Sub

        Public Sub Close()
            key.Close()
        End Sub
    End Class
End Namespace
