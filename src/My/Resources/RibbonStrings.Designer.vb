Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class RibbonStrings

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.RibbonStrings", GetType(RibbonStrings).Assembly)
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

        Friend Shared ReadOnly Property ButtonTextSelect() As String
            Get
                Return ResourceManager.GetString("ButtonTextSelect", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CaptionFileDialog() As String
            Get
                Return ResourceManager.GetString("CaptionFileDialog", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountCellsNotChecked() As String
            Get
                Return ResourceManager.GetString("MessageCountCellsNotChecked", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountMissingFiles() As String
            Get
                Return ResourceManager.GetString("MessageCountMissingFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageNoRange() As String
            Get
                Return ResourceManager.GetString("MessageNoRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageNotImplemented() As String
            Get
                Return ResourceManager.GetString("MessageNotImplemented", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageNoWorkbooks() As String
            Get
                Return ResourceManager.GetString("MessageNoWorkbooks", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageWorksheetProtected() As String
            Get
                Return ResourceManager.GetString("MessageWorksheetProtected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SubjectLicensePrefixEmail() As String
            Get
                Return ResourceManager.GetString("SubjectLicensePrefixEmail", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
