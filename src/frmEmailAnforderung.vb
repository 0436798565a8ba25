Imports System.IO

Public Class frmEmailAnforderung

#Region "Constants"
    ''' <summary>
    ''' Used as the caption of every information message box on this form; the error boxes use a
    ''' literal caption instead.
    ''' </summary>
    Private Const _cApplication As String = "SerienbriefPDF"
    ''' <summary>
    ''' Marker inside the licence subject templates that is replaced by the joined hardware codes in
    ''' GetSubjectHardwareCode.
    ''' </summary>
    Private Const _cPlaceholder As String = "%"
    Private Const _cEmailAddressSelvevik As String = "info@vendor.example"
    ''' <summary>
    ''' Separator of a comma and a space, used to join several hardware codes into one display and
    ''' subject string.
    ''' </summary>
    Private Const _cColon As String = ", "
    ''' <summary>
    ''' Searched for, case-sensitively, in the operating-system caption to detect a server edition.
    ''' </summary>
    Private Const _cServer As String = "Server"
    Private Const _cCaption As String = "Caption"

    ''' <summary>
    ''' Registry paths below which each subkey is one Office identity, chosen by GetSubKeyRootOffice
    ''' and GetSubKeyNameOffice from the Excel version.
    ''' </summary>
    Private Const _cSubKeyRootOffice14 As String = "Software\Microsoft\Office\14.0\Common\Identity\Identities"
    Private Const _cSubKeyRootOffice15 As String = "Software\Microsoft\Office\15.0\Common\Identity\Identities"
    Private Const _cSubKeyRootOffice16 As String = "Software\Microsoft\Office\16.0\Common\Identity\Identities"
    Private Const _cSubKeyNameOffice14 As String = "Office14"
    Private Const _cSubKeyNameOffice15 As String = "Office15"
    Private Const _cSubKeyNameOffice16 As String = "Office16"

    ''' <summary>
    ''' Registry keys whose UserId value names the identity subkey of the signed-in account;
    ''' CheckCurrentUserIdAsOfficeIdentity matches it against identity subkey names.
    ''' </summary>
    Private Const _cSubKeyNameAutoProvisioningOffice15 As String = "Software\Microsoft\Office\15.0\Common\AutoProvisioning"
    Private Const _cSubKeyNameAutoProvisioningOffice16 As String = "Software\Microsoft\Office\16.0\Common\AutoProvisioning"
    Private Const _cSubKeyNameUserId As String = "UserId"
    ''' <summary>
    ''' Product name passed as argument 1 to both subject templates, after the add-in version as
    ''' argument 0.
    ''' </summary>
    Private Const _cLicensedApplicationName As String = "SerienmailPro"
#End Region

#Region "Resources"
    ''' <summary>
    ''' Subject templates and notes are read from the resource class when the form is constructed,
    ''' so they follow the UI culture at that moment.
    ''' </summary>
    Private _SubjectLicense As String = My.Resources.frmEmailAnforderungStrings.SubjectLicense
    Private _SubjectLicenses As String = My.Resources.frmEmailAnforderungStrings.SubjectLicenses
    Private _SubjectLicensePrefixHardwareCode As String = My.Resources.frmEmailAnforderungStrings.SubjectLicensePrefixHardwareCode
    Private _SubjectLicensePrefixEmail As String = My.Resources.frmEmailAnforderungStrings.SubjectLicensePrefixEmail
    Private _cMessageAskForEmailAddress As String = My.Resources.frmEmailAnforderungStrings.cMessageAskForEmailAddress
    Private _cMessageNoEmailAddress As String = My.Resources.frmEmailAnforderungStrings.cMessageNoEmailAddress
    Private _cMessageEmailAddressOK As String = My.Resources.frmEmailAnforderungStrings.cMessageEmailAddressOK
    Private _cMessageNoDatabaseAccess As String = My.Resources.frmEmailAnforderungStrings.cMessageNoDatabaseAccess
    Dim cMessageTerminalserver As String = My.Resources.frmEmailAnforderungStrings.cMessageTerminalserver
#End Region

#Region "Declarations"
    Private _Subject As String

    ''' <summary>
    ''' Last address read from Outlook; a later check with Outlook not running leaves it unchanged.
    ''' </summary>
    Private _EmailAddressOutlook As String

    ''' <summary>
    ''' Hardware codes of the physical network adapters, loaded once in Load and needed by the
    ''' hardware-code subject.
    ''' </summary>
    Private _MacAddresses As List(Of String)

    Private _IsServerOperatingSystem As Boolean

    Private _EmailIdentities As List(Of clsIdentity)

    ''' <summary>
    ''' Set by every CheckEMailAddressAsync call and used by CreateEmail to choose Outlook or the
    ''' default mail program.
    ''' </summary>
    Private _IsOutlookLoaded As Boolean

    Private _EmailAddressOfficeAccount As String

    ''' <summary>
    ''' Decides whether the Office account option can be chosen; once set to True it is never reset.
    ''' </summary>
    Private _ExistsCurrentUserIdAsOfficeIdentity As Boolean
#End Region

    ''' <summary>
    ''' The order matters: the server flag and the hardware codes must exist before the Outlook
    ''' check, which reads the flag and may disable options, and the Office account check must run
    ''' before SetControlValues, which enables that option from its result.
    ''' </summary>
    Private Sub frmEmailAnforderung_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        _IsServerOperatingSystem = GetIsServerOperatingSystem()

        GetPhysicalMacAdresses()

        CheckEMailAddressAsync(False)

        CheckEmailAddressOfficeAccount()

        SetControlValues()

    End Sub

    ''' <summary>
    ''' The form closes only when the input check passes; a failure while creating the mail is
    ''' reported inside CreateEmail, so the form still closes afterwards.
    ''' </summary>
    Private Sub btnCreateEmail_Click(sender As Object, e As EventArgs) Handles btnCreateEmail.Click

        ' Eingaben prüfen:
        If CheckEingaben() Then
            ' EMail anfordern:
            CreateEmail()

            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Repeats the Outlook lookup on demand and, unlike the load-time call, tells the user when
    ''' Outlook is not running.
    ''' </summary>
    Private Sub btnGetEmailAddress_Click(sender As Object, e As EventArgs) Handles btnGetEmailAddress.Click

        CheckEMailAddressAsync(True)

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the button is cleared, so the handler acts only on the
    ''' checked state; the other radio buttons in the group box are cleared automatically.
    ''' </summary>
    Private Sub rdbEmailAddress_CheckedChanged(sender As Object, e As EventArgs) Handles rdbEmailAddressOutlook.CheckedChanged

        If rdbEmailAddressOutlook.Checked Then

            lblEmailAddress.Text = rdbEmailAddressOutlook.Text

            tboDefaultEMailAddress.Text = _EmailAddressOutlook

            ' Without an address no subject is built, and the old subject is cleared so it cannot
            ' be sent for another choice.
            If Not String.IsNullOrEmpty(_EmailAddressOutlook) Then
                tboBetreff.Text = GetSubjectEmailAddress()
            Else
                tboBetreff.Text = Nothing
            End If

        End If

    End Sub

    Private Sub rdbHardwarecode_CheckedChanged(sender As Object, e As EventArgs) Handles rdbHardwarecode.CheckedChanged

        If rdbHardwarecode.Checked Then

            lblEmailAddress.Text = rdbHardwarecode.Text

            ' The display and subject are only refreshed when the hardware codes were loaded;
            ' otherwise only the label changes.
            If _MacAddresses IsNot Nothing Then

                tboDefaultEMailAddress.Text = String.Join(_cColon, _MacAddresses)

                tboBetreff.Text = GetSubjectHardwareCode()

            End If

        End If

    End Sub

    Private Sub rdbEmailAddressOfficeAccount_CheckedChanged(sender As Object, e As EventArgs) Handles rdbEmailAddressOfficeAccount.CheckedChanged

        If rdbEmailAddressOfficeAccount.Checked Then

            lblEmailAddress.Text = rdbEmailAddressOfficeAccount.Text

            tboDefaultEMailAddress.Text = _EmailAddressOfficeAccount

            If Not String.IsNullOrEmpty(_EmailAddressOfficeAccount) Then
                tboBetreff.Text = GetSubjectEmailAddress()
            Else
                tboBetreff.Text = Nothing
            End If

        End If

    End Sub

    Private Sub SetControlValues()

        tboEMailAddressSelvevik.Text = _cEmailAddressSelvevik

        ' The Office account option stays disabled unless an account address was found during
        ' Load.
        rdbEmailAddressOfficeAccount.Enabled = _ExistsCurrentUserIdAsOfficeIdentity

    End Sub

    ''' <summary>
    ''' Only the Outlook choice is validated: it needs an address; the Office account and
    ''' hardware-code choices always pass.
    ''' </summary>
    Private Function CheckEingaben() As Boolean

        Dim result As Boolean = True
        Dim message As String = Nothing

        If rdbEmailAddressOutlook.Checked Then

            If Not String.IsNullOrEmpty(_EmailAddressOutlook) Then
                result = True
            Else
                message = My.Resources.frmEmailAnforderungStrings.cMessageNoRegisteredEmail
            End If

        Else
            result = True
        End If

        ' A non-empty message means a check failed, so the result becomes False and the user sees
        ' the reason.
        If Not String.IsNullOrEmpty(message) Then
            result = False
            MessageBox.Show(message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        Return result

    End Function

    Private Sub CreateEmail()

        ' The subject is taken from the read-only text box, so the mail carries exactly the
        ' subject the user was shown.
        Dim subject As String = tboBetreff.Text

        If _IsOutlookLoaded Then
            CreateEmailInOutlook(subject)
        Else
            CreateEmailInMailClient(subject)
        End If

    End Sub

    ''' <summary>
    ''' Errors from building the Outlook mail are shown to the user and are not passed on, so the
    ''' caller continues normally.
    ''' </summary>
    Private Sub CreateEmailInOutlook(subject As String)

        Dim clsOutlook As clsOutlook = New clsOutlook()

        Try

            clsOutlook.Email = _cEmailAddressSelvevik

            clsOutlook.Subject = subject

            clsOutlook.CreateNewMail(True)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Serienmail_Excel", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub CreateEmailInMailClient(subject As String)

        Dim clsEmailClient As clsEmailClient = New clsEmailClient()

        Try

            clsEmailClient.EmailAddress = _cEmailAddressSelvevik

            clsEmailClient.Subject = subject

            clsEmailClient.CreateEmail()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Serienmail_Excel", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The local variable shadows the field of the same name; Load copies the returned value into
    ''' the field. Example: a caption containing "Server" gives True, one without it gives False.
    ''' </summary>
    Private Function GetIsServerOperatingSystem() As Boolean

        Dim _IsServerOperatingSystem As Boolean

        If clsFunctions.GetInfoOperatingSystem(_cCaption).IndexOf(_cServer) >= 0 Then
            _IsServerOperatingSystem = True
        End If

        Return _IsServerOperatingSystem

    End Function

    ''' <summary>
    ''' Chooses the registry location from the Excel version and collects the identities found there
    ''' into _EmailIdentities.
    ''' </summary>
    Private Function GetEmailIdentities() As Boolean

        Dim result As Boolean

        Dim versionWord As String = clsFunctions.GetVersionOfExcel()

        Dim subKeyRoot As String = GetSubKeyRootOffice(versionWord)

        Dim subKeyName As String = GetSubKeyNameOffice(versionWord)

        GetIdentitiesFromRegistry(subKeyRoot, subKeyName)

        Return result

    End Function

    ''' <summary>
    ''' "15.0" selects the Office 15 path; "16.0" and every other value, including an empty one,
    ''' fall back to the Office 16 path.
    ''' </summary>
    Private Function GetSubKeyRootOffice(WordVersion As String) As String

        Dim subKeyRootOffice As String = Nothing

        Select Case WordVersion

            Case "15.0"
                subKeyRootOffice = _cSubKeyRootOffice15
            Case "16.0"
                subKeyRootOffice = _cSubKeyRootOffice16
            Case Else
                subKeyRootOffice = _cSubKeyRootOffice16

        End Select

        Return subKeyRootOffice

    End Function

    Private Function GetSubKeyNameOffice(WordVersion As String) As String

        Dim subKeyNameOffice As String = Nothing

        Select Case WordVersion

            Case "15.0"
                subKeyNameOffice = _cSubKeyNameOffice15
            Case "16.0"
                subKeyNameOffice = _cSubKeyNameOffice16
            Case Else
                subKeyNameOffice = _cSubKeyNameOffice16

        End Select

        Return subKeyNameOffice

    End Function

    ''' <summary>
    ''' Same mapping as GetSubKeyRootOffice: only "15.0" selects the Office 15 key, anything else
    ''' the Office 16 key.
    ''' </summary>
    Private Function GetSubKeyNameAutoProvisioning(WordVersion As String) As String

        Dim subKeyNameOffice As String = Nothing

        Select Case WordVersion

            Case "15.0"
                subKeyNameOffice = _cSubKeyNameAutoProvisioningOffice15
            Case "16.0"
                subKeyNameOffice = _cSubKeyNameAutoProvisioningOffice16
            Case Else
                subKeyNameOffice = _cSubKeyNameAutoProvisioningOffice16

        End Select

        Return subKeyNameOffice

    End Function

    Private Function GetDistinctEmailadresses() As List(Of String)

        ' Needs _EmailIdentities to be filled first; Distinct compares addresses case-sensitively,
        ' so "A@x" and "a@x" both remain.
        Return _EmailIdentities.Select(Function(s) s.EmailAddress).Distinct.ToList()

    End Function

    ''' <summary>
    ''' Adds the directory address of the current Windows user as an identity of type "ADUser"; any
    ''' failure in the directory lookup is ignored and leaves the list unchanged.
    ''' </summary>
    Private Sub GetAdInformation()

        Try
            Dim userPrincipal As System.DirectoryServices.AccountManagement.UserPrincipal = System.DirectoryServices.AccountManagement.UserPrincipal.Current
            Dim context As System.DirectoryServices.AccountManagement.PrincipalContext = userPrincipal.Context

            If Not String.IsNullOrEmpty(userPrincipal.EmailAddress) Then

                ' The list is created lazily, so the registry and directory sources can add to it
                ' in either order.
                If _EmailIdentities Is Nothing Then _EmailIdentities = New List(Of clsIdentity)

                Dim ident As New clsIdentity With {.EmailAddress = userPrincipal.EmailAddress,
                    .IdentityType = "ADUser",
                    .IsSignInName = False,
                    .SubKey = Nothing
}
                _EmailIdentities.Add(ident)

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads one identity per subkey: the address comes from EmailAddress if present, otherwise
    ''' from SigninName, which also marks it as a sign-in name.
    ''' </summary>
    Private Sub GetIdentitiesFromRegistry(SubkeyRoot As String, SubKeyName As String)

        Dim clsRegistry As New clsRegistry()

        clsRegistry.SubKey = SubkeyRoot

        Dim registryKeys As String() = clsRegistry.GetRegistryKeys()

        If registryKeys IsNot Nothing Then

            Dim array() As String
            Dim value As String
            Dim subKey As String

            If registryKeys.Length > 0 Then

                If _EmailIdentities Is Nothing Then _EmailIdentities = New List(Of clsIdentity)

                For Each keyName As String In registryKeys

                    Dim identity As New clsIdentity

                    identity.IdentityType = GetIdentityType(keyName)

                    ' Path.Combine joins root and key with a backslash, which is the separator
                    ' registry paths use.
                    subKey = Path.Combine(SubkeyRoot, keyName)

                    array = clsRegistry.GetRegistryValues(subKey)

                    If array.Length > 0 Then

                        If array.Contains("EmailAddress") Then
                            value = clsRegistry.GetRegistryValue(subKey, "EmailAddress")

                            identity.EmailAddress = value

                        ElseIf array.Contains("SigninName") Then
                            value = clsRegistry.GetRegistryValue(subKey, "SigninName")

                            identity.EmailAddress = value
                            identity.IsSignInName = True

                        End If

                    End If

                    ' Only the bare key name is stored, because CheckCurrentUserIdAsOfficeIdentity
                    ' compares it with the UserId value.
                    identity.SubKey = keyName

                    ' Identities of type "AD", compared case-insensitively, are left out; all
                    ' others are added, even ones without any address value.
                    If String.Compare(identity.IdentityType, "AD", True) <> 0 Then _EmailIdentities.Add(identity)

                Next

            End If

        End If

        clsRegistry = Nothing

    End Sub

    ''' <summary>
    ''' Returns the text after the last underscore. Example: "1234_OrgId" gives "OrgId"; "abc" or
    ''' "_Foo", where the underscore is at position 0, gives Nothing; "abc_" gives an empty string.
    ''' </summary>
    Private Function GetIdentityType(Identity As String) As String

        Dim result As String = Nothing

        Dim index As Integer = Identity.LastIndexOf("_")

        If index > 0 Then
            result = Identity.Substring(index + 1)
        End If

        Return result

    End Function

    ''' <summary>
    ''' Returns the UserId value stored under the given AutoProvisioning key of the current Excel
    ''' version.
    ''' </summary>
    Private Function GetUserIdAutoProvisioning(SubKeyNameAutoProvisioning As String, SubKeyNameUserId As String) As String

        Dim registry As New clsRegistry With {
            .SubKey = SubKeyNameAutoProvisioning
        }

        Dim userId As String = registry.GetRegistryValue(SubKeyNameAutoProvisioning, SubKeyNameUserId)

        Return userId

    End Function

    ''' <summary>
    ''' Needs _EmailIdentities to be filled first; the identity whose subkey name equals the UserId
    ''' exactly supplies the Office account address.
    ''' </summary>
    Private Sub CheckCurrentUserIdAsOfficeIdentity()
        If _EmailIdentities IsNot Nothing Then

            Dim userId As String

            Dim versionWord As String = clsFunctions.GetVersionOfExcel()

            Dim subKeyAutoProvisioning As String = GetSubKeyNameAutoProvisioning(versionWord)

            userId = GetUserIdAutoProvisioning(subKeyAutoProvisioning, _cSubKeyNameUserId)

            If Not String.IsNullOrEmpty(userId) Then

                Dim identity As clsIdentity = _EmailIdentities.Where(Function(id) id.SubKey = userId).FirstOrDefault
                If identity IsNot Nothing Then
                    _ExistsCurrentUserIdAsOfficeIdentity = True
                    _EmailAddressOfficeAccount = identity.EmailAddress
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Overwrites any address found before and enables the Office account option only when an
    ''' address comes back.
    ''' </summary>
    Private Sub CheckEmailAddressOfficeAccount()

        Dim clsOfficeIdentity As clsOfficeIdentity = New clsOfficeIdentity()

        _EmailAddressOfficeAccount = clsOfficeIdentity.GetEmailAddressFromOfficeAccount()

        If Not String.IsNullOrEmpty(_EmailAddressOfficeAccount) Then _ExistsCurrentUserIdAsOfficeIdentity = True

    End Sub

    Private Sub GetPhysicalMacAdresses()

        _MacAddresses = clsFunctions.GetPhysicalMacAddresses()

    End Sub

    Private Function GetSubject(EmailAddress As String) As String

        Dim result As String = Nothing

        If rdbHardwarecode.Checked Then
            result = GetSubjectHardwareCode()
        Else
            result = GetSubjectEmailAddress()
        End If

        Return result

    End Function

    ''' <summary>
    ''' Uses the Outlook or Office account address according to the checked option; with hardware
    ''' code checked, or with no address, it returns Nothing.
    ''' </summary>
    Private Function GetSubjectEmailAddress() As String

        Dim result As String = Nothing

        Dim emailAddress As String = Nothing

        If rdbEmailAddressOutlook.Checked Then
            emailAddress = _EmailAddressOutlook
        ElseIf rdbEmailAddressOfficeAccount.Checked Then
            emailAddress = _EmailAddressOfficeAccount
        End If

        If Not String.IsNullOrEmpty(emailAddress) Then

            ' The template receives the add-in version as argument 0, the product name as 1 and
            ' the address as 2.
            result = String.Format(
                _SubjectLicensePrefixEmail,
                My.Application.Info.Version.ToString(),
                _cLicensedApplicationName,
                emailAddress)
        End If

        Return result

    End Function

    ''' <summary>
    ''' The current row must be bound to a clsIdentity; with no rows or no current row the result is
    ''' Nothing.
    ''' </summary>
    Private Function GetSelectedEmailAddress(ByRef dgv As DataGridView) As String

        Dim result As String = Nothing


        With dgv

            If .Rows.Count > 0 AndAlso .CurrentRow IsNot Nothing Then
                Dim identity As clsIdentity = .CurrentRow.DataBoundItem
                result = identity.EmailAddress
            End If

        End With

        Return result

    End Function

    ''' <summary>
    ''' Needs _MacAddresses to be loaded; one code uses the singular template and any other count
    ''' the plural one. Example: codes "A" and "B" become "A, B" in place of the placeholder of the
    ''' plural template, after the common prefix and one space.
    ''' </summary>
    Private Function GetSubjectHardwareCode() As String

        Dim result As String = Nothing

        Dim macAddresses As String = GetMacAddresses()

        If _MacAddresses.Count = 1 Then

            result = String.Format(_SubjectLicensePrefixHardwareCode,
                                   My.Application.Info.Version.ToString(),
                                   _cLicensedApplicationName) & Space(1) & _SubjectLicense.Replace(_cPlaceholder, macAddresses)
        Else

            result = String.Format(_SubjectLicensePrefixHardwareCode,
                                   My.Application.Info.Version.ToString(),
                                   _cLicensedApplicationName) & Space(1) & _SubjectLicenses.Replace(_cPlaceholder, macAddresses)

        End If

        Return result

    End Function

    Private Function GetMacAddresses() As String

        Dim result As String = Nothing

        ' Joins the codes with a comma and a space; an empty list gives Nothing, not an empty
        ' string.
        For i As Integer = 0 To _MacAddresses.Count - 1
            If i > 0 Then result &= _cColon
            result &= _MacAddresses(i)
        Next

        Return result

    End Function

    ''' <summary>
    ''' Asks Outlook whether it is running and for its address, then sets the note text and which
    ''' options can be chosen; a message about Outlook not running is shown only on request.
    ''' </summary>
    Private Sub CheckEMailAddressAsync(Optional WithErrorMessage As Boolean = False)

        Dim outlookMessage As String = My.Resources.frmEmailAnforderungStrings.cMessageOutlook

        Dim clsOutlook As New clsOutlookBestellung()

        _IsOutlookLoaded = clsOutlook.IsOutlookLoaded()

        If _IsOutlookLoaded Then
            ' Gibt es eine EmailAdresse?
            _EmailAddressOutlook = clsOutlook.GetEmailAddress()
        Else
            If WithErrorMessage Then MessageBox.Show(outlookMessage, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

        clsOutlook = Nothing

        ' With an Outlook address, the licence database is checked; on success Outlook becomes the
        ' checked option, otherwise the option is disabled and, on a server system, hardware code
        ' is disabled too.
        If Not String.IsNullOrEmpty(_EmailAddressOutlook) Then

            ' Zugriff auf die Datenbank möglich?
            Dim isAccessOK As Boolean = CheckLicenseDatabaseAccessAsync()
            tboDefaultEMailAddress.Text = _EmailAddressOutlook

            If isAccessOK Then
                tboHinweise.Text = _cMessageEmailAddressOK
                rdbEmailAddressOutlook.Enabled = True
                rdbEmailAddressOutlook.Checked = True

                ' Setting Checked to True raises no event when the option is already checked, so
                ' the subject is also built here.
                tboBetreff.Text = GetSubjectEmailAddress()
            Else
                tboHinweise.Text = _cMessageNoDatabaseAccess
                rdbEmailAddressOutlook.Enabled = False
                rdbEmailAddressOutlook.Checked = False

                If _IsServerOperatingSystem Then
                    tboHinweise.Text &= Environment.NewLine & cMessageTerminalserver
                    rdbHardwarecode.Enabled = False
                End If
            End If

        Else

            ' Without an address the note depends on the cause: Outlook not running, a server
            ' system where hardware code is disabled, or an Outlook without an address, where
            ' hardware code stays available.
            If Not _IsOutlookLoaded Then
                tboHinweise.Text = _cMessageAskForEmailAddress
            Else
                If _IsServerOperatingSystem Then
                    tboHinweise.Text = cMessageTerminalserver
                    rdbHardwarecode.Enabled = False
                Else
                    tboHinweise.Text = _cMessageNoEmailAddress
                    rdbHardwarecode.Enabled = True
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the check for the Outlook address reports no access error; an
    ''' exception is shown and counts as no access.
    ''' </summary>
    Private Function CheckLicenseDatabaseAccessAsync() As Boolean

        Dim result As Boolean
        Try
            Dim clsCheckLicense As New clsCheckLicense()

            clsCheckLicense.EmailAddress = _EmailAddressOutlook

            If Not clsCheckLicense.IsAccessError Then result = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Serienmail_Excel", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result

    End Function

End Class
