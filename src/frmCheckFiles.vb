Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports stdole

''' <summary>
''' Checks whether the file paths in spreadsheet cells point to existing files, marks the missing
''' ones and sums up the counts in the notes box. On load, CheckForColumns scans header row 1 of the
''' active sheet for attachment headers and stores their column numbers, which decides whether the
''' attachment-columns option is offered. Clicking OK runs CheckFiles, which resets the three shared
''' counters. It then takes either the current selection or each stored column below its header and
''' passes each range to CheckSelectedRange to count and colour cells. Afterwards the cancel button
''' is relabelled so the user can run the check again or leave.
''' </summary>
Public Class frmCheckFiles

#Region "Constanten, Aufzählungen"

    Private Const _cApplication As String = "Serienmail"
    ''' <summary>
    ''' Appended to the placeholder so that a header matches when the placeholder is followed by one
    ''' or more digits.
    ''' </summary>
    Private Const _cRegExNumber As String = "\d+"

    Private Enum enRangeType
        SelectedRange = 1
        AttachmentColumns = 2
    End Enum

#End Region

#Region "Variablen"

    Private ReadOnly _PlaceholderAttachment As String = My.Resources.frmCheckFilesStrings.PlaceholderAttachment
    ''' <summary>
    ''' Filled by CheckForColumns with the column numbers of matching headers, counted from 1;
    ''' CheckFiles walks this list when the attachment-columns mode is chosen.
    ''' </summary>
    Private _AttachmentColumnNumbers As List(Of Integer)
    ''' <summary>
    ''' Running tallies written by CheckSelectedRange and reported by CheckFiles.
    ''' </summary>
    Private _CountMissingFiles As Integer
    Private _CountExcludedCells As Integer
    Private _CountEmptyCells As Integer

#End Region

#Region "Ereignisse"

    Private Sub frmCheckFiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error that escapes these steps is shown in a message box titled with the application
        ' name.
        Try
            SetDefaults()
            CheckForColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            _cApplication,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The dialog stays open after the check, so the user can switch mode and run it again.
        CheckFiles()
        ChangeButtonCancel()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
#End Region

#Region "Methoden"

    Private Sub SetDefaults()
    End Sub

    Private Sub CheckForColumns()
        Dim Excel As clsExcel
        Dim CellVals As Object
        Dim CountAttachmentColumns As Integer
        Dim MessageString As String
        Dim RegularExpression As String
        Dim MessageEmptyCell As String
        Dim ColHeaderAttachment As String

        MessageString = Nothing
        MessageEmptyCell = My.Resources.frmCheckFilesStrings.MessageEmptyCell
        ColHeaderAttachment = My.Resources.frmCheckFilesStrings.Attachment


        ' Regex.IsMatch is unanchored, so this pattern matches anywhere inside a header, ignoring
        ' case.
        RegularExpression = _PlaceholderAttachment & _cRegExNumber
        Excel = New clsExcel

        Try

            With Excel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                CellVals = .GetValueOfSingleCell(1, 1)

                'Check if cell A1 is not empty
                If CellVals IsNot Nothing Then

                    ' An array result is read as row 1 indexed by column; a single value means the
                    ' row holds one cell, which is treated as column 1.
                    CellVals = .GetValuesOfSingleRow(1)

                    If IsArray(CellVals) Then

                        _AttachmentColumnNumbers = New List(Of Integer)

                        For i As Integer = 1 To CellVals.Length
                            If CellVals(1, i) IsNot Nothing Then
                                If Regex.IsMatch(CellVals(1, i).ToString, RegularExpression, RegexOptions.IgnoreCase) = True Then
                                    _AttachmentColumnNumbers.Add(i)
                                    CountAttachmentColumns += 1
                                End If
                            End If
                        Next

                    Else

                        If CellVals IsNot Nothing Then
                            If Regex.IsMatch(CellVals.ToString, RegularExpression, RegexOptions.IgnoreCase) = True Then
                                _AttachmentColumnNumbers = New List(Of Integer)
                                _AttachmentColumnNumbers.Add(1)
                                CountAttachmentColumns += 1
                            End If
                        End If

                    End If

                Else
                    ' With A1 empty no header is searched, so no columns are found and the note
                    ' names the empty cell.
                    MessageString = String.Format(MessageEmptyCell, "A1")
                End If

                ' Without any attachment header the columns option is disabled, leaving only
                ' selected-cells mode; with at least one header it becomes the default.
                If CountAttachmentColumns > 0 Then
                    rdbAttachmentColumns.Checked = True
                Else
                    rdbAttachmentColumns.Enabled = False
                End If

            End With

            tboNotes.Text = MessageString

        Catch ex As Exception
            tboNotes.Text = ex.Message
        End Try

    End Sub

    Private Sub CheckFiles()
        Dim Excel As clsExcel
        Dim CurrentRange As Excel.Range
        Dim CountLastRow As Integer
        Dim FinalMessage As String
        Dim MessageMissingFiles As String
        Dim MessageExcludedCells As String
        Dim MessageEmptyCells As String

        FinalMessage = Nothing

        MessageMissingFiles = My.Resources.frmCheckFilesStrings.MessageCountMissingFiles
        MessageExcludedCells = My.Resources.frmCheckFilesStrings.MessageCountExcludedCells
        MessageEmptyCells = My.Resources.frmCheckFilesStrings.MessageCountEmptyCells

        ' The counters are zeroed so that repeated OK clicks do not add up across runs.
        _CountEmptyCells = 0
        _CountExcludedCells = 0
        _CountMissingFiles = 0

        tboNotes.Text = Nothing

        Try

            Excel = New clsExcel

            With Excel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                If rdbSelectedCells.Checked = True Then

                    CurrentRange = Excel.GetValuesOfSelectedRange()
                    CheckSelectedRange(CurrentRange)

                Else

                    For Each ColNumber As Integer In _AttachmentColumnNumbers

                        ' Rows start at 2 to skip the header. If nothing lies below the header,
                        ' the last row is clamped to 2, so the range is the single cell in row 2,
                        ' which is then counted as one empty cell.
                        CountLastRow = .GetLastRowInColumn(ColNumber)

                        If CountLastRow < 2 Then CountLastRow = 2

                        .DefineCurrentRange(2, ColNumber, CountLastRow, ColNumber)
                        CurrentRange = .GetValuesOfCurrentRange
                        CheckSelectedRange(CurrentRange)

                    Next

                End If

                ' One line per counter, joined with line breaks.
                FinalMessage = String.Format(MessageMissingFiles, _CountMissingFiles) &
                               Environment.NewLine & String.Format(MessageExcludedCells, _CountExcludedCells) & Environment.NewLine &
                               String.Format(MessageEmptyCells, _CountEmptyCells)

            End With

        Catch ex As Exception
            ' An exception replaces the summary with its message; the notes box was cleared
            ' beforehand, so no older result remains beside it.
            FinalMessage = ex.Message
        End Try

        If Not String.IsNullOrEmpty(FinalMessage) Then
            tboNotes.Text = FinalMessage
        End If

    End Sub

    Private Sub CheckSelectedRange(SelectedRange As Microsoft.Office.Interop.Excel.Range)

        If SelectedRange IsNot Nothing Then
            For Each MyCell As Excel.Range In SelectedRange.Cells

                If MyCell.Value() IsNot Nothing Then

                    ' Numeric values are skipped without being counted in any tally.
                    If Not IsNumeric(MyCell.Value()) Then

                        ' A true result lets the trimmed value go on to the file check; false
                        ' counts the cell as excluded.
                        If clsFunctions.CheckExcludes(MyCell.Value.ToString.Trim) Then

                            If Not clsFunctions.FileExists(MyCell.Value.ToString.Trim) Then

                                _CountMissingFiles += 1
                                ' Missing files get a fill colour, while found files have their
                                ' fill removed, so a cell marked in an earlier run is cleared once
                                ' its file exists.
                                MyCell.Interior.Color = 11389944

                            Else
                                MyCell.Interior.Pattern = Excel.XlPattern.xlPatternNone
                            End If

                        Else
                            _CountExcludedCells += 1
                        End If

                    End If

                Else
                    ' A cell with no value counts as empty and is not coloured.
                    _CountEmptyCells += 1
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' The button now reads as close and takes focus to show the check is done; clicking it still
    ''' just closes the form.
    ''' </summary>
    Private Sub ChangeButtonCancel()
        Dim ButtonTextClose As String

        ButtonTextClose = My.Resources.frmCheckFilesStrings.ButtonTextClose
        btnCancel.Text = ButtonTextClose
        btnCancel.Focus()

    End Sub

#End Region

End Class
