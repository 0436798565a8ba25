Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Security


''' <summary>
''' Shows the current licence status in read-only boxes. On load a clsCheckLicense is created, then
''' GetLicenseInfo copies the licensee name and city, the checked code, the code type and the
''' edition from the pLicense… values into the boxes and checkboxes. An invalid licence still ticks
''' the standard edition and puts the reason in the note box instead. Any exception while loading is
''' shown in a message box, and the form stays open with whatever was filled so far. The OK button
''' only closes the form.
''' </summary>
Public Class frmLizenz
    Private _IsDemoLicense As Boolean = False
    Private _cDemo As String = My.Resources.frmLizenzStrings.cDemo
    Private _cErrorXmlFile As String = My.Resources.frmLizenzStrings.cErrorXmlFile
    Private _Lizenz As clsCheckLicense
    Private _LicenseFileLoaded As String
    Private _LicenseFile As String
    Private _EmailAddress As String
    Private _ErrorMessage As String
    Private _OrderState As enOrderState
    Private _CloseForm As Boolean

    ''' <summary>
    ''' Caption for every error message box on this form.
    ''' </summary>
    Private Const _cApplication = "Serienmail_Excel"
    Private _cErrorHardwareInfo As String = My.Resources.frmLizenzStrings.cErrorHardwareInfo
    Private _cKeyAlreadyExists As String = My.Resources.frmLizenzStrings.cKeyAlreadyExists
    Private _cEmailAddress As String = My.Resources.frmLizenzStrings.cEmailAddress
    ''' <summary>
    ''' Unlike the e-mail label text, this caption is a fixed constant rather than a resource
    ''' string, so it reads the same in every language.
    ''' </summary>
    Private Const _cHardwareCode = "Hardwarecode"
    Private _cMessageNoEmailAddress As String = My.Resources.frmLizenzStrings.cMessageNoEmailAddress
    Private _cMessageOutlookAccessBlocked As String = My.Resources.frmLizenzStrings.cMessageOutlookAccessBlocked
    Private _cMessageNoDatabaseAccess As String = My.Resources.frmLizenzStrings.cMessageNoDatabaseAccess
    Private _cMessageAskForEmailAddress As String = My.Resources.frmLizenzStrings.cMessageAskForEmailAddress
    Private _cMessageEmailAddressNotRegistered As String = My.Resources.frmLizenzStrings.cMessageEmailAddressNotRegistered
    Private _cMessageEmailAddressRegistered As String = My.Resources.frmLizenzStrings.cMessageEmailAddressRegistered
    Private _cMessageEmailAddressChecked As String = My.Resources.frmLizenzStrings.cMessageEmailAddressChecked
    Private _cMessageCheckEMailAddress As String = My.Resources.frmLizenzStrings._cMessageCheckEMailAddress

    Private Enum enOrderState
        OK = 1
        NoEmailAddress = 2
        NoDatabaseAccess = 3
        EmailAddressAlreadyRegistered = 4
    End Enum

    Private _HardwareInfo As String
    Private _MacAddresses As List(Of String)
    Private _NewMail As Boolean
    Private _DefaultEmailAddress As String

    Public ReadOnly Property HardwareInfo As String
        Get
            Return _HardwareInfo
        End Get
    End Property

    Public ReadOnly Property MacAddresses As List(Of String)
        Get
            Return _MacAddresses
        End Get
    End Property

    Public ReadOnly Property NewMail As Boolean
        Get
            Return _NewMail
        End Get
    End Property

    Public Property DefaultEmailAddress As String
        Get
            Return _DefaultEmailAddress
        End Get
        Set(value As String)
            _DefaultEmailAddress = value
        End Set
    End Property

    Private Sub frmLizenz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The checker is created before the boxes are filled; if creating it throws,
            ' GetLicenseInfo is skipped and the form opens with empty boxes.
            _Lizenz = New clsCheckLicense
            GetLicenseInfo()

        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs)
        GetLicenseInfo()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On entering the read-only box the selection is cleared and the caret moved to the start, so
    ''' the name is not shown highlighted.
    ''' </summary>
    Private Sub tboLizenznehmer_Enter(sender As Object, e As EventArgs) Handles tboLizenznehmer.Enter
        With Me.tboLizenznehmer
            .SelectionLength = 0
            .SelectionStart = 0
        End With
    End Sub

    ''' <summary>
    ''' Always returns True, even when an exception was caught and reported, so the result cannot
    ''' tell a caller whether filling succeeded.
    ''' </summary>
    Private Function GetLicenseInfo() As Boolean
        Dim result As Boolean = True
        Dim MessageCheckInOutlook As String = My.Resources.frmLizenzStrings.MessageCheckInOutlook

        Try
            ' With no licensee name the demo notice is shown and the city box is left as it was,
            ' which is empty on a freshly created form.
            If Not String.IsNullOrEmpty(pLicenseeName) Then
                Me.tboLizenznehmer.Text = pLicenseeName
                tboOrt.Text = pLicenseeCity
            Else
                Me.tboLizenznehmer.Text = _cDemo
            End If

            ' Only a valid licence shows its checked code. For example, a valid Pro licence bound
            ' to an e-mail address shows that address under the e-mail label and ticks only the
            ' Pro box.
            If pLicenseState = enLicenseState.Valid Then
                Me.tboCode.Text = pCheckedItem

                If pIsLicenseBaseEmail Then
                    Me.lblCode.Text = _cEmailAddress
                Else
                    Me.lblCode.Text = _cHardwareCode
                End If

                If pEditionType = enEdition.Pro Then
                    Me.chkSerienmailPro.Checked = True
                Else
                    Me.chkSerienmail.Checked = True
                End If

            Else
                ' Every non-valid state falls back to the standard edition being ticked, with Pro
                ' explicitly cleared.
                Me.chkSerienmailPro.Checked = False
                Me.chkSerienmail.Checked = True

                ' A licence to be checked through Outlook gets a fixed resource message; every
                ' other state shows the error text that comes with the licence state.
                If (pLicenseState = enLicenseState.CheckedByOutlook) Then
                    tboNote.Text = MessageCheckInOutlook
                Else
                    tboNote.Text = pLicenseErrorMessage
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

End Class
