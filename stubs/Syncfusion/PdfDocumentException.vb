' Stand-in for Syncfusion's PDF library: the PDF work is handed on to PDFsharp 6.2.4.
' Thrown when a PDF cannot be opened, above all when it is encrypted and the password is
' missing or wrong. It keeps Exception's HResult (-2146233088), which clsPdfProtection reads.
Namespace Syncfusion.Pdf

    Public Class PdfDocumentException
        Inherits Exception

        Public Sub New(message As String, innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class

End Namespace
