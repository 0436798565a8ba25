' Decides whether the product is licensed for the current machine or user, using one of three
' sources: an XML file of hardware codes matched against the machine's MAC addresses, a serialized
' XML file of codes matched against the Windows user SID, or user settings holding an email
' address with encrypted check dates. CheckLicense is the entry point and tries the hardware file
' first, then the SID file, then the settings. It leaves its results in fields that the properties
' expose, such as LicenseState, LicenseError, LicenseInfo and CheckedItem. Each stored code is
' checked by computing the expected code again, either by XOR-scrambling the hex hardware id or by
' AES-CBC encryption with a PBKDF2-derived key, and comparing the two without regard to case. The
' loaders fill shared fields (_Licensee, _City, _Edition, _LicenseVersion, the code lists) that
' the validators read later, so a loader must run before its validator.
Option Explicit On
Imports System.Xml
Imports System
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Office
Imports System.DirectoryServices.AccountManagement
Imports System.Xml.Serialization

Public Class clsCheckLicense

#Region "Variables"
    ''' <summary>
    ''' Padding digit that EncodeHex puts before any byte below 16, so every byte becomes exactly
    ''' two characters.
    ''' </summary>
    Private Const _cZero = "0"
    Private Const _cUnderScore = "_"
    Private ReadOnly _cErrorFileMissing As String
    Private Const _cSubKeyRootOffice15 As String = "Software\Microsoft\Office\15.0\Common\Identity\Identities"
    Private Const _cSubKeyRootOffice16 As String = "Software\Microsoft\Office\16.0\Common\Identity\Identities"
    ''' <summary>
    ''' This is text, unlike the Integer pro value below; when assigned to the Integer _EditionType
    ''' it becomes 0, the same value GetEditionType returns for any edition that is not pro.
    ''' </summary>
    Private Const _cEditionTypeStandard As String = "0"
    Private Const _cEditionTypePro As Integer = 1
    ''' <summary>
    ''' GetEditionType compares the edition text with this without regard to case, so "p" and "P"
    ''' both give the pro type.
    ''' </summary>
    Private Const _cProEdition As String = "P"
    Private _cLicenseNotValid As String
    Private _cLicenseExpired As String
    Private _cLicenseErrorVersion As String
    Private ReadOnly _ErrorMessageMissingLicenseInformation As String
    Private ReadOnly _ErrorMessageWrongVersion As String
    Private ReadOnly _ErrorMessageLicenseVersionNotNumeric As String
    Private _LicenseFileHardware As String
    Private _LicenseFileSid As String
    Private _LicenseFileEmail As String
    ''' <summary>
    ''' Hardware id of this machine as set by GetHardwareInfo; GetLicenseCode prefers the file entry
    ''' whose id equals it and stays Nothing until GetHardwareInfo has run.
    ''' </summary>
    Private _Info As String = Nothing
    ''' <summary>
    ''' Id/code pairs read from the hardware license file; GetLicenseInformation rebuilds the list
    ''' on every call, and SaveLicenseInformation2 writes it back.
    ''' </summary>
    Private _HwCodes As List(Of clsHwCode)
    ''' <summary>
    ''' MAC addresses of this machine; filled only once, on the first successful load of the
    ''' hardware file, and reused by later calls on the same instance.
    ''' </summary>
    Private _CurrentHardwareCodes As List(Of String)
    ''' <summary>
    ''' Entries deserialized from the email license file; CheckLicenseEmail searches them by
    ''' address.
    ''' </summary>
    Private _LicenseCodesEmail As List(Of LizenzcodeEmail) = Nothing
    ''' <summary>
    ''' Entries deserialized from the SID license file; CheckLicenseSid iterates over it, so it must
    ''' be loaded before that method is called.
    ''' </summary>
    Private _LicenseCodesSid As List(Of LizenzcodeSid) = Nothing
    ''' <summary>
    ''' Candidate addresses of the current user; IsLicenseEmailValid resets it and adds at most one
    ''' address, while the AD and registry collectors append to it.
    ''' </summary>
    Private _EmailIdentities As List(Of String)
    Private _License As clsLicense
    Private _ErrorMessage As String
    ''' <summary>
    ''' Updated only when Outlook was found loaded; IsLicenseEmailValid falls back to the Office
    ''' identity only when it is True.
    ''' </summary>
    Private _IsOutlookAccessBlocked As Boolean
    Private _IsAccessError As Boolean
    ''' <summary>
    ''' Holds enLicenseState values stored as Integer.
    ''' </summary>
    Private _LicenseState As Integer
    Private _LicenseError As String
    Private _LicenseInfo As String
    Private _Licensee As String
    Private _City As String
    Private _LicenseVersion As String
    Private _ProductCode As String
    ''' <summary>
    ''' SetLicenseInfo picks the single-license message only when this equals 1.
    ''' </summary>
    Private _Count As Integer
    ''' <summary>
    ''' Code chosen from the hardware file by GetLicenseCode; SaveLicenseInformation writes it as
    ''' the file's only code.
    ''' </summary>
    Private _Code As String
    Private _CheckedItem As String
    Private _EditionType As Integer
    Private _Edition As String
    Private _IsLicenseBaseEmail As Boolean
    Private _IsLicenseBaseSid As Boolean
    Private _EmailAddress As String
    ''' <summary>
    ''' Set to 4 only by a successful SID check; otherwise it stays 0.
    ''' </summary>
    Private _LicenseBase As Integer
    ''' <summary>
    ''' Set when any address being checked occurs in the email license file, whether or not its code
    ''' matched.
    ''' </summary>
    Private _ExistsEmailAddressInLicenseFile As Boolean
    ''' <summary>
    ''' Set when the current SID occurs in the SID license file, whether or not its code matched.
    ''' </summary>
    Private _ExistsSidInLicenseFile As Boolean
#End Region


    ''' <summary>
    ''' Last message from the SID check; Nothing after a successful match with the right version.
    ''' </summary>
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _ErrorMessage
        End Get
    End Property

    Public ReadOnly Property IsAccessError() As Boolean
        Get
            Return _IsAccessError
        End Get
    End Property

    Public Property LicenseFileHardware() As String
        Get
            Return _LicenseFileHardware
        End Get
        Set(value As String)
            _LicenseFileHardware = value
        End Set
    End Property

    Public Property LicenseFileEmail() As String
        Get
            Return _LicenseFileEmail
        End Get
        Set(value As String)
            _LicenseFileEmail = value
        End Set
    End Property

    ''' <summary>
    ''' Value of enLicenseState as set by CheckLicense or its helpers; Demo is the default when no
    ''' hardware code matches.
    ''' </summary>
    Public Property LicenseState() As Integer
        Get
            Return _LicenseState
        End Get
        Set(value As Integer)
            _LicenseState = value
        End Set
    End Property

    Public Property LicenseError() As String
        Get
            Return _LicenseError
        End Get
        Set(value As String)
            _LicenseError = value
        End Set
    End Property

    Public Property LicenseInfo() As String
        Get
            Return _LicenseInfo
        End Get
        Set(value As String)
            _LicenseInfo = value
        End Set
    End Property

    Public Property Licensee() As String
        Get
            Return _Licensee
        End Get
        Set(value As String)
            _Licensee = value
        End Set
    End Property

    Public Property City() As String
        Get
            Return _City
        End Get
        Set(value As String)
            _City = value
        End Set
    End Property

    Public Property LicenseVersion() As String
        Get
            Return _LicenseVersion
        End Get
        Set(value As String)
            _LicenseVersion = value
        End Set
    End Property

    Public Property ProductCode() As String
        Get
            Return _ProductCode
        End Get
        Set(value As String)
            _ProductCode = value
        End Set
    End Property

    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(value As Integer)
            _Count = value
        End Set
    End Property

    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(value As String)
            _Code = value
        End Set
    End Property

    ''' <summary>
    ''' The hardware id, SID or email address that the successful check was based on.
    ''' </summary>
    Public Property CheckedItem() As String
        Get
            Return _CheckedItem
        End Get
        Set(value As String)
            _CheckedItem = value
        End Set
    End Property

    Public Property EditionType() As Integer
        Get
            Return _EditionType
        End Get
        Set(value As Integer)
            _EditionType = value
        End Set
    End Property

    Public Property Edition() As String
        Get
            Return _Edition
        End Get
        Set(value As String)
            _Edition = value
        End Set
    End Property

    Public Property IsLicenseBaseEmail() As Boolean
        Get
            Return _IsLicenseBaseEmail
        End Get
        Set(value As Boolean)
            _IsLicenseBaseEmail = value
        End Set
    End Property

    Public Property IsLicenseBaseSid() As Boolean
        Get
            Return _IsLicenseBaseSid
        End Get
        Set(value As Boolean)
            _IsLicenseBaseSid = value
        End Set
    End Property

    Public Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(value As String)
            _EmailAddress = value
        End Set
    End Property

    ''' <summary>
    ''' 4 after a successful SID check, otherwise 0.
    ''' </summary>
    Public ReadOnly Property LicenseBase() As Integer
        Get
            Return _LicenseBase
        End Get
    End Property

    Public ReadOnly Property ExistsEmailAddressInLicenseFile() As Boolean
        Get
            Return _ExistsEmailAddressInLicenseFile
        End Get
    End Property

    Public ReadOnly Property ExistsSidInLicenseFile() As Boolean
        Get
            Return _ExistsSidInLicenseFile
        End Get
    End Property

    ''' <summary>
    ''' Loads localized messages and resolves the hardware and SID file paths; the email file path
    ''' stays Nothing until the LicenseFileEmail property is set, so ExistsLicenseFileEmail returns
    ''' False until then.
    ''' </summary>
    Public Sub New()
        _cErrorFileMissing = My.Resources.clsCheckLicenseStrings._cErrorFileMissing
        _cLicenseNotValid = My.Resources.clsCheckLicenseStrings.cLicenseNotValid
        _cLicenseExpired = My.Resources.clsCheckLicenseStrings.cLicenseExpired
        _cLicenseErrorVersion = My.Resources.clsCheckLicenseStrings.cLicenseErrorVersion
        _ErrorMessageMissingLicenseInformation = My.Resources.clsCheckLicenseStrings.ErrorMessageMissingLicenseInformation
        _ErrorMessageWrongVersion = My.Resources.clsCheckLicenseStrings.ErrorMessageWrongVersion
        _ErrorMessageLicenseVersionNotNumeric = My.Resources.clsCheckLicenseStrings.ErrorMessageLicenseVersionNotNumeric

        ' Resolving this path may create the per-machine product folders as a side effect.
        _LicenseFileHardware = GetLicenseFile("SELVEVIK_Lizenz.xml")
        _LicenseFileSid = GetLicenseFileSid("SELVEVIK_Lizenz_Sid.xml")

    End Sub

    Public Function GetLicenseFile(LicenseFilename As String) As String
        Dim _Result As String = Nothing

        Dim Path As String = clsFunctions.GetFolderCommonApplicationData
        Path = IO.Path.Combine(Path, "ZalraRen")
        If clsFunctions.DirectoryExistsOrCreated(Path) Then
            Path = IO.Path.Combine(Path, clsFunctions.GetProductNameSerienmail)
            If clsFunctions.DirectoryExistsOrCreated(Path) Then
                _Result = IO.Path.Combine(Path, LicenseFilename)
            End If
        End If
        If _Result Is Nothing Then
            _Result = IO.Path.Combine(clsFunctions.GetDirectoryOfAssembly, LicenseFilename)
        End If

        GetLicenseFile = _Result
    End Function

    ''' <summary>
    ''' Same layout as GetLicenseFile but under per-user application data, and folders are only
    ''' checked, never created, so a missing folder makes the assembly directory the location.
    ''' </summary>
    Private Function GetLicenseFileEmail(ByVal LicenseFilename As String) As String
        Dim _Result As String = Nothing

        Dim Path As String = clsFunctions.GetFolderApplicationData
        Path = IO.Path.Combine(Path, "ZalraRen")
        If clsFunctions.DirectoryExists(Path) Then
            Path = IO.Path.Combine(Path, clsFunctions.GetProductNameSerienmail)
            If clsFunctions.DirectoryExists(Path) Then
                _Result = IO.Path.Combine(Path, LicenseFilename)
            End If
        End If
        If _Result Is Nothing Then
            _Result = IO.Path.Combine(clsFunctions.GetDirectoryOfAssembly, LicenseFilename)
        End If

        GetLicenseFileEmail = _Result
    End Function

    ''' <summary>
    ''' Per-user location for the SID file; the folder name is fixed as "Serienmail" rather than the
    ''' product name, and missing folders fall back to the assembly directory.
    ''' </summary>
    Private Function GetLicenseFileSid(ByVal LicenseFilename As String) As String
        Dim _Result As String = Nothing

        Dim Path As String = clsFunctions.GetFolderApplicationData
        Path = IO.Path.Combine(Path, "ZalraRen")
        If clsFunctions.DirectoryExists(Path) Then
            Path = IO.Path.Combine(Path, "Serienmail")
            If clsFunctions.DirectoryExists(Path) Then
                _Result = IO.Path.Combine(Path, LicenseFilename)
            End If
        End If
        If _Result Is Nothing Then
            _Result = IO.Path.Combine(clsFunctions.GetDirectoryOfAssembly, LicenseFilename)
        End If

        GetLicenseFileSid = _Result
    End Function

    ''' <summary>
    ''' Picks the license source in a fixed order and sets _LicenseState and, where relevant,
    ''' _LicenseError and _LicenseInfo; any load exception is rethrown as a plain Exception carrying
    ''' only the message.
    ''' </summary>
    Public Sub CheckLicense()

        Dim _Success As Boolean = True

        ' The hardware file wins whenever it exists, even if a SID file is also present.
        If Not ExistsLicenseFileHardware() Then

            ' Wenn keine Lizenzdateien da sind, hat der Anwender den Lizenzcode per Email erhalten

            If Not ExistsLicenseFileSid() Then
                ' With neither file present, the license is taken to be email based and its state
                ' comes entirely from the saved user settings.
                _IsLicenseBaseEmail = True
                _LicenseState = GetLicenseStateFromRegistryValues()
            Else
                ' The SID path marks the license NotValid on any failure, including a rejected SID
                ' code.
                Try
                    If GetLicenseSidInformation() Then
                        If IsLicenseSidValid() Then
                            _LicenseState = enLicenseState.Valid
                            SetLicenseInfo()
                        Else
                            _Success = False
                        End If
                    Else
                        _Success = False
                    End If
                Catch ex As Exception
                    _Success = False
                    ' The Finally block still runs before this exception leaves the method, so the
                    ' state is already NotValid with an error text when the caller catches it.
                    Throw New Exception(ex.Message)
                Finally
                    If _Success = False Then
                        _LicenseState = enLicenseState.NotValid
                        _LicenseError = _cLicenseNotValid
                    End If
                End Try
            End If

        Else
            Try
                ' GetLicenseInformation either returns True or throws, so this branch is always
                ' taken unless an exception occurs.
                If GetLicenseInformation() Then
                    ' IsLicenseValid returns Demo when no hardware code matches; that case falls
                    ' into Case Else and leaves the state Demo with no error text.
                    _LicenseState = IsLicenseValid(_EditionType)
                    Select Case _LicenseState
                        Case enLicenseState.Valid
                            SetLicenseInfo()
                        Case enLicenseState.NotValid
                            _LicenseState = enLicenseState.NotValid
                            _LicenseError = _cLicenseNotValid
                        Case Else
                    End Select
                End If
            Catch ex As Exception
                _Success = False
                Throw New Exception(ex.Message)
            Finally
                If _Success = False Then
                    _LicenseState = enLicenseState.NotValid
                    _LicenseError = _cLicenseNotValid
                End If
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reads the hardware license file: licensee, city and code elements come from XPath strings in
    ''' the resources, while Version and Edition use fixed paths under /LicenseFile. Each code
    ''' element becomes one clsHwCode built from its id attribute and its text. It then picks _Code
    ''' for this machine. Any failure, including a missing licensee or zero codes, ends in a thrown
    ''' Exception rather than a False return.
    ''' </summary>
    Public Function GetLicenseInformation() As Boolean

        GetLicenseInformation = True
        Dim Xml As XmlDocument = New XmlDocument
        Dim xnl As XmlNodeList
        Dim xn As XmlNode
        Dim Id As String = Nothing
        Dim Code As String
        Dim Attrib As XmlNode
        Dim cNodeLizenznehmer As String = My.Resources.clsCheckLicenseStrings.cNodeLizenznehmer
        Dim cNodeOrt As String = My.Resources.clsCheckLicenseStrings.cNodeOrt
        Dim cNodeLizenzcode As String = My.Resources.clsCheckLicenseStrings.cNodeLizenzcode
        Dim ErrorLicenseFileStructure As String = My.Resources.clsCheckLicenseStrings.cErrorLicenseFileStructure
        Dim ErrorLicenseFileMissing As String = My.Resources.clsCheckLicenseStrings.cErrorLicenseFileMissing

        If _LicenseFileHardware IsNot Nothing Then
            Try
                _HwCodes = New List(Of clsHwCode)

                Xml.Load(_LicenseFileHardware)

                xn = Xml.SelectSingleNode(cNodeLizenznehmer)
                If xn IsNot Nothing Then
                    _Licensee = xn.InnerText
                End If

                xn = Xml.SelectSingleNode(cNodeOrt)
                If xn IsNot Nothing Then
                    _City = xn.InnerText
                End If

                xn = Xml.SelectSingleNode("/LicenseFile/Version")
                If xn IsNot Nothing Then
                    _LicenseVersion = xn.InnerText
                End If

                ' Without an Edition element the license counts as standard (type 0).
                xn = Xml.SelectSingleNode("/LicenseFile/Edition")
                If xn IsNot Nothing Then
                    _Edition = xn.InnerText
                    _EditionType = GetEditionType()
                Else
                    _EditionType = 0
                End If

                ' Each matching node gives one entry; a node without an id attribute is still
                ' added with its code text.
                xnl = Xml.SelectNodes(cNodeLizenzcode)

                For i As Integer = 0 To xnl.Count - 1 Step 1
                    xn = xnl.Item(i)
                    If xn.Attributes.Count > 0 Then
                        Attrib = xn.Attributes.GetNamedItem("id")
                        If Attrib IsNot Nothing Then
                            Id = Attrib.Value
                        Else
                            Id = Nothing
                        End If
                    End If
                    Code = xn.InnerText
                    _HwCodes.Add(New clsHwCode(Id, Code))
                Next

                ' Runs before the structure check below, so LicenseInfo is updated even when the
                ' file is then rejected.
                SetLicenseInfo()

                ' A usable file needs a licensee element and at least one code element; otherwise
                ' the structure error is thrown.
                If _Licensee Is Nothing OrElse _HwCodes.Count = 0 Then
                    GetLicenseInformation = False
                    Throw New Exception(ErrorLicenseFileStructure)
                End If

                ' The MAC list is read only once per instance, on the first successful load.
                If _CurrentHardwareCodes Is Nothing Then
                    _CurrentHardwareCodes = clsFunctions.GetPhysicalMacAddresses()
                End If

                _Code = GetLicenseCode()

            Catch ex As Exception
                GetLicenseInformation = False
                ' Wrapping keeps only the message; the original exception type and stack trace are
                ' lost.
                Throw New Exception(ex.Message)
            End Try
        Else
            ' A Nothing path is reported as a missing file.
            GetLicenseInformation = False
            Throw New Exception(ErrorLicenseFileMissing)
        End If

    End Function

    ''' <summary>
    ''' Derives the state of an email-based license from saved user settings. No saved address gives
    ''' Demo. An address without a NextCheck value gives Valid, and so does the standard edition.
    ''' For the pro edition, a NextCheck that fails to decrypt, lies more than 9 days ahead, or is
    ''' today or earlier gives CheckedByOutlook. A future NextCheck gives NotValid unless the saved
    ''' code regenerates correctly and the version number parses and is at least 200, in which case
    ''' the result is Valid.
    ''' </summary>
    Private Function GetLicenseStateFromRegistryValues() As enLicenseState
        Dim _Result As enLicenseState = enLicenseState.Demo
        Dim EmailAddress As String
        Dim CheckDateString As String
        Dim LicenseCode As String
        Dim LicenseVersion As String
        Dim AblaufdatumPro As String

        EmailAddress = clsFunctions.GetVBSetting("EmailAddress")
        If Not String.IsNullOrEmpty(EmailAddress) Then
            _EmailAddress = EmailAddress
            ' The saved address is recorded as the checked item even when the later checks fail.
            _CheckedItem = _EmailAddress

            _Licensee = clsFunctions.GetVBSetting("Lizenznehmer")
            _City = clsFunctions.GetVBSetting("Ort")

            CheckDateString = clsFunctions.GetVBSetting("NextCheck")
            If Not String.IsNullOrEmpty(CheckDateString) Then
                _Edition = clsFunctions.GetVBSetting("Edition")
                ' The edition comes from the settings before the check date is examined, so the
                ' code comparison below uses the saved edition.
                _EditionType = GetEditionType()

                If _EditionType = _cEditionTypePro Then

                    Dim NextCheck As Date = GetDateFromUserSettingsStringEncrypted(CheckDateString)
                    ' Date.MinValue is the helper's result for a value that failed to decrypt,
                    ' failed to parse or lies more than 9 days in the future.
                    If NextCheck > Date.MinValue Then

                        If NextCheck > Today Then
                            ' NotValid is the starting value for the pro check; only the nested
                            ' success path below replaces it with Valid.
                            _Result = enLicenseState.NotValid
                            LicenseVersion = clsFunctions.GetVBSetting("Version")
                            LicenseCode = clsFunctions.GetVBSetting("Licensecode")
                            If IsEmailLicenseValid(LicenseCode) Then

                                ' A version that does not parse as an integer leaves the state
                                ' NotValid and records the version error text.
                                If Integer.TryParse(LicenseVersion, _LicenseVersion) Then
                                    If _LicenseVersion >= 200 Then
                                        _Result = enLicenseState.Valid

                                        If _EditionType = _cEditionTypePro Then  ' Edition = Pro?
                                            ' The expiry date only changes the edition type; the
                                            ' state stays Valid either way.
                                            AblaufdatumPro = clsFunctions.GetVBSetting("AblaufdatumPro")
                                            If Not String.IsNullOrEmpty(AblaufdatumPro) Then
                                                Dim LicenseValidToDate As Date = GetLicenseValidToDateEncrypted(AblaufdatumPro)
                                                If LicenseValidToDate > Date.MinValue Then
                                                    ' An expiry date before today downgrades the edition
                                                    ' to standard; a date today or later leaves the
                                                    ' edition pro.
                                                    If LicenseValidToDate < Today Then
                                                        ' Lizenzzeit abgelaufen. Lizenziert wieder auf Standardversion (ohne Ablaufdatum) umstellen
                                                        _EditionType = _cEditionTypeStandard
                                                    End If
                                                Else
                                                    ' The pro type is kept when the expiry date cannot
                                                    ' be decrypted or parsed.
                                                    _EditionType = _cEditionTypePro    ' Entschlüsselung fehlgeschlagen, daher EditionType auf Pro setzen, damit kein Fehler entsteht
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    _LicenseError = _cLicenseErrorVersion
                                End If

                            Else    ' Lizenzcode ungültig
                                ' A wrong code leaves the state NotValid with the general
                                ' not-valid text; a version below 200 also leaves NotValid but
                                ' sets no error text.
                                _LicenseError = _cLicenseNotValid
                            End If

                        Else
                            ' A NextCheck of today or earlier means the address has to be checked
                            ' again.
                            _Result = enLicenseState.CheckedByOutlook
                        End If
                    Else
                        _Result = enLicenseState.CheckedByOutlook
                    End If

                Else
                    _Result = enLicenseState.Valid    ' Lizenz für Standard-Edition
                End If

            Else
                _Result = enLicenseState.Valid
            End If

        End If

        Return _Result

    End Function

    ''' <summary>
    ''' Regenerates the code from the lower-case saved address, the program letter, version 200, the
    ''' settings key and the current edition, and compares it with the saved code without regard to
    ''' case; an empty saved code is always rejected. _EmailAddress must already be set, because it
    ''' is lower-cased here.
    ''' </summary>
    Private Function IsEmailLicenseValid(ByVal LicenseCode As String) As Boolean
        Dim _Result As Boolean
        Dim Version As Integer = 200   ' 200 = Versionsnummer 2.00

        If Not String.IsNullOrEmpty(LicenseCode) Then
            If String.Compare(GenerateEmailCode(_EmailAddress.ToLower, "S".ToLower, Version.ToString(), "<LICENSE_KEY_EMAIL_SETTINGS>", _EditionType), LicenseCode, True) = 0 Then
                _Result = True
            End If
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' Deserializes the email license file into the shared licensee, city, version and edition
    ''' fields and the list of address codes; it returns True or throws. The path must be set
    ''' beforehand through the LicenseFileEmail property.
    ''' </summary>
    Public Function GetLicenseEmailInformation() As Boolean

        GetLicenseEmailInformation = True
        Dim ErrorLicenseFileMissing As String = My.Resources.clsCheckLicenseStrings._cErrorFileMissing

        If _LicenseFileEmail IsNot Nothing Then
            Try
                Dim LicenseData As New LicenseFileEmail

                Dim deserializer As New Serialization.XmlSerializer(LicenseData.GetType)
                Dim Reader As New StreamReader(_LicenseFileEmail)
                ' The instance created above serves only to give the serializer its type; the
                ' deserialized object replaces it.
                LicenseData = Nothing

                LicenseData = DirectCast(deserializer.Deserialize(Reader), LicenseFileEmail)
                Reader.Close()

                With LicenseData
                    _LicenseCodesEmail = .Lizenzcodes
                    _Licensee = .Lizenznehmer
                    _City = .Ort
                    ' Stored as text so that the later checks can test it with Integer.TryParse.
                    _LicenseVersion = .Version.ToString()
                    _Edition = .Edition
                End With

                SetLicenseInfo()

                ' The edition type is worked out after the fields are filled, so CheckLicenseEmail
                ' compares against the edition read from this file.
                _EditionType = GetEditionType()

            Catch ex As Exception
                GetLicenseEmailInformation = False
                Throw New Exception(ex.Message)
            End Try
        Else
            GetLicenseEmailInformation = False
            Throw New Exception(ErrorLicenseFileMissing)
        End If

    End Function

    ''' <summary>
    ''' Deserializes the SID license file into the same shared fields as the email loader, plus the
    ''' list of SID codes; it returns True or throws, including when the path is Nothing.
    ''' </summary>
    Public Function GetLicenseSidInformation() As Boolean

        GetLicenseSidInformation = True

        If _LicenseFileSid IsNot Nothing Then
            Try
                Dim LicenseData As New LicenseFileSid

                Dim deserializer As New XmlSerializer(LicenseData.GetType)
                Dim Reader As New StreamReader(_LicenseFileSid)
                LicenseData = Nothing

                LicenseData = DirectCast(deserializer.Deserialize(Reader), LicenseFileSid)
                Reader.Close()

                With LicenseData
                    _LicenseCodesSid = .Lizenzcodes
                    _Licensee = .Lizenznehmer
                    _City = .Ort
                    _LicenseVersion = .Version.ToString()
                    _Edition = .Edition
                End With

                SetLicenseInfo()
                ' CheckLicenseSid reads this edition type when it regenerates codes, so this
                ' method must run before it.
                _EditionType = GetEditionType()
            Catch ex As Exception
                GetLicenseSidInformation = False
                Throw New Exception(ex.Message)
            End Try
        Else
            GetLicenseSidInformation = False
            Throw New Exception(My.Resources.clsCheckLicenseStrings.ErrorFileMissing)
        End If

    End Function

    ''' <summary>
    ''' Checks the SID of the current Windows user against the loaded SID file; an empty SID leaves
    ''' the result at its default of False without touching _ErrorMessage.
    ''' </summary>
    Public Function IsLicenseSidValid() As Boolean
        Dim CurrentUserSid As String

        _ExistsSidInLicenseFile = False

        CurrentUserSid = clsFunctions.GetSidCurrentUser()
        If Not String.IsNullOrEmpty(CurrentUserSid) Then
            IsLicenseSidValid = CheckLicenseSid(CurrentUserSid)
        End If

    End Function

    ''' <summary>
    ''' Looks for entries whose SID equals the given one without regard to case, regenerates the
    ''' expected code for each and stops at the first code that matches. An entry with a matching
    ''' SID but a wrong code stores an error message that includes the SID, and the search then
    ''' carries on through later entries. A match counts only if the file version is exactly 200.
    ''' _LicenseCodesSid must already be loaded.
    ''' </summary>
    Public Function CheckLicenseSid(ByVal Sid As String) As Boolean
        Dim ErrorMessageSidNotInLicenseFile As String = My.Resources.clsCheckLicenseStrings.ErrorMessageSidNotInLicenseFile
        Dim ErrorMessageSidCodeInvalid As String = My.Resources.clsCheckLicenseStrings.ErrorMessageSidCodeInvalid
        Dim CodeValid As Integer

        _ErrorMessage = Nothing
        For Each _LicenseSid As LizenzcodeSid In _LicenseCodesSid
            If String.Compare(Sid, _LicenseSid.SID, True) = 0 Then
                _ExistsSidInLicenseFile = True
                If String.Compare(GenerateSidCode(Sid.ToLower(), "S".ToLower(), 200.ToString(), "<LICENSE_KEY_SID>", _EditionType), _LicenseSid.Lizenzcode, True) = 0 Then
                    _CheckedItem = Sid
                    _IsLicenseBaseSid = True
                    ' Only this path sets the license base, marking the result as SID based.
                    _LicenseBase = 4
                    CheckLicenseSid = True
                    _ErrorMessage = Nothing
                    Exit For
                Else
                    _ErrorMessage = String.Format(ErrorMessageSidCodeInvalid, Sid)
                End If
            End If
        Next

        ' The not-in-file message replaces any earlier message when no entry carried this SID.
        If _ExistsSidInLicenseFile = False Then
            _ErrorMessage = ErrorMessageSidNotInLicenseFile
        End If

        If CheckLicenseSid Then
            ' Prüfung auf Lizenzversion
            If Integer.TryParse(_LicenseVersion, CodeValid) Then
                ' Unlike the settings path, which accepts 200 or higher, this check requires
                ' exactly 200.
                If CodeValid <> 200 Then
                    CheckLicenseSid = False
                    _ErrorMessage = String.Format(_ErrorMessageWrongVersion, 200)
                End If
            Else
                CheckLicenseSid = False
                _ErrorMessage = _ErrorMessageLicenseVersionNotNumeric
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes a LicenseFile object with the licensee, city, product and the single chosen code to
    ''' the hardware file path; FileMode.Create replaces any existing file. Errors are rethrown with
    ''' the file path added to the message.
    ''' </summary>
    Public Function SaveLicenseInformation() As Boolean

        SaveLicenseInformation = True
        Dim license As New LicenseFile
        Dim Writer As IO.FileStream
        Dim cMessageLicenseFile As String = My.Resources.clsCheckLicenseStrings.cMessageLicenseFile

        If _LicenseFileHardware IsNot Nothing Then
            Try
                With license
                    .Lizenznehmer = _Licensee
                    .Ort = _City
                    .Produkt = _ProductCode
                    .Lizenzcode = _Code
                End With

                Dim serializer As New XmlSerializer(license.GetType)

                Writer = New FileStream(_LicenseFileHardware, FileMode.Create)
                serializer.Serialize(Writer, license)
                Writer.Close()
            Catch ex As Exception
                SaveLicenseInformation = False
                Throw New Exception(cMessageLicenseFile & Space(1) & _LicenseFileHardware & Environment.NewLine & ex.Message)
            End Try
        Else
            SaveLicenseInformation = False
            Throw New Exception(_cErrorFileMissing)
        End If

    End Function

    ''' <summary>
    ''' Writes the hardware file element by element: a LicenseFile root holding licensee, city,
    ''' product and version, followed by one code element per _HwCodes entry with its hardware id as
    ''' the "id" attribute. Element names come from the resources, so they must match the XPaths
    ''' that GetLicenseInformation reads. _HwCodes must be loaded first.
    ''' </summary>
    Public Function SaveLicenseInformation2() As Boolean

        SaveLicenseInformation2 = True
        Dim Licencecode As clsHwCode
        Dim Writer As XmlWriter
        Dim cLizenznehmer As String = My.Resources.clsCheckLicenseStrings.cLizenznehmer
        Dim cOrt As String = My.Resources.clsCheckLicenseStrings.cOrt
        Dim cProdukt As String = My.Resources.clsCheckLicenseStrings.cProdukt
        Dim cLizenzcode As String = My.Resources.clsCheckLicenseStrings.cLizenzcode
        Dim cLizenzdatei As String = My.Resources.clsCheckLicenseStrings.cLizenzdatei

        If _LicenseFileHardware IsNot Nothing Then
            Try
                ' XmlWriter.Create overwrites the file, so an exception partway through can leave
                ' it incomplete.
                Writer = XmlWriter.Create(_LicenseFileHardware)

                Writer.WriteStartDocument()
                Writer.WriteStartElement("LicenseFile")
                Writer.WriteElementString(cLizenznehmer, _Licensee)
                Writer.WriteElementString(cOrt, _City)
                Writer.WriteElementString(cProdukt, _ProductCode)
                Writer.WriteElementString("Version", _LicenseVersion)

                For i As Integer = 0 To _HwCodes.Count - 1 Step 1
                    Licencecode = _HwCodes(i)
                    Writer.WriteStartElement(cLizenzcode)
                    Writer.WriteAttributeString("id", Licencecode.HardwareCode)
                    Writer.WriteValue(Licencecode.LicenseCode)
                    Writer.WriteEndElement()
                Next

                Writer.WriteEndElement()
                Writer.WriteEndDocument()
                Writer.Flush()
                Writer.Close()
                Writer = Nothing
            Catch ex As Exception
                SaveLicenseInformation2 = False
                Throw New Exception(cLizenzdatei & Space(1) & _LicenseFileHardware & Environment.NewLine & ex.Message)
            End Try
        Else
            SaveLicenseInformation2 = False
            ' A missing path is reported by an exception with no message.
            Throw New Exception()
        End If

    End Function

    ''' <summary>
    ''' A Nothing path is reported as a missing file; an existing file is not opened here.
    ''' </summary>
    Public Function ExistsLicenseFileHardware() As Boolean
        If _LicenseFileHardware Is Nothing Then
            Return False
        End If
        Return System.IO.File.Exists(_LicenseFileHardware)
    End Function

    Public Function ExistsLicenseFileEmail() As Boolean
        If _LicenseFileEmail Is Nothing Then
            Return False
        End If
        Return System.IO.File.Exists(_LicenseFileEmail)
    End Function

    Public Function ExistsLicenseFileSid() As Boolean
        If _LicenseFileSid Is Nothing Then
            Return False
        End If
        Return System.IO.File.Exists(_LicenseFileSid)
    End Function

    ''' <summary>
    ''' Finds a hardware code from the file that equals one of this machine's MAC addresses,
    ''' ignoring case, and accepts it when regenerating from that id and the given edition type
    ''' reproduces the stored code. With no match the result stays Demo. A match turns NotValid when
    ''' the file version parses as a number other than 200; a version that does not parse leaves the
    ''' match Valid.
    ''' </summary>
    Private Function IsLicenseValid(EditionType As Integer) As enLicenseState
        Dim Code As String
        Dim CodeValid As Integer
        Dim _Result As enLicenseState = enLicenseState.Demo

        If _CurrentHardwareCodes IsNot Nothing AndAlso _CurrentHardwareCodes.Count > 0 And _HwCodes IsNot Nothing AndAlso _HwCodes.Count > 0 Then
            For i As Integer = 0 To _CurrentHardwareCodes.Count - 1 Step 1
                For Each _HwCode As clsHwCode In _HwCodes
                    If String.Compare(_CurrentHardwareCodes(i), _HwCode.HardwareCode, True) = 0 Then
                        Code = Generate(_HwCode.HardwareCode, EditionType)
                        If String.Compare(Code, _HwCode.LicenseCode, True) = 0 Then
                            _CheckedItem = _HwCode.HardwareCode
                            _IsLicenseBaseEmail = False
                            _Result = enLicenseState.Valid
                            ' This exits only the inner loop over file entries; the check below
                            ' then exits the loop over MAC addresses.
                            Exit For
                        End If
                    End If
                Next
                If _Result = enLicenseState.Valid Then
                    Exit For
                End If
            Next

            If _Result = enLicenseState.Valid Then
                ' Prüfung auf Lizenzversion
                If Integer.TryParse(_LicenseVersion, CodeValid) Then
                    If CodeValid <> 200 Then
                        _Result = enLicenseState.NotValid
                    End If
                End If
            End If
        End If
        Return _Result

    End Function

    ''' <summary>
    ''' Works out which address to test for the email license file. The saved address is used while
    ''' its decrypted NextCheck date is still in the future; otherwise the address is taken from
    ''' Outlook and, if Outlook access is blocked, from the Office account. The chosen address is
    ''' then checked with CheckLicenseEmail. When the branches set pMustLicenseBeChecked, that check
    ''' is skipped and the result is False.
    ''' </summary>
    Public Function IsLicenseEmailValid() As Boolean
        Dim LicenseAccepted As Boolean
        Dim CheckDateString As String
        Dim NextCheckDate As Date
        Dim CheckValid As Boolean

        _ExistsEmailAddressInLicenseFile = False
        _EmailIdentities = Nothing

        _EmailAddress = clsFunctions.GetVBSetting("EmailAddress")
        If Not String.IsNullOrEmpty(_EmailAddress) Then

            ' Prüfen, ob Lizenz noch gültig
            CheckDateString = clsFunctions.GetVBSetting("NextCheck")
            If Not String.IsNullOrEmpty(CheckDateString) Then

                NextCheckDate = GetDateFromUserSettingsStringEncrypted(CheckDateString)
                ' Date.MinValue means the value failed to decrypt or lies more than 9 days ahead,
                ' so the saved address is not trusted.
                If NextCheckDate > Date.MinValue Then
                    If NextCheckDate > Today Then
                        CheckValid = True
                    End If
                End If
            End If

            If CheckValid = False Then
                ' Lizenzzeit abgelaufen oder Truecheck enthält Fehler. Aktuelle Email-Adresse ermitteln und ggf. Lizenz erneut prüfen
                _EmailAddress = GetEMailAddressFromOutlook()
                If Not String.IsNullOrEmpty(_EmailAddress) Then
                    ' Outlook ist zugreifbar und Email-Adresse ermittelt
                    CheckValid = True
                Else
                    ' Outlook ist nicht zugreifbar, Email-Adresse aus Office ermitteln
                    If _IsOutlookAccessBlocked = True Then
                        _EmailAddress = GetEMailAddressFromOfficeIdentity()
                        If Not String.IsNullOrEmpty(_EmailAddress) Then
                            CheckValid = True
                        Else
                            pMustLicenseBeChecked = True
                        End If
                    Else
                        ' Outlook ist nicht zugreifbar
                        pMustLicenseBeChecked = True
                    End If
                End If
            End If

            ' The list holds just one address, either the saved one or the one found just now.
            If CheckValid Then
                ' Email-Adresse ist gültig
                _EmailIdentities = New List(Of String)
                _EmailIdentities.Add(_EmailAddress)
            End If
        Else
            ' EmailAddress nicht in User-Settings
            pMustLicenseBeChecked = True
        End If

        If Not pMustLicenseBeChecked Then
            LicenseAccepted = CheckLicenseEmail(_EmailIdentities)
        End If

        Return LicenseAccepted

    End Function

    ''' <summary>
    ''' For each candidate address, looks for entries with the same address without regard to case
    ''' and accepts the first one whose stored code equals a regenerated code built with the file
    ''' key and the current edition type. A match whose file version is not exactly 200 is dropped,
    ''' and the next address is tried. Empty or Nothing lists on either side give False.
    ''' </summary>
    Public Function CheckLicenseEmail(ByVal EmailIdentities As List(Of String)) As Boolean

        If _LicenseCodesEmail IsNot Nothing AndAlso _LicenseCodesEmail.Count > 0 AndAlso EmailIdentities IsNot Nothing AndAlso EmailIdentities.Count > 0 Then
            For Each _EmailCurrentuser As String In EmailIdentities
                Dim CodeValid As Integer
                For Each _LicenseEmail As LizenzcodeEmail In _LicenseCodesEmail

                    If String.Compare(_EmailCurrentuser, _LicenseEmail.Email, True) = 0 Then
                        ' This flag is set for any address found in the file, even when its code
                        ' does not match.
                        _ExistsEmailAddressInLicenseFile = True
                        If String.Compare(GenerateEmailCode(_EmailCurrentuser.ToLower, "S".ToLower, 200.ToString(), "<LICENSE_KEY_EMAIL_FILE>", EditionType), _LicenseEmail.Lizenzcode, True) = 0 Then
                            _CheckedItem = _EmailCurrentuser
                            _IsLicenseBaseEmail = True
                            CheckLicenseEmail = True
                            Exit For
                        End If
                    End If
                Next

                If CheckLicenseEmail = True Then
                    ' Prüfung auf Lizenzversion
                    If Integer.TryParse(_LicenseVersion, CodeValid) Then
                        If CodeValid <> 200 Then
                            CheckLicenseEmail = False
                        End If
                    Else
                        CheckLicenseEmail = False
                    End If

                End If

                If CheckLicenseEmail = True Then
                    Exit For
                End If

            Next
        Else
            CheckLicenseEmail = False
        End If
    End Function

    ''' <summary>
    ''' Returns the code of the entry whose hardware id equals _Info, ignoring case, or the first
    ''' entry's code when none matches, for example when GetHardwareInfo was never called; with no
    ''' entries it returns Nothing.
    ''' </summary>
    Private Function GetLicenseCode() As String
        Dim _Result As String = Nothing
        Dim hwCode As clsHwCode

        If _HwCodes IsNot Nothing AndAlso _HwCodes.Count > 0 Then

            For i As Integer = 0 To _HwCodes.Count - 1 Step 1
                hwCode = _HwCodes(i)
                If String.Compare(hwCode.HardwareCode, _Info, True) = 0 Then
                    _Result = hwCode.LicenseCode
                    Exit For
                End If
            Next

            If String.IsNullOrEmpty(_Result) Then
                _Result = _HwCodes(0).LicenseCode
            End If

        End If

        Return _Result

    End Function

    ''' <summary>
    ''' Builds the licensee line shown to the user. Each "&amp;" is doubled because Windows Forms
    ''' labels treat a single "&amp;" as a mnemonic marker. For example, licensee "A &amp; B" in
    ''' city "C" with a count of 1 gives the one-license text followed by " A &amp;&amp; B, C". Any
    ''' other count uses the licensed text and ends with ")", and a missing licensee or city gives
    ''' the licensed-only text.
    ''' </summary>
    Private Sub SetLicenseInfo()
        Dim msg As String = My.Resources.clsCheckLicenseStrings.cOneLicense
        Dim msg1 As String = My.Resources.clsCheckLicenseStrings.cLicensed
        Dim msg2 As String = My.Resources.clsCheckLicenseStrings.cLicensedOnly
        If Not String.IsNullOrEmpty(_Licensee) AndAlso Not String.IsNullOrEmpty(_City) Then
            If _Count = 1 Then
                _LicenseInfo = msg & Space(1) & _Licensee.Replace("&", "&&") & ", " & _City
            Else
                _LicenseInfo = msg1 & Space(1) & _Licensee.Replace("&", "&&") & ", " & _City & ")"
            End If
        Else
            _LicenseInfo = msg2
        End If
    End Sub

    ''' <summary>
    ''' Returns the first MAC address with its hyphens removed, so "00-1A-2B-3C-4D-5E" becomes
    ''' "001A2B3C4D5E", and falls back to the first processor id when no MAC is found; the value is
    ''' also kept in _Info for GetLicenseCode.
    ''' </summary>
    Public Function GetHardwareInfo() As String

        _Info = clsFunctions.GetFirstMacAddress()
        If Not String.IsNullOrEmpty(_Info) Then
            _Info = _Info.Replace("-", String.Empty)
        Else
            _Info = clsFunctions.GetFirstProcessorID()
        End If

        Return _Info

    End Function

    Private Function EncodeHex(ByVal X() As Byte) As String
        ' encodes every byte as two hexadecimal characters
        Dim S As String
        Dim I As Integer

        S = ""
        For I = X.GetLowerBound(0) To X.GetUpperBound(0)
            ' Hex does not pad, so byte 10 would give "A" without the zero added here and "0A"
            ' with it.
            If X(I) < 16 Then
                S = S & _cZero
            End If
            S = S & Hex(X(I))
        Next
        Return S
    End Function

    Public Function DecodeHex(ByVal S As String) As Byte()
        ' converts each pair of hexadecimal characters of the string
        ' into one byte and returns them as an array of bytes
        Dim I As Integer
        ' An odd-length string drops its last character, and an empty string gives an empty array.
        Dim R(0 To (S.Length \ 2) - 1) As Byte

        For I = 0 To S.Length - 2 Step 2
            R(I \ 2) = CByte(Microsoft.VisualBasic.Val("&H" & S.Chars(I) & S.Chars(I + 1)))
        Next

        Return R
    End Function

    ''' <summary>
    ''' Turns a hardware id into its license code. The id is reduced to hex digits, then followed by
    ''' the hex form of 83, the text "200" and the edition digit. For "001A2B3C4D5E" with edition 1
    ''' that makes 18 characters, which decode to 9 bytes. The byte sum modulo 256 becomes a salt.
    ''' The loop then runs (9-1)*13+1 = 105 times, each time XOR-ing a byte with its right-hand
    ''' neighbour (wrapping round), the salt and the loop index modulo 256. The 9 bytes come back as
    ''' 18 upper-case hex characters.
    ''' </summary>
    Private Function Generate(ByVal Info As String, EditionType As Integer) As String
        ' generates the license string using the unique hexadecimal string (Info)
        ' like a hardware adapter address or a network card number for an object.

        Dim X() As Byte
        Dim I As Integer, Size As Integer, Salt As Integer
        Dim SInfo As String

        'First filter out all non-valid hexadecimal characters
        SInfo = Regex.Replace(Info, "[^0123456789abcdefABCDEF]", String.Empty)

        'Get more bytes if necessary
        X = DecodeHex(SInfo & Hex(83) & 200.ToString() + EditionType.ToString)

        Size = X.Length
        'shuffle bits more
        For I = 0 To X.Length - 1
            Salt += X(I)
        Next
        Salt = Salt Mod 256

        'make this more secure
        For I = 0 To (X.Length - 1) * 13
            ' Mod binds tighter than Xor, so the last term is I Mod 256, and each pass changes
            ' only the byte at position I Mod Size.
            X(I Mod Size) = X(I Mod Size) Xor X((I Mod Size + 1) Mod Size) Xor Salt Xor I Mod 256
        Next

        Return EncodeHex(X)
    End Function
    Private Function GetExpirationDate() As Date
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the pro type only when _Edition equals the pro letter, ignoring case; Nothing or any
    ''' other text gives 0.
    ''' </summary>
    Private Function GetEditionType() As Integer
        Dim _EditionType As Integer
        If String.Compare(_Edition, _cProEdition, True) = 0 Then
            _EditionType = _cEditionTypePro
        End If
        GetEditionType = _EditionType
    End Function

    ''' <summary>
    ''' Returns Nothing when Outlook is not loaded, and in that case leaves _IsOutlookAccessBlocked
    ''' unchanged.
    ''' </summary>
    Private Function GetEMailAddressFromOutlook() As String
        Dim _Result As String = Nothing
        Dim Outlook As clsOutlookBestellung = New clsOutlookBestellung()

        If Outlook.IsOutlookLoaded Then
            _Result = Outlook.GetEmailAddress()
            _IsOutlookAccessBlocked = Outlook.IsOutlookAccessBlocked
        End If
        Outlook = Nothing
        Return _Result
    End Function

    Private Function GetEMailAddressFromOfficeIdentity() As String
        Dim OfficeIdentity As New clsOfficeIdentity
        Return OfficeIdentity.GetEmailAddressFromOfficeAccount()
    End Function

    ''' <summary>
    ''' Builds "address_program_version" as UTF-8, with "_" and the edition digit added when the
    ''' field _EditionType is pro; the digit itself comes from the EditionType parameter. The
    ''' password is hashed with SHA-256 and then used by AES_Encrypt with its fixed salt. The result
    ''' is Base64 text. Because both key and IV are derived from fixed inputs, the same address
    ''' always gives the same code, which is what the comparisons depend on.
    ''' </summary>
    Private Function GenerateEmailCode(EmailAddress As String, ProgramCode As String, Version As String, pwd As String, EditionType As Integer) As String

        Dim bytesToBeEncrypted As Byte()
        If _EditionType = _cEditionTypePro Then
            bytesToBeEncrypted = Encoding.UTF8.GetBytes(EmailAddress + "_" + ProgramCode + "_" + Version + "_" + EditionType.ToString)
        Else
            bytesToBeEncrypted = Encoding.UTF8.GetBytes(EmailAddress + "_" + ProgramCode + "_" + Version)
        End If
        Dim passwordBytes As Byte() = Encoding.UTF8.GetBytes(pwd)
        passwordBytes = SHA256.Create().ComputeHash(passwordBytes)

        Return Convert.ToBase64String(AES_Encrypt(bytesToBeEncrypted, passwordBytes))

    End Function

    ''' <summary>
    ''' Derives 48 bytes with PBKDF2 (1000 iterations): the first 32 bytes become the AES-256 key
    ''' and the next 16 bytes the IV. The input is encrypted in CBC mode with the default PKCS7
    ''' padding, so the output is always a whole number of 16-byte blocks; an 11-byte input gives 16
    ''' bytes, which is 24 Base64 characters.
    ''' </summary>
    Private Function AES_Encrypt(ByVal bytesToBeEncrypted() As Byte, ByVal passwordBytes() As Byte) As Byte()

        Dim encryptedBytes As Byte() = Nothing
        Dim saltBytes As Byte() = Encoding.UTF8.GetBytes("<SALT_EMAIL>")

        Using ms As New MemoryStream()
            Using AesAlg As New RijndaelManaged()

                AesAlg.KeySize = 256
                AesAlg.BlockSize = 128

                Dim key As New Rfc2898DeriveBytes(passwordBytes, saltBytes, 1000)
                AesAlg.Key = key.GetBytes(AesAlg.KeySize \ 8)
                AesAlg.IV = key.GetBytes(AesAlg.BlockSize \ 8)

                AesAlg.Mode = CipherMode.CBC

                Using cs As New CryptoStream(ms, AesAlg.CreateEncryptor(), CryptoStreamMode.Write)
                    cs.Write(bytesToBeEncrypted, 0, bytesToBeEncrypted.Length)
                    ' Closing the CryptoStream writes the final padded block, so it must happen
                    ' before the buffer is copied out.
                    cs.Close()
                End Using
                encryptedBytes = ms.ToArray()

            End Using
        End Using

        AES_Encrypt = encryptedBytes
    End Function

    ''' <summary>
    ''' Gathers the current user's addresses into _EmailIdentities from Active Directory and then
    ''' from the Office 15.0 and 16.0 identity keys in the registry.
    ''' </summary>
    Private Function GetEmailIdentities() As Boolean

        GetAdInformation()

        GetIdentitiesFromRegistry(_cSubKeyRootOffice15)
        GetIdentitiesFromRegistry(_cSubKeyRootOffice16)

    End Function

    ''' <summary>
    ''' Adds the Active Directory email address of the current user in lower case; any exception is
    ''' ignored, so the list is simply left as it was. No duplicate check is made here.
    ''' </summary>
    Private Sub GetAdInformation()
        Try
            Dim CurrentUser As UserPrincipal = UserPrincipal.Current
            Dim _Context As PrincipalContext = CurrentUser.Context
            If Not String.IsNullOrEmpty(CurrentUser.EmailAddress) Then
                If _EmailIdentities Is Nothing Then
                    _EmailIdentities = New List(Of String)()
                End If
                _EmailIdentities.Add(CurrentUser.EmailAddress.ToLower)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enumerates the identity subkeys under the given root and reads each one's EmailAddress
    ''' value, adding it in lower case unless it is already in the list. Path.Combine is used only
    ''' to join the registry path with a backslash.
    ''' </summary>
    Private Sub GetIdentitiesFromRegistry(SubkeyRoot As String)

        Dim IdentityValues() As String
        Dim Identities() As String
        Dim myEmail As String = Nothing
        Dim SubkeyIdentity As String
        Dim _Registry As clsRegistry = New clsRegistry

        _Registry.SubKey = SubkeyRoot
        Identities = _Registry.GetRegistryKeys()

        If Identities IsNot Nothing AndAlso Identities.Length > 0 Then
            If _EmailIdentities Is Nothing Then
                _EmailIdentities = New List(Of String)()
            End If

            For Each Identity As String In Identities
                SubkeyIdentity = IO.Path.Combine(SubkeyRoot, Identity)
                IdentityValues = _Registry.GetRegistryValues(SubkeyIdentity)
                If IdentityValues.Length > 0 Then
                    If IdentityValues.Contains("EmailAddress") Then
                        myEmail = _Registry.GetRegistryValue(SubkeyIdentity, "EmailAddress")
                    End If
                End If
                If Not String.IsNullOrEmpty(myEmail) AndAlso _EmailIdentities.Contains(myEmail.ToLower) = False Then
                    _EmailIdentities.Add(myEmail.ToLower)

                End If
            Next
        End If
        _Registry = Nothing

    End Sub

    ''' <summary>
    ''' Parses a settings string made of a check number followed by an eight-digit date in YYYYMMDD
    ''' form, so at least 10 characters are required. The result is the date only if it parses, lies
    ''' no more than 9 days after today and its check number equals the one clsFunctions derives
    ''' from that date; otherwise it is Date.MinValue.
    ''' </summary>
    Private Function GetDateFromUserSettingsString(StringToCheck As String) As Date
        Dim TempString As String
        Dim CheckDate As Date
        Dim _Result As Date
        Dim CheckNumber As Integer
        Dim Success As Boolean

        If StringToCheck.Length >= 10 Then

            TempString = StringToCheck.Substring(StringToCheck.Length - 8)
            TempString = GetDateStringWithHyphens(TempString)
            Success = Date.TryParse(TempString, CheckDate)

            If Success Then
                ' Prüfung, ob Datum nicht mehr als 9 Tage nach dem aktuellen Datum liegt
                If CheckDate <= Today.AddDays(9) Then
                    If Integer.TryParse(StringToCheck.Substring(0, StringToCheck.Length - 8), CheckNumber) Then
                        If CheckNumber = clsFunctions.GetCheckNumberFromDate(CheckDate) Then
                            _Result = CheckDate
                        End If
                    End If
                End If
            End If
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' Decrypts a stored check date through clsCheckDate and returns it only if it parses and lies
    ''' no more than 9 days after today; otherwise it returns Date.MinValue, which callers treat as
    ''' failure.
    ''' </summary>
    Private Function GetDateFromUserSettingsStringEncrypted(StringToCheck As String) As Date
        Dim _Result As Date
        Dim TruecheckDate As Date
        Dim clsTmp As New clsCheckDate

        clsTmp.EncryptedDate = StringToCheck

        Dim TrueCheck As String = clsTmp.DecryptNextCheckDate()

        If Date.TryParse(TrueCheck, TruecheckDate) Then
            If TruecheckDate <= Today.AddDays(9) Then
                _Result = TruecheckDate
            End If
        End If

        Return _Result
    End Function

    ''' <summary>
    ''' Decrypts the pro expiry date the same way but with no upper limit on the date; a value that
    ''' does not parse gives Date.MinValue.
    ''' </summary>
    Private Function GetLicenseValidToDateEncrypted(StringToCheck As String) As Date
        Dim _Result As Date
        Dim TruecheckDate As Date
        Dim clsTmp As New clsCheckDate

        clsTmp.EncryptedDate = StringToCheck

        Dim TrueCheck As String = clsTmp.DecryptNextCheckDate()

        If Date.TryParse(TrueCheck, TruecheckDate) Then
            _Result = TruecheckDate
        End If

        Return _Result
    End Function


    ''' <summary>
    ''' Marks the license Valid and copies the licensee, city and address straight from the user
    ''' settings without checking any code.
    ''' </summary>
    Private Sub GetLicenseInformationFromUserSettings()
        _LicenseState = enLicenseState.Valid
        _Licensee = clsFunctions.GetVBSetting("Lizenznehmer")
        _City = clsFunctions.GetVBSetting("Ort")
        _CheckedItem = clsFunctions.GetVBSetting("EmailAddress")
    End Sub


    ''' <summary>
    ''' Turns "YYYYMMDD" into "YYYY-MM-DD"; input that is not exactly 8 characters gives Nothing,
    ''' which Date.TryParse then rejects.
    ''' </summary>
    Private Function GetDateStringWithHyphens(ByVal DateString As String) As String
        Dim Result As String = Nothing
        If Not String.IsNullOrEmpty(DateString) AndAlso DateString.Length = 8 Then
            Result = DateString.Substring(0, 4) & "-" & DateString.Substring(4, 2) & "-" & DateString.Substring(6, 2)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Saves the address and a NextCheck date 7 days ahead, which stays within the 9-day limit the
    ''' readers accept.
    ''' </summary>
    Private Sub WriteUserSettings()
        clsFunctions.WriteVBSettings("EmailAddress", _EmailAddress)
        clsFunctions.WriteVBSettings("NextCheck", clsFunctions.GetNextCheckStringEncrypted(Today.AddDays(7)))
        clsFunctions.WriteVBSettings("Lizenznehmer", pLicenseeName)
        clsFunctions.WriteVBSettings("Ort", pLicenseeCity)
    End Sub

    ''' <summary>
    ''' Builds the SID code like the email code, but here the EditionType parameter decides whether
    ''' the edition suffix is added, and a separate salt is passed to the three-argument
    ''' AES_Encrypt.
    ''' </summary>
    Private Function GenerateSidCode(Sid As String, ProgramCode As String, Version As String, pwd As String, EditionType As Integer) As String

        Dim bytesToBeEncrypted As Byte()
        If EditionType = _cEditionTypePro Then
            bytesToBeEncrypted = Encoding.UTF8.GetBytes(Sid + "_" + ProgramCode + "_" + Version + "_" + EditionType.ToString)
        Else
            bytesToBeEncrypted = Encoding.UTF8.GetBytes(Sid + "_" + ProgramCode + "_" + Version)
        End If
        Dim passwordBytes As Byte() = Encoding.UTF8.GetBytes(pwd)
        Dim saltBytes As Byte() = Encoding.UTF8.GetBytes("<SALT_SID>")
        passwordBytes = SHA256.Create().ComputeHash(passwordBytes)

        Return Convert.ToBase64String(AES_Encrypt(bytesToBeEncrypted, passwordBytes, saltBytes))

    End Function

    ''' <summary>
    ''' Same AES-256-CBC scheme as the two-argument overload, but the caller supplies the PBKDF2
    ''' salt, so SID codes and email codes are derived with different salts.
    ''' </summary>
    Private Function AES_Encrypt(ByVal bytesToBeEncrypted() As Byte, ByVal passwordBytes() As Byte, SaltBytes As Byte()) As Byte()

        Dim encryptedBytes As Byte() = Nothing

        Using ms As New MemoryStream()
            Using AesAlg As New RijndaelManaged()

                AesAlg.KeySize = 256
                AesAlg.BlockSize = 128

                Dim key As New Rfc2898DeriveBytes(passwordBytes, SaltBytes, 1000)
                AesAlg.Key = key.GetBytes(AesAlg.KeySize \ 8)
                AesAlg.IV = key.GetBytes(AesAlg.BlockSize \ 8)

                AesAlg.Mode = CipherMode.CBC

                Using cs As New CryptoStream(ms, AesAlg.CreateEncryptor(), CryptoStreamMode.Write)
                    cs.Write(bytesToBeEncrypted, 0, bytesToBeEncrypted.Length)
                    cs.Close()
                End Using
                encryptedBytes = ms.ToArray()

            End Using
        End Using

        AES_Encrypt = encryptedBytes
    End Function

End Class
