Imports Microsoft.Win32

''' <summary>
''' Registry access for the licence check. Keys are numbered as the Win32 root keys:
''' 0 HKEY_CLASSES_ROOT, 1 HKEY_CURRENT_USER, 2 HKEY_LOCAL_MACHINE, 3 HKEY_USERS,
''' 5 HKEY_CURRENT_CONFIG. Each call returns Nothing (or False) where the key can't be had.
''' </summary>
Module ModRegistry

    Public Function GetKey(ByVal n As Integer) As RegistryKey
        Select Case n
            Case 0 : Return Registry.ClassesRoot
            Case 1 : Return Registry.CurrentUser
            Case 2 : Return Registry.LocalMachine
            Case 3 : Return Registry.Users
            Case 5 : Return Registry.CurrentConfig
        End Select
        Return Nothing
    End Function

    ''' <summary>Opens the sub key at path for writing, or gives Nothing when it is not there.</summary>
    Public Function OpenSKey(ByVal key As RegistryKey, ByVal path As String) As RegistryKey
        Try
            Return key.OpenSubKey(path, True)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>Opens the sub key name, creating it when it is not there.</summary>
    Public Function CreateSKey(ByVal key As RegistryKey, ByVal name As String) As RegistryKey
        Try
            Return key.CreateSubKey(name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function GetRegistry(ByVal key As RegistryKey, ByVal name As String) As Object
        Try
            Return key.GetValue(name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function SetRegistry(ByVal key As RegistryKey, ByVal name As String, ByVal value As Object) As Boolean
        Try
            key.SetValue(name, value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
