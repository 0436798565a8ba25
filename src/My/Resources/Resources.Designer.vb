Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class frmCombineRowsStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmCombineRowsStrings", GetType(frmCombineRowsStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property CaptionCount() As String
            Get
                Return ResourceManager.GetString("CaptionCount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnNameAllValuesOfGroup() As String
            Get
                Return ResourceManager.GetString("ColumnNameAllValuesOfGroup", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnNameAttachment() As String
            Get
                Return ResourceManager.GetString("ColumnNameAttachment", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnNameColumn() As String
            Get
                Return ResourceManager.GetString("ColumnNameColumn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnNameOnlyFirstValueOfGroup() As String
            Get
                Return ResourceManager.GetString("ColumnNameOnlyFirstValueOfGroup", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FieldName() As String
            Get
                Return ResourceManager.GetString("FieldName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCheckLicense() As String
            Get
                Return ResourceManager.GetString("MessageCheckLicense", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageColumnsWithBothOptionsSelected() As String
            Get
                Return ResourceManager.GetString("MessageColumnsWithBothOptionsSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageEmailColumnWrongValues() As String
            Get
                Return ResourceManager.GetString("MessageEmailColumnWrongValues", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageError() As String
            Get
                Return ResourceManager.GetString("MessageError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorColumnWithIdenticalValues() As String
            Get
                Return ResourceManager.GetString("MessageErrorColumnWithIdenticalValues", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageForSelection() As String
            Get
                Return ResourceManager.GetString("MessageForSelection", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageMinRowCountMinColumnCount() As String
            Get
                Return ResourceManager.GetString("MessageMinRowCountMinColumnCount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageMissingGroupingColumn() As String
            Get
                Return ResourceManager.GetString("MessageMissingGroupingColumn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageNewWorksheet() As String
            Get
                Return ResourceManager.GetString("MessageNewWorksheet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageNoAttachmentColumns() As String
            Get
                Return ResourceManager.GetString("MessageNoAttachmentColumns", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageNoColumnWithAllValuesOfGroupSelected() As String
            Get
                Return ResourceManager.GetString("MessageNoColumnWithAllValuesOfGroupSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageVersion() As String
            Get
                Return ResourceManager.GetString("MessageVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RegExAttachment() As String
            Get
                Return ResourceManager.GetString("RegExAttachment", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SuffixNew() As String
            Get
                Return ResourceManager.GetString("SuffixNew", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class frmEmailAnforderungStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmEmailAnforderungStrings", GetType(frmEmailAnforderungStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property cMessageAskForEmailAddress() As String
            Get
                Return ResourceManager.GetString("cMessageAskForEmailAddress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property cMessageEmailAddressOK() As String
            Get
                Return ResourceManager.GetString("cMessageEmailAddressOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property cMessageNoDatabaseAccess() As String
            Get
                Return ResourceManager.GetString("cMessageNoDatabaseAccess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property cMessageNoEmailAddress() As String
            Get
                Return ResourceManager.GetString("cMessageNoEmailAddress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property cMessageNoRegisteredEmail() As String
            Get
                Return ResourceManager.GetString("cMessageNoRegisteredEmail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property cMessageOutlook() As String
            Get
                Return ResourceManager.GetString("cMessageOutlook", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property cMessageTerminalserver() As String
            Get
                Return ResourceManager.GetString("cMessageTerminalserver", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SubjectLicense() As String
            Get
                Return ResourceManager.GetString("SubjectLicense", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SubjectLicensePrefixEmail() As String
            Get
                Return ResourceManager.GetString("SubjectLicensePrefixEmail", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SubjectLicensePrefixHardwareCode() As String
            Get
                Return ResourceManager.GetString("SubjectLicensePrefixHardwareCode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SubjectLicenses() As String
            Get
                Return ResourceManager.GetString("SubjectLicenses", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class frmProtectFilesStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmProtectFilesStrings", GetType(frmProtectFilesStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Attachment() As String
            Get
                Return ResourceManager.GetString("Attachment", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ButtonTextClose() As String
            Get
                Return ResourceManager.GetString("ButtonTextClose", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CaptionError() As String
            Get
                Return ResourceManager.GetString("CaptionError", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CaptionNotEncryptedFile() As String
            Get
                Return ResourceManager.GetString("CaptionNotEncryptedFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ChangesRestrictionNotAllowed() As String
            Get
                Return ResourceManager.GetString("ChangesRestrictionNotAllowed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Demoversion() As String
            Get
                Return ResourceManager.GetString("Demoversion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EditAnnotationsRestriction() As String
            Get
                Return ResourceManager.GetString("EditAnnotationsRestriction", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EditContentRestriction() As String
            Get
                Return ResourceManager.GetString("EditContentRestriction", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property HighResolution() As String
            Get
                Return ResourceManager.GetString("HighResolution", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LowResolution() As String
            Get
                Return ResourceManager.GetString("LowResolution", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MasterPassword() As String
            Get
                Return ResourceManager.GetString("MasterPassword", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCheckLicense() As String
            Get
                Return ResourceManager.GetString("MessageCheckLicense", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountCopiedFiles() As String
            Get
                Return ResourceManager.GetString("MessageCountCopiedFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountEmptyCells() As String
            Get
                Return ResourceManager.GetString("MessageCountEmptyCells", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountEncryptedFile() As String
            Get
                Return ResourceManager.GetString("MessageCountEncryptedFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountErrorsCopyingFile() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsCopyingFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountErrorsEncryptingFile() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsEncryptingFile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountErrorsFilenameTooLong() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsFilenameTooLong", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountErrorsFilesAlreadyEncrypted() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsFilesAlreadyEncrypted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountErrorsMissingPasswords() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsMissingPasswords", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountExcludedCells() As String
            Get
                Return ResourceManager.GetString("MessageCountExcludedCells", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountMissingFiles() As String
            Get
                Return ResourceManager.GetString("MessageCountMissingFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageCountPdfFiles() As String
            Get
                Return ResourceManager.GetString("MessageCountPdfFiles", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageDefaultPassword() As String
            Get
                Return ResourceManager.GetString("MessageDefaultPassword", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageEmptyCell() As String
            Get
                Return ResourceManager.GetString("MessageEmptyCell", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFileErrorPassword() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileErrorPassword", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFileIdenticalPasswords() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileIdenticalPasswords", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFileNoMasterPassword() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileNoMasterPassword", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFileNoPassword() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileNoPassword", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFileNotAvailable() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileNotAvailable", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFileNotCopied() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileNotCopied", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFileNotEncrypted() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileNotEncrypted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageIdenticalPasswordColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessageIdenticalPasswordColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageMasterPasswordColumn() As String
            Get
                Return ResourceManager.GetString("MessageMasterPasswordColumn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageMasterPasswordColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessageMasterPasswordColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageNewWorksheetName() As String
            Get
                Return ResourceManager.GetString("MessageNewWorksheetName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageNoPasswordOption() As String
            Get
                Return ResourceManager.GetString("MessageNoPasswordOption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessagePasswordColumn() As String
            Get
                Return ResourceManager.GetString("MessagePasswordColumn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessagePasswordColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessagePasswordColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageSelectedCell() As String
            Get
                Return ResourceManager.GetString("MessageSelectedCell", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageVersion() As String
            Get
                Return ResourceManager.GetString("MessageVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PlaceholderAttachment() As String
            Get
                Return ResourceManager.GetString("PlaceholderAttachment", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PrintingRestrictionNotAllowed() As String
            Get
                Return ResourceManager.GetString("PrintingRestrictionNotAllowed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SubDirectoryUnencrypted() As String
            Get
                Return ResourceManager.GetString("SubDirectoryUnencrypted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UserPassword() As String
            Get
                Return ResourceManager.GetString("UserPassword", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class frmFormulaSalutationStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmFormulaSalutationStrings", GetType(frmFormulaSalutationStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property ButtonTextClose() As String
            Get
                Return ResourceManager.GetString("ButtonTextClose", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefaultFemaleFirstName() As String
            Get
                Return ResourceManager.GetString("DefaultFemaleFirstName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefaultFemaleSurname() As String
            Get
                Return ResourceManager.GetString("DefaultFemaleSurname", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefaultMaleFirstName() As String
            Get
                Return ResourceManager.GetString("DefaultMaleFirstName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefaultMaleSurname() As String
            Get
                Return ResourceManager.GetString("DefaultMaleSurname", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Female() As String
            Get
                Return ResourceManager.GetString("Female", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FemaleSalutation() As String
            Get
                Return ResourceManager.GetString("FemaleSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FirstName() As String
            Get
                Return ResourceManager.GetString("FirstName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Greeting() As String
            Get
                Return ResourceManager.GetString("Greeting", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GreetingCommon() As String
            Get
                Return ResourceManager.GetString("GreetingCommon", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GreetingCommonPrivate() As String
            Get
                Return ResourceManager.GetString("GreetingCommonPrivate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GreetingFemale() As String
            Get
                Return ResourceManager.GetString("GreetingFemale", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GreetingFemalePrivate() As String
            Get
                Return ResourceManager.GetString("GreetingFemalePrivate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GreetingMale() As String
            Get
                Return ResourceManager.GetString("GreetingMale", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property GreetingMalePrivate() As String
            Get
                Return ResourceManager.GetString("GreetingMalePrivate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Greetings() As String
            Get
                Return ResourceManager.GetString("Greetings", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LastName() As String
            Get
                Return ResourceManager.GetString("LastName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Male() As String
            Get
                Return ResourceManager.GetString("Male", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MaleSalutation() As String
            Get
                Return ResourceManager.GetString("MaleSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageEmptyCell() As String
            Get
                Return ResourceManager.GetString("MessageEmptyCell", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFemaleSalutation() As String
            Get
                Return ResourceManager.GetString("MessageErrorFemaleSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFirstName() As String
            Get
                Return ResourceManager.GetString("MessageErrorFirstName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFormula() As String
            Get
                Return ResourceManager.GetString("MessageErrorFormula", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorIdenticalColumnsFirstNameGreeting() As String
            Get
                Return ResourceManager.GetString("MessageErrorIdenticalColumnsFirstNameGreeting", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorIdenticalColumnsLastNameGreeting() As String
            Get
                Return ResourceManager.GetString("MessageErrorIdenticalColumnsLastNameGreeting", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorIdenticalColumnsSalutationGreeting() As String
            Get
                Return ResourceManager.GetString("MessageErrorIdenticalColumnsSalutationGreeting", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorLastName() As String
            Get
                Return ResourceManager.GetString("MessageErrorLastName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorMaleSalutation() As String
            Get
                Return ResourceManager.GetString("MessageErrorMaleSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorNeutralSalutation() As String
            Get
                Return ResourceManager.GetString("MessageErrorNeutralSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorSalutation() As String
            Get
                Return ResourceManager.GetString("MessageErrorSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageFemaleSalutation() As String
            Get
                Return ResourceManager.GetString("MessageFemaleSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageFirstName() As String
            Get
                Return ResourceManager.GetString("MessageFirstName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageFormula() As String
            Get
                Return ResourceManager.GetString("MessageFormula", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageLastName() As String
            Get
                Return ResourceManager.GetString("MessageLastName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageMaleSalutation() As String
            Get
                Return ResourceManager.GetString("MessageMaleSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageSalutation() As String
            Get
                Return ResourceManager.GetString("MessageSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MissingInformation() As String
            Get
                Return ResourceManager.GetString("MissingInformation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NeutralSalutation() As String
            Get
                Return ResourceManager.GetString("NeutralSalutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Salutation() As String
            Get
                Return ResourceManager.GetString("Salutation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Title() As String
            Get
                Return ResourceManager.GetString("Title", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class frmFormulaAttachmentStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmFormulaAttachmentStrings", GetType(frmFormulaAttachmentStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Attachment1() As String
            Get
                Return ResourceManager.GetString("Attachment1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DescriptionBrowseDirectory() As String
            Get
                Return ResourceManager.GetString("DescriptionBrowseDirectory", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Filename() As String
            Get
                Return ResourceManager.GetString("Filename", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Folder() As String
            Get
                Return ResourceManager.GetString("Folder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageDefaultFolder() As String
            Get
                Return ResourceManager.GetString("MessageDefaultFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageEmptyCell() As String
            Get
                Return ResourceManager.GetString("MessageEmptyCell", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorDefaultFolder() As String
            Get
                Return ResourceManager.GetString("MessageErrorDefaultFolder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFilenameColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessageErrorFilenameColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageErrorFormulaColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessageErrorFormulaColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageExtension() As String
            Get
                Return ResourceManager.GetString("MessageExtension", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageFilenameColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessageFilenameColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageFolderColumn() As String
            Get
                Return ResourceManager.GetString("MessageFolderColumn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageFolderColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessageFolderColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageFormulaColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessageFormulaColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageIdenticalColumnsFilenameFormula() As String
            Get
                Return ResourceManager.GetString("MessageIdenticalColumnsFilenameFormula", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageIdenticalColumnsFolderFilename() As String
            Get
                Return ResourceManager.GetString("MessageIdenticalColumnsFolderFilename", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageIdenticalColumnsFolderFormula() As String
            Get
                Return ResourceManager.GetString("MessageIdenticalColumnsFolderFormula", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class frmGeneratePasswordsStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmGeneratePasswordsStrings", GetType(frmGeneratePasswordsStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property MessageEmptyCell() As String
            Get
                Return ResourceManager.GetString("MessageEmptyCell", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessagePasswordColumn() As String
            Get
                Return ResourceManager.GetString("MessagePasswordColumn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessagePasswordColumnLetters() As String
            Get
                Return ResourceManager.GetString("MessagePasswordColumnLetters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
