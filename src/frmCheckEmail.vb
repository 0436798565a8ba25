''' <summary>
''' Checks one worksheet column of e-mail addresses and marks the problems in the active workbook.
''' On load, CheckForEmailColumn looks for the column and fills tboSpalte, then SetDefaults adds the
''' version note to tboHinweise. On OK, CheckEingaben validates the column letter and
''' CheckEmailAddresses reads the range and passes each cell to CheckSingleEmailAddress. That method
''' fills the shared counters and lists, which CheckEmailAddresses then uses to remove spaces,
''' colour cells, write the report sheets and build the summary text. All shared state is reset at
''' the start of each run, so pressing OK again rechecks from scratch.
''' </summary>
Public Class frmCheckEmail


#Region "Declarations"

    ''' <summary>
    ''' Holds 1-based positions within the checked range, not sheet rows, with one entry per invalid
    ''' address. It is filled in step with _InvalidEmailAddresses, so the same index in both lists
    ''' describes the same error.
    ''' </summary>
    Private _CellsWithErrors As List(Of Integer)
    ''' <summary>
    ''' Holds the range positions of cells whose spaces were removed in memory. A cell with several
    ''' components that contain spaces appears once per component.
    ''' </summary>
    Private _CellsWithBlanks As List(Of Integer)
    ''' <summary>
    ''' Counts address components with spaces, whether or not spaces are being replaced.
    ''' </summary>
    Private _CountEmailWithBlanks As Integer
    ''' <summary>
    ''' Counts per component, so one cell with two bad addresses adds 2 and the total can exceed the
    ''' number of cells.
    ''' </summary>
    Private _CountEmailWithErrors As Integer
    ''' <summary>
    ''' Counts every repeat beyond the first: three equal cells give 2.
    ''' </summary>
    Private _CountEmailDuplicates As Integer

    Private _VersionMessage As String
    ''' <summary>
    ''' Invalid texts in the order they were found. The entry is the whole cell for rejected cells,
    ''' and the component after any space removal for bad components.
    ''' </summary>
    Private _InvalidEmailAddresses As List(Of String)
    ''' <summary>
    ''' Keys are the distinct values seen more than once; the value only repeats the key.
    ''' </summary>
    Private _dictEmailDuplicates As Dictionary(Of String, String)
    ''' <summary>
    ''' Every distinct raw cell value seen so far. The keys are the unmodified cell text and are
    ''' compared case-sensitively by the default comparer.
    ''' </summary>
    Private _dictEmailAddresses As Dictionary(Of String, String)

    Private Const _cApplication As String = "Serienmail"
    Private Const _cAt As String = "@"
    Private Const _cBlank As String = " "

#End Region


#Region "Events Form"


    ''' <summary>
    ''' The column search runs before SetDefaults, so the version note is appended after any message
    ''' the search wrote. The search catches its own errors; this handler catches the rest.
    ''' </summary>
    Private Sub frmCheckEmail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            CheckForEmailColumn()
            SetDefaults()
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


#End Region


#Region "Events Buttons"


    ''' <summary>
    ''' The OK button does nothing until the column entry passes CheckEingaben. CheckEmailAddresses
    ''' reports its own errors in tboHinweise, so the Cancel button is relabelled even after a
    ''' failed run.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        If CheckEingaben() Then
            CheckEmailAddresses()
            ChangeButtonCancel()
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub


#End Region


#Region "Functions"


    ''' <summary>
    ''' The version note is appended on a new line when the box already holds text, such as a
    ''' message from the column search. Otherwise it becomes the only text.
    ''' </summary>
    Private Sub SetDefaults()

        _VersionMessage = My.Resources.frmCheckEmailStrings.VersionMessage

        With tboHinweise
            If .TextLength > 0 Then
                .Text += Environment.NewLine & _VersionMessage
            Else
                .Text = _VersionMessage
            End If
        End With

    End Sub


    ''' <summary>
    ''' Returns True only when tboSpalte is not empty and clsFunctions.ContainsExpressionAnyNumber
    ''' returns False for its upper-cased text. Both failure paths set a message, return False and
    ''' show the message box.
    ''' </summary>
    Private Function CheckEingaben() As Boolean

        Dim Message As String = Nothing

        Dim EmailColumnWrongValuesMessage As String = My.Resources.frmCheckEmailStrings.MessageEmailColumnWrongValues
        Dim MissingEmailColumnMessage As String = My.Resources.frmCheckEmailStrings.MessageMissingEmailColumn

        If tboSpalte.TextLength > 0 Then
            If clsFunctions.ContainsExpressionAnyNumber(tboSpalte.Text.ToUpper) = False Then
                CheckEingaben = True
            Else
                Message = EmailColumnWrongValuesMessage
            End If
        Else
            Message = MissingEmailColumnMessage
        End If

        If String.IsNullOrEmpty(Message) = False Then
            CheckEingaben = False
            MessageBox.Show(Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Needs A1 and A2 to be non-empty, then scans row 2 from the left. It takes the first cell
    ''' whose text contains "@" at a position after the first character. The letter of that column
    ''' goes into tboSpalte; otherwise a message explains which check failed.
    ''' </summary>
    Private Sub CheckForEmailColumn()

        Dim ExcelApp As clsExcel

        Dim Index As Integer
        Dim CellValue As Object
        Dim Message As String = Nothing

        Dim MessageEmptyCell As String = My.Resources.frmCheckEmailStrings.MessageEmptyCell
        Dim MessageNoEmailColumn As String = My.Resources.frmCheckEmailStrings.MessageNoEmailColumn

        '---------------------------------------------------------------------------------
        ExcelApp = New clsExcel

        Try
            With ExcelApp
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()
                'Erste Zelle enthält Informationen, z. B. Absender
                CellValue = .GetValueOfSingleCell(1, 1)
                If CellValue IsNot Nothing Then
                    'Zweite Zelle soll Überschrift enthalten
                    CellValue = .GetValueOfSingleCell(2, 1)
                    If CellValue IsNot Nothing Then
                        ' The row result is handled either as a single String or as an array
                        ' indexed from (1, column). For a 1×n array, Length equals n, so the loop
                        ' visits every column.
                        CellValue = .GetValuesOfSingleRow(2)
                        If CellValue IsNot Nothing Then
                            If TypeOf (CellValue) Is String Then
                                ' IndexOf > 0 rejects a text that starts with "@": "@x.de" gives 0
                                ' and is not taken as an address.
                                If CellValue.ToString.IndexOf(_cAt) > 0 Then
                                    Index = 1
                                End If
                            ElseIf IsArray(CellValue) Then
                                For columnNumber As Integer = 1 To CellValue.Length
                                    If CellValue(1, columnNumber) IsNot Nothing Then
                                        If CellValue(1, columnNumber).ToString.IndexOf(_cAt) > 0 Then
                                            Index = columnNumber
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        If Index > 0 Then
                            tboSpalte.Text = .GetColumnLetterFromColumnNumber(Index)
                        Else
                            Message = MessageNoEmailColumn
                        End If
                    Else
                        Message = String.Format(MessageEmptyCell, "A2")
                    End If
                Else
                    Message = String.Format(MessageEmptyCell, "A1")
                End If
            End With
            ' Message stays Nothing when a column was found, so the box is cleared before
            ' SetDefaults adds the version note.
            tboHinweise.Text = Message
        Catch ex As Exception
            tboHinweise.Text = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Reads the chosen column from FirstRowNumber down to the last used row and checks every cell.
    ''' It then applies the chosen actions in a fixed order: remove spaces, add red text, write the
    ''' invalid sheet, add the yellow fill, write the duplicates sheet. The counts are appended to
    ''' the range description last.
    ''' </summary>
    Private Sub CheckEmailAddresses()

        Dim RangeValues As Object
        Dim Message As String = Nothing
        Dim CountEmptyCells As Integer
        Dim FirstColumnNumber As Integer
        Dim FirstRowNumber As Integer
        Dim LastRowNumber As Long
        Dim UseRedFont As Boolean
        Dim CreateNewWorksheetInvalid As Boolean
        Dim CreateNewWorksheetDuplicates As Boolean
        Dim UseYellowBackground As Boolean
        Dim BlankReplacement As Boolean
        Dim SerienmailVersion As Integer

        ' Used as the column count of the invalid-address sheet: address and cell reference.
        Dim CountCaptions As Integer = 2

        '---------------------------------------------------------------------------------------
        Dim RangeText As String = My.Resources.frmCheckEmailStrings.CaptionNamedRange
        Dim InvalidEmailAddresses As String = My.Resources.frmCheckEmailStrings.CaptionInvalidEmailAddresses
        Dim Cell As String = My.Resources.frmCheckEmailStrings.CaptionCell
        Dim MessageError As String = My.Resources.frmCheckEmailStrings.MessageError
        Dim DuplicateEmailAddresses As String = My.Resources.frmCheckEmailStrings.CaptionDuplicateEmailAddresses
        Dim MessageCountEmptyCells As String = My.Resources.frmCheckEmailStrings.MessageCountEmptyCells
        Dim MessageCountEmailAddressesWithSpaces As String = My.Resources.frmCheckEmailStrings.MessageCountEmailAddressesWithSpaces
        Dim MessageCountInvalidEmailAddresses As String = My.Resources.frmCheckEmailStrings.MessageCountInvalidEmailAddresses
        Dim MessageCountDuplicateEmailAddresses As String = My.Resources.frmCheckEmailStrings.MessageCountDuplicateEmailAddresses
        Dim MessageCountNoCellsWithEmailAddresses As String = My.Resources.frmCheckEmailStrings.MessageCountNoCellslWithEmailAddresses


        '---------------------------------------------------------------------------------------
        Try
            If rdbVersion203Plus.Checked Then
                SerienmailVersion = 203
            Else
                SerienmailVersion = 202
            End If
            ' All shared state is reset, because CheckSingleEmailAddress only adds to it.
            _CountEmailWithBlanks = 0
            _CountEmailWithErrors = 0
            _CountEmailDuplicates = 0
            _CellsWithBlanks = New List(Of Integer)
            _CellsWithErrors = New List(Of Integer)
            _InvalidEmailAddresses = New List(Of String)
            _dictEmailDuplicates = New Dictionary(Of String, String)
            _dictEmailAddresses = New Dictionary(Of String, String)

            UseRedFont = chkRoterText.Checked
            CreateNewWorksheetDuplicates = chkNewWorksheetDuplicates.Checked
            CreateNewWorksheetInvalid = chkNewWorksheetInvalid.Checked
            UseYellowBackground = chkGelberHintergrund.Checked
            BlankReplacement = chkLeerzeichen.Checked
            ' When chkUeberschrift is checked the check starts at row 2, otherwise at row 1.
            If chkUeberschrift.Checked Then
                FirstRowNumber = 2
            Else
                FirstRowNumber = 1
            End If

            '---------------------------------------------------------------------------------
            Dim ExcelApp As clsExcel = New clsExcel

            With ExcelApp
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()
                FirstColumnNumber = .GetColumnNumberFromColumnLetter(tboSpalte.Text.Trim)
                LastRowNumber = .GetLastRowInColumn(FirstColumnNumber)

                ' Example: column C with data down to row 10 and FirstRowNumber 2 gives the range
                ' text "C2:C10". If the last row equals the first, only "C2" is shown.
                If LastRowNumber >= FirstRowNumber Then
                    If FirstRowNumber = LastRowNumber Then
                        Message = RangeText & " " & tboSpalte.Text & FirstRowNumber.ToString
                    Else
                        Message = RangeText & " " & tboSpalte.Text & FirstRowNumber.ToString & ":" & tboSpalte.Text & LastRowNumber.ToString
                    End If
                    ' The reset runs before any marking, so the red and yellow marks set below are
                    ' not cleared by it.
                    .ResetFormatOfRange(FirstRowNumber, FirstColumnNumber, CInt(LastRowNumber), FirstColumnNumber)
                    RangeValues = .GetValuesOfRange(FirstRowNumber, FirstColumnNumber, CInt(LastRowNumber), FirstColumnNumber)

                    If RangeValues IsNot Nothing Then
                        Dim RowNumber As Integer
                        Dim CellValue As String
                        ' A single cell comes back as a String. It is checked as position 1, with
                        ' no duplicate tracking and no empty-cell count. A non-String single value
                        ' matches neither branch.
                        If TypeOf (RangeValues) Is String Then
                            CellValue = RangeValues.ToString
                            CheckSingleEmailAddress(1, CellValue, BlankReplacement, SerienmailVersion)
                        ElseIf IsArray(RangeValues) Then
                            For RowNumber = 1 To RangeValues.Length
                                If RangeValues(RowNumber, 1) IsNot Nothing Then
                                    CellValue = RangeValues(RowNumber, 1).ToString
                                    CheckSingleEmailAddress(RowNumber, CellValue, BlankReplacement, SerienmailVersion)
                                    If _dictEmailAddresses.ContainsKey(CellValue) Then
                                        _CountEmailDuplicates += 1
                                        If Not _dictEmailDuplicates.ContainsKey(CellValue) Then
                                            _dictEmailDuplicates.Add(CellValue, CellValue)
                                        End If
                                    Else
                                        _dictEmailAddresses.Add(CellValue, CellValue)
                                    End If
                                Else
                                    CountEmptyCells += 1
                                End If
                            Next
                        End If
                    Else
                        ' A range read that returns Nothing counts as one empty cell.
                        CountEmptyCells = 1
                    End If

                    Dim ListIndex As Integer

                    'Leerzeichen ersetzen
                    If BlankReplacement AndAlso _CellsWithBlanks.Count > 0 Then
                        For ListIndex = 0 To _CellsWithBlanks.Count - 1
                            ' Range positions become sheet rows as FirstRowNumber + position - 1.
                            ' With FirstRowNumber 2, position 3 is row 4. The values were already
                            ' read, so the replacement does not affect this run's checks.
                            .ReplaceBlanksFromCellValue(FirstRowNumber + _CellsWithBlanks(ListIndex) - 1, FirstColumnNumber)
                        Next
                    End If

                    'Farbiger Text
                    If UseRedFont AndAlso _CellsWithErrors.Count > 0 Then
                        For ListIndex = 0 To _CellsWithErrors.Count - 1
                            .SetTextColorForCell(FirstRowNumber + _CellsWithErrors(ListIndex) - 1, FirstColumnNumber, VbColors.Red)
                        Next
                    End If

                    If CreateNewWorksheetInvalid AndAlso _InvalidEmailAddresses.Count > 0 Then
                        ' Builds a zero-based array with one row per invalid address and two
                        ' columns: the address and its cell reference, such as "C4".
                        Dim DataColumnCellAddress As Object = New Object(_InvalidEmailAddresses.Count - 1, CountCaptions - 1) {}
                        For ListIndex = 0 To _InvalidEmailAddresses.Count - 1
                            DataColumnCellAddress(ListIndex, 0) = _InvalidEmailAddresses(ListIndex)
                            If ListIndex <= _CellsWithErrors.Count Then
                                DataColumnCellAddress(ListIndex, 1) = tboSpalte.Text & (_CellsWithErrors(ListIndex) + FirstRowNumber - 1).ToString
                            End If
                        Next
                        ' If the sheet cannot be created, the clsExcel error text is appended to
                        ' the report and processing continues.
                        If .CreateNewWorksheet(Nothing) Then
                            Dim Captions() As String = {InvalidEmailAddresses, Cell}
                            .WriteCaptions(Captions)
                            .FormatCaptionsBold()
                            .WriteValues(DataColumnCellAddress, _InvalidEmailAddresses.Count, CountCaptions)
                            .AutofitColumns()
                            .ActivateWorksheet()
                        Else
                            Message += Environment.NewLine & MessageError & " " & .ErrorMessage
                        End If

                    End If
                    If _dictEmailDuplicates.Count > 0 Then
                        'Doppelte Einträge einfärben
                        If UseYellowBackground Then
                            ' Every cell in the range that matches a duplicate key is filled,
                            ' including its first occurrence.
                            For ListIndex = 0 To _dictEmailDuplicates.Count - 1
                                .SetInteriorColorForRangeByMatch(FirstRowNumber, FirstColumnNumber, CInt(LastRowNumber), FirstColumnNumber, _dictEmailDuplicates.Keys(ListIndex), VbColors.Yellow)
                            Next
                        End If

                        If CreateNewWorksheetDuplicates Then
                            ' Builds a one-column array with one row per distinct duplicated
                            ' value.
                            Dim DataDuplicates As Object = New Object(_dictEmailDuplicates.Count - 1, 0) {}
                            For ListIndex = 0 To _dictEmailDuplicates.Count - 1
                                DataDuplicates(ListIndex, 0) = _dictEmailDuplicates.Keys(ListIndex)
                            Next
                            If .CreateNewWorksheet(Nothing) Then
                                Dim Captions() As String = {DuplicateEmailAddresses}
                                .WriteCaptions(Captions)
                                .FormatCaptionsBold()
                                .WriteValues(DataDuplicates, _dictEmailDuplicates.Count, 1)
                                .AutofitColumns()
                            Else
                                Message += Environment.NewLine & MessageError & " " & .ErrorMessage
                            End If
                        End If
                    End If
                    ' The counts are appended below the range description and any sheet errors.
                    Message += Environment.NewLine & String.Format(MessageCountEmptyCells, CountEmptyCells) & _
                               Environment.NewLine & String.Format(MessageCountEmailAddressesWithSpaces, _CountEmailWithBlanks) & _
                               Environment.NewLine & String.Format(MessageCountInvalidEmailAddresses, _CountEmailWithErrors) & _
                               Environment.NewLine & String.Format(MessageCountDuplicateEmailAddresses, _CountEmailDuplicates)
                Else
                    Message = MessageCountNoCellsWithEmailAddresses
                End If
            End With

            tboHinweise.Text = Message

        Catch ex As Exception
            tboHinweise.Text = ex.Message
        End Try

    End Sub


    ''' <summary>
    ''' Index is the cell's 1-based position in the range. A cell is split at ";" and each part is
    ''' checked separately, unless Version is 202 and the cell has more than one part. A cell
    ''' without "@" after its first character is rejected whole, and in those two whole-cell cases
    ''' the original cell text is recorded.
    ''' </summary>
    Private Sub CheckSingleEmailAddress(Index As Integer, EmailCellValue As String, ReplaceBlanks As Boolean, Version As Integer)

        Dim IndexAt As Integer
        Dim Indexdot As Integer
        Dim AllOk As Boolean

        '--------------------------------------------------------
        If EmailCellValue.IndexOf(_cAt) > 0 Then
            Dim EmailAddressComponents() As String = EmailCellValue.Split(";"c)
            Dim EmailAddress As String
            Dim CheckEMailAddress As Boolean
            'Seit Version 203 von Serienmail können mehrere eMail-Adressen in einer Zelle existieren
            If Version = 202 AndAlso EmailAddressComponents.Count > 1 Then
                CheckEMailAddress = False
            Else
                CheckEMailAddress = True
            End If

            If CheckEMailAddress Then
                For ComponentIndex As Integer = 0 To EmailAddressComponents.Count - 1
                    AllOk = False
                    EmailAddress = EmailAddressComponents(ComponentIndex)
                    'Leerzeichen entfernen
                    If EmailAddress.Length > EmailAddress.Replace(_cBlank, String.Empty).Length Then
                        _CountEmailWithBlanks += 1
                        If ReplaceBlanks Then
                            EmailAddress = EmailAddress.Replace(_cBlank, String.Empty)
                            _CellsWithBlanks.Add(Index)
                        End If
                    End If

                    'Schreibweise der E-Mail-Adresse checken
                    IndexAt = EmailAddress.IndexOf(_cAt)
                    Indexdot = EmailAddress.LastIndexOf(".")
                    If Indexdot >= IndexAt + 2 And Indexdot <= EmailAddress.Length - 3 Then
                        If clsFunctions.IsValidEMailAddress(EmailAddress) Then
                            AllOk = True
                        End If
                    End If
                    If Not AllOk Then
                        _CountEmailWithErrors += 1
                        _CellsWithErrors.Add(Index)
                        _InvalidEmailAddresses.Add(EmailAddress)
                    End If
                Next
            Else
                _CountEmailWithErrors += 1
                _CellsWithErrors.Add(Index)
                _InvalidEmailAddresses.Add(EmailCellValue)
            End If
        Else
            _CountEmailWithErrors += 1
            _CellsWithErrors.Add(Index)
            _InvalidEmailAddresses.Add(EmailCellValue)
        End If

    End Sub


    ''' <summary>
    ''' Relabels the Cancel button with the close text and focuses it once a check has run.
    ''' </summary>
    Private Sub ChangeButtonCancel()

        Dim CloseText As String = My.Resources.frmCheckEmailStrings.ButtonTextClose
        btnCancel.Text = CloseText
        btnCancel.Focus()

    End Sub


#End Region


End Class
