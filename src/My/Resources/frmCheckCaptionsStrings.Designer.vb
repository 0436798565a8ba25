Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class frmCheckCaptionsStrings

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmCheckCaptionsStrings", GetType(frmCheckCaptionsStrings).Assembly)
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

        Friend Shared ReadOnly Property ButtonTextClose() As String
            Get
                Return ResourceManager.GetString("ButtonTextClose", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CaptionNamedRange() As String
            Get
                Return ResourceManager.GetString("CaptionNamedRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountAttachments() As String
            Get
                Return ResourceManager.GetString("MessageCountAttachments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountDuplicateHeadings() As String
            Get
                Return ResourceManager.GetString("MessageCountDuplicateHeadings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountInvalidHeadings() As String
            Get
                Return ResourceManager.GetString("MessageCountInvalidHeadings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountLinkFields() As String
            Get
                Return ResourceManager.GetString("MessageCountLinkFields", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageEmptyCell() As String
            Get
                Return ResourceManager.GetString("MessageEmptyCell", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageMaxAttachments() As String
            Get
                Return ResourceManager.GetString("MessageMaxAttachments", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageMaxItems() As String
            Get
                Return ResourceManager.GetString("MessageMaxItems", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageNoCellsWithHeadings() As String
            Get
                Return ResourceManager.GetString("MessageNoCellsWithHeadings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageNoHeadings() As String
            Get
                Return ResourceManager.GetString("MessageNoHeadings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessagePositiveNumber() As String
            Get
                Return ResourceManager.GetString("MessagePositiveNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RegExAttachemnt() As String
            Get
                Return ResourceManager.GetString("RegExAttachemnt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RegExLink() As String
            Get
                Return ResourceManager.GetString("RegExLink", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
