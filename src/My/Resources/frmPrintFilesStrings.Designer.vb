Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class frmPrintFilesStrings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmPrintFilesStrings", GetType(frmPrintFilesStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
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

        Friend Shared ReadOnly Property CaptionNotPrintedFile() As String
            Get
                Return ResourceManager.GetString("CaptionNotPrintedFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChangesRestrictionNotAllowed() As String
            Get
                Return ResourceManager.GetString("ChangesRestrictionNotAllowed", resourceCulture)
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

        Friend Shared ReadOnly Property MessageCheckLicenseOpening() As String
            Get
                Return ResourceManager.GetString("MessageCheckLicenseOpening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCheckLicensePrinting() As String
            Get
                Return ResourceManager.GetString("MessageCheckLicensePrinting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountEmptyCells() As String
            Get
                Return ResourceManager.GetString("MessageCountEmptyCells", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountErrorsMissingPasswords() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsMissingPasswords", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountErrorsOpeningFile() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsOpeningFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountErrorsPrintingFile() As String
            Get
                Return ResourceManager.GetString("MessageCountErrorsPrintingFile", resourceCulture)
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

        Friend Shared ReadOnly Property MessageCountOpenedFile() As String
            Get
                Return ResourceManager.GetString("MessageCountOpenedFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountPdfFiles() As String
            Get
                Return ResourceManager.GetString("MessageCountPdfFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountPrintedFile() As String
            Get
                Return ResourceManager.GetString("MessageCountPrintedFile", resourceCulture)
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

        Friend Shared ReadOnly Property MessageErrorFileInvalidPassword() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileInvalidPassword", resourceCulture)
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

        Friend Shared ReadOnly Property MessageErrorFileNotOpened() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileNotOpened", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageErrorFileNotPrinted() As String
            Get
                Return ResourceManager.GetString("MessageErrorFileNotPrinted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageErrorFilePrintingNotAllowed() As String
            Get
                Return ResourceManager.GetString("MessageErrorFilePrintingNotAllowed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageNewWorksheetName() As String
            Get
                Return ResourceManager.GetString("MessageNewWorksheetName", resourceCulture)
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

        Friend Shared ReadOnly Property MessageVersionOpening() As String
            Get
                Return ResourceManager.GetString("MessageVersionOpening", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageVersionPrinting() As String
            Get
                Return ResourceManager.GetString("MessageVersionPrinting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenPdfFiles() As String
            Get
                Return ResourceManager.GetString("OpenPdfFiles", resourceCulture)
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
    End Class
End Namespace
