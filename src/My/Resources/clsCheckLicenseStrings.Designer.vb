Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class clsCheckLicenseStrings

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.clsCheckLicenseStrings", GetType(clsCheckLicenseStrings).Assembly)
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

        Friend Shared ReadOnly Property _cErrorFileMissing() As String
            Get
                Return ResourceManager.GetString("_cErrorFileMissing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cErrorLicenseFileMissing() As String
            Get
                Return ResourceManager.GetString("cErrorLicenseFileMissing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cErrorLicenseFileStructure() As String
            Get
                Return ResourceManager.GetString("cErrorLicenseFileStructure", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLicensed() As String
            Get
                Return ResourceManager.GetString("cLicensed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLicensedOnly() As String
            Get
                Return ResourceManager.GetString("cLicensedOnly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLicenseErrorVersion() As String
            Get
                Return ResourceManager.GetString("cLicenseErrorVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLicenseExpired() As String
            Get
                Return ResourceManager.GetString("cLicenseExpired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLicenseNotValid() As String
            Get
                Return ResourceManager.GetString("cLicenseNotValid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLizenzcode() As String
            Get
                Return ResourceManager.GetString("cLizenzcode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLizenzdatei() As String
            Get
                Return ResourceManager.GetString("cLizenzdatei", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cLizenznehmer() As String
            Get
                Return ResourceManager.GetString("cLizenznehmer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageLicenseFile() As String
            Get
                Return ResourceManager.GetString("cMessageLicenseFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cNodeLizenzcode() As String
            Get
                Return ResourceManager.GetString("cNodeLizenzcode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cNodeLizenznehmer() As String
            Get
                Return ResourceManager.GetString("cNodeLizenznehmer", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cNodeOrt() As String
            Get
                Return ResourceManager.GetString("cNodeOrt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cOneLicense() As String
            Get
                Return ResourceManager.GetString("cOneLicense", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cOrt() As String
            Get
                Return ResourceManager.GetString("cOrt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cProdukt() As String
            Get
                Return ResourceManager.GetString("cProdukt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorFileMissing() As String
            Get
                Return ResourceManager.GetString("ErrorFileMissing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMessageLicenseVersionNotNumeric() As String
            Get
                Return ResourceManager.GetString("ErrorMessageLicenseVersionNotNumeric", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMessageMissingLicenseInformation() As String
            Get
                Return ResourceManager.GetString("ErrorMessageMissingLicenseInformation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMessageSidCodeInvalid() As String
            Get
                Return ResourceManager.GetString("ErrorMessageSidCodeInvalid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMessageSidNotInLicenseFile() As String
            Get
                Return ResourceManager.GetString("ErrorMessageSidNotInLicenseFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorMessageWrongVersion() As String
            Get
                Return ResourceManager.GetString("ErrorMessageWrongVersion", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
