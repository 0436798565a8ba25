''' <summary>
''' Shared constants, enums and global licence state used across the add-in; the ribbon reads the
''' state to choose its label, control visibility and the licensed flags it passes to forms.
''' </summary>
Module modDefinitions
    Public pMustLicenseBeChecked As Boolean

    Public Const pcDeveloper As String = "Muster Software"
    Public Const pcApplication As String = "Serienmail_Excel"

    ''' <summary>
    ''' Lizenzdaten werden überprüft
    ''' </summary>
    ''' <remarks>False nur für die Entwicklung verwenden</remarks>
    Public Const pcLicenseValidating As Boolean = True

    Public Const pcLicenseVersion As Integer = 200
    Public Const pcLicenseFileHardware As String = "MUS_Lizenz.xml"
    Public Const pcLicenseFileEmail As String = "MUS_Lizenz_Email.xml"
    Public Const pcLicenseFileSid As String = "MUS_Lizenz_Sid.xml"
    Public Const pcProductCode As String = "S"

    Public Const pcSqlServer As String = "mustersql1.example"
    Public Const pcSqlDatabase As String = "Lizenzen"
    Public Const pcSqlUser As String = "SmeReader"

    ''' <summary>
    ''' Built from pcApplication, so changing that constant also moves the registry key under which
    ''' the settings are kept.
    ''' </summary>
    Public Const pcRegistryKey As String = "Software\Muster Software\" & pcApplication

    Public Const pcRegKeyEmailAdresse As String = "EmailAddress"
    ''' <summary>
    ''' pcRegKeyLizenznehmer and pcRegKeyLicensee hold the same value name, as do pcRegKeyOrt and
    ''' pcRegKeyCity, so either constant of a pair addresses the same registry entry.
    ''' </summary>
    Public Const pcRegKeyLizenznehmer As String = "Lizenznehmer"
    Public Const pcRegKeyOrt As String = "Ort"
    Public Const pcRegKeyNextCheck As String = "NextCheck"
    Public Const pcRegKeyLicensee As String = "Lizenznehmer"
    Public Const pcRegKeyCity As String = "Ort"
    Public Const pcRegKeyEdition As String = "Edition"
    Public Const pcRegKeyVersion As String = "Version"
    Public Const pcRegKeyValidToProEdition As String = "AblaufdatumPro"
    Public Const pcRegKeyLicensecode As String = "Licensecode"

    Public Const pcManufacturer As String = "Muster Software"

    ''' <summary>
    ''' The ribbon accepts a stored next-check date up to this many days ahead plus two more: with
    ''' 7, that is 9 days.
    ''' </summary>
    Public Const pcNextCheckInDays As Integer = 7


    ''' <summary>
    ''' Starts as 0, which matches no enLicenseState member. Until something assigns it, the ribbon
    ''' shows the plain label and hides the controls that GetVisible governs.
    ''' </summary>
    Public pLicenseState As enLicenseState
    Public pLicenseInfo As String
    Public pLicenseeName As String
    Public pLicenseeCity As String
    Public pLicenseVersion As String
    Public pLicenseErrorMessage As String
    Public pCheckedItem As String
    Public pIsLicenseBaseEmail As Boolean
    Public pRegisteredEmailAddress As String
    ''' <summary>
    ''' The ribbon compares this with 1 only; every other value counts as not entitled to the
    ''' licensed name and the print/open licence flag.
    ''' </summary>
    Public pEditionType As Integer

    Public pIsLicenseValid As Boolean = True
    Public pIsUserLicense As Boolean = False

    ''' <summary>
    ''' Members start at 1, so the default value 0 matches none of them.
    ''' </summary>
    Public Enum enOverwriteFile
        SkipFile = 1
        OverwriteFile = 2
        CreateNewFileName = 3
    End Enum

    ''' <summary>
    ''' Only Valid, combined with edition type 1, or Demo makes the controls governed by GetVisible
    ''' appear.
    ''' </summary>
    Public Enum enLicenseState
        Demo = 1
        Valid = 2
        NotValid = 3
        CheckedByOutlook = 4
    End Enum

    Public Enum enLicenseBase
        NoLicenseBase = 0
        HardwareLicenseFile = 1
        EmailRegistration = 2
        EmailLicenseFile = 3
        SidLicenseFile = 4
    End Enum

    Public Enum enEdition
        Standard = 0
        Pro = 1
    End Enum

    ''' <summary>
    ''' Excel ColorIndex values for marking cells.
    ''' </summary>
    Public Enum VbColors
        Red = 3
        Yellow = 6
    End Enum

End Module
