Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class frmCheckEmailStrings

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.frmCheckEmailStrings", GetType(frmCheckEmailStrings).Assembly)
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

        Friend Shared ReadOnly Property CaptionCell() As String
            Get
                Return ResourceManager.GetString("CaptionCell", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CaptionDuplicateEmailAddresses() As String
            Get
                Return ResourceManager.GetString("CaptionDuplicateEmailAddresses", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CaptionInvalidEmailAddresses() As String
            Get
                Return ResourceManager.GetString("CaptionInvalidEmailAddresses", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CaptionNamedRange() As String
            Get
                Return ResourceManager.GetString("CaptionNamedRange", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountDuplicateEmailAddresses() As String
            Get
                Return ResourceManager.GetString("MessageCountDuplicateEmailAddresses", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountEmailAddressesWithSpaces() As String
            Get
                Return ResourceManager.GetString("MessageCountEmailAddressesWithSpaces", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountEmptyCells() As String
            Get
                Return ResourceManager.GetString("MessageCountEmptyCells", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountInvalidEmailAddresses() As String
            Get
                Return ResourceManager.GetString("MessageCountInvalidEmailAddresses", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCountNoCellslWithEmailAddresses() As String
            Get
                Return ResourceManager.GetString("MessageCountNoCellslWithEmailAddresses", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageEmailColumnWrongValues() As String
            Get
                Return ResourceManager.GetString("MessageEmailColumnWrongValues", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageEmptyCell() As String
            Get
                Return ResourceManager.GetString("MessageEmptyCell", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageError() As String
            Get
                Return ResourceManager.GetString("MessageError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageMissingEmailColumn() As String
            Get
                Return ResourceManager.GetString("MessageMissingEmailColumn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageNoEmailColumn() As String
            Get
                Return ResourceManager.GetString("MessageNoEmailColumn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property VersionMessage() As String
            Get
                Return ResourceManager.GetString("VersionMessage", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
