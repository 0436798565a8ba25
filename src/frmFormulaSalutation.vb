Imports System.Threading
Imports System.Text

''' <summary>
''' Dialog that reads the header row of the active sheet to prefill column letters, checks the
''' user's column and greeting inputs, and builds one IF-based greeting formula for row 2. That
''' formula is handed to clsExcel together with the target range down to the last used row. The
''' greeting texts in the three text boxes are swapped between business and private sets by the two
''' Anredeform radio buttons. The preview button renders the same choices with sample names instead
''' of cell references.
''' </summary>
Public Class frmFormulaSalutation

#Region "Declarations"

    ''' <summary>
    ''' Caption for every message box shown by this dialog.
    ''' </summary>
    Private Const _cApplication As String = "Serienmail"
    ''' <summary>
    ''' Row 1 holds the headers read by CheckForColumns, so every generated formula references row
    ''' 2, the first data row.
    ''' </summary>
    Private Const _cRow2 As String = "2"
    ''' <summary>
    ''' Serves both as the Excel argument separator inside the formulas and as the default item in
    ''' cboPunctuationMark.
    ''' </summary>
    Private Const _cComma As String = ","
    Private Const _cAmpersand As String = "&"
    Private Const _cClosingBracket As String = ")"
    Private Const _cDoubleQuote As String = """"
    Private Const _cEqual As String = "="
    Private Const _cBlank As String = " "
    ''' <summary>
    ''' Kept without a period so FIND matches both "Prof." and "Professor"; Excel's FIND is
    ''' case-sensitive, so a lowercase title does not match.
    ''' </summary>
    Private Const _cProf As String = "Prof"
    Private Const _cDr As String = "Dr."
    ''' <summary>
    ''' The trailing blank separates the title from the last name that follows in the formula;
    ''' _cProfessorin ends the same way.
    ''' </summary>
    Private Const _cProfessor As String = "Professor "
    Private Const _cProfessorin As String = "Professorin "
    ''' <summary>
    ''' The formulas test ISERROR(FIND(...))=FALSE, which is true only when the text was found in
    ''' the title cell.
    ''' </summary>
    Private Const _cIserrorFind As String = "ISERROR(FIND("
    Private Const _cFalse As String = "FALSE"
    Private Const _cIf As String = "IF("
    Private Const _cTrim As String = "TRIM("

    ''' <summary>
    ''' Business greeting texts, loaded once when the form is built; SetBusinessSalutation copies
    ''' them back into the text boxes, so user edits are replaced on each switch.
    ''' </summary>
    Private _GreetingMale As String = My.Resources.frmFormulaSalutationStrings.GreetingMale
    Private _GreetingFemale As String = My.Resources.frmFormulaSalutationStrings.GreetingFemale
    Private _GreetingCommon As String = My.Resources.frmFormulaSalutationStrings.GreetingCommon
    ''' <summary>
    ''' Private counterparts, put into the text boxes by SetPrivateSalutation.
    ''' </summary>
    Private _GreetingMalePrivate As String = My.Resources.frmFormulaSalutationStrings.GreetingMalePrivate
    Private _GreetingFemalePrivate As String = My.Resources.frmFormulaSalutationStrings.GreetingFemalePrivate
    Private _GreetingCommonPrivate As String = My.Resources.frmFormulaSalutationStrings.GreetingCommonPrivate
    ''' <summary>
    ''' Cell values that mark a female or male row; SetDefaults shows them in editable boxes, and
    ''' the formulas compare the trimmed salutation cell against whatever those boxes then hold.
    ''' </summary>
    Private _Female As String = My.Resources.frmFormulaSalutationStrings.Female
    Private _Male As String = My.Resources.frmFormulaSalutationStrings.Male

#End Region ' Declarations

#Region "Events"

    ''' <summary>
    ''' The punctuation list is filled before anything reads cboPunctuationMark, and the header scan
    ''' runs last so its hint or error ends up in tboHinweise. CheckForColumns reports its own
    ''' failures in tboHinweise, so only errors from the first three steps reach this message box.
    ''' </summary>
    Private Sub frmFormulaSalutation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeControls()
            CheckScreenResolution()
            SetDefaults()
            CheckForColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' CreateFormulas catches its own errors and shows them in tboHinweise, so the cancel button is
    ''' relabelled even when writing failed.
    ''' </summary>
    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        If CheckEingaben() Then
            CreateFormulas()
            ChangeButtonCancel()
        End If
    End Sub

    ''' <summary>
    ''' The preview appears only when all three greeting texts are filled; otherwise CheckGreetings
    ''' has already put the missing text into tboHinweise.
    ''' </summary>
    Private Sub btnShowGreetings_Click(sender As Object, e As EventArgs) Handles btnShowGreetings.Click
        If CheckGreetings() Then
            ShowGreetings()
        End If
    End Sub

    ''' <summary>
    ''' In private mode, checking the business button fires its CheckedChanged handler, which
    ''' restores the business greetings, selects last-name completion and clears the hints. In
    ''' business mode only the hints are cleared, and edited greeting texts stay.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        If rdbAnredePrivat.Checked Then
            rdbAnredeGeschaeftlich.Checked = True
        Else
            tboHinweise.Text = Nothing
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the button being cleared and on the one being set, so the
    ''' Checked test makes only the newly selected mode act.
    ''' </summary>
    Private Sub rdbAnredeGeschaeftlich_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAnredeGeschaeftlich.CheckedChanged
        If rdbAnredeGeschaeftlich.Checked Then
            SetBusinessSalutation()
            tboHinweise.Text = Nothing
        End If
    End Sub

    Private Sub rdbAnredePrivat_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAnredePrivat.CheckedChanged
        If rdbAnredePrivat.Checked Then
            SetPrivateSalutation()
            tboHinweise.Text = Nothing
        End If
    End Sub

#End Region ' Events

#Region "Subs"

    ''' <summary>
    ''' Index 0 makes the comma the default. The box's text is used as is, and an empty text leaves
    ''' the punctuation out of the formulas and adds nothing in the preview.
    ''' </summary>
    Private Sub InitializeControls()
        cboPunctuationMark.Items.AddRange(New String() {_cComma, "!"})
        cboPunctuationMark.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Only the female and male value boxes get defaults; the greeting texts start with the
    ''' business set, matching the business radio button checked in the designer.
    ''' </summary>
    Private Sub SetDefaults()
        tboAnredeWeiblichSpalte.Text = _Female
        tboAnredeMaennlichSpalte.Text = _Male
        tboGreetingFemale.Text = _GreetingFemale
        tboGreetingMale.Text = _GreetingMale
        tboGreetingCommon.Text = _GreetingCommon
    End Sub

    Private Sub SetBusinessSalutation()
        tboGreetingFemale.Text = _GreetingFemale
        tboGreetingMale.Text = _GreetingMale
        tboGreetingCommon.Text = _GreetingCommon
        ' Business greetings default to completion with the last name.
        rdbWithLastName.Checked = True
    End Sub

    Private Sub SetPrivateSalutation()
        tboGreetingFemale.Text = _GreetingFemalePrivate
        tboGreetingMale.Text = _GreetingMalePrivate
        tboGreetingCommon.Text = _GreetingCommonPrivate
        ' Private greetings default to completion with the first name.
        rdbWithFirstName.Checked = True
    End Sub

    ''' <summary>
    ''' Checks the female, then the male, then the neutral greeting and reports only the first empty
    ''' one. For example, an empty male text with the other two filled gives the MissingInformation
    ''' heading followed by the MaleSalutation line. When all are filled, the hint box is left
    ''' unchanged and True is returned.
    ''' </summary>
    Private Function CheckGreetings() As Boolean
        Dim _ErrorMessageFormula As String = Nothing
        Dim _EingabeOk As Boolean

        Dim _cCheckGreetings As String = My.Resources.frmFormulaSalutationStrings.MissingInformation
        Dim _cNeutralSalutation As String = My.Resources.frmFormulaSalutationStrings.NeutralSalutation
        Dim _cMaleSalutation As String = My.Resources.frmFormulaSalutationStrings.MaleSalutation
        Dim _cFemaleSalutation As String = My.Resources.frmFormulaSalutationStrings.FemaleSalutation

        If tboGreetingFemale.TextLength > 0 Then
            If tboGreetingMale.TextLength > 0 Then
                If tboGreetingCommon.TextLength > 0 Then
                    _EingabeOk = True
                Else
                    _ErrorMessageFormula = _cNeutralSalutation & Environment.NewLine
                End If
            Else
                _ErrorMessageFormula = _cMaleSalutation & Environment.NewLine
            End If
        Else
            _ErrorMessageFormula = _cFemaleSalutation & Environment.NewLine
        End If

        ' An empty message means all three texts were present.
        If Not String.IsNullOrEmpty(_ErrorMessageFormula) Then
            tboHinweise.Text = _cCheckGreetings & Environment.NewLine & _ErrorMessageFormula
        End If

        Return _EingabeOk
    End Function

    ''' <summary>
    ''' Builds one line per greeting, prefixed with its label text, using sample names from the
    ''' resources instead of cell values. The neutral line never gets a name, and titles are not
    ''' previewed. With last-name completion, a female greeting G, sample surname S and punctuation
    ''' "," give "G S,".
    ''' </summary>
    Private Sub ShowGreetings()
        Dim _sb As StringBuilder = New StringBuilder()
        Dim _cGreetings As String = My.Resources.frmFormulaSalutationStrings.Greetings
        Dim _cDefaultFemaleSurname As String = My.Resources.frmFormulaSalutationStrings.DefaultFemaleSurname
        Dim _cDefaultMaleSurname As String = My.Resources.frmFormulaSalutationStrings.DefaultMaleSurname
        Dim _cDefaultFemaleFirstName As String = My.Resources.frmFormulaSalutationStrings.DefaultFemaleFirstName
        Dim _cDefaultMaleFirstName As String = My.Resources.frmFormulaSalutationStrings.DefaultMaleFirstName

        _sb.AppendLine(_cGreetings)

        If rdbWithLastName.Checked Then
            _sb.AppendLine(lblGreetingFemale.Text & ": " & tboGreetingFemale.Text.Trim & _cBlank & _cDefaultFemaleSurname & cboPunctuationMark.Text)
            _sb.AppendLine(lblGreetingMale.Text & ": " & tboGreetingMale.Text.Trim & _cBlank & _cDefaultMaleSurname & cboPunctuationMark.Text)
            _sb.AppendLine(lblGreetingCommon.Text & ": " & tboGreetingCommon.Text.Trim & cboPunctuationMark.Text)
        ElseIf rdbWithFirstName.Checked Then
            _sb.AppendLine(lblGreetingFemale.Text & ": " & tboGreetingFemale.Text.Trim & _cBlank & _cDefaultFemaleFirstName & cboPunctuationMark.Text)
            _sb.AppendLine(lblGreetingMale.Text & ": " & tboGreetingMale.Text.Trim & _cBlank & _cDefaultMaleFirstName & cboPunctuationMark.Text)
            _sb.AppendLine(lblGreetingCommon.Text & ": " & tboGreetingCommon.Text.Trim & cboPunctuationMark.Text)
        Else
            ' With no completion, each greeting is followed directly by the punctuation mark.
            _sb.AppendLine(lblGreetingFemale.Text & ": " & tboGreetingFemale.Text.Trim & cboPunctuationMark.Text)
            _sb.AppendLine(lblGreetingMale.Text & ": " & tboGreetingMale.Text.Trim & cboPunctuationMark.Text)
            _sb.AppendLine(lblGreetingCommon.Text & ": " & tboGreetingCommon.Text.Trim & cboPunctuationMark.Text)
        End If

        tboHinweise.Text = _sb.ToString()
    End Sub

    ''' <summary>
    ''' Scans the header row of the active sheet and fills each column box whose header matches one
    ''' of the resource names, turning the column number into its letter through clsExcel.
    ''' </summary>
    Private Sub CheckForColumns()
        Dim _clsExcel As clsExcel = New clsExcel()
        Dim _ColumnAnrede, _ColumnTitel, _ColumnVorname, _ColumnNachname, _ColumnAnredeformel As Integer
        Dim _MessageError As String = Nothing
        Dim _MessageEmptyCell As String = My.Resources.frmFormulaSalutationStrings.MessageEmptyCell
        Dim _Salutation As String = My.Resources.frmFormulaSalutationStrings.Salutation
        Dim _Title As String = My.Resources.frmFormulaSalutationStrings.Title
        Dim _FirstName As String = My.Resources.frmFormulaSalutationStrings.FirstName
        Dim _LastName As String = My.Resources.frmFormulaSalutationStrings.LastName
        Dim _Greeting As String = My.Resources.frmFormulaSalutationStrings.Greeting

        Try
            ' The workbook and worksheet are defined first; every clsExcel use in this form
            ' follows the same two steps before touching the sheet.
            With _clsExcel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ' Prüfung ob es im Blatt Daten gibt
                ' Wenn nicht wird eine Abbruchmeldung ausgegeben
                Dim ValueOfOneCell As Object = .GetValueOfSingleCell(1, 1)
                ' An empty A1 is taken as a sheet without data: no headers are read, and the
                ' EmptyCell message, formatted with "A1", goes to tboHinweise.
                If Not ValueOfOneCell Is Nothing Then
                    ' The row comes back as a two-dimensional array indexed from 1, so elements
                    ' are read as (1, j). Late binding on the Object makes Length and the index
                    ' work, and for a 1 by n array Length equals n, so every column is visited.
                    ValueOfOneCell = .GetValuesOfSingleRow(1)
                    If IsArray(ValueOfOneCell) = True Then
                        For j As Integer = 1 To ValueOfOneCell.Length
                            ' Headers are compared ignoring case, and a header matching none of
                            ' the names is skipped. If a name appears twice, the rightmost column
                            ' wins, because later matches overwrite earlier ones.
                            If Not ValueOfOneCell(1, j) Is Nothing Then
                                If String.Compare(ValueOfOneCell(1, j).ToString, _Salutation, True) = 0 Then
                                    _ColumnAnrede = j
                                ElseIf String.Compare(ValueOfOneCell(1, j).ToString, _Title, True) = 0 Then
                                    _ColumnTitel = j
                                ElseIf String.Compare(ValueOfOneCell(1, j).ToString, _FirstName, True) = 0 Then
                                    _ColumnVorname = j
                                ElseIf String.Compare(ValueOfOneCell(1, j).ToString, _LastName, True) = 0 Then
                                    _ColumnNachname = j
                                ElseIf String.Compare(ValueOfOneCell(1, j).ToString, _Greeting, True) = 0 Then
                                    _ColumnAnredeformel = j
                                End If
                            End If
                        Next

                        ' A zero number means the header was not found, and that box keeps
                        ' whatever text it had.
                        If _ColumnAnrede > 0 Then tboSpalteAnrede.Text = .GetColumnLetterFromColumnNumber(_ColumnAnrede)
                        If _ColumnTitel > 0 Then tboSpalteTitel.Text = .GetColumnLetterFromColumnNumber(_ColumnTitel)
                        If _ColumnVorname > 0 Then tboSpalteVorname.Text = .GetColumnLetterFromColumnNumber(_ColumnVorname)
                        If _ColumnNachname > 0 Then tboSpalteNachname.Text = .GetColumnLetterFromColumnNumber(_ColumnNachname)
                        If _ColumnAnredeformel > 0 Then tboSpalteAnredeformel.Text = .GetColumnLetterFromColumnNumber(_ColumnAnredeformel)
                    End If
                Else
                    _MessageError = String.Format(_MessageEmptyCell, "A1")
                End If
            End With
            ' When A1 had a value, _MessageError is still Nothing, which clears any earlier hint.
            tboHinweise.Text = _MessageError
        Catch ex As Exception
            tboHinweise.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Checks the inputs in three stages and reports only the first problem found. The stages are:
    ''' the column boxes and the salutation values, then the three greeting texts, then that the
    ''' formula column differs from the salutation column and from the name column in use. Each
    ''' later stage runs only when the earlier one passed, because it first resets _EingabeOk and
    ''' sets it again only on success.
    ''' </summary>
    Private Function CheckEingaben() As Boolean
        ' Alle Eingaben prüfen
        Dim _EingabeOk As Boolean
        Dim _ErrorMessageFormula As String = Nothing
        Dim _MessageErrorFirstName As String = My.Resources.frmFormulaSalutationStrings.MessageErrorFirstName
        Dim _MessageFirstName As String = My.Resources.frmFormulaSalutationStrings.MessageFirstName
        Dim _MessageErrorLastName As String = My.Resources.frmFormulaSalutationStrings.MessageErrorLastName
        Dim _MessageLastName As String = My.Resources.frmFormulaSalutationStrings.MessageLastName
        Dim _MessageErrorFormula As String = My.Resources.frmFormulaSalutationStrings.MessageErrorFormula
        Dim _MessageFormula As String = My.Resources.frmFormulaSalutationStrings.MessageFormula
        Dim _MessageMaleSalutation As String = My.Resources.frmFormulaSalutationStrings.MessageMaleSalutation
        Dim _MessageFemaleSalutation As String = My.Resources.frmFormulaSalutationStrings.MessageFemaleSalutation
        Dim _MessageErrorSalutation As String = My.Resources.frmFormulaSalutationStrings.MessageErrorSalutation
        Dim _MessageSalutation As String = My.Resources.frmFormulaSalutationStrings.MessageSalutation
        Dim _MessageErrorNeutralSalutation As String = My.Resources.frmFormulaSalutationStrings.MessageErrorNeutralSalutation
        Dim _MessageErrorFemaleSalutation As String = My.Resources.frmFormulaSalutationStrings.MessageErrorFemaleSalutation
        Dim _MessageErrorMaleSalutation As String = My.Resources.frmFormulaSalutationStrings.MessageErrorMaleSalutation
        Dim _MessageErrorIdenticalColumnsFirstNameGreeting As String = My.Resources.frmFormulaSalutationStrings.MessageErrorIdenticalColumnsFirstNameGreeting
        Dim _MessageErrorIdenticalColumnsLastNameGreeting As String = My.Resources.frmFormulaSalutationStrings.MessageErrorIdenticalColumnsLastNameGreeting
        Dim _MessageErrorIdenticalColumnsSalutationGreeting As String = My.Resources.frmFormulaSalutationStrings.MessageErrorIdenticalColumnsSalutationGreeting

        If tboSpalteAnrede.TextLength > 0 Then
            ' A column box is rejected when clsFunctions.ContainsExpressionAnyNumber is true for
            ' its upper-cased text. The title box is never checked here, and the first-name or
            ' last-name box only when that completion is selected.
            If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteAnrede.Text.ToUpper) Then
                If tboSpalteAnredeformel.TextLength > 0 Then
                    If tboAnredeWeiblichSpalte.TextLength > 0 Then
                        If tboAnredeMaennlichSpalte.TextLength > 0 Then
                            If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteAnredeformel.Text.ToUpper) Then
                                ' With no completion no name column is needed, so this stage
                                ' passes without looking at the first-name or last-name boxes.
                                If rdbWithoutCompletion.Checked Then
                                    _EingabeOk = True
                                ElseIf rdbWithFirstName.Checked Then
                                    If tboSpalteVorname.TextLength > 0 Then
                                        If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteVorname.Text.ToUpper) Then
                                            _EingabeOk = True
                                        Else
                                            _ErrorMessageFormula = _MessageErrorFirstName
                                        End If
                                    Else
                                        _ErrorMessageFormula = _MessageFirstName
                                    End If
                                ElseIf rdbWithLastName.Checked Then
                                    If tboSpalteNachname.TextLength > 0 Then
                                        If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteNachname.Text.ToUpper) Then
                                            _EingabeOk = True
                                        Else
                                            _ErrorMessageFormula = _MessageErrorLastName
                                        End If
                                    Else
                                        _ErrorMessageFormula = _MessageLastName
                                    End If
                                End If
                            Else
                                _ErrorMessageFormula = _MessageErrorFormula
                            End If
                        Else
                            _ErrorMessageFormula = _MessageMaleSalutation
                        End If
                    Else
                        _ErrorMessageFormula = _MessageFemaleSalutation
                    End If
                Else
                    _ErrorMessageFormula = _MessageFormula
                End If
            Else
                _ErrorMessageFormula = _MessageErrorSalutation
            End If
        Else
            _ErrorMessageFormula = _MessageSalutation
        End If

        If _EingabeOk Then
            _EingabeOk = False
            If tboGreetingFemale.TextLength > 0 Then
                If tboGreetingMale.TextLength > 0 Then
                    If tboGreetingCommon.TextLength > 0 Then
                        _EingabeOk = True
                    Else
                        _ErrorMessageFormula = _MessageErrorNeutralSalutation
                    End If
                Else
                    _ErrorMessageFormula = _MessageErrorMaleSalutation
                End If
            Else
                _ErrorMessageFormula = _MessageErrorFemaleSalutation
            End If
        End If

        If _EingabeOk Then
            _EingabeOk = False
            ' Column letters are compared ignoring case, so "e" and "E" count as the same column;
            ' the title column is not compared with the formula column.
            If String.Compare(tboSpalteAnrede.Text, tboSpalteAnredeformel.Text, True) <> 0 Then
                If rdbWithFirstName.Checked Then
                    If String.Compare(tboSpalteVorname.Text, tboSpalteAnredeformel.Text, True) <> 0 Then
                        _EingabeOk = True
                    Else
                        _ErrorMessageFormula = _MessageErrorIdenticalColumnsFirstNameGreeting
                    End If
                ElseIf rdbWithLastName.Checked Then
                    If String.Compare(tboSpalteNachname.Text, tboSpalteAnredeformel.Text, True) <> 0 Then
                        _EingabeOk = True
                    Else
                        _ErrorMessageFormula = _MessageErrorIdenticalColumnsLastNameGreeting
                    End If
                Else
                    _EingabeOk = True
                End If
            Else
                _ErrorMessageFormula = _MessageErrorIdenticalColumnsSalutationGreeting
            End If
        End If

        ' Any stored message forces False and is shown in a message box, so the caller only has to
        ' test the return value.
        If Not String.IsNullOrEmpty(_ErrorMessageFormula) Then
            _EingabeOk = False
            MessageBox.Show(_ErrorMessageFormula, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return _EingabeOk
    End Function

    ''' <summary>
    ''' The formula is built for row 2 of the target column, so target column E gives cell E2. The
    ''' range runs from there down to the last row of the name column the formula uses, or of column
    ''' A without completion: with last-name column D filled to row 50, it is E2:E50. Cell, formula
    ''' and range then go to clsExcel.WriteFormula.
    ''' </summary>
    Private Sub CreateFormulas()
        Dim _Cell As String
        Dim _Formula As String = Nothing
        Dim _Range As String = Nothing

        Try
            _Cell = tboSpalteAnredeformel.Text & _cRow2

            If rdbWithLastName.Checked Then
                _Formula = GetFormulaWithLastName()
            ElseIf rdbWithFirstName.Checked Then
                _Formula = GetFormulaWithFirstName()
            Else
                _Formula = GetFormulaWithoutCompletion()
            End If

            Dim iLastRow As Integer
            Dim clsExcel As clsExcel = New clsExcel()
            clsExcel.DefineActiveWorkbook()
            clsExcel.DefineActiveWorksheet()

            ' Die letzte Zeile der entsprechenden Spalte ermitteln
            If rdbWithLastName.Checked Then
                ' The column letter from the box is turned back into a number, because
                ' GetLastRowInColumn takes a column number.
                iLastRow = clsExcel.GetLastRowInColumn(clsExcel.GetColumnNumberFromColumnLetter(tboSpalteNachname.Text))
            ElseIf rdbWithFirstName.Checked Then
                iLastRow = clsExcel.GetLastRowInColumn(clsExcel.GetColumnNumberFromColumnLetter(tboSpalteVorname.Text))
            Else
                ' Without a name column, column 1 decides how far down the formula range reaches.
                iLastRow = clsExcel.GetLastRowInColumn(1)
            End If

            _Range = tboSpalteAnredeformel.Text + _cRow2 + ":" + tboSpalteAnredeformel.Text + iLastRow.ToString

            clsExcel.WriteFormula(_Cell, _Formula, _Range)
            clsExcel = Nothing
        Catch ex As Exception
            tboHinweise.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Builds a nested IF that picks the male, female or neutral greeting from the trimmed
    ''' salutation cell. It then adds a Prof or Dr. title when a title column is set, followed by
    ''' the last name and the punctuation. With columns A, B and D for salutation, title and last
    ''' name, values m and f, greetings "Dear Mr", "Dear Ms" and "Dear all", and ",", the result is
    ''' =IF(TRIM(A2)="m","Dear Mr ",IF(TRIM(A2)="f","Dear Ms ","Dear
    ''' all"))&amp;IF(ISERROR(FIND("Prof",B2))=FALSE,&lt;professor
    ''' part&gt;,IF(ISERROR(FIND("Dr.",B2))=FALSE,"Dr. ",""))&amp;D2&amp;",".
    ''' </summary>
    Private Function GetFormulaWithLastName() As String
        Dim _sbFormula As StringBuilder = New StringBuilder

        ' Anrede
        _sbFormula.Append(_cEqual & _cIf & _cTrim & tboSpalteAnrede.Text & _cRow2 & _cClosingBracket & _cEqual & _cDoubleQuote & tboAnredeMaennlichSpalte.Text & _cDoubleQuote & _cComma & _cDoubleQuote & tboGreetingMale.Text.Trim & _cBlank & _cDoubleQuote & _cComma)
        _sbFormula.Append(_cIf & _cTrim & tboSpalteAnrede.Text & _cRow2 & _cClosingBracket & _cEqual & _cDoubleQuote & tboAnredeWeiblichSpalte.Text & _cDoubleQuote & _cComma & _cDoubleQuote & tboGreetingFemale.Text.Trim & _cBlank & _cDoubleQuote & _cComma)
        _sbFormula.Append(_cDoubleQuote & tboGreetingCommon.Text.Trim & _cDoubleQuote & _cClosingBracket & _cClosingBracket)

        ' Titel
        If tboSpalteTitel.TextLength > 0 Then
            ' Prof is tested before Dr., so a title containing both, such as "Prof. Dr.", yields
            ' only the professor form; a title with neither adds an empty string.
            _sbFormula.Append(_cAmpersand & _cIf & _cIserrorFind & _cDoubleQuote & _cProf & _cDoubleQuote & _cComma & tboSpalteTitel.Text & _cRow2 & _cClosingBracket & _cClosingBracket & _cEqual & _cFalse & _cComma)
            _sbFormula.Append(GetProfessor() & _cComma & _cIf & _cIserrorFind & _cDoubleQuote & _cDr & _cDoubleQuote & _cComma & tboSpalteTitel.Text & _cRow2 & _cClosingBracket & _cClosingBracket & _cEqual & _cFalse & _cComma)
            _sbFormula.Append(_cDoubleQuote & _cDr & _cBlank & _cDoubleQuote & _cComma & _cDoubleQuote & _cDoubleQuote & _cClosingBracket & _cClosingBracket)
        End If

        ' Nachname
        _sbFormula.Append(_cAmpersand & tboSpalteNachname.Text & _cRow2)

        ' Satzzeichen
        If cboPunctuationMark.Text.Length > 0 Then
            _sbFormula.Append(_cAmpersand & _cDoubleQuote & cboPunctuationMark.Text & _cDoubleQuote)
        End If

        Return _sbFormula.ToString()
    End Function

    ''' <summary>
    ''' In a German UI, the professor form is chosen by the same salutation test as the greeting:
    ''' the male value gives "Professor " and anything else gives "Professorin ". In every other
    ''' language it is always the literal "Professor ".
    ''' </summary>
    Private Function GetProfessor() As String
        Dim _strFormula As String = Nothing
        If String.Compare(GetLanguageName(), "de", True) = 0 Then
            _strFormula = _cIf & _cTrim & tboSpalteAnrede.Text & _cRow2 & _cClosingBracket & _cEqual & _cDoubleQuote & tboAnredeMaennlichSpalte.Text & _cDoubleQuote & _cComma & _cDoubleQuote & _cProfessor & _cDoubleQuote & _cComma & _cDoubleQuote & _cProfessorin & _cDoubleQuote & _cClosingBracket
        Else
            _strFormula = _cDoubleQuote & _cProfessor & _cDoubleQuote
        End If
        Return _strFormula
    End Function

    Private Function GetLanguageName() As String
        ' The choice rests on the UI culture of the current thread, not on the sheet contents.
        Return Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
    End Function

    ''' <summary>
    ''' Same greeting part as GetFormulaWithLastName, but with no title test; it is followed by the
    ''' row 2 first-name cell and the punctuation.
    ''' </summary>
    Private Function GetFormulaWithFirstName() As String
        Dim _sbFormula As StringBuilder = New StringBuilder

        ' Anrede
        _sbFormula.Append(_cEqual & _cIf & _cTrim & tboSpalteAnrede.Text & _cRow2 & _cClosingBracket & _cEqual & _cDoubleQuote & tboAnredeMaennlichSpalte.Text & _cDoubleQuote & _cComma & _cDoubleQuote & tboGreetingMale.Text.Trim & _cBlank & _cDoubleQuote & _cComma)
        _sbFormula.Append(_cIf & _cTrim & tboSpalteAnrede.Text & _cRow2 & _cClosingBracket & _cEqual & _cDoubleQuote & tboAnredeWeiblichSpalte.Text & _cDoubleQuote & _cComma & _cDoubleQuote & tboGreetingFemale.Text.Trim & _cBlank & _cDoubleQuote & _cComma)
        _sbFormula.Append(_cDoubleQuote & tboGreetingCommon.Text.Trim & _cDoubleQuote & _cClosingBracket & _cClosingBracket)

        ' Vorname
        _sbFormula.Append(_cAmpersand & tboSpalteVorname.Text & _cRow2)

        ' Satzzeichen
        If cboPunctuationMark.Text.Length > 0 Then
            _sbFormula.Append(_cAmpersand & _cDoubleQuote & cboPunctuationMark.Text & _cDoubleQuote)
        End If

        Return _sbFormula.ToString()
    End Function

    ''' <summary>
    ''' Here the greetings carry no trailing blank, because only the punctuation follows, for
    ''' example ...,"Dear Mr",...&amp;",".
    ''' </summary>
    Private Function GetFormulaWithoutCompletion() As String
        Dim _sbFormula As StringBuilder = New StringBuilder

        ' Anrede
        _sbFormula.Append(_cEqual & _cIf & _cTrim & tboSpalteAnrede.Text & _cRow2 & _cClosingBracket & _cEqual & _cDoubleQuote & tboAnredeMaennlichSpalte.Text & _cDoubleQuote & _cComma & _cDoubleQuote & tboGreetingMale.Text.Trim & _cDoubleQuote & _cComma)
        _sbFormula.Append(_cIf & _cTrim & tboSpalteAnrede.Text & _cRow2 & _cClosingBracket & _cEqual & _cDoubleQuote & tboAnredeWeiblichSpalte.Text & _cDoubleQuote & _cComma & _cDoubleQuote & tboGreetingFemale.Text.Trim & _cDoubleQuote & _cComma)
        _sbFormula.Append(_cDoubleQuote & tboGreetingCommon.Text.Trim & _cDoubleQuote & _cClosingBracket & _cClosingBracket)

        If cboPunctuationMark.Text.Length > 0 Then
            _sbFormula.Append(_cAmpersand & _cDoubleQuote + cboPunctuationMark.Text + _cDoubleQuote)
        End If

        Return _sbFormula.ToString()
    End Function

    ''' <summary>
    ''' When the form is taller than the working area, a minimum scroll height is set only for the
    ''' listed working-area heights, and any other height leaves the scroll size unset. When the
    ''' form fits, auto-scroll is switched off.
    ''' </summary>
    Private Sub CheckScreenResolution()
        Dim _iHeight As Integer = clsFunctions.GetWorkingAreaHeight()
        Dim _iChangedHeight As Integer

        If Me.Height > _iHeight Then
            Select Case _iHeight
                Case 1020
                    _iChangedHeight = 1250
                Case 1010
                    _iChangedHeight = 1500
                Case 1000
                    _iChangedHeight = 1700
                Case 680, 728, 824
                    _iChangedHeight = 900
            End Select

            If _iChangedHeight > 0 Then
                Me.AutoScrollMinSize = New Size(0, _iChangedHeight)
            End If
        Else
            Me.AutoScroll = False
        End If
    End Sub

    ''' <summary>
    ''' After the formulas have been written, the cancel button gets the close text and the focus,
    ''' so Enter or Space closes the dialog; its click handler stays the same.
    ''' </summary>
    Private Sub ChangeButtonCancel()
        Dim ButtonTextClose As String = My.Resources.frmFormulaSalutationStrings.ButtonTextClose
        btnCancel.Text = ButtonTextClose
        btnCancel.Focus()
    End Sub

#End Region ' Subs

End Class
