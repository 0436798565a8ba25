Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class frmLizenzStrings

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmLizenzStrings", GetType(frmLizenzStrings).Assembly)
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

        Friend Shared ReadOnly Property _cMessageCheckEMailAddress() As String
            Get
                Return ResourceManager.GetString("_cMessageCheckEMailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cDemo() As String
            Get
                Return ResourceManager.GetString("cDemo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cEmailAddress() As String
            Get
                Return ResourceManager.GetString("cEmailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cErrorHardwareInfo() As String
            Get
                Return ResourceManager.GetString("cErrorHardwareInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cErrorXmlFile() As String
            Get
                Return ResourceManager.GetString("cErrorXmlFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cKeyAlreadyExists() As String
            Get
                Return ResourceManager.GetString("cKeyAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMeldung() As String
            Get
                Return ResourceManager.GetString("cMeldung", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageAskForEmailAddress() As String
            Get
                Return ResourceManager.GetString("cMessageAskForEmailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageEmailAddressChecked() As String
            Get
                Return ResourceManager.GetString("cMessageEmailAddressChecked", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageEmailAddressNotRegistered() As String
            Get
                Return ResourceManager.GetString("cMessageEmailAddressNotRegistered", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageEmailAddressRegistered() As String
            Get
                Return ResourceManager.GetString("cMessageEmailAddressRegistered", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageNoDatabaseAccess() As String
            Get
                Return ResourceManager.GetString("cMessageNoDatabaseAccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageNoEmail() As String
            Get
                Return ResourceManager.GetString("cMessageNoEmail", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageNoEmailAddress() As String
            Get
                Return ResourceManager.GetString("cMessageNoEmailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageNoLicenseFile() As String
            Get
                Return ResourceManager.GetString("cMessageNoLicenseFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageOutlook() As String
            Get
                Return ResourceManager.GetString("cMessageOutlook", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cMessageOutlookAccessBlocked() As String
            Get
                Return ResourceManager.GetString("cMessageOutlookAccessBlocked", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cQuestion() As String
            Get
                Return ResourceManager.GetString("cQuestion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cQuestionLicenseFile() As String
            Get
                Return ResourceManager.GetString("cQuestionLicenseFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCheckInOutlook() As String
            Get
                Return ResourceManager.GetString("MessageCheckInOutlook", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageIdenticalFiles() As String
            Get
                Return ResourceManager.GetString("MessageIdenticalFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageLicenseFile() As String
            Get
                Return ResourceManager.GetString("MessageLicenseFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageLicenseNotSaved() As String
            Get
                Return ResourceManager.GetString("MessageLicenseNotSaved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageLicenseNotValid() As String
            Get
                Return ResourceManager.GetString("MessageLicenseNotValid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageMissingCity() As String
            Get
                Return ResourceManager.GetString("MessageMissingCity", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageMissingLicenseCode() As String
            Get
                Return ResourceManager.GetString("MessageMissingLicenseCode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageMissingLicensee() As String
            Get
                Return ResourceManager.GetString("MessageMissingLicensee", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageTitle() As String
            Get
                Return ResourceManager.GetString("MessageTitle", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
