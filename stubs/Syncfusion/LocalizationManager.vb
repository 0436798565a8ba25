' Stand-in for Syncfusion's PDF library: the PDF work is handed on to PDFsharp 6.2.4.
' The stand-in viewer has no texts of its own to translate, so the resources are only stored.
Imports System.Reflection

Namespace Syncfusion.Windows.Forms

    Public NotInheritable Class LocalizationManager
        Private Shared _resourceAssembly As Assembly
        Private Shared _resourceBaseName As String

        Private Sub New()
        End Sub

        Public Shared Sub SetResources(resourceAssembly As Assembly, baseName As String)
            _resourceAssembly = resourceAssembly
            _resourceBaseName = baseName
        End Sub
    End Class

End Namespace
