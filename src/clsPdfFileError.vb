''' <summary>
''' Holds one PDF file name together with its integer error number.
''' </summary>
Public Class clsPdfFileError
    Public Property PdfFilename As String

    Public Property ErrorNumber As Integer
End Class
