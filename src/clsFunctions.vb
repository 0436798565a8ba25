Imports System.Management
Imports System.Text.RegularExpressions
Imports System.DirectoryServices.AccountManagement

''' <summary>
''' Every member is Shared, so callers use the class without creating an instance; the only shared
''' state is the two resource strings and the two product-name constants.
''' </summary>
Public Class clsFunctions
    Private Const _cProductNameSerienmailPro = "SerienmailPro"
    Private Const _cProductNameSerienmail = "Serienmail"

    ''' <summary>
    ''' Both messages are read from resources once, when the class is first used, and are then used
    ''' as format strings with the directory path when creating a directory fails.
    ''' </summary>
    Private Shared _MessageCreatingDirectory As String = My.Resources.clsFunctionsStrings.MessageCreatingDirectory
    Private Shared _cErrorDirectory As String = My.Resources.clsFunctionsStrings._cErrorDirectory

    ''' <summary>
    ''' No As clause is given, so the constant comes back typed as Object and callers must convert
    ''' it to String.
    ''' </summary>
    Public Shared Function GetProductNameSerienmailPro()
        Return _cProductNameSerienmailPro
    End Function

    Public Shared Function GetProductNameSerienmail()
        Return _cProductNameSerienmail
    End Function

    ''' <summary>
    ''' The checker's CheckLicense must run before its properties are read, because the copy into
    ''' the shared p-values depends on that order. If anything throws, the state falls back to Demo
    ''' and the error text is stored. Values already copied before the exception keep their new
    ''' contents.
    ''' </summary>
    Public Shared Sub CheckLicense()
        Dim mCError As String = My.Resources.clsFunctionsStrings.cError
        
        Dim objClsCheckLicense = New clsCheckLicense
        Try
            With objClsCheckLicense
                .CheckLicense()
                pLicenseState = .LicenseState
                pLicenseeName = .Licensee
                pLicenseeCity = .City
                pLicenseVersion = .LicenseVersion
                pLicenseErrorMessage = .LicenseError
                pCheckedItem = .CheckedItem
                pIsLicenseBaseEmail = .IsLicenseBaseEmail

                pEditionType = .EditionType
            End With
        Catch ex As Exception
            ' This keeps a general error heading and puts the exception message on its own line
            ' beneath it.
            pLicenseErrorMessage = mCError & Environment.NewLine & ex.Message
            pLicenseState = enLicenseState.Demo
        End Try
    End Sub

    ''' <summary>
    ''' The major version is the text before the first dot, so "16.0" gives 16. If the string has no
    ''' dot, or that text is not a number, the result stays 0.
    ''' </summary>
    Public Shared Function GetExcelVersion() As Integer
        Dim intExcelVersion As Integer
        Dim intPositionDot As Integer
        
        intPositionDot = Globals.ThisAddIn.Application.Version.IndexOf(".")
        If intPositionDot >= 0 Then
            Integer.TryParse(Globals.ThisAddIn.Application.Version.Substring(0, intPositionDot), intExcelVersion)
        End If
        Return intExcelVersion
    End Function

    ''' <summary>
    ''' Any exception counts as a missing file, so callers never see an exception from this check.
    ''' </summary>
    Public Shared Function FileExists(Filename As String) As Boolean
        Dim blnResult As Boolean
        
        blnResult = True
        Try
            If Not System.IO.File.Exists(Filename) Then
                blnResult = False
            End If
        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Failures are rethrown as a plain Exception that carries only the message, so callers cannot
    ''' catch specific IO exception types here.
    ''' </summary>
    Public Shared Function CheckIfDirectoryExists(DirectoryPath As String) As Boolean
        Dim blnResult As Boolean
        
        blnResult = True
        Try
            blnResult = System.IO.Directory.Exists(DirectoryPath)
        Catch ex As System.IO.IOException
            blnResult = False
            Throw New Exception(ex.Message)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
        Return blnResult
    End Function

    Public Shared Function CheckExcludes(Value As String) As Boolean
        Dim blnResult As Boolean
        Dim ExcludeList() As String
        
        blnResult = True
        ExcludeList = {"http:", "https:", "ftp:", "ftps:"}
        For i = 0 To ExcludeList.Count - 1
            If Value.StartsWith(ExcludeList(i), StringComparison.CurrentCultureIgnoreCase) Then
                blnResult = False
                Exit For
            End If
        Next
        Return blnResult
    End Function

    ''' <summary>
    ''' The pattern matches any character that is not an ASCII letter, so digits, spaces,
    ''' punctuation and umlauts all give True. "Müller" is True because of ü, and an empty string is
    ''' False.
    ''' </summary>
    Public Shared Function ContainsExpressionAnyNumber(Expression As String) As Boolean
        Dim objRegex As Regex
        
        objRegex = New Regex("[^a-zA-Z]")
        Return objRegex.IsMatch(Expression)
    End Function

    ''' <summary>
    ''' The local part allows letters including äüöß, digits and the listed symbols. The first
    ''' domain character must be an ASCII letter or digit, and each dot-separated label is at most
    ''' 63 characters with no hyphen at either end. No top-level domain is required, so "a@b"
    ''' matches. A Nothing input throws.
    ''' </summary>
    Public Shared Function IsValidEMailAddress(emailAddress As String) As Boolean
        Return Regex.IsMatch(emailAddress, "^[a-zA-Zäüöß0-9.!#$%&'*+/=?^_`{|}~-]+@[a-zA-Z0-9](?:[a-zA-Zäüöß0-9-]{0,61}[a-zA-Zäüöß0-9])?(?:\.[a-zA-Zäüöß0-9](?:[a-zA-Zäüöß0-9-]{0,61}[a-zA-Zäüöß0-9])?)*$")
    End Function

    ''' <summary>
    ''' The empty check runs first so that Nothing never reaches Regex.IsMatch.
    ''' </summary>
    Public Shared Function IsEmailAddressOK(EmailAddress As String) As Boolean
        Dim blnIsOK As Boolean
        
        If Not String.IsNullOrEmpty(EmailAddress) Then
            If IsValidEMailAddress(EmailAddress) Then
                blnIsOK = True
            End If
        End If
        Return blnIsOK
    End Function

    ''' <summary>
    ''' Returns the input unchanged unless an address can be cut out between the nearest spaces
    ''' around the first @.
    ''' </summary>
    Public Shared Function GetEmailAddressFromExpression(Expression As String) As String
        Dim strEMailAddress As String
        Dim intPositionA As Integer
        Dim intPositionAt As Integer
        Dim intPositionB As Integer
        Dim intPositionLastPoint As Integer
        
        strEMailAddress = Nothing
        strEMailAddress = Expression
        If Not String.IsNullOrEmpty(Expression) Then
            If Expression.Length >= 6 Then
                intPositionAt = Expression.IndexOf("@")
                intPositionLastPoint = Expression.LastIndexOf(".")
                ' The @ must not be the first character. The last dot in the whole text must come
                ' at least two characters after the @ and leave at least two characters after it.
                ' A dot in trailing words also counts as the last dot.
                If intPositionAt >= 1 And intPositionLastPoint >= intPositionAt + 2 And intPositionLastPoint <= Expression.Length - 3 Then
                    ' intPositionA is the last space before the @, and intPositionB is the first
                    ' space after it, counted from the character after the @.
                    intPositionA = Expression.Substring(0, intPositionAt + 1).LastIndexOf(" ")
                    intPositionB = Expression.Substring(intPositionAt + 1).IndexOf(" ")
                    If intPositionA >= 0 Then
                        If intPositionB >= 0 Then
                            strEMailAddress = Expression.Substring(intPositionA + 1, intPositionB + intPositionAt + 1 - intPositionA).Trim
                        Else
                            strEMailAddress = Expression.Substring(intPositionA + 1).Trim
                        End If
                    Else
                        ' With no space on either side, the whole input is returned as it stands.
                        If intPositionB >= 0 Then
                            strEMailAddress = Expression.Substring(0, intPositionAt + intPositionB + 1).Trim
                        End If
                    End If
                End If
            End If
        End If
        Return strEMailAddress
    End Function

    Public Shared Function GetDirectoryFromFilename(Filename As String) As String
        Dim fiFilename As System.IO.FileInfo
        Dim strResult As String
        
        ' FileInfo resolves a relative name against the current directory, so the folder returned
        ' can be an absolute path even for a bare file name.
        fiFilename = New System.IO.FileInfo(Filename)
        strResult = fiFilename.DirectoryName
        Return strResult
    End Function

    Public Shared Function GetFileNameWithoutDirectory(Filename As String) As String
        Return New System.IO.FileInfo(Filename).Name
    End Function

    ''' <summary>
    ''' Creates the folder when it is missing. A failure always leaves by an exception, so the only
    ''' value ever returned is True.
    ''' </summary>
    Public Shared Function DirectoryExists(DirectoryPath As String) As Boolean
        Dim blnResult As Boolean
        
        blnResult = True
        Try
            If Not System.IO.Directory.Exists(DirectoryPath) Then
                System.IO.Directory.CreateDirectory(DirectoryPath)
            End If
        Catch ex As System.IO.IOException
            blnResult = False
            Throw New Exception(String.Format(_MessageCreatingDirectory, DirectoryPath))
        Catch ex As Exception
            blnResult = False
            Throw New Exception(ex.Message)
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' An existing destination is overwritten. Every failure becomes False and no exception is
    ''' raised.
    ''' </summary>
    Public Shared Function CopyFile(SourceFilename As String, DestinationFilename As String) As Boolean
        Dim blnResult As Boolean
        
        blnResult = True
        Try
            System.IO.File.Copy(SourceFilename, DestinationFilename, True)
        Catch ex As System.IO.IOException
            blnResult = False
        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function

    Public Shared Function GetWorkingAreaHeight() As Integer
        ' This is the height of the primary screen's working area, which excludes the taskbar.
        Return My.Computer.Screen.WorkingArea.Height
    End Function

    Public Shared Function GetFolderMyDocuments() As String
        Return Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
    End Function

    Public Shared Function GetNextCheckStringEncrypted(DateToCheck As Date) As String
        Dim objClsCheckDate As clsCheckDate
        
        ' The initializer sets CheckDate before GenerateNextCheckDate runs, which is the order the
        ' result depends on.
        objClsCheckDate = New clsCheckDate With {.CheckDate = DateToCheck}
        Return objClsCheckDate.GenerateNextCheckDate
    End Function

    ''' <summary>
    ''' Colons are removed from each address, so "00:1A:2B:3C:4D:5E" becomes "001A2B3C4D5E".
    ''' </summary>
    Public Shared Function GetPhysicalMacAddresses() As List(Of String)
        Dim objMoSearch As ManagementObjectSearcher
        Dim objMoCollection As ManagementObjectCollection
        Dim lstResult As List(Of String)
        
        objMoSearch = New ManagementObjectSearcher("SELECT MACAddress FROM Win32_Networkadapter WHERE PhysicalAdapter=True")
        objMoCollection = objMoSearch.Get
        lstResult = New List(Of String)
        For Each oManagementObject As ManagementObject In objMoCollection
            For Each oPropertyData As PropertyData In oManagementObject.Properties
                Try
                    ' An adapter with no MACAddress value throws on ToString, and the empty Catch
                    ' skips that adapter.
                    lstResult.Add(oPropertyData.Value.ToString.Replace(":", String.Empty))
                Catch ex As Exception

                End Try
            Next
        Next
        objMoCollection.Dispose()
        objMoSearch.Dispose()
        Return lstResult
    End Function

    ''' <summary>
    ''' The meaning is the reverse of CopyFile: Nothing means success, and otherwise the exception
    ''' message is returned. File.Move also fails when the destination already exists.
    ''' </summary>
    Public Shared Function MoveFile(SourceFilename As String, DestinationFilename As String) As String
        Dim strResult As String
        
        strResult = Nothing
        Try
            System.IO.File.Move(SourceFilename, DestinationFilename)
        Catch ex As Exception
            strResult = ex.Message
        End Try
        Return strResult
    End Function

    ''' <summary>
    ''' Values are read from the VB per-user program settings, in the section named after the base
    ''' product, so both editions share these keys with WriteVBSettings. A key that is missing
    ''' returns cDummy.
    ''' </summary>
    Public Shared Function GetVBSetting(KeyName As String) As String
        Const cDummy = ""
        
        Return GetSetting("Example Softworks", _cProductNameSerienmail, KeyName, cDummy)
    End Function

    Public Shared Sub WriteVBSettings(KeyName As String, Setting As String)
        SaveSetting("Example Softworks", _cProductNameSerienmail, KeyName, Setting)
    End Sub

    Public Shared Function AskUser(Question As String) As DialogResult
        Dim dlgResult As DialogResult
        
        ' Button2 makes No the default, so pressing Enter answers No.
        dlgResult = MessageBox.Show(Question, "Serienmail_Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        Return dlgResult
    End Function

    ''' <summary>
    ''' Behaves like FileExists: an exception leaves the result at False.
    ''' </summary>
    Public Shared Function ExistsFile(Filename As String) As Boolean
        Dim blnResult As Boolean
        
        blnResult = False
        Try
            blnResult = System.IO.File.Exists(Filename)
        Catch ex As Exception

        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Works the same way as DirectoryExists but reports IO failures with the _cErrorDirectory
    ''' text.
    ''' </summary>
    Public Shared Function DirectoryExistsOrCreated(DirectoryPath As String) As Boolean
        Dim blnResult As Boolean
        
        blnResult = True
        Try
            If Not System.IO.Directory.Exists(DirectoryPath) Then
                System.IO.Directory.CreateDirectory(DirectoryPath)
            End If
        Catch ex As System.IO.IOException
            blnResult = False
            Throw New Exception(String.Format(_cErrorDirectory, DirectoryPath))
        Catch ex As Exception
            blnResult = False
            Throw New Exception(ex.Message)
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' For 15 March 2024 the result is 15*13 + 3*11 + 20*7 + 24*5 = 195 + 33 + 140 + 120 = 488. A
    ''' year below 1000 has fewer than four digits, so Substring(2, 2) throws.
    ''' </summary>
    Public Shared Function GetCheckNumberFromDate(BaseDate As Date) As Integer
        Dim intFactorDay As Integer
        Dim intFactorMonth As Integer
        Dim intFactorYearThousands As Integer
        Dim intFactorYearRest As Integer
        
        intFactorDay = 13
        intFactorMonth = 11
        intFactorYearThousands = 7
        intFactorYearRest = 5
        Return BaseDate.Day * intFactorDay + BaseDate.Month * intFactorMonth + Integer.Parse(BaseDate.Year.ToString.Substring(0, 2)) * intFactorYearThousands + Integer.Parse(BaseDate.Year.ToString.Substring(2, 2)) * intFactorYearRest
    End Function


    Public Shared Function GetDirectoryOfAssembly() As String
        Dim path As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase

        If path.StartsWith("file:///") Then
            'local file system
            Return System.IO.Path.GetDirectoryName(path.Replace("file:///", String.Empty))
        ElseIf path.StartsWith("file://") Then
            'unc
            Return System.IO.Path.GetDirectoryName(path.Replace("file://", "//"))
        Else
            'return path as is
            Return path
        End If
    End Function

    Public Shared Function GetFirstProcessorID() As String
        Dim objMSearch As ManagementObjectSearcher
        Dim objMSCollection As ManagementObjectCollection
        Dim strProcessorID As String
        Dim intLoop As Integer
        
        strProcessorID = Nothing
        intLoop = 0
        objMSearch = New ManagementObjectSearcher("SELECT ProcessorID FROM Win32_Processor")
        objMSCollection = objMSearch.Get
        For Each moProperty As ManagementObject In objMSCollection
            For Each oPropertyData As PropertyData In moProperty.Properties
                Try
                    ' intLoop stays 0, so every ProcessorID read replaces the previous one and the
                    ' last enumerated value is returned. If nothing is read, the result is
                    ' Nothing.
                    If intLoop = 0 Then
                        strProcessorID = oPropertyData.Value.ToString
                    End If
                Catch ex As Exception

                End Try
            Next
        Next
        objMSCollection.Dispose()
        objMSearch.Dispose()
        Return strProcessorID
    End Function

    ''' <summary>
    ''' Reads the same physical-adapter query as GetPhysicalMacAddresses, but writes the address
    ''' with hyphens, for example "00-1A-2B-3C-4D-5E". As with the processor ID, each value read
    ''' replaces the previous one.
    ''' </summary>
    Public Shared Function GetFirstMacAddress() As String
        Dim objMSearch As ManagementObjectSearcher
        Dim objMSCollection As ManagementObjectCollection
        Dim strMacAddress As String
        Dim intLoop As Integer
        Dim clstrRep As String
        Dim clstrSearch As String
        
        strMacAddress = Nothing
        intLoop = 0
        
        clstrSearch = ":"
        clstrRep = "-"
        
        objMSearch = New ManagementObjectSearcher("SELECT MACAddress FROM Win32_Networkadapter WHERE PhysicalAdapter=True")
        objMSCollection = objMSearch.Get
        For Each moProperty As ManagementObject In objMSCollection
            For Each oPropertyData As PropertyData In moProperty.Properties
                Try
                    If intLoop = 0 Then
                        strMacAddress = oPropertyData.Value.ToString.Replace(clstrSearch, clstrRep)
                    End If
                Catch ex As Exception

                End Try
            Next
        Next
        objMSCollection.Dispose()
        objMSearch.Dispose()
        Return strMacAddress
    End Function

    Public Shared Function GetFolderCommonApplicationData() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
    End Function

    Public Shared Function GetFolderApplicationData() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    End Function

    Public Shared Function GetVersionOfExcel() As String
        Return Globals.ThisAddIn.Application.Version
    End Function

    ''' <summary>
    ''' The named property of each operating-system instance is joined with "|", and the trailing
    ''' separator is then removed. An empty result set makes Substring(0, -1) throw. An unknown
    ''' property name or a null value also throws.
    ''' </summary>
    Public Shared Function GetInfoOperatingSystem(PropertyName As String) As String
        Dim strInfoOS As String
        Dim objMSCol As ManagementObjectCollection
        Dim objMS As ManagementObject
        
        strInfoOS = ""
        Dim mSearch As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM win32_OperatingSystem")
        objMSCol = mSearch.Get
        For Each objMS In objMSCol
            strInfoOS &= objMS.Item(PropertyName).ToString & "|"
        Next
        strInfoOS = strInfoOS.Substring(0, strInfoOS.Length - 1)
        Return strInfoOS
    End Function

    Public Shared Sub FollowHyperlink(Hyperlink As String)
        ' The string is passed to the shell, so a URL opens in the default handler for its scheme
        ' and a file path opens with its associated program.
        System.Diagnostics.Process.Start(Hyperlink)
    End Sub

    Public Shared Function GetSidCurrentUser() As String
        ' The result is the user's SID in its string form, starting with "S-1-".
        Return Security.Principal.WindowsIdentity.GetCurrent.User.ToString
    End Function

End Class
