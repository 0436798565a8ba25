Public Class clsOpenFiles
    Private _PdfFiles As List(Of clsPdfFile)
    Private _FilesNotOpened As List(Of String)
    Private _CountOpenedFiles As Integer
    Private _CountErrorsOpeningFile As Integer

    ''' <summary>
    ''' Must be assigned before OpeningFiles, which iterates the list directly.
    ''' </summary>
    Public Property PdfFiles As List(Of clsPdfFile)
        Set(value As List(Of clsPdfFile))
            _PdfFiles = value
        End Set
        Get
            Return _PdfFiles
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until OpeningFiles has run.
    ''' </summary>
    Public ReadOnly Property FilesNotOpened As List(Of String)
        Get
            Return _FilesNotOpened
        End Get
    End Property

    Public ReadOnly Property CountOpenedFiles As Integer
        Get
            Return _CountOpenedFiles
        End Get
    End Property

    Public ReadOnly Property CountErrorsOpeningFile As Integer
        Get
            Return _CountErrorsOpeningFile
        End Get
    End Property

    ''' <summary>
    ''' Opens each file through the shell with the program associated with it. A failure is recorded
    ''' instead of thrown, so one bad path does not stop the rest. The failure list is recreated on
    ''' each call, but both counters keep accumulating, so two runs over the same 3 files can report
    ''' 6 opened.
    ''' </summary>
    Public Sub OpeningFiles()
        _FilesNotOpened = New List(Of String)
        For Each File As clsPdfFile In _PdfFiles
            Try
                System.Diagnostics.Process.Start(File.Filename)
                _CountOpenedFiles += 1
            Catch ex As Exception
                _FilesNotOpened.Add(File.Filename)
                _CountErrorsOpeningFile += 1
            End Try
        Next
    End Sub

End Class
