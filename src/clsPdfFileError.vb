''' <summary>
''' Holds one PDF file name together with its integer error number.
''' </summary>
Public Class clsPdfFileError
    Public Property PdfFilename As String

    Public Property ErrorNumber As Integer

    Public Enum enErrorNumber
        NoPassword = 1
        NoMasterPassword = 2
        IdenticalPasswords = 3
        InvalidPassword = 4
        EditingRestriction = 5
    End Enum
End Class
