Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Public Class clsOfficeIdentity
    ''' <summary>
    ''' The same registry values exist under separate paths for Office 15.0 and 16.0. The selectors
    ''' below fall back to the 16.0 paths for any other version.
    ''' </summary>
    Private Const _cSubKeyNameAutoProvisioningOffice15 As String = "Software\Microsoft\Office\15.0\Common\AutoProvisioning"
    Private Const _cSubKeyNameAutoProvisioningOffice16 As String = "Software\Microsoft\Office\16.0\Common\AutoProvisioning"
    Private Const _cSubKeyNameUserId As String = "UserId"
    Private Const _cKeyNameEmailAddress As String = "EmailAddress"
    Private Const _cSubKeyNAmeIdentityOffice15 As String = "SOFTWARE\Microsoft\Office\15.0\Common\Identity\Identities\"
    Private Const _cSubKeyNAmeIdentityOffice16 As String = "SOFTWARE\Microsoft\Office\16.0\Common\Identity\Identities\"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Works in two registry reads. It first reads UserId from the AutoProvisioning key for the
    ''' running version, then reads EmailAddress from the Identities subkey named after that id. It
    ''' returns Nothing when no user id is found, and otherwise whatever the second read returns.
    ''' </summary>
    Public Function GetEmailAddressFromOfficeAccount() As String
        Dim EmailAddress As String = Nothing
        Dim UserId As String
        Dim WordVersion As String = clsFunctions.GetVersionOfExcel
        Dim SubKeyNameAutoProvisioning = GetSubKeyNameAutoProvisioning(WordVersion)
        UserId = GetUserIdAutoProvisioning(SubKeyNameAutoProvisioning, _cSubKeyNameUserId)

        If Not String.IsNullOrEmpty(UserId) Then
            Dim SubKeyNameIdentity = GetSubKeyNameIdentity(WordVersion)
            ' The identity path ends in a backslash, so for version "16.0" and user id "abc" the
            ' key read is "SOFTWARE\Microsoft\Office\16.0\Common\Identity\Identities\abc".
            EmailAddress = GetEmailAddressFromCurrentUSerId(SubKeyNameIdentity & UserId, _cKeyNameEmailAddress)
        End If

        Return EmailAddress

    End Function

    ''' <summary>
    ''' Reads the value named by SubKeyNameUserId under the AutoProvisioning key. The key path is
    ''' also passed directly to GetRegistryValue.
    ''' </summary>
    Private Function GetUserIdAutoProvisioning(SubKeyNameAutoProvisioning As String, SubKeyNameUserId As String) As String
        Dim oRegistry As New clsRegistry With {
            .SubKey = SubKeyNameAutoProvisioning
        }
        Return oRegistry.GetRegistryValue(SubKeyNameAutoProvisioning, SubKeyNameUserId)
    End Function

    ''' <summary>
    ''' Maps "15.0" to the Office 15 path and every other value, such as "16.0", "17.0" or Nothing,
    ''' to the Office 16 path, so the result is never Nothing.
    ''' </summary>
    Private Function GetSubKeyNameAutoProvisioning(WordVersion As String) As String
        GetSubKeyNameAutoProvisioning = Nothing
        Select Case WordVersion
            Case "15.0"
                GetSubKeyNameAutoProvisioning = _cSubKeyNameAutoProvisioningOffice15
            Case "16.0"
                GetSubKeyNameAutoProvisioning = _cSubKeyNameAutoProvisioningOffice16
            Case Else
                GetSubKeyNameAutoProvisioning = _cSubKeyNameAutoProvisioningOffice16
        End Select
    End Function

    ''' <summary>
    ''' Uses the same version mapping as the AutoProvisioning selector, so the user id and its
    ''' identity key are read from the same Office version.
    ''' </summary>
    Private Function GetSubKeyNameIdentity(WordVersion As String) As String
        GetSubKeyNameIdentity = Nothing
        Select Case WordVersion
            Case "15.0"
                GetSubKeyNameIdentity = _cSubKeyNAmeIdentityOffice15
            Case "16.0"
                GetSubKeyNameIdentity = _cSubKeyNAmeIdentityOffice16
            Case Else
                GetSubKeyNameIdentity = _cSubKeyNAmeIdentityOffice16
        End Select
    End Function

    ''' <summary>
    ''' SubKeyNameUserId is the full identity key path including the user id, and KeyName is the
    ''' value read beneath it.
    ''' </summary>
    Private Function GetEmailAddressFromCurrentUSerId(SubKeyNameUserId As String, KeyName As String) As String
        Dim oRegistry As New clsRegistry
        GetEmailAddressFromCurrentUSerId = oRegistry.GetRegistryValue(SubKeyNameUserId, KeyName)
    End Function

End Class
