Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource module for the images of the ribbon and the forms.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Serienmail_Excel.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property table_row_preferences_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table_row_preferences_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property checks_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("checks_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property symbol_at_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("symbol_at_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paperclip_add_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("paperclip_add_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_formula_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_formula_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property information2_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("information2_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property keys_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("keys_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property key_add_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("key_add_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_document_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_document_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property table2_selection_column_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("table2_selection_column_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openfolderHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openfolderHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IT_Service_logo_rgb_Mail() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IT_Service_logo_rgb_Mail", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
