' Reads, writes and deletes one named value under a subkey of a given registry root. Each method
' opens the subkey, acts on it and closes it in Finally. Exceptions are caught, not thrown. The
' optional ByRef err receives the exception only if it already held a non-Nothing value on entry,
' because each Catch checks IsNothing(err) before assigning.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic

Public Class GM_Registry
    ''' <summary>
    ''' Returns Nothing when the subkey or the value is missing, or when opening the key fails.
    ''' </summary>
    Public Shared Function GetValue(root As Microsoft.Win32.RegistryKey, ByVal keyName As String, ByVal valueName As String, Optional ByRef err As Exception = Nothing) As Object
        Dim tmpSubKey As RegistryKey
        Dim value As Object = Nothing

        tmpSubKey = Nothing

        Try
            tmpSubKey = root.OpenSubKey(keyName)
            If Not IsNothing(tmpSubKey) Then
                value = tmpSubKey.GetValue(valueName)
            End If

        Catch ex As Exception
            If Not IsNothing(err) Then
                err = ex
            End If

        Finally
            If Not IsNothing(tmpSubKey) Then
                tmpSubKey.Close()
            End If
        End Try

        GetValue = value
    End Function
    ''' <summary>
    ''' Opens the subkey for writing and creates it if it is missing, so a first write also builds
    ''' the key path. RegistryKey.SetValue picks the registry kind from the runtime type of
    ''' ValueSetting.
    ''' </summary>
    Public Shared Sub SetValue(root As Microsoft.Win32.RegistryKey, keyName As String, ValueName As String, ValueSetting As Object, Optional ByRef err As Exception = Nothing)
        Dim tmpSubKey As RegistryKey = Nothing

        Try
            tmpSubKey = root.OpenSubKey(keyName, True)
            If IsNothing(tmpSubKey) Then
                tmpSubKey = root.CreateSubKey(keyName)
            End If

            tmpSubKey.SetValue(ValueName, ValueSetting)
        Catch ex As Exception
            If Not IsNothing(err) Then
                err = ex
            End If
        Finally
            If Not IsNothing(tmpSubKey) Then
                tmpSubKey.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the subkey does not exist, because nothing is attempted.
    ''' RegistryKey.DeleteValue throws for a missing value name, and that path returns False.
    ''' </summary>
    Public Shared Function DeleteValue(root As Microsoft.Win32.RegistryKey, keyName As String, valueName As String, Optional ByRef err As Exception = Nothing) As Boolean
        Dim tmpSubKey As RegistryKey
        Dim ret As Boolean = True

        tmpSubKey = Nothing
        Try
            tmpSubKey = root.OpenSubKey(keyName, True)
            If Not IsNothing(tmpSubKey) Then
                tmpSubKey.DeleteValue(valueName)
            End If

        Catch ex As Exception
            If Not IsNothing(err) Then
                err = ex
            End If

            ret = False
        Finally
            If Not IsNothing(tmpSubKey) Then
                tmpSubKey.Close()
            End If
        End Try

        DeleteValue = ret
    End Function

End Class
