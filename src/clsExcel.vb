Imports Excel = Microsoft.Office.Interop.Excel

Public Class clsExcel
    ''' <summary>
    ''' Excel application of the add-in host, taken once in the constructor; every selection and
    ''' active-cell query reads it live instead of using a cached range.
    ''' </summary>
    Private _exc As Excel.Application
    ''' <summary>
    ''' Workbook that DefineWorksheet, CreateNewWorksheet and ExistsWorksheet work on; it must be
    ''' set through DefineActiveWorkbook first, otherwise those methods throw or fail.
    ''' </summary>
    Private _wb As Excel.Workbook
    ''' <summary>
    ''' Source worksheet used by most reading, formatting and address methods; each of them throws
    ''' the no-worksheet message while it is unset.
    ''' </summary>
    Private _ws As Excel.Worksheet
    ''' <summary>
    ''' Worksheet made by CreateNewWorksheet; the caption, value, bold and autofit methods write
    ''' only to this sheet, never to _ws.
    ''' </summary>
    Private _wsNew As Excel.Worksheet
    ''' <summary>
    ''' Working range that GetFilenamesFromCurrentRange walks cell by cell; it is set by selection,
    ''' by coordinates or by the current region, and may be trimmed by RedefineCurrentRegion.
    ''' </summary>
    Private _CurrentRange As Excel.Range

    Private ReadOnly _MessageNoWorkbook As String
    Private ReadOnly _MessageNoWorksheet As String
    Private ReadOnly _MessageMissingWorksheet As String
    Private ReadOnly _MessageWorksheetAlreadyExists As String
    Private ReadOnly _MessageNoRange As String
    Private ReadOnly _MessageNoCurrentRange As String
    ''' <summary>
    ''' Anchor cell for captions on the new sheet and for the region that
    ''' GetLastRowNumberOfCurrentRegion measures.
    ''' </summary>
    Private Const _cFirstCell As String = "A1"
    ''' <summary>
    ''' Excel marks absolute references with this sign, as in "$B$3"; removing it gives the plain
    ''' address "B3".
    ''' </summary>
    Private Const _cDollarSign As String = "$"
    Private _IsLicensedVersion As Boolean
    ''' <summary>
    ''' When False, GetFilenamesFromCurrentRange stores files with no password or master password at
    ''' all.
    ''' </summary>
    Private _WithPassword As Boolean
    ''' <summary>
    ''' A non-empty value takes priority over ColumnNumberMasterPassword for every file.
    ''' </summary>
    Private _DefaultMasterPassword As String
    ''' <summary>
    ''' Column read for the master password on the same row as the file cell; 0 or less disables it.
    ''' </summary>
    Private _ColumnNumberMasterPassword As Integer
    ''' <summary>
    ''' Column read for the per-file password on the same row as the file cell; 0 or less disables
    ''' it.
    ''' </summary>
    Private _ColumnNumberPassword As Integer
    ''' <summary>
    ''' The counters below are only incremented in this class and are never reset, so repeated scans
    ''' on one instance add up their totals.
    ''' </summary>
    Private _CountMissingFiles As Integer
    Private _CountExcludedCells As Integer
    Private _CountEmptyCells As Integer
    Private _CountMissingPasswords As Integer
    ''' <summary>
    ''' Lists are created lazily, so they stay Nothing until the first entry is added.
    ''' </summary>
    Private _FilesNotAvailable As List(Of String)
    Private _FilesWithoutPassword As List(Of String)
    Private _NameOfNewWorksheet As String

    ''' <summary>
    ''' Set instead of throwing when a soft failure occurs, such as a selection that is not a range
    ''' or a missing sheet; it is never cleared, so it can hold a message from an earlier call.
    ''' </summary>
    Private _ErrorMessage As String

    ''' <summary>
    ''' Loads the localized messages once; most come from this class's resources, but the no-range
    ''' message is shared with the ribbon resources.
    ''' </summary>
    Public Sub New()
        _MessageNoWorkbook = My.Resources.clsExcelStrings.MessageNoWorkbook
        _MessageNoWorksheet = My.Resources.clsExcelStrings.MessageNoWorksheet
        _MessageMissingWorksheet = My.Resources.clsExcelStrings.MessageMissingWorksheet
        _MessageWorksheetAlreadyExists = My.Resources.clsExcelStrings.MessageWorksheetAlreadyExists
        _MessageNoRange = My.Resources.RibbonStrings.MessageNoRange
        _MessageNoCurrentRange = My.Resources.clsExcelStrings.MessageNoCurrentRange
        _exc = Globals.ThisAddIn.Application
    End Sub

    Public Property IsLicensedVersion As Boolean
        Get
            Return _IsLicensedVersion
        End Get
        Set(value As Boolean)
            _IsLicensedVersion = value
        End Set
    End Property

    Public Property WithPassword As Boolean
        Get
            Return _WithPassword
        End Get
        Set(value As Boolean)
            _WithPassword = value
        End Set
    End Property

    Public Property DefaultMasterPassword As String
        Get
            Return _DefaultMasterPassword
        End Get
        Set(value As String)
            _DefaultMasterPassword = value
        End Set
    End Property

    Public Property ColumnNumberMasterPassword As Integer
        Get
            Return _ColumnNumberMasterPassword
        End Get
        Set(value As Integer)
            _ColumnNumberMasterPassword = value
        End Set
    End Property

    Public Property ColumnNumberPassword As Integer
        Get
            Return _ColumnNumberPassword
        End Get
        Set(value As Integer)
            _ColumnNumberPassword = value
        End Set
    End Property

    Public ReadOnly Property CountMissingFiles As Integer
        Get
            Return _CountMissingFiles
        End Get
    End Property

    Public ReadOnly Property CountExcludedCells As Integer
        Get
            Return _CountExcludedCells
        End Get
    End Property

    Public ReadOnly Property CountEmptyCells As Integer
        Get
            Return _CountEmptyCells
        End Get
    End Property

    Public ReadOnly Property CountMissingPasswords As Integer
        Get
            Return _CountMissingPasswords
        End Get
    End Property

    Public ReadOnly Property FilesNotAvailable As List(Of String)
        Get
            Return _FilesNotAvailable
        End Get
    End Property

    Public ReadOnly Property FilesWithoutPassword As List(Of String)
        Get
            Return _FilesWithoutPassword
        End Get
    End Property

    ''' <summary>
    ''' Reads the name live from the sheet, so it reflects the name Excel gave when the requested
    ''' name was already taken.
    ''' </summary>
    Public ReadOnly Property NameOfNewWorksheet As String
        Get
            If _wsNew IsNot Nothing Then
                Return _wsNew.Name
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property ErrorMessage As String
        Get
            Return _ErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Must be called before any method that touches _wb; if no workbook is open, _wb stays
    ''' Nothing.
    ''' </summary>
    Public Sub DefineActiveWorkbook()
        Try
            _wb = _exc.ActiveWorkbook
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The cast fails when the active sheet is a chart sheet, and the exception is passed on to the
    ''' caller.
    ''' </summary>
    Public Sub DefineActiveWorksheet()
        Try
            _ws = CType(_exc.ActiveSheet, Excel.Worksheet)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ActivateWorksheet()
        If _ws IsNot Nothing Then
            _ws.Activate()
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    Public Sub ActivateNewWorksheet()
        If _wsNew IsNot Nothing Then
            _wsNew.Activate()
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Matches sheet names without regard to case. When the sheet is missing, the function ends
    ''' without a Return, so VB yields False and the reason is left in ErrorMessage.
    ''' </summary>
    Public Function DefineWorksheet(WorksheetName As String) As Boolean
        If _wb IsNot Nothing Then
            If ExistsWorksheet(WorksheetName) Then
                _ws = CType(_wb.Worksheets.Item(WorksheetName), Excel.Worksheet)
                Return True
            Else
                _ErrorMessage = String.Format(_MessageMissingWorksheet, WorksheetName)
            End If
        Else
            Throw New Exception(_MessageNoWorkbook)
        End If
    End Function

    ''' <summary>
    ''' A selection that is not a range, for example a chart or a shape, leaves the previous
    ''' _CurrentRange in place and only sets ErrorMessage.
    ''' </summary>
    Public Sub DefineCurrentRangeBySelection()
        If _ws IsNot Nothing Then
            Try
                If TypeOf _exc.Selection Is Excel.Range Then
                    _CurrentRange = CType(_exc.Selection, Excel.Range)
                Else
                    _ErrorMessage = _MessageNoRange
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    Public Function GetActiveWorksheetName() As String
        Dim Returnvalue As String = Nothing
        If _ws IsNot Nothing Then
            Returnvalue = _ws.Name
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Returns the row of the active cell, not the first row of the selection; when the selection
    ''' is not a range, the function yields VB's default 0.
    ''' </summary>
    Public Function GetCurrentRowNumber() As Integer
        If _ws IsNot Nothing Then
            Try
                If TypeOf _exc.Selection Is Excel.Range Then
                    Return _exc.ActiveCell.Row
                Else
                    _ErrorMessage = _MessageNoRange
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Function

    ''' <summary>
    ''' Uses 1-based row and column numbers; for example, (2, 1, 10, 3) gives A2:C10.
    ''' </summary>
    Public Sub DefineCurrentRange(FromRowNumber As Integer, FromColumnNumber As Integer, ToRowNumber As Integer, ToColumnNumber As Integer)
        If _ws IsNot Nothing Then
            Try
                _CurrentRange = _ws.Range(_ws.Cells(FromRowNumber, FromColumnNumber), _ws.Cells(ToRowNumber, ToColumnNumber))
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' CurrentRegion grows from the base cell to the block bounded by empty rows and columns, so a
    ''' gap in the data ends the range early.
    ''' </summary>
    Public Sub DefineCurrentRangeByCurrentRegion(BaseAddress As String)
        If _ws IsNot Nothing Then
            Try
                _CurrentRange = _ws.Range(BaseAddress).CurrentRegion
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Resize keeps the top-left corner and the column count; for example, a 500-row range with
    ''' MaxRows 100 becomes its first 100 rows, and a range of 100 rows or fewer is left as it is.
    ''' </summary>
    Public Sub RedefineCurrentRegion(MaxRows As Integer)
        If _CurrentRange IsNot Nothing Then
            Try
                If _CurrentRange.Rows.Count > MaxRows Then
                    _CurrentRange = _CurrentRange.Resize(MaxRows, _CurrentRange.Columns.Count)
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Always adds the sheet after the last one and always returns True. If the name is empty or
    ''' already used, the new sheet keeps the name Excel assigned, which NameOfNewWorksheet reports.
    ''' </summary>
    Public Function CreateNewWorksheet(WorksheetName As String) As Boolean
        If _wb IsNot Nothing Then
            _wsNew = CType(_wb.Worksheets.Add(After:=_wb.Worksheets.Item(_wb.Worksheets.Count)), Excel.Worksheet)
            If Not String.IsNullOrEmpty(WorksheetName) Then
                If Not ExistsWorksheet(WorksheetName) Then
                    _wsNew.Name = WorksheetName
                    Return True
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Else
            Throw New Exception(_MessageNoWorkbook)
        End If
    End Function

    ''' <summary>
    ''' Value is a scalar for one cell, Nothing for an empty cell, and a 2-D array when the address
    ''' covers several cells.
    ''' </summary>
    Public Function GetValueOfSingleCell(Address As String) As Object
        Dim Returnvalue As Object = Nothing
        If _ws IsNot Nothing Then
            Try
                Returnvalue = _ws.Range(Address).Value
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    Public Function GetValueOfSingleCell(RowNumber As Integer, ColumnNumber As Integer) As Object
        Dim Returnvalue As Object = Nothing
        If _ws IsNot Nothing Then
            Try
                Returnvalue = CType(_ws.Cells(RowNumber, ColumnNumber), Excel.Range).Value
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Reads from column A to the last used column of the row, so leading empty cells are included;
    ''' the result is a 1-based 2-D array with one row, or a scalar when only A is used.
    ''' </summary>
    Public Function GetValuesOfSingleRow(RowNumber As Integer) As Object
        Dim Returnvalue As Object = Nothing
        Dim LastColumnNumber As Integer
        If _ws IsNot Nothing Then
            Try
                LastColumnNumber = GetLastColumnInRow(RowNumber)
                Returnvalue = _ws.Range(_ws.Cells(RowNumber, 1), _ws.Cells(RowNumber, LastColumnNumber)).Value
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' A multi-cell range yields a 1-based 2-D object array indexed (row, column), relative to the
    ''' range and not to the sheet.
    ''' </summary>
    Public Function GetValuesOfRange(FromRowNumber As Integer, FromColumnNumber As Integer, ToRowNumber As Integer, ToColumnNumber As Integer) As Object
        Dim Returnvalue As Object = Nothing
        If _ws IsNot Nothing Then
            Try
                Returnvalue = _ws.Range(_ws.Cells(FromRowNumber, FromColumnNumber), _ws.Cells(ToRowNumber, ToColumnNumber)).Value
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    Public Function GetValuesOfRange(RangeAddress As String) As Object
        Dim Returnvalue As Object = Nothing
        If _ws IsNot Nothing Then
            Try
                Returnvalue = _ws.Range(RangeAddress).Value
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Returns the Range object, not its values; the result is Nothing when the selection is not a
    ''' range, with the reason in ErrorMessage.
    ''' </summary>
    Public Function GetValuesOfSelectedRange() As Excel.Range
        Dim Returnvalue As Excel.Range = Nothing
        If _ws IsNot Nothing Then
            Try
                If TypeOf _exc.Selection Is Excel.Range Then
                    Returnvalue = CType(_exc.Selection, Excel.Range)
                Else
                    _ErrorMessage = _MessageNoRange
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Hands out the shared range itself, so changes made by the caller affect later scans.
    ''' </summary>
    Public Function GetValuesOfCurrentRange() As Excel.Range
        Dim Returnvalue As Excel.Range = Nothing
        If _CurrentRange IsNot Nothing Then
            Try
                Returnvalue = _CurrentRange
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoCurrentRange)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Used to read the header row of the current range as a Range object.
    ''' </summary>
    Public Function GetValuesOfFirstRowOfCurrentRange() As Excel.Range
        Dim Returnvalue As Excel.Range = Nothing
        If _CurrentRange IsNot Nothing Then
            Try
                Returnvalue = CType(_CurrentRange.Rows.Item(1), Excel.Range)
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoCurrentRange)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Classifies every cell of _CurrentRange and returns the accepted PDF entries, or Nothing when
    ''' none qualify. A cell is accepted when it is non-empty, not numeric, allowed by
    ''' CheckExcludes, ends with Extension (case-sensitive) and exists on disk. Empty cells, numeric
    ''' cells, excluded cells and wrong extensions update the counters, and missing files also go
    ''' into FilesNotAvailable. For example, " C:\a.pdf " with ".pdf" passes the checks through its
    ''' trimmed text.
    ''' </summary>
    Public Function GetFilenamesFromCurrentRange(Extension As String) As List(Of clsPdfFile)
        Dim Returnvalue As List(Of clsPdfFile) = Nothing
        Dim FilePassword As String = Nothing
        Dim MasterPassword As String = Nothing
        If _CurrentRange IsNot Nothing Then
            ' For Each over a multi-column range goes across each row in turn, so the list keeps
            ' the reading order of the sheet.
            For Each cell As Excel.Range In _CurrentRange
                ' Both variables are reset for each cell so that a password from an earlier row
                ' cannot carry over.
                FilePassword = Nothing
                MasterPassword = Nothing
                With cell
                    If Not .Value Is Nothing Then
                        If Not IsNumeric(.Value) Then
                            If clsFunctions.CheckExcludes(.Value.ToString.Trim) Then
                                If .Value.ToString.Trim.EndsWith(Extension) Then
                                    If clsFunctions.FileExists(.Value.ToString.Trim) Then
                                        ' Lazy creation is why the function returns Nothing, not
                                        ' an empty list, when no file qualifies.
                                        If Returnvalue Is Nothing Then Returnvalue = New List(Of clsPdfFile)
                                        If _WithPassword Then
                                            ' Priority order: the default master password first,
                                            ' then the row's master-password column, otherwise
                                            ' Nothing.
                                            If Not String.IsNullOrEmpty(_DefaultMasterPassword) Then
                                                MasterPassword = _DefaultMasterPassword
                                            ElseIf _ColumnNumberMasterPassword > 0 Then
                                                MasterPassword = CType(_ws.Cells(cell.Row, _ColumnNumberMasterPassword).Value, String)
                                            End If

                                            If _ColumnNumberPassword > 0 Then
                                                ' The per-file password, read from the password column
                                                ' of the same row.
                                                FilePassword = CType(_ws.Cells(cell.Row, _ColumnNumberPassword).Value, String)
                                            End If
                                            ' Filename stores the trimmed text that the checks above
                                            ' used.
                                            Returnvalue.Add(New clsPdfFile() With {.Filename = cell.Value.ToString.Trim, .Password = FilePassword, .MasterPassword = MasterPassword})
                                        Else
                                            Returnvalue.Add(New clsPdfFile() With {.Filename = cell.Value.ToString.Trim, .Password = Nothing, .MasterPassword = Nothing})
                                        End If
                                    Else
                                        If _FilesNotAvailable Is Nothing Then _FilesNotAvailable = New List(Of String)
                                        _FilesNotAvailable.Add(.Value.ToString.Trim)
                                        _CountMissingFiles += 1
                                    End If
                                Else
                                    ' Extension mismatch.
                                    _CountExcludedCells += 1
                                End If
                            Else
                                ' Rejected by CheckExcludes.
                                _CountExcludedCells += 1
                            End If
                        Else
                            ' Numeric cells such as row numbers or amounts are never taken as
                            ' paths.
                            _CountExcludedCells += 1
                        End If

                    Else
                        _CountEmptyCells += 1
                    End If
                End With
            Next
        Else
            Throw New Exception(_MessageNoCurrentRange)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Returns the absolute A1 form with dollar signs, for example "$A$2:$C$10", unlike
    ''' GetAddressOfCurrentRange.
    ''' </summary>
    Public Function GetAddressOfRange(FromRowNumber As Integer, FromColumnNumber As Integer, ToRowNumber As Integer, ToColumnNumber As Integer) As String
        Dim Returnvalue As String = Nothing
        If _ws IsNot Nothing Then
            Try
                Returnvalue = _ws.Range(_ws.Cells(FromRowNumber, FromColumnNumber), _ws.Cells(ToRowNumber, ToColumnNumber)).Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Compares names without regard to case, as Excel does; no match falls through to VB's default
    ''' False. Callers must check _wb first.
    ''' </summary>
    Private Function ExistsWorksheet(Worksheetname As String) As Boolean
        For Each sheet As Excel.Worksheet In _wb.Worksheets
            If String.Compare(sheet.Name, Worksheetname, True) = 0 Then Return True
        Next
    End Function

    ''' <summary>
    ''' Goes left from the last column of the sheet to the last non-empty cell; for example, data in
    ''' A5:D5 gives 4, and an empty row gives 1. A row number beyond the sheet's rows yields 0.
    ''' </summary>
    Public Function GetLastColumnInRow(RowNumber As Integer) As Integer
        If _ws IsNot Nothing Then
            Dim Countrows = _ws.Rows.Count
            If RowNumber <= Countrows Then
                Return _ws.Cells(RowNumber, _ws.Columns.Count).End(Excel.XlDirection.xlToLeft).Column
            End If
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Function

    ''' <summary>
    ''' The result has no dollar signs, for example "B3". With WithSelection, a multi-cell selection
    ''' is reduced to the active cell alone.
    ''' </summary>
    Public Function GetAddressOfActiveCell(Optional WithSelection As Boolean = False) As String
        Dim Returnvalue As String = Nothing
        If _ws IsNot Nothing Then
            Try
                If TypeOf _exc.Selection Is Excel.Range Then
                    Returnvalue = _exc.ActiveCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1).Replace(_cDollarSign, String.Empty)
                    If WithSelection Then _exc.ActiveCell.Select()
                Else
                    _ErrorMessage = _MessageNoRange
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Gives the relative form, for example "A2:C10", for showing to the user or for use as a new
    ''' address.
    ''' </summary>
    Public Function GetAddressOfCurrentRange() As String
        Dim Returnvalue As String = Nothing
        If _CurrentRange IsNot Nothing Then
            Try
                Returnvalue = _CurrentRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1).Replace(_cDollarSign, String.Empty)
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoCurrentRange)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' The unsaved function result is filled field by field and returned implicitly at End
    ''' Function.
    ''' </summary>
    Public Function GetCountRowsColumnsOfCurrentRange() As (CountRows As Integer, CountColumns As Integer)
        If _CurrentRange IsNot Nothing Then
            Try
                GetCountRowsColumnsOfCurrentRange.CountRows = _CurrentRange.Rows.Count
                GetCountRowsColumnsOfCurrentRange.CountColumns = _CurrentRange.Columns.Count
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoCurrentRange)
        End If
    End Function

    ''' <summary>
    ''' Goes up from the last row of the sheet to the last non-empty cell, so an empty column gives
    ''' 1; empty rows within the data do not shorten the result.
    ''' </summary>
    Public Function GetLastRowInColumn(ColumnNumber As Integer) As Integer
        Dim CountColumns As Integer
        If _ws IsNot Nothing Then
            CountColumns = _ws.Columns.Count
            If ColumnNumber <= CountColumns Then
                Return _ws.Cells(_ws.Rows.Count, ColumnNumber).End(Excel.XlDirection.xlUp).Row
            Else
                Return CountColumns
            End If
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Function

    ''' <summary>
    ''' Builds the address of row 1 and strips the row number and the dollar signs; for example,
    ''' column 3 gives "$C$1", then "$C$", then "C". Column letters never contain digits, so only
    ''' the row number is removed.
    ''' </summary>
    Public Function GetColumnLetterFromColumnNumber(ColumnNumber As Integer) As String
        Dim Returnvalue As String = Nothing
        If _ws IsNot Nothing Then
            Returnvalue = CType(_ws.Cells(1, ColumnNumber), Excel.Range).Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1).Replace(1.ToString, String.Empty).Replace(_cDollarSign, String.Empty)
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
        Return Returnvalue
    End Function

    ''' <summary>
    ''' Opposite of GetColumnLetterFromColumnNumber; for example, "C" becomes address "C1", which
    ''' gives column 3.
    ''' </summary>
    Public Function GetColumnNumberFromColumnLetter(ColumnLetter As String) As Integer
        If _ws IsNot Nothing Then
            Return _ws.Range(ColumnLetter & 1.ToString).Column
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Function

    ''' <summary>
    ''' Sets the font to automatic color and removes any fill, undoing the highlighting done by the
    ''' SetInteriorColor and SetTextColor methods.
    ''' </summary>
    Public Sub ResetFormatOfRange(FromRowNumber As Integer, FromColumnNumber As Integer, ToRowNumber As Integer, ToColumnNumber As Integer)
        If _ws IsNot Nothing Then
            Try
                With _ws.Range(_ws.Cells(FromRowNumber, FromColumnNumber), _ws.Cells(ToRowNumber, ToColumnNumber))
                    .Font.ColorIndex = Microsoft.Office.Core.XlConstants.xlAutomatic
                    With .Interior
                        .Pattern = Microsoft.Office.Core.XlConstants.xlNone
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                End With
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Removes only the space character, not tabs or other whitespace; the cell must not be empty,
    ''' because an empty Value is Nothing and ToString would throw.
    ''' </summary>
    Public Sub ReplaceBlanksFromCellValue(RowNumber As Integer, ColumnNumber As Integer)
        If _ws IsNot Nothing Then
            With CType(_ws.Cells(RowNumber, ColumnNumber), Excel.Range)
                .Value = .Value.ToString.Replace(" ", String.Empty)
            End With
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Excel's ColorIndex is an index into the workbook palette, not an RGB value.
    ''' </summary>
    Public Sub SetInteriorColorForCell(RowNumber As Integer, ColumnNumber As Integer, ColorIndexNumber As Integer)
        If _ws IsNot Nothing Then
            CType(_ws.Cells(RowNumber, ColumnNumber), Excel.Range).Interior.ColorIndex = ColorIndexNumber
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Find matches the whole cell, ignoring case, on formulas rather than displayed values, and
    ''' colors only the first match; no match leaves the range unchanged.
    ''' </summary>
    Public Sub SetInteriorColorForRangeByMatch(FromRowNumber As Integer, FromColumnNumber As Integer, ToRowNumber As Integer, ToColumnNumber As Integer, Match As String, ColorIndexNumber As Integer)
        If _ws IsNot Nothing Then
            Dim rangefound As Excel.Range
            Try
                rangefound = _ws.Range(_ws.Cells(FromRowNumber, FromColumnNumber), _ws.Cells(ToRowNumber, ToColumnNumber)).Find(What:=Match, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                If rangefound IsNot Nothing Then
                    rangefound.Interior.ColorIndex = ColorIndexNumber
                End If
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    Public Sub SetTextColorForCell(RowNumber As Integer, ColumnNumber As Integer, ColorIndexNumber As Integer)
        If _ws IsNot Nothing Then
            CType(_ws.Cells(RowNumber, ColumnNumber), Excel.Range).Font.ColorIndex = ColorIndexNumber
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Resize with only a column count makes a one-row range from A1, so a 1-D array fills the
    ''' captions across row 1.
    ''' </summary>
    Public Sub WriteCaptions(Captions As Array)
        If _wsNew IsNot Nothing Then
            _wsNew.Range(_cFirstCell).Resize(, Captions.Length).Value = Captions
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' A single caption makes UsedRange one cell, where End(xlToRight) would run to the last column
    ''' of the sheet, so only A1 is bolded then. With several captions, End stops before the first
    ''' empty cell, so captions after a gap stay plain.
    ''' </summary>
    Public Sub FormatCaptionsBold()
        If _wsNew IsNot Nothing Then
            If _wsNew.UsedRange.Cells.Count > 1 Then
                _wsNew.Range(_wsNew.Range(_cFirstCell), _wsNew.Range(_cFirstCell).End(Excel.XlDirection.xlToRight)).Font.Bold = True
            Else
                _wsNew.Range(_cFirstCell).Font.Bold = True
            End If
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Writes from A2 so the data lies under the captions; Values must be a 2-D array matching
    ''' CountRows by CountColumns, or cells are left empty or filled with #N/A.
    ''' </summary>
    Public Sub WriteValues(Values As Object, CountRows As Integer, CountColumns As Integer)
        If _wsNew IsNot Nothing Then
            _wsNew.Range("A2").Resize(CountRows, CountColumns).Value = Values
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Writes to the source sheet _ws, not to the new sheet; Values must have one column, for
    ''' example a 2-D array (n, 1).
    ''' </summary>
    Public Sub WriteValuesInOneColumn(Values As Object, CountRows As Integer, StartAddress As String)
        If _ws IsNot Nothing Then
            _ws.Range(StartAddress).Resize(CountRows, 1).Value = Values
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Call after the captions and values are written, because autofit measures the current
    ''' content.
    ''' </summary>
    Public Sub AutofitColumns()
        If _wsNew IsNot Nothing Then
            _wsNew.UsedRange.Columns.AutoFit()
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Writes the formula into one cell and, if a fill range is given, copies it with relative
    ''' references adjusted. Excel requires the fill range to include the source cell, for example
    ''' "D2" filled into "D2:D50".
    ''' </summary>
    Public Sub WriteFormula(Address As String, Formula As String, AutoFillRange As String)
        If _ws IsNot Nothing Then
            With _ws
                Dim CellFrom As Excel.Range = .Range(Address)
                CellFrom.Formula = Formula
                If Not String.IsNullOrEmpty(AutoFillRange) Then
                    Dim CellTo As Excel.Range = .Range(AutoFillRange)
                    CellFrom.AutoFill(Destination:=CellTo, Type:=Excel.XlAutoFillType.xlFillDefault)
                End If
            End With
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Sub

    ''' <summary>
    ''' Counts rows of the block around A1, captions included; the result is raised to at least 2,
    ''' so a sheet with captions only, or an empty sheet, still reports row 2 as the first data row.
    ''' </summary>
    Public Function GetLastRowNumberOfCurrentRegion() As Integer
        If _ws IsNot Nothing Then
            GetLastRowNumberOfCurrentRegion = _ws.Range(_cFirstCell).CurrentRegion.Rows.Count
            If GetLastRowNumberOfCurrentRegion <= 1 Then GetLastRowNumberOfCurrentRegion = 2
        Else
            Throw New Exception(_MessageNoWorksheet)
        End If
    End Function

    ''' <summary>
    ''' Same result as NameOfNewWorksheet: Nothing until CreateNewWorksheet has run.
    ''' </summary>
    Public Function GetNewWorksheetName() As String
        Dim Returnvalue As String = Nothing
        If _wsNew IsNot Nothing Then
            Returnvalue = _wsNew.Name
        End If
        Return Returnvalue
    End Function
End Class
