Imports System.Text


Public Class frmFormulaSalutation

#Region "Constants"
    ''' <summary>
    ''' This is the caption for all message boxes of this form.
    ''' </summary>
    Private Const _cApplication As String = "Serienmail"

    ''' <summary>
    ''' The trailing blanks are removed by Trim() in the formula builders, which add exactly one
    ''' blank themselves. The common greeting gets no blank, so punctuation follows it directly.
    ''' </summary>
    Private Const _cGreetingMale As String = "Sehr geehrter Herr "
    Private Const _cGreetingFemale As String = "Sehr geehrte Frau "
    Private Const _cGreetingCommon As String = "Sehr geehrte Damen und Herren "

    Private Const _cGreetingMalePrivate As String = "Lieber "
    Private Const _cGreetingFemalePrivate As String = "Liebe "
    Private Const _cGreetingCommonPrivate As String = "Liebe Freunde "

    Private Const _cFemale As String = "Frau"
    Private Const _cMale As String = "Herr"

    ''' <summary>
    ''' This is the first data row. Row 1 is the heading row scanned in CheckForColumns.
    ''' </summary>
    Private Const _cRow2 As String = "2"

    ' Characters and words in formulas
    Private Const _cComma As String = ","
    ''' <summary>
    ''' This is Excel's text concatenation operator inside the formula, not the VB operator.
    ''' </summary>
    Private Const _cAmpersand As String = "&"
    Private Const _cClosingBracket As String = ")"
    ''' <summary>
    ''' Chr(34) delimits the Excel string literals, and the entered texts are placed between two of
    ''' them.
    ''' </summary>
    Private Const _cDoubleQuote As String = Chr(34)
    Private Const _cEqual As String = "="
    Private Const _cBlank As String = " "
    ''' <summary>
    ''' FIND looks for this text anywhere in the title cell and is case-sensitive in Excel. The Prof
    ''' test runs before the Dr. test, so a title "Prof. Dr." yields only "Professor ", as in "Sehr
    ''' geehrter Herr Professor Mustermann,".
    ''' </summary>
    Private Const _cProf As String = "Prof"
    Private Const _cDr As String = "Dr."
    Private Const _cProfessor As String = "Professor "
    ''' <summary>
    ''' FIND returns an error when the text is absent, so ISERROR(...)=FALSE is true exactly when
    ''' the title contains the searched text.
    ''' </summary>
    Private Const _cIserrorFind As String = "ISERROR(FIND("
    Private Const _cFalse As String = "FALSE"
    Private Const _cIf As String = "IF("

#End Region

#Region "Form Events"

    ' **************************************************************************************************************************
    ' load form
    ' **************************************************************************************************************************
    Private Sub frmCheckEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' The combobox must be filled before anything reads cboPunctuationMark.Text.
            ' CheckForColumns runs last so its message is what stays in the hints box.
            InitializeControls()
            SetDefaults()
            CheckForColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try

    End Sub

    ' **************************************************************************************************************************
    ' Button "Create"
    ' **************************************************************************************************************************
    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click

        ' CheckEingaben shows its own message box. Formulas are written only when every check
        ' passed.
        If CheckEingaben() Then _
            CreateFormulas()

    End Sub

    ' **************************************************************************************************************************
    ' Button "Show greeting"
    ' **************************************************************************************************************************
    Private Sub btnShowGreetings_Click(sender As Object, e As EventArgs) Handles btnShowGreetings.Click

        If CheckGreetings() Then ShowGreetings()

    End Sub

    ' **************************************************************************************************************************
    ' Button "Reset"
    ' **************************************************************************************************************************
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click

        ' I only need it if user has started with suggested salutation and then changes the suggestions
        If rdbAnredePrivat.Checked Then
            ' Switching back to business raises CheckedChanged, which restores the business texts
            ' and clears the hints. When business is already selected, no event fires, so only the
            ' hints are cleared and edited texts stay.
            rdbAnredeGeschaeftlich.Checked = True
        Else
            tboHinweise.Text = Nothing
        End If

    End Sub

    ' **************************************************************************************************************************
    ' Button "Cancel"
    ' **************************************************************************************************************************
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ' **************************************************************************************************************************
    ' radio button "Anrede geschäftlich"
    ' **************************************************************************************************************************
    Private Sub rdbAnredeGeschaeftlich_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAnredeGeschaeftlich.CheckedChanged

        ' I only need it if user changes the suggestions
        If rdbAnredeGeschaeftlich.Checked Then
            ' CheckedChanged fires for both the button being unchecked and the one being checked.
            ' The Checked test makes only the newly selected button act.
            SetBusinessSalutation()
            tboHinweise.Text = Nothing
        End If

    End Sub

    ' **************************************************************************************************************************
    ' radio button "Anrede privat"
    ' **************************************************************************************************************************
    Private Sub rdbAnredePrivat_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAnredePrivat.CheckedChanged

        ' I only need it if user changes the suggestions
        If rdbAnredePrivat.Checked Then
            SetPrivateSalutation()
            tboHinweise.Text = Nothing
        End If

    End Sub

#End Region

#Region "Private Methods"

    ' **************************************************************************************************************************
    ' Initialize combobox punctuation mark
    ' **************************************************************************************************************************
    Private Sub InitializeControls()

        cboPunctuationMark.Items.AddRange(New String() {",", "!"})
        ' Comma is the default. The designer allows one typed character, and empty text means no
        ' punctuation is appended to the formula.
        cboPunctuationMark.SelectedIndex = 0

    End Sub

    ' **************************************************************************************************************************
    ' set default values of greetings
    ' **************************************************************************************************************************
    Private Sub SetDefaults()

        ' These are the values compared with the Anrede cell, for example "Frau" and "Herr". The
        ' greeting texts match the business wording, which the designer preselects.
        tboAnredeWeiblichSpalte.Text = _cFemale
        tboAnredeMaennlichSpalte.Text = _cMale
        tboGreetingFemale.Text = _cGreetingFemale
        tboGreetingMale.Text = _cGreetingMale
        tboGreetingCommon.Text = _cGreetingCommon

    End Sub

    ' **************************************************************************************************************************
    ' set greeting and completion to default for business salutation
    ' **************************************************************************************************************************
    Private Sub SetBusinessSalutation()

        tboGreetingFemale.Text = _cGreetingFemale
        tboGreetingMale.Text = _cGreetingMale
        tboGreetingCommon.Text = _cGreetingCommon
        ' Choosing business wording also resets the completion to the last name. Any earlier
        ' completion choice is lost.
        rdbWithLastName.Checked = True

    End Sub

    ' **************************************************************************************************************************
    ' set greeting and completion to default for privat salutation
    ' **************************************************************************************************************************
    Private Sub SetPrivateSalutation()

        tboGreetingFemale.Text = _cGreetingFemalePrivate
        tboGreetingMale.Text = _cGreetingMalePrivate
        tboGreetingCommon.Text = _cGreetingCommonPrivate
        ' Choosing private wording also resets the completion to the first name.
        rdbWithFirstName.Checked = True

    End Sub

    ' **************************************************************************************************************************
    ' check the greeting
    ' **************************************************************************************************************************
    Private Function CheckGreetings() As Boolean

        Dim _strMessage As String = Nothing
        Dim _bolOK As Boolean

        ' The tests are nested, so only the first missing greeting is listed.
        If tboGreetingFemale.TextLength > 0 Then
            If tboGreetingMale.TextLength > 0 Then
                If tboGreetingCommon.TextLength > 0 Then
                    _bolOK = True
                Else
                    _strMessage = "- neutrale Anrede" & System.Environment.NewLine
                End If
            Else
                _strMessage = "- männliche Anrede" & System.Environment.NewLine
            End If
        Else
            _strMessage = "- weibliche Anrede" & System.Environment.NewLine
        End If

        ' When all greetings are present, the hints are left as they are and ShowGreetings
        ' overwrites them.
        If Not String.IsNullOrEmpty(_strMessage) Then _
            tboHinweise.Text = "Folgende Angaben fehlen noch:" & System.Environment.NewLine & _strMessage

        Return _bolOK

    End Function

    ' **************************************************************************************************************************
    ' show greetings
    ' **************************************************************************************************************************
    Private Sub ShowGreetings()

        ' The preview mirrors the formula spacing: trimmed text, one blank, sample name,
        ' punctuation. No title is shown in it.
        Dim _stbMessage As StringBuilder = New StringBuilder

        _stbMessage.AppendLine("Anredeformeln:")
        If rdbWithLastName.Checked Then
            _stbMessage.AppendLine(lblGreetingFemale.Text & ": " & tboGreetingFemale.Text.Trim() & " Musterfrau" & cboPunctuationMark.Text)
            _stbMessage.AppendLine(lblGreetingMale.Text & ": " & tboGreetingMale.Text.Trim() & " Mustermann" & cboPunctuationMark.Text)
            _stbMessage.AppendLine(lblGreetingCommon.Text & ": " & tboGreetingCommon.Text.Trim() & cboPunctuationMark.Text)
        ElseIf rdbWithFirstName.Checked Then
            _stbMessage.AppendLine(lblGreetingFemale.Text & ": " & tboGreetingFemale.Text.Trim() & " Petra" & cboPunctuationMark.Text)
            _stbMessage.AppendLine(lblGreetingMale.Text & ": " & tboGreetingMale.Text.Trim() & " Klaus" & cboPunctuationMark.Text)
            _stbMessage.AppendLine(lblGreetingCommon.Text & ": " & tboGreetingCommon.Text.Trim() & cboPunctuationMark.Text)
        Else
            _stbMessage.AppendLine(lblGreetingFemale.Text & ": " & tboGreetingFemale.Text.Trim() & cboPunctuationMark.Text)
            _stbMessage.AppendLine(lblGreetingMale.Text & ": " & tboGreetingMale.Text.Trim() & cboPunctuationMark.Text)
            _stbMessage.AppendLine(lblGreetingCommon.Text & ": " & tboGreetingCommon.Text.Trim() & cboPunctuationMark.Text)
        End If

        tboHinweise.Text = _stbMessage.ToString()

    End Sub

    ' **************************************************************************************************************************
    ' check definition of required columns
    ' **************************************************************************************************************************
    Private Sub CheckForColumns()

        ' Headings match only as whole cell texts, ignoring case. If a heading occurs twice, the
        ' later column wins. Columns that are not found leave their text boxes unchanged.
        Dim _objExcel As clsExcel = New clsExcel
        Dim objCell As Object
        Dim _intColumnAnrede As Integer
        Dim _intColumnTitel As Integer
        Dim _intColumnVorname As Integer
        Dim _intColumnNachname As Integer
        Dim _intColumnAnredeformel As Integer

        Dim _strMsg As String = Nothing

        Try

            With _objExcel

                ' define active workbook and worksheet
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ' get the content of the first cell to check whether there are
                ' column headings in the first row
                objCell = .GetValueOfSingleCell(1, 1)

                ' Headings are assumed only when A1 has a value. A sheet whose first heading sits
                ' in B1 is not scanned at all.
                If objCell Is Nothing Then
                    _strMsg = String.Format("Die Zelle {0} ist leer.", "A1")
                Else

                    ' get values from row 1
                    objCell = .GetValuesOfSingleRow(1)

                    ' check all values in row 1
                    If IsArray(objCell) Then
                        ' Indexing (1, i) expects a one-row array with 1-based bounds. For that
                        ' shape Length equals the number of columns.
                        For i As Integer = 1 To objCell.Length()

                            ' check whether value of cell is not empty
                            If objCell(1, i) IsNot Nothing Then

                                ' check whether value of cell contains column heading for column "Anrede" (comparison is not case-sensitve)
                                If String.Compare(objCell(1, i).ToString(), "Anrede", True) = 0 Then
                                    _intColumnAnrede = i

                                    ' check whether value of cell contains column heading for column "Titel"
                                ElseIf String.Compare(objCell(1, i).ToString(), "Titel", True) = 0 Then
                                    _intColumnTitel = i

                                    ' check whether value of cell contains column heading for column "Vorname"
                                ElseIf String.Compare(objCell(1, i).ToString(), "Vorname", True) = 0 Then
                                    _intColumnVorname = i

                                ElseIf String.Compare(objCell(1, i).ToString(), "Nachname", True) = 0 Then
                                    _intColumnNachname = i

                                ElseIf String.Compare(objCell(1, i).ToString(), "Anredeformel", True) = 0 Then
                                    _intColumnAnredeformel = i

                                End If

                            End If
                        Next

                        If _intColumnAnrede > 0 Then tboSpalteAnrede.Text = .GetColumnLetterFromColumnNumber(_intColumnAnrede)
                        If _intColumnTitel > 0 Then tboSpalteTitel.Text = .GetColumnLetterFromColumnNumber(_intColumnTitel)
                        If _intColumnVorname > 0 Then tboSpalteVorname.Text = .GetColumnLetterFromColumnNumber(_intColumnVorname)
                        If _intColumnNachname > 0 Then tboSpalteNachname.Text = .GetColumnLetterFromColumnNumber(_intColumnNachname)
                        If _intColumnAnredeformel > 0 Then tboSpalteAnredeformel.Text = .GetColumnLetterFromColumnNumber(_intColumnAnredeformel)

                    End If

                End If

            End With

            ' When A1 is filled, _strMsg is still Nothing, so this clears the hints. Otherwise it
            ' shows the empty-A1 message.
            tboHinweise.Text = _strMsg

        Catch ex As Exception
            ' Errors while reading the sheet go to the hints box instead of a message box, so
            ' loading the form goes on.
            tboHinweise.Text = ex.Message

        End Try

    End Sub

    ' **************************************************************************************************************************
    ' check inputs of user
    ' **************************************************************************************************************************
    Private Function CheckEingaben() As Boolean

        ' **************************************************************************************************************************
        ' Check column for salutation (not column number!)
        ' * column for salutation must be determined
        ' * column must have 1 to 3 characters
        ' * column must not have a number in it
        ' * definitiona of column for target for salutation formula must have 1 to 3 characters
        ' **************************************************************************************************************************
        Dim _strMsg As String = Nothing
        ' The checks run in three stages: columns, greeting texts, then column clashes. Each stage
        ' runs only when the one before passed, and only the first failure is reported.
        Dim _bolCheck As Boolean

        If tboSpalteAnrede.TextLength > 0 Then
            ' Column entries are letters only. Text for which ContainsExpressionAnyNumber is true
            ' is rejected, so a cell address like "D2" is refused. The designer limits these boxes
            ' to 3 characters.
            If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteAnrede.Text.ToUpper) Then
                If tboSpalteAnredeformel.TextLength > 0 Then

                    ' **************************************************************************************************************************
                    ' Check the definitions of the texts for salutation
                    ' all fields must have characters
                    ' **************************************************************************************************************************
                    If tboAnredeWeiblichSpalte.TextLength > 0 Then
                        If tboAnredeMaennlichSpalte.TextLength > 0 Then
                            ' This digit check on the target column runs only after both
                            ' salutation texts are present, so its message can appear after
                            ' theirs.
                            If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteAnredeformel.Text.ToUpper) Then

                                ' **************************************************************************************************************************
                                ' Check the definitions of the columns for firstname and lastname 
                                ' **************************************************************************************************************************
                                If rdbWithoutCompletion.Checked Then
                                    ' Without completion, neither name column is checked or
                                    ' required.
                                    _bolCheck = True

                                ElseIf rdbWithFirstName.Checked Then
                                    If tboSpalteVorname.TextLength > 0 Then
                                        If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteVorname.Text.ToUpper) Then
                                            _bolCheck = True
                                        Else
                                            _strMsg = "Geben Sie als Spalte für den Vornamen den oder die Spaltenbuchstaben an."
                                        End If
                                    Else
                                        _strMsg = "Geben Sie zunächst die Spalte an, in der die Vornamen stehen."
                                    End If

                                ElseIf rdbWithLastName.Checked Then
                                    If tboSpalteNachname.TextLength > 0 Then
                                        If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteNachname.Text.ToUpper) Then
                                            _bolCheck = True
                                        Else
                                            _strMsg = "Geben Sie als Spalte für den Nachnamen den oder die Spaltenbuchstaben an."
                                        End If
                                    Else
                                        _strMsg = "Geben Sie zunächst die Spalte an, in der die Nachnamen stehen."
                                    End If
                                End If
                            Else
                                _strMsg = "Geben Sie als Spalte für die Formeln den oder die Spaltenbuchstaben an."
                            End If
                        Else
                            _strMsg = "Geben Sie zunächst die männliche Anrede an, wie sie in der Excel-Spalte erscheint."
                        End If
                    Else
                        _strMsg = "Geben Sie zunächst die weibliche Anrede an, wie sie in der Excel-Spalte erscheint."
                    End If
                Else
                    _strMsg = "Geben Sie zunächst die Spalte an, in der die Formeln erscheinen sollen."
                End If
            Else
                _strMsg = "Geben Sie als Spalte für die Anreden den oder die Spaltenbuchstaben an."
            End If
        Else
            _strMsg = "Geben Sie zunächst die Spalte an, in der die Anreden stehen."
        End If

        If _bolCheck Then
            _bolCheck = False

            ' **************************************************************************************************************************
            ' Check the definitions of the greetings
            ' * greetings must not be empty
            ' **************************************************************************************************************************
            If tboGreetingFemale.TextLength > 0 Then
                If tboGreetingMale.TextLength > 0 Then
                    If tboGreetingCommon.TextLength > 0 Then
                        _bolCheck = True
                    Else
                        _strMsg = "Geben Sie zunächst die Anredeformel für die neutrale Anrede an."
                    End If
                Else
                    _strMsg = "Geben Sie zunächst die Anredeformel für die männliche Anrede an."
                End If
            Else
                _strMsg = "Geben Sie zunächst die Anredeformel für die weibliche Anrede an."
            End If
        End If

        If _bolCheck Then
            _bolCheck = False

            ' **************************************************************************************************************************
            ' Check the definitions of the columns
            ' * column for salutation must not be identic with the firstname or lastname or target of salutation formula
            ' **************************************************************************************************************************
            If String.Compare(tboSpalteAnrede.Text, tboSpalteAnredeformel.Text, True) <> 0 Then
                If rdbWithFirstName.Checked Then
                    If String.Compare(tboSpalteVorname.Text, tboSpalteAnredeformel.Text, True) <> 0 Then
                        _bolCheck = True
                    Else
                        _strMsg = "Die Spalte für die Vornamen und für die Anredeformeln dürfen nicht identisch sein. "
                    End If
                ElseIf rdbWithLastName.Checked Then
                    If String.Compare(tboSpalteNachname.Text, tboSpalteAnredeformel.Text, True) <> 0 Then
                        _bolCheck = True
                    Else
                        _strMsg = "Die Spalte für die Nachnamen und für die Anredeformeln dürfen nicht identisch sein. "
                    End If
                Else
                    _bolCheck = True
                End If
            Else
                _strMsg = "Die Spalte für die Anreden und für die Anredeformeln dürfen nicht identisch sein. "
            End If

        End If

        ' if any error occured, then show message and set check to false
        If Not String.IsNullOrEmpty(_strMsg) Then
            ' Any message forces a False result, whichever stage set it.
            _bolCheck = False
            MessageBox.Show(_strMsg, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return _bolCheck

    End Function

    ' **************************************************************************************************************************
    ' create Excel formulas to determine salutation
    ' **************************************************************************************************************************
    Private Sub CreateFormulas()

        Dim _strTargetField As String
        Dim _strFormula As String = Nothing
        Dim _strRange As String = Nothing

        Try
            ' Every builder refers to row 2 of the source columns, so the formula fits this first
            ' target cell. Row 1 holds the headings that CheckForColumns reads.
            _strTargetField = String.Concat(tboSpalteAnredeformel.Text, _cRow2)

            ' get formula
            If rdbWithLastName.Checked Then
                _strFormula = GetFormulaWithLastName()
            ElseIf rdbWithFirstName.Checked Then
                _strFormula = GetFormulaWithFirstName()
            Else
                _strFormula = GetFormulaWithoutCompletion()
            End If

            ' write formula in target field
            Dim objExcel As clsExcel = New clsExcel

            ' The end row of the range comes from the last-name column for every completion
            ' option, not from the first-name or salutation column.
            objExcel.DefineActiveWorkbook()
            objExcel.DefineActiveWorksheet()

            ' get last row based on the column of last names
            Dim intLastRow As Integer = objExcel.GetLastRowInColumn(objExcel.GetColumnNumberFromColumnLetter(tboSpalteNachname.Text))

            ' consolidate range
            _strRange = tboSpalteAnredeformel.Text & _cRow2 & ":" & tboSpalteAnredeformel.Text & intLastRow.ToString()

            ' write formula into the given range
            objExcel.WriteFormula(_strTargetField, _strFormula, _strRange)

        Catch ex As Exception
            ' Errors while building or writing the formula go to the hints box, not to a message
            ' box.
            tboHinweise.Text = ex.Message

        End Try

    End Sub

    ' **************************************************************************************************************************
    ' get formula to salutation with lastname
    ' **************************************************************************************************************************
    Private Function GetFormulaWithLastName() As String

        ' Worked example with defaults, Anrede in D, Titel in C and Nachname in B:
        ' =IF(D2="Herr","Sehr geehrter Herr ",IF(D2="Frau","Sehr geehrte Frau ","Sehr geehrte
        ' Damen und Herren"))&IF(ISERROR(FIND("Prof",C2))=FALSE,"Professor
        ' ",IF(ISERROR(FIND("Dr.",C2))=FALSE,"Dr. ",""))&B2&",". The male test comes first, and
        ' any other value in the Anrede cell falls to the neutral text.
        Dim _stbFormula As StringBuilder = New StringBuilder

        ' read the salutation with =IF(D56=\"" & tboAnredeMaennlichSpalte.Text & "\",\"" & tboGreetingMale.Text.Trim() & " \",
        _stbFormula.Append("=IF(" & tboSpalteAnrede.Text & "2=" & _cDoubleQuote & tboAnredeMaennlichSpalte.Text & _cDoubleQuote & _
            "," & _cDoubleQuote & tboGreetingMale.Text.Trim() & " " & _cDoubleQuote & ",")

        ' read the definitions IF(D56="Frau","Sehr geehrte Frau", IF(D56="Herr","Sehr geehrter Herr",Sehr geehrte Damen und Herren )
        _stbFormula.Append(_cIf & tboSpalteAnrede.Text & "2=" & _cDoubleQuote & tboAnredeWeiblichSpalte.Text & _cDoubleQuote & _
            "," & _cDoubleQuote & tboGreetingFemale.Text.Trim() & " " & _cDoubleQuote & ",")
        _stbFormula.Append(_cDoubleQuote & tboGreetingCommon.Text.Trim() & _cDoubleQuote & "))")

        ' if specified, add professor or doctor
        If tboSpalteTitel.TextLength > 0 Then
            'read the definitions &IF(ISERROR(FIND("Prof",R2))=FALSE,"Professor ",IF(ISERROR(FIND("Dr.",R2))=FALSE,"Dr. ",""))
            _stbFormula.Append(_cAmpersand & _cIf & _cIserrorFind & _cDoubleQuote & _cProf & _cDoubleQuote & "," & tboSpalteTitel.Text & "2))=" & _cFalse & "," & _cDoubleQuote & _cProfessor & _cDoubleQuote & "," & ' second part of if
                _cIf & _cIserrorFind & _cDoubleQuote & _cDr & _cDoubleQuote & "," & tboSpalteTitel.Text & "2))=" & _cFalse & "," & _cDoubleQuote & _cDr & " " & _cDoubleQuote & "," & _cDoubleQuote & _cDoubleQuote & "))")
        End If

        ' read lastname
        _stbFormula.Append(_cAmpersand & tboSpalteNachname.Text & "2")

        ' read the punctuation mark
        If cboPunctuationMark.Text.Length > 0 Then _stbFormula.Append(_cAmpersand & _cDoubleQuote & cboPunctuationMark.Text & _cDoubleQuote)

        Return _stbFormula.ToString()

    End Function

    ' **************************************************************************************************************************
    ' get formula to salutation with firstname
    ' **************************************************************************************************************************
    Private Function GetFormulaWithFirstName() As String

        ' This variant never adds a title. With private defaults it yields, for example, "Liebe
        ' Petra,".
        Dim _stbFormula As StringBuilder = New StringBuilder

        ' read the salutation with =IF(D56=\"" & tboAnredeMaennlichSpalte.Text & "\",\"" & tboGreetingMale.Text.Trim() & " \",
        _stbFormula.Append("=IF(" & tboSpalteAnrede.Text & "2=" & _cDoubleQuote & tboAnredeMaennlichSpalte.Text & _cDoubleQuote & _
            "," & _cDoubleQuote & tboGreetingMale.Text.Trim() & " " & _cDoubleQuote & ",")

        ' read the definitions IF(D56="Frau","Sehr geehrte Frau", IF(D56="Herr","Sehr geehrter Herr",Sehr geehrte Damen und Herren )
        _stbFormula.Append(_cIf & tboSpalteAnrede.Text & "2=" & _cDoubleQuote & tboAnredeWeiblichSpalte.Text & _cDoubleQuote & _
            "," & _cDoubleQuote & tboGreetingFemale.Text.Trim() & " " & _cDoubleQuote & ",")
        _stbFormula.Append(_cDoubleQuote & tboGreetingCommon.Text.Trim() & _cDoubleQuote & "))")

        ' add firstname
        _stbFormula.Append(_cAmpersand & tboSpalteVorname.Text & "2")

        ' read the punctuation mark
        If cboPunctuationMark.Text.Length > 0 Then _stbFormula.Append(_cAmpersand & _cDoubleQuote & cboPunctuationMark.Text & _cDoubleQuote)

        Return _stbFormula.ToString()

    End Function


    ' **************************************************************************************************************************
    ' get formula to salutation without first and lastname
    ' **************************************************************************************************************************
    Private Function GetFormulaWithoutCompletion() As String

        ' Unlike the other builders, no blank is added after the male and female texts here, so
        ' the punctuation follows directly, as in "Sehr geehrter Herr,".
        Dim _stbFormula As StringBuilder = New StringBuilder

        ' read the salutation with =IF(D56=\"" & tboAnredeMaennlichSpalte.Text & "\",\"" & tboGreetingMale.Text.Trim() & " \",
        _stbFormula.Append("=IF(" & tboSpalteAnrede.Text & "2=" & _cDoubleQuote & tboAnredeMaennlichSpalte.Text & _cDoubleQuote & _
            "," & _cDoubleQuote & tboGreetingMale.Text.Trim() & _cDoubleQuote & ",")

        ' read the definitions IF(D56="Frau","Sehr geehrte Frau", IF(D56="Herr","Sehr geehrter Herr",Sehr geehrte Damen und Herren )
        _stbFormula.Append(_cIf & tboSpalteAnrede.Text & "2=" & _cDoubleQuote & tboAnredeWeiblichSpalte.Text & _cDoubleQuote & _
            "," & _cDoubleQuote & tboGreetingFemale.Text.Trim() & _cDoubleQuote & ",")
        _stbFormula.Append(_cDoubleQuote & tboGreetingCommon.Text.Trim() & _cDoubleQuote & "))")

        ' read the punctuation mark
        If cboPunctuationMark.Text.Length > 0 Then _stbFormula.Append(_cAmpersand & _cDoubleQuote & cboPunctuationMark.Text & _cDoubleQuote)

        Return _stbFormula.ToString()

    End Function

#End Region

End Class
