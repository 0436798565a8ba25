Option Explicit On

''' <summary>
''' Dialog that finds the e-mail column on the active sheet, checks every address in it, reports
''' counts in tboHinweise and can mark, clean or list the findings.
''' </summary>
Public Class frmCheckEmail

    ''' <summary>
    ''' Holds 1-based positions within the checked range, not sheet rows; the sheet row is
    ''' DataFirstRow + position - 1. There is one entry per invalid address, so a cell with several
    ''' bad addresses appears several times.
    ''' </summary>
    Private _CellsWithErrors As List(Of Integer)
    ''' <summary>
    ''' One entry per address containing spaces. It is only filled when space removal is switched
    ''' on.
    ''' </summary>
    Private _CellsWithBlanks As List(Of Integer)
    Private _CountEmailWithBlanks, _CountEmailWithErrors, _CountEmailDuplicates As Integer
    Private _VersionMessage As String
    ''' <summary>
    ''' Filled in step with _CellsWithErrors, so entry i of both lists refers to the same address.
    ''' </summary>
    Private _InvalidEmailAddresses As List(Of String)
    ''' <summary>
    ''' Both are used as sets keyed by the exact, untrimmed cell text with the default
    ''' case-sensitive comparer. _dictEmailAddresses keeps each text once; _dictEmailDuplicates
    ''' keeps each text seen more than once, also once.
    ''' </summary>
    Private _dictEmailDuplicates, _dictEmailAddresses As Dictionary(Of String, String)

    ' Konstanten
    Private Const _cApplication As String = "Serienmail"
    Private Const _cAt As String = "@"

    ''' <summary>
    ''' Order matters: CheckForEmailColumn overwrites the hint text, and SetDefaults then appends
    ''' the version note below it.
    ''' </summary>
    Private Sub frmCheckEmail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            CheckForEmailColumn()
            SetDefaults()

        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication,
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If CheckEingaben() Then
            CheckEmailAddresses()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends the version note when the hint box already holds a detection message; otherwise it
    ''' sets the note alone.
    ''' </summary>
    Private Sub SetDefaults()
        _VersionMessage = "In der Version 2.02 oder früher werden Zellen mit mehreren E-Mail-Adressen als fehlerhaft angesehen. Ab der Version 2.03 sind mehrere E-Mail-Adressen pro Zelle möglich."
        With tboHinweise
            If .TextLength > 0 Then
                .Text += (System.Environment.NewLine + _VersionMessage)

            Else
                .Text = _VersionMessage

            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty column entry that ContainsExpressionAnyNumber does not
    ''' flag. Any error message forces False and is shown to the user.
    ''' </summary>
    Private Function CheckEingaben() As Boolean

        Dim Okay As Boolean
        Dim ErrorMessage As String = Nothing

        If tboSpalte.TextLength > 0 Then
            If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalte.Text.ToUpper) Then
                Okay = True

            Else
                ErrorMessage = "Geben Sie als Spalte für die E-Mail-Adressen den oder die Spaltenbuchstaben an."

            End If

        Else
            ErrorMessage = "Geben Sie zunächst die Spalte an, in der die E-Mail-Adressen stehen."

        End If

        If Not String.IsNullOrEmpty(ErrorMessage) Then
            Okay = False
            MessageBox.Show(ErrorMessage, _cApplication,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return Okay

    End Function

    Private Sub CheckForEmailColumn()

        Dim ExcelX As clsExcel
        Dim Value As Object
        Dim ColumnNumber As Integer
        Dim StrMessage As String = Nothing

        ExcelX = New clsExcel()

        Try
            With ExcelX
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                Value = .GetValueOfSingleCell(1, 1)
                If Value IsNot Nothing Then

                    Value = .GetValueOfSingleCell(2, 1)
                    If Value IsNot Nothing Then

                        Value = .GetValuesOfSingleRow(2)
                        If Value IsNot Nothing Then

                            ' A row with a single value comes back as a String. A wider row comes
                            ' back as a 1-based array indexed (row, column).
                            If TypeOf (Value) Is String Then
                                If Value.ToString.IndexOf(_cAt) > 0 Then
                                    ColumnNumber = 1
                                End If

                            ElseIf IsArray(Value) Then
                                ' For a one-row array, Length equals the number of columns.
                                For i As Integer = 1 To Value.Length

                                    If Value(1, i) IsNot Nothing Then
                                        If Value(1, i).ToString.IndexOf(_cAt) > 0 Then
                                            ColumnNumber = i
                                            Exit For
                                        End If
                                    End If

                                Next

                            End If

                        End If

                        If ColumnNumber > 0 Then
                            tboSpalte.Text = .GetColumnLetterFromColumnNumber(ColumnNumber)

                        Else
                            StrMessage = "Es konnte keine E-Mail-Spalte identifiziert werden."

                        End If

                    Else
                        StrMessage = String.Format("Die Zelle {0} ist leer.", "A2")

                    End If

                Else
                    StrMessage = String.Format("Die Zelle {0} ist leer.", "A1")

                End If

            End With

            ' On success StrMessage stays Nothing, which clears the hint box.
            tboHinweise.Text = StrMessage

        Catch ex As Exception
            tboHinweise.Text = ex.Message

        End Try

    End Sub

    Private Sub CheckEmailAddresses()

        Dim Value As Object
        Dim StrText As String = Nothing
        ' The invalid-address sheet has two columns: the address and its cell reference.
        Dim ColumnCount As Integer = 2
        Dim DataFirstRow, DataFirstColumn As Integer
        Dim DataLastRow As Long
        Dim HighlightCellText, WriteToNewWorksheet, WriteToNewWorksheetInvalid, InteriorColorHighlight,
            ReplaceBlanks As Boolean
        Dim RowCount As Integer
        ' Counts empty cells only in the multi-cell case. It is set to 1 when the range returns
        ' nothing.
        Dim BlankCount As Integer = Nothing
        Dim StrCellValue As String

        Try
            ' RowCount carries the version marker 202 or 203 into CheckSingleEmailAddress; only
            ' 202 changes behaviour there.
            If rdbVersion203Plus.Checked Then
                RowCount = 203

            Else
                RowCount = 202

            End If

            ' Zähler zurücksetzen
            _CountEmailWithBlanks = Nothing
            _CountEmailWithErrors = Nothing
            _CountEmailDuplicates = Nothing

            ' Listen initialisieren
            _CellsWithBlanks = New List(Of Integer)
            _CellsWithErrors = New List(Of Integer)
            _InvalidEmailAddresses = New List(Of String)

            'Dictionaries initialisieren
            _dictEmailDuplicates = New Dictionary(Of String, String)
            _dictEmailAddresses = New Dictionary(Of String, String)

            ' Optionen auslesen
            HighlightCellText = chkRoterText.Checked
            WriteToNewWorksheet = chkNewWorksheetDuplicates.Checked
            WriteToNewWorksheetInvalid = chkNewWorksheetInvalid.Checked
            InteriorColorHighlight = chkGelberHintergrund.Checked
            ReplaceBlanks = chkLeerzeichen.Checked

            ' Enthält die Spalte eine Überschrift?
            If chkUeberschrift.Checked Then
                DataFirstRow = 2

            Else
                DataFirstRow = 1

            End If

            Dim ExcelX As New clsExcel()
            With ExcelX
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ' Ermittlung Spaltennummer der E-Mail-Spalte
                DataFirstColumn = .GetColumnNumberFromColumnLetter(tboSpalte.Text.Trim)

                ' Ermittlung letzte Zeile mit Wert in E-Mail-Spalte
                DataLastRow = .GetLastRowInColumn(DataFirstColumn)

                ' When only the header row or nothing is filled, the last row is below the first
                ' row and no check runs.
                If DataLastRow >= DataFirstRow Then


                    If DataFirstRow = DataLastRow Then
                        StrText = "geprüfter Zellbereich: " + tboSpalte.Text + DataFirstRow.ToString
                    Else
                        StrText = "geprüfter Zellbereich: " + tboSpalte.Text + DataFirstRow.ToString + ":" + tboSpalte.Text + DataLastRow.ToString
                    End If


                    ' eventuell vorhandene Hintergrundfärbung zurücksetzen
                    .ResetFormatOfRange(DataFirstRow, DataFirstColumn, DataLastRow, DataFirstColumn)

                    ' Ermittlung Zellwerte der E-Mail-Spalte
                    Value = .GetValuesOfRange(DataFirstRow, DataFirstColumn, DataLastRow, DataFirstColumn)

                    If Value IsNot Nothing Then
                        ' A single cell cannot repeat itself, so only the validity check runs.
                        If TypeOf (Value) Is String Then
                            ' Fall 1: 1 Zelle ausgewählt
                            StrCellValue = Value.ToString
                            CheckSingleEmailAddress(1, StrCellValue, ReplaceBlanks, RowCount)

                        ElseIf IsArray(Value) Then
                            ' Fall 2: mehrere Zellen ausgewählt
                            For i As Integer = 1 To Value.Length
                                ' Position i maps to sheet row DataFirstRow + i - 1. For example,
                                ' with a header, i = 1 is row 2.
                                If Value(i, 1) IsNot Nothing Then
                                    StrCellValue = Value(i, 1).ToString

                                    ' nach ungültigen E-mail-Adressen suchen
                                    CheckSingleEmailAddress(i, StrCellValue, ReplaceBlanks, RowCount)

                                    ' nach doppelten E-Mail-Adressen suchen
                                    If _dictEmailAddresses.ContainsKey(StrCellValue) Then
                                        ' Counts every repeat after the first occurrence: three
                                        ' equal cells add 2.
                                        _CountEmailDuplicates += 1
                                        If Not _dictEmailDuplicates.ContainsKey(StrCellValue) Then
                                            ' Dictionary für doppelte E-Mail-Adressen
                                            _dictEmailDuplicates.Add(StrCellValue, StrCellValue)
                                        End If

                                    Else
                                        ' Dictionary für alle E-Mail-Adressen
                                        _dictEmailAddresses.Add(StrCellValue, StrCellValue)

                                    End If

                                Else
                                    BlankCount += 1

                                End If
                            Next
                        End If

                    Else
                        ' Spalte ist leer
                        BlankCount = 1

                    End If

                    ' Zellen mit Leerzeichen korrigieren
                    If ReplaceBlanks Then
                        If _CellsWithBlanks.Count > 0 Then
                            For i As Integer = 0 To _CellsWithBlanks.Count - 1
                                ' A cell listed more than once is processed once per entry.
                                .ReplaceBlanksFromCellValue(DataFirstRow + _CellsWithBlanks(i) - 1, DataFirstColumn)
                            Next
                        End If
                    End If

                    ' Zellen mit fehlerhaften E-Mail-Adressen einfärben
                    If HighlightCellText Then
                        If _CellsWithErrors.Count > 0 Then
                            For i As Integer = 0 To _CellsWithErrors.Count - 1
                                .SetTextColorForCell(DataFirstRow + _CellsWithErrors(i) - 1, DataFirstColumn, 3)
                            Next
                        End If
                    End If

                    ' Akton bei ungültigen E-Mail-Adressen
                    If WriteToNewWorksheetInvalid Then
                        If _InvalidEmailAddresses.Count > 0 Then
                            Value = New Object(_InvalidEmailAddresses.Count - 1, ColumnCount - 1) {}
                            For i As Integer = 0 To _InvalidEmailAddresses.Count - 1

                                ' 1 Spalte in neuem Tabellenblatt füllen
                                Value(i, 0) = _InvalidEmailAddresses(i)

                                ' Zeileninhalt überschreiben
                                If i <= _CellsWithErrors.Count Then
                                    ' The two lists are filled in pairs, so every i has a
                                    ' position. For example, column "C", position 4 and
                                    ' DataFirstRow 2 give "C5".
                                    Value(i, 1) = tboSpalte.Text + (_CellsWithErrors(i) + DataFirstRow - 1).ToString
                                End If

                            Next

                            ' ungültige E-Mail-Adressen in neuem Tabellenblatt anzeigen
                            If .CreateNewWorksheet(Nothing) Then


                                .WriteCaptions(New String() {"Fehlerhafte E-Mail-Adressen", "Zelle"})
                                .FormatCaptionsBold()
                                .WriteValues(Value, _InvalidEmailAddresses.Count, ColumnCount)
                                .AutofitColumns()

                            Else
                                StrText = StrText + Environment.NewLine + "Fehler: " + .ErrorMessage

                            End If

                        End If
                    End If

                    ' Reaktion bei mehrfach vorkommenden E-Mail-Adressen
                    If _dictEmailDuplicates.Count > 0 Then

                        ' gelbe Hintergrundfärbung anwenden
                        If InteriorColorHighlight Then
                            For i As Integer = 0 To _dictEmailDuplicates.Count - 1
                                ' Runs once per distinct duplicate text over the whole checked
                                ' range.
                                .SetInteriorColorForRangeByMatch(DataFirstRow, DataFirstColumn, DataLastRow, DataFirstColumn, _dictEmailDuplicates.Keys(i), 6)
                            Next
                        End If

                        ' doppelte E-Mail-Adressen in neuem Tabellenblatt anzeigen
                        If WriteToNewWorksheet Then
                            ' One row per distinct duplicate text, in a single column.
                            Value = New Object(_dictEmailDuplicates.Count - 1, 0) {}
                            For i As Integer = 0 To _dictEmailDuplicates.Count - 1

                                Value(i, 0) = _dictEmailDuplicates.Keys(i)

                            Next

                            ' doppelte E-Mail-Adressen in neuem Tabellenblatt anzeigen
                            If .CreateNewWorksheet(Nothing) Then
                                .WriteCaptions(New String() {"Doppelte E-Mail-Adressen"})
                                .FormatCaptionsBold()
                                .WriteValues(Value, _dictEmailDuplicates.Count, 1)
                                .AutofitColumns()

                            Else
                                StrText = StrText + Environment.NewLine + "Fehler: " + .ErrorMessage

                            End If

                        End If

                    End If

                    ' Ausgabe der Zählergebnisse
                    StrText = StrText +
                        Environment.NewLine + String.Format("Anzahl leerer Zellen: {0}", BlankCount) +
                        Environment.NewLine + String.Format("Anzahl E-Mail-Adressen mit Leerzeichen: {0}", _CountEmailWithBlanks) +
                        Environment.NewLine + String.Format("Anzahl fehlerhafter E-Mail-Adressen: {0}", _CountEmailWithErrors) +
                        Environment.NewLine + String.Format("Anzahl mehrfach vorkommender E-Mail-Adressen: {0}", _CountEmailDuplicates)

                Else
                    ' Spalte leer
                    StrText = "Es wurden keine Zellen mit E-Mail-Adressen gefunden."

                End If

            End With

            ' The report replaces all earlier hints, including the version note.
            tboHinweise.Text = StrText


        Catch ex As Exception
            tboHinweise.Text = ex.Message

        End Try

    End Sub

    ''' <summary>
    ''' Index is the 1-based position in the checked range. Errors are counted per address, so one
    ''' cell can add several entries to the counters and lists.
    ''' </summary>
    Private Sub CheckSingleEmailAddress(Index As Integer, EmailCellValue As String, ReplaceBlanks As Boolean, Version As Integer)
        Const cAt As String = "@"
        Dim Okay, Version202Minus As Boolean
        Dim StrSingleMail As String
        Dim ArrEmailAdresses As String()
        Dim iAtSign, iPunkt As Integer

        ' An "@" at position 0 counts as no "@", and the whole cell is then one error.
        If EmailCellValue.IndexOf(cAt) > 0 Then
            ' Trennung von mehreren Adressen in 1 Zelle
            ArrEmailAdresses = EmailCellValue.Split(";"c)
            ' Under version 202 a cell holding more than one ";"-separated part is one error and
            ' its raw text is recorded. Under 203 each part is checked alone.
            If Version = 202 AndAlso ArrEmailAdresses.Count > 1 Then
                Version202Minus = True

            Else
                Version202Minus = False

            End If

            If Not Version202Minus Then
                For j As Integer = 0 To ArrEmailAdresses.Count - 1
                    Okay = False
                    StrSingleMail = ArrEmailAdresses(j)

                    ' Only the plain space character is detected. The address is counted even when
                    ' removal is off; removal only affects the check below and queues the cell for
                    ' correction.
                    If StrSingleMail.Length > StrSingleMail.Replace(" ", String.Empty).Length Then
                        _CountEmailWithBlanks += 1
                        If ReplaceBlanks Then
                            ' Leerzeichen entfernen
                            StrSingleMail = StrSingleMail.Replace(" ", String.Empty)

                            ' Liste Zeilen mit E-Mail-Adressen mit Leerzeichen
                            _CellsWithBlanks.Add(Index)
                        End If
                    End If

                    iAtSign = StrSingleMail.IndexOf(cAt)
                    iPunkt = StrSingleMail.LastIndexOf(".")
                    If (iPunkt >= iAtSign + 2 And iPunkt <= StrSingleMail.Length - 3) AndAlso
                        clsFunctions.IsValidEMailAddress(StrSingleMail) Then
                        ' Adressvariante 1: Text + ein Punkt, beide Teile mindestens 2 Zeichen lang
                        Okay = True
                    End If

                    If Not Okay Then
                        _CountEmailWithErrors += 1

                        ' betroffene Zeile registrieren
                        _CellsWithErrors.Add(Index)

                        ' E-Mail-Address registrieren
                        _InvalidEmailAddresses.Add(StrSingleMail)

                    End If

                Next

            Else
                _CountEmailWithErrors += 1

                ' betroffene Zellzeile registrieren
                _CellsWithErrors.Add(Index)

                ' E-Mail-Address registrieren
                _InvalidEmailAddresses.Add(EmailCellValue)

            End If

        Else
            _CountEmailWithErrors += 1

            ' betroffene Zeile registrieren
            _CellsWithErrors.Add(Index)

            ' E-Mail-Address registrieren
            _InvalidEmailAddresses.Add(EmailCellValue)

        End If

    End Sub

End Class
