Option Strict On
''' <summary>
''' Configures a shared clsExcel with password settings and a cell range, then collects clsPdfFile
''' entries from it in three ways: from the current selection, from whole attachment columns, or
''' from the active row's attachment cells. Each Get method repeats the same configuration, so
''' property changes take effect on the next call.
''' </summary>
Public Class clsValuesFromWorksheet
    ''' <summary>
    ''' Bound once to the workbook and worksheet that are active at construction; all Get methods
    ''' and the count properties use this same instance.
    ''' </summary>
    Private _Excel As clsExcel

    Public Property DefaultMasterPassword As String
    Public Property PasswordColumn As String
    Public Property MasterPasswordColumn As String
    Public Property IsLicensedVersion As Boolean
    Public Property WithPassword As Boolean

    Private _CountMissingFiles As Integer
    Private _CountExcludedCells As Integer
    Private _CountEmptyCells As Integer
    Private _CountMissingPasswords As Integer
    Private _FilesNotAvailable As List(Of String)
    Private _FilesWithoutPassword As List(Of String)
    Private _ErrorMessage As String

    ''' <summary>
    ''' Counts and file lists are read live from clsExcel, so they show its state after the last Get
    ''' call.
    ''' </summary>
    Public ReadOnly Property CountMissingFiles As Integer
        Get
            Return _Excel.CountMissingFiles
        End Get
    End Property

    Public ReadOnly Property CountExcludedCells As Integer
        Get
            Return _Excel.CountExcludedCells
        End Get
    End Property

    Public ReadOnly Property CountEmptyCells As Integer
        Get
            Return _Excel.CountEmptyCells
        End Get
    End Property

    Public ReadOnly Property CountMissingPasswords As Integer
        Get
            Return _Excel.CountMissingPasswords
        End Get
    End Property

    Public ReadOnly Property FilesNotAvailable As List(Of String)
        Get
            Return _Excel.FilesNotAvailable
        End Get
    End Property

    Public ReadOnly Property FilesWithoutPassword As List(Of String)
        Get
            Return _Excel.FilesWithoutPassword
        End Get
    End Property


    Public ReadOnly Property ErrorMessage As String
        Get
            Return _ErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Errors while binding to the active workbook or worksheet are not thrown but stored in
    ''' ErrorMessage, so ErrorMessage must be checked after construction before any Get method is
    ''' used.
    ''' </summary>
    Sub New()
        Try
            _Excel = New clsExcel()
            With _Excel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()
            End With
        Catch ex As Exception
            _ErrorMessage = ex.Message
        End Try
    End Sub

    Public Function GetFilenamesFromCurrentRange(Extension As String) As List(Of clsPdfFile)

        With _Excel
            .IsLicensedVersion = _IsLicensedVersion
            .WithPassword = _WithPassword
            ' A default master password takes precedence: when it is set, MasterPasswordColumn is
            ' not passed on.
            If String.IsNullOrEmpty(_DefaultMasterPassword) = False Then
                .DefaultMasterPassword = _DefaultMasterPassword
            Else
                If String.IsNullOrEmpty(_MasterPasswordColumn) = False Then
                    .ColumnNumberMasterPassword = .GetColumnNumberFromColumnLetter(_MasterPasswordColumn)
                End If
            End If
            ' clsExcel turns the column letters into numbers. An empty PasswordColumn leaves the
            ' column number from an earlier call in place on the shared instance.
            If String.IsNullOrEmpty(_PasswordColumn) = False Then
                .ColumnNumberPassword = .GetColumnNumberFromColumnLetter(_PasswordColumn)
            End If

            ' The range to read is the user's current selection.
            .DefineCurrentRangeBySelection()

            Dim listPdfFiles As List(Of clsPdfFile)
            listPdfFiles = .GetFilenamesFromCurrentRange(Extension)
            _FilesWithoutPassword = .FilesWithoutPassword
            ' Nothing signals a failure in clsExcel; its message is copied into ErrorMessage, and
            ' Nothing is returned to the caller.
            If listPdfFiles Is Nothing Then
                If String.IsNullOrEmpty(.ErrorMessage) = False Then
                    _ErrorMessage = .ErrorMessage
                End If
            End If

            Return listPdfFiles
        End With
    End Function

    ''' <summary>
    ''' Collects files from each listed column, from row 2 down to that column's last used row, so
    ''' row 1 is never read. For example, column 3 with last row 10 scans cells (2,3) to (10,3).
    ''' Results are appended in column order, a column that yields Nothing is skipped, and a Nothing
    ''' column list gives an empty list.
    ''' </summary>
    Public Function GetFilenamesFromAttachmentColumns(Extension As String,
                                                 AttachmentColumnNumbers As List(Of Integer)) As List(Of clsPdfFile)
        Dim ColumnNumber As Integer
        Dim pdfFilenames As List(Of clsPdfFile)
        Dim ListPdfFiles As List(Of clsPdfFile) = Nothing

        With _Excel
            .IsLicensedVersion = _IsLicensedVersion
            .WithPassword = _WithPassword
            If String.IsNullOrEmpty(_DefaultMasterPassword) = False Then
                .DefaultMasterPassword = _DefaultMasterPassword
            Else
                If String.IsNullOrEmpty(_MasterPasswordColumn) = False Then
                    .ColumnNumberMasterPassword = .GetColumnNumberFromColumnLetter(_MasterPasswordColumn)
                End If
            End If
            If String.IsNullOrEmpty(_PasswordColumn) = False Then
                .ColumnNumberPassword = .GetColumnNumberFromColumnLetter(_PasswordColumn)
            End If

            pdfFilenames = New List(Of clsPdfFile)
            If AttachmentColumnNumbers IsNot Nothing Then
                For Each ColumnNumber In AttachmentColumnNumbers
                    Dim LastRow As Integer = .GetLastRowInColumn(ColumnNumber)
                    .DefineCurrentRange(2, ColumnNumber, LastRow, ColumnNumber)
                    ListPdfFiles = .GetFilenamesFromCurrentRange(Extension)
                    If ListPdfFiles IsNot Nothing Then
                        pdfFilenames.AddRange(ListPdfFiles)
                    End If
                Next
            End If
            _FilesWithoutPassword = .FilesWithoutPassword
            If pdfFilenames Is Nothing Then
                If String.IsNullOrEmpty(.ErrorMessage) = False Then _ErrorMessage = .ErrorMessage
            End If
        End With

        Return pdfFilenames
    End Function

    ''' <summary>
    ''' Reads one cell per attachment column in the row of the active cell. For example, row 7 with
    ''' columns 4 and 6 reads cells (7,4) and (7,6).
    ''' </summary>
    Public Function GetFilenamesFromCurrentRow(Extension As String,
                   AttachmentColumnNumbers As List(Of Integer)) As List(Of clsPdfFile)
        Dim ColumnNumber As Integer
        Dim pdfFilenames As List(Of clsPdfFile)
        Dim ListPdfFiles As List(Of clsPdfFile) = Nothing
        Dim RowNumber As Integer

        With _Excel
            .IsLicensedVersion = _IsLicensedVersion
            .WithPassword = _WithPassword
            If String.IsNullOrEmpty(_DefaultMasterPassword) = False Then
                .DefaultMasterPassword = _DefaultMasterPassword
            Else
                If String.IsNullOrEmpty(_MasterPasswordColumn) = False Then
                    .ColumnNumberMasterPassword = .GetColumnNumberFromColumnLetter(_MasterPasswordColumn)
                End If
            End If
            If String.IsNullOrEmpty(_PasswordColumn) = False Then
                .ColumnNumberPassword = .GetColumnNumberFromColumnLetter(_PasswordColumn)
            End If

            RowNumber = .GetCurrentRowNumber
            pdfFilenames = New List(Of clsPdfFile)
            If AttachmentColumnNumbers IsNot Nothing Then
                For Each ColumnNumber In AttachmentColumnNumbers
                    .DefineCurrentRange(RowNumber, ColumnNumber, RowNumber, ColumnNumber)
                    ListPdfFiles = .GetFilenamesFromCurrentRange(Extension)
                    If ListPdfFiles IsNot Nothing Then
                        pdfFilenames.AddRange(ListPdfFiles)
                    End If
                Next
            End If
            _FilesWithoutPassword = .FilesWithoutPassword
            If pdfFilenames Is Nothing Then
                If String.IsNullOrEmpty(.ErrorMessage) = False Then
                    _ErrorMessage = .ErrorMessage
                End If
            End If

        End With
        Return pdfFilenames
    End Function

End Class
