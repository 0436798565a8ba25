Option Strict On
Imports Microsoft.Win32
''' <summary>
''' Reads and writes values under HKEY_CURRENT_USER. GetRegistryValue and GetRegistryValues take the
''' subkey path as an argument. GetRegistryKeys, DeleteRegistryValue and CreateRegistryKey use the
''' SubKey property instead, which must be set first.
''' </summary>
Public Class clsRegistry

    Public Property SubKey As String

#Region "Lesen"

    ''' <summary>
    ''' Returns the named value as text. When the subkey or value is missing or reading fails, it
    ''' returns an empty string, and exceptions are swallowed.
    ''' </summary>
    Public Function GetRegistryValue(ByVal SubKeyName As String, ByVal key As String) As String
        Dim regKey As RegistryKey
        Dim Value As String = String.Empty
        Try
            regKey = Registry.CurrentUser.OpenSubKey(name:=SubKeyName)
            If regKey IsNot Nothing Then
                Value = regKey.GetValue(key)?.ToString()
                If Value Is Nothing Then
                    Value = String.Empty
                End If
            Else
                Value = String.Empty
            End If
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception

        End Try
        Return Value
    End Function

    ''' <summary>
    ''' Returns the value names under the subkey, or Nothing when the subkey does not exist or
    ''' cannot be read.
    ''' </summary>
    Public Function GetRegistryValues(ByVal SubKeyName As String) As String()
        Dim regKey As RegistryKey
        Dim Values() As String = Nothing
        Try
            regKey = Registry.CurrentUser.OpenSubKey(name:=SubKeyName)
            If regKey IsNot Nothing Then
                Values = regKey.GetValueNames()
            End If
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception

        End Try
        Return Values
    End Function

    ''' <summary>
    ''' Lists the subkey names below SubKey, or returns Nothing when SubKey cannot be opened.
    ''' </summary>
    Public Function GetRegistryKeys() As String()
        Dim regKey As RegistryKey
        Dim Keys() As String = Nothing
        Try
            regKey = Registry.CurrentUser.OpenSubKey(name:=_SubKey)
            If regKey IsNot Nothing Then
                Keys = regKey.GetSubKeyNames()
            End If
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception

        End Try
        Return Keys
    End Function

#End Region

#Region "Löschen"

    ''' <summary>
    ''' Deletes a value from SubKey, opened for writing. It returns True in every case, and a
    ''' missing subkey leaves the registry unchanged.
    ''' </summary>
    Public Function DeleteRegistryValue(ByVal key As String) As Boolean
        'dlt = delete
        Dim Result As Boolean = True
        Try
            Dim dltKey As RegistryKey = Registry.CurrentUser.OpenSubKey(_SubKey, True)

            If Not dltKey Is Nothing Then
                dltKey.DeleteValue(key, False)
                dltKey.Close()
            End If
        Catch ex As Exception

        End Try
        Return Result
    End Function

#End Region

#Region "Anlegen"

    ''' <summary>
    ''' Writes keyName as a string value, not a subkey, into SubKey, which must already exist
    ''' because OpenSubKey does not create it. Every failure is rethrown as a new exception without
    ''' the original message; UnauthorizedAccessException and all other errors become a plain
    ''' Exception.
    ''' </summary>
    Public Function CreateRegistryKey(ByVal keyName As String, _
                                      ByVal keyValue As String) As Boolean

        Dim regkey As RegistryKey = Nothing
        Dim success As Boolean = False

        Try
            regkey = Registry.CurrentUser.OpenSubKey(_SubKey, True)
            'Catch SecurityException when writing to the registry
            regkey.SetValue(keyName, keyValue)
            success = True
        Catch ex As System.Security.SecurityException
            'Catch UnauthorizedAccessException when writing to the registry
            Throw New System.Security.SecurityException
        Catch ex As System.ArgumentException
            Throw New System.ArgumentException
        Catch ex As System.ObjectDisposedException
            Throw New System.ObjectDisposedException(regkey.ToString())
        Catch ex As UnauthorizedAccessException
            Throw New Exception
        Catch ex As Exception
            Throw New Exception
        Finally
            If regkey IsNot Nothing Then regkey.Close()
        End Try

        Return success

    End Function

#End Region

End Class
