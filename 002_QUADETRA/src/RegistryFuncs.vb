Imports Microsoft.Win32

''' <summary>
''' Reads the keys and values under HKEY_LOCAL_MACHINE that ConfigForAcad looks up; a missing key
''' or value gives Nothing.
''' </summary>
Public Module RegistryFuncs

    Public Function GetKey(ByVal keyPath As String) As RegistryKey
        Return Registry.LocalMachine.OpenSubKey(keyPath)
    End Function

    Public Function GetSubKeys(ByVal keyPath As String) As String()
        Using myKey As RegistryKey = GetKey(keyPath)
            If myKey Is Nothing Then Return Nothing
            Return myKey.GetSubKeyNames()
        End Using
    End Function

    Public Function GetKeyValue(ByVal keyPath As String, ByVal valueName As String) As String
        Using myKey As RegistryKey = GetKey(keyPath)
            If myKey Is Nothing Then Return Nothing
            Return myKey.GetValue(valueName)
        End Using
    End Function

    ''' <summary>
    ''' Reads HKEY_LOCAL_MACHINE\SOFTWARE\subPath in the 32- or 64-bit registry view that bit names.
    ''' </summary>
    Public Function ReadSoftwareKeyValue(ByVal subPath As String, ByVal valueName As String, ByVal bit As Integer) As String
        Dim view As RegistryView = RegistryView.Registry32
        If bit = 64 Then view = RegistryView.Registry64
        Using myKey As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, view).OpenSubKey("SOFTWARE\\" & subPath)
            If myKey Is Nothing Then Return Nothing
            Return myKey.GetValue(valueName)
        End Using
    End Function
End Module
