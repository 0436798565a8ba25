''' <summary>
''' Carries a PDF path and its passwords. clsOpenFiles reads only Filename.
''' </summary>
Public Class clsPdfFile
    Public Property Filename As String
    Public Property Password As String
    Public Property MasterPassword As String
    Public Property FilenameDecrypted As String
End Class
