Imports System.Text

Public Class frmFormulaAttachment

#Region "Constant Declarations"

    Private Const _cApplication As String = "Serienmail"
    Private Const _cExtensionPdf As String = ".pdf"

    Private Const _cRow2 As String = "2"
    Private Const _cFunctionConcatenate As String = "=CONCATENATE("
    Private Const _cComma As String = ","
    Private Const _cClosingBracket As String = ")"
    Private Const _cDoubleQuote As String = """"
    Private Const _cBackslash As String = "\"
    Private Const _cEqual As String = "="
    Private Const _cIfRight As String = "IF(RIGHT("
    Private Const _cLen As String = "LEN("

#End Region

    'Diese Prozedur tritt auf, wenn das Formular geladen wird
    Private Sub frmCheckEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            SetDefaults()
            CheckForColumns()
        Catch ex As Exception
            ' CheckForColumns catches its own errors, so this mainly covers SetDefaults.
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    'Diese Prozedur tritt auf, wenn das Formular angezeigt/aufgerufen wird (nach der Prozedur mit ddm Loadevent)
    Private Sub frmFormulaAttachment_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focus is set here because the controls are not yet visible during Load.
        tboSpalteOrdner.Focus()
    End Sub

    'Diese Prozedur tritt auf, wenn der Button OK geklickt wird
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Formulas are written only after every check passes. The dialog stays open afterwards.
        If CheckEingaben() Then
            CreateFormulas()
        End If
    End Sub

    'Diese Prozedur tritt auf, wenn der Button Cancel geklickt wird
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    'Diese Prozedur tritt auf, wenn der Button BrowseDirectory geklickt wird
    Private Sub btnBrowseDirectory_Click(sender As Object, e As EventArgs) Handles btnBrowseDirectory.Click
        With fbdDirectory
            .Description = "Wählen Sie bitte den Standardordner für die Dateianhänge aus."
            .ShowNewFolderButton = True
            If .ShowDialog = DialogResult.OK Then
                tboOrdnerStandard.Text = .SelectedPath
            End If
        End With
    End Sub

    'Diese Prozedur tritt auf, wenn der Radiobutton rdbOrdnerSpalte geklickt wird
    Private Sub rdbOrdnerSpalte_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOrdnerSpalte.CheckedChanged
        ' CheckedChanged also fires on the radio being unchecked, so only the newly checked one
        ' acts. It clears the other mode's input so a stale value is not used.
        If rdbOrdnerSpalte.Checked Then
            tboOrdnerStandard.Text = Nothing
            tboSpalteOrdner.Enabled = True
            tboOrdnerStandard.Enabled = False
            tboSpalteOrdner.Focus()
            btnBrowseDirectory.Enabled = False
        End If
    End Sub

    'Diese Prozedur tritt auf, wenn der Radiobutton rdbStandardordner geklickt wird
    Private Sub rdbStandardordner_CheckedChanged(sender As Object, e As EventArgs) Handles rdbStandardordner.CheckedChanged
        If rdbStandardordner.Checked Then
            tboSpalteOrdner.Text = Nothing
            tboSpalteOrdner.Enabled = False
            tboOrdnerStandard.Enabled = True
            tboOrdnerStandard.Focus()
            btnBrowseDirectory.Enabled = True
        End If
    End Sub

    'Diese Prozedur tritt auf, wenn die Checkbox chkDateinameExtension geklickt wird
    Private Sub chkDateinameExtension_CheckedChanged(sender As Object, e As EventArgs) Handles chkDateinameExtension.CheckedChanged
        ' Re-checking always resets to ".pdf". Unchecking clears the text, which makes the formula
        ' append nothing.
        If chkDateinameExtension.Checked Then
            tboExtension.Enabled = True
            tboExtension.Text = _cExtensionPdf
        Else
            tboExtension.Text = Nothing
            tboExtension.Enabled = False
        End If
    End Sub

    'Die Prozedur setzt Standardwerte
    Private Sub SetDefaults()
        ' Matches the checkbox, which starts checked in the designer.
        tboExtension.Text = _cExtensionPdf
    End Sub

    'Header prüfen und Spalten ermitteln
    Private Sub CheckForColumns()
        Dim clsExcel As clsExcel = New clsExcel
        Dim arrHeaderRow2 As Object
        Dim intColumnOrdner, intColumnDateiname, intColumnFormel As Integer
        Dim strMessage As String = Nothing

        Try
            With clsExcel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()
                ' A1 is read first. When it is empty, the header scan is skipped and only the hint
                ' is shown.
                arrHeaderRow2 = .GetValueOfSingleCell(1, 1)
                If arrHeaderRow2 IsNot Nothing Then
                    arrHeaderRow2 = .GetValuesOfSingleRow(1)
                    If IsArray(arrHeaderRow2) Then
                        ' The row comes back as a 1-based two-dimensional array with one row, so
                        ' Length equals the column count.
                        For i As Integer = 1 To arrHeaderRow2.Length
                            If arrHeaderRow2(1, i) IsNot Nothing Then
                                ' Header names match case-insensitively. If a header repeats, the
                                ' rightmost column wins.
                                If String.Compare(arrHeaderRow2(1, i).ToString, "Ordner", True) = 0 Then
                                    intColumnOrdner = i
                                ElseIf String.Compare(arrHeaderRow2(1, i).ToString, "Dateiname", True) = 0 Then
                                    intColumnDateiname = i
                                ElseIf String.Compare(arrHeaderRow2(1, i).ToString, "Anlage1", True) = 0 Then
                                    intColumnFormel = i
                                End If
                            End If
                        Next i
                        If intColumnOrdner > 0 Then
                            tboSpalteOrdner.Text = .GetColumnLetterFromColumnNumber(intColumnOrdner)
                        End If
                        If intColumnDateiname > 0 Then
                            tboSpalteDateiname.Text = .GetColumnLetterFromColumnNumber(intColumnDateiname)
                        End If
                        If intColumnFormel > 0 Then
                            tboSpalteFormel.Text = .GetColumnLetterFromColumnNumber(intColumnFormel)
                        End If
                    End If
                Else
                    strMessage = String.Format("Die Zelle {0} ist leer.", "A1")
                End If
            End With
            ' When strMessage is Nothing, this clears any earlier hint.
            tboHinweise.Text = strMessage
        Catch ex As Exception
            tboHinweise.Text = ex.Message
        End Try
    End Sub

    'Prüfen, ob alle Inputs ausgefüllt sind
    Private Function CheckEingaben() As Boolean
        Dim blnOK As Boolean
        Dim strMessage As String = Nothing

        'Prüfen der Standardinputs
        If rdbOrdnerSpalte.Checked Then
            If tboSpalteOrdner.TextLength > 0 Then
                ' A column entry is accepted only when ContainsExpressionAnyNumber returns False
                ' for it.
                If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteOrdner.Text.ToUpper) Then
                    blnOK = True
                Else
                    strMessage = "Geben Sie als Spalte für die Ordnernamen den oder die Spaltenbuchstaben an."
                End If
            Else
                strMessage = "Geben Sie zunächst die Spalte an, in der die Ordnernamen stehen."
            End If
        ElseIf tboOrdnerStandard.TextLength > 0 Then
            If clsFunctions.CheckIfDirectoryExists(tboOrdnerStandard.Text) Then
                blnOK = True
            Else
                strMessage = "Der Standardordner für die Dateianhänge existiert nicht."
            End If
        Else
            strMessage = "Geben Sie zunächst den Standardordner für die Dateianhänge an."
        End If

        'Prüfen der Dateiname und der Formel
        If blnOK Then
            blnOK = False
            If tboSpalteDateiname.TextLength > 0 Then
                If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteDateiname.Text.ToUpper) Then
                    If tboSpalteFormel.TextLength > 0 Then
                        If Not clsFunctions.ContainsExpressionAnyNumber(tboSpalteFormel.Text.ToUpper) Then
                            ' An empty extension is allowed and appends nothing. Otherwise it must
                            ' start with a dot, because the formula appends it verbatim.
                            If tboExtension.TextLength = 0 Then
                                blnOK = True
                            ElseIf tboExtension.Text.StartsWith(".") Then
                                blnOK = True
                            Else
                                strMessage = "Geben Sie eine Extension an, die mit einem Punkt beginnt."
                            End If
                        Else
                            strMessage = "Geben Sie als Spalte für die Formeln den oder die Spaltenbuchstaben an."
                        End If
                    Else
                        strMessage = "Geben Sie zunächst die Spalte an, in der die Formeln erscheinen sollen."
                    End If
                Else
                    strMessage = "Geben Sie als Spalte für den Dateinamen den oder die Spaltenbuchstaben an."
                End If
            Else
                strMessage = "Geben Sie zunächst die Spalte mit den Dateinamen an."
            End If
        End If
        'Nur wenn es 2 verschiedene Spalten gibt, dann ist die Merge-Funktion sinnvoll
        If blnOK Then
            blnOK = False
            ' Column letters compare case-insensitively, so "d" and "D" count as the same column.
            If String.Compare(tboSpalteDateiname.Text, tboSpalteFormel.Text, True) <> 0 Then
                'Die Spalte mit den Ordnernamen darf nicht identisch mit der Dateispalte oder Formelspalte sein
                If rdbOrdnerSpalte.Checked Then
                    If String.Compare(tboSpalteOrdner.Text, tboSpalteDateiname.Text, True) <> 0 Then
                        If String.Compare(tboSpalteOrdner.Text, tboSpalteFormel.Text, True) <> 0 Then
                            blnOK = True
                        Else
                            strMessage = "Die Spalte für die Ordnernamen und für die Formeln dürfen nicht identisch sein. "
                        End If
                    Else
                        strMessage = "Die Spalte für die Ordnernamen und für die Dateinamen dürfen nicht identisch sein. "
                    End If
                Else
                    ' In default-folder mode there is no folder column to collide with.
                    blnOK = True
                End If
            Else
                strMessage = "Die Spalte für die Dateinamen und für die Formeln dürfen nicht identisch sein. "
            End If
        End If

        'Hat eine Prüfung zu einem negativen Ergebnis geführt, wird die letzte Meldung angezeigt
        If Not String.IsNullOrEmpty(strMessage) Then
            ' Every failed check leaves a message, so any message means failure. Only the last one
            ' set is shown.
            blnOK = False
            MessageBox.Show(strMessage, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return blnOK
    End Function

    'Formeln eintragen
    Private Sub CreateFormulas()
        Dim clsExcel As clsExcel
        Dim strActiveCell As String = Nothing
        Dim strContent As String = Nothing
        Dim strRange As String = Nothing

        Try
            strActiveCell = String.Concat(tboSpalteFormel.Text, _cRow2)

            ' The mode must match CheckEingaben. In default-folder mode the folder column was
            ' cleared and never checked.
            If rdbOrdnerSpalte.Checked Then
                strContent = GetFormulaOrdnerAusSpalte()
            Else
                strContent = GetFormulaStandardordner()
            End If

            clsExcel = New clsExcel
            With clsExcel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()
                ' The last row comes from the file name column, not the formula column. With only
                ' a header row the range reads like F2:F1.
                Dim lngLastRow As Integer = .GetLastRowInColumn(.GetColumnNumberFromColumnLetter(tboSpalteDateiname.Text))
                ' The range starts at row 2, so the header row is never overwritten. The formula
                ' text refers to row 2 to match.
                strRange = String.Concat(tboSpalteFormel.Text, _cRow2, ":", tboSpalteFormel.Text, lngLastRow.ToString)
                .WriteFormula(strActiveCell, strContent, strRange)
            End With
        Catch ex As Exception
            tboHinweise.Text = ex.Message
        End Try
    End Sub

    Private Function GetFormulaOrdnerAusSpalte() As String
        Dim stbContent As StringBuilder = New StringBuilder

        stbContent.Append(_cFunctionConcatenate & String.Concat(tboSpalteOrdner.Text, _cRow2, _cComma))
        ' For folder column C, file column D and ".pdf" this builds
        ' =CONCATENATE(C2,IF(RIGHT(C2,1)="\","","\"),D2,IF(RIGHT(D2,LEN(".pdf"))=".pdf","",".pdf")).
        ' The backslash is added only when the folder cell lacks one, and the extension only when
        ' the name lacks it.
        stbContent.Append(_cIfRight & String.Concat(tboSpalteOrdner.Text, _cRow2, _cComma, _cBackslash.Length.ToString, _cClosingBracket, _cEqual, _cDoubleQuote, _cBackslash, _cDoubleQuote, _cComma, _cDoubleQuote, _cDoubleQuote, _cComma, _cDoubleQuote, _cBackslash, _cDoubleQuote, _cClosingBracket, _cComma))
        ' With an empty extension the test becomes RIGHT(D2,LEN(""))="", which is always true, so
        ' nothing is appended.
        stbContent.Append(String.Concat(tboSpalteDateiname.Text, _cRow2, _cComma) & _cIfRight & String.Concat(tboSpalteDateiname.Text, _cRow2, _cComma, _cLen, _cDoubleQuote, tboExtension.Text, _cDoubleQuote, _cClosingBracket, _cClosingBracket, _cEqual, _cDoubleQuote, tboExtension.Text, _cDoubleQuote, _cComma, _cDoubleQuote, _cDoubleQuote, _cComma, _cDoubleQuote, tboExtension.Text, _cDoubleQuote, _cClosingBracket))
        stbContent.Append(_cClosingBracket)

        Return stbContent.ToString
    End Function

    Private Function GetFormulaStandardordner() As String
        Dim stbContent As StringBuilder = New StringBuilder

        ' The default folder is written as a string literal, so every row gets the same folder.
        stbContent.Append(_cFunctionConcatenate & _cDoubleQuote & tboOrdnerStandard.Text)
        ' Adds the separator only when the chosen path lacks one, so "C:\Daten" and "C:\Daten\"
        ' both give "C:\Daten\".
        If Not tboOrdnerStandard.Text.EndsWith(_cBackslash) Then
            stbContent.Append(_cBackslash)
        End If
        stbContent.Append(_cDoubleQuote & _cComma)
        stbContent.Append(String.Concat(tboSpalteDateiname.Text, _cRow2, _cComma) & _cIfRight & String.Concat(tboSpalteDateiname.Text, _cRow2, _cComma, _cLen, _cDoubleQuote, tboExtension.Text, _cDoubleQuote, _cClosingBracket, _cClosingBracket, _cEqual, _cDoubleQuote, tboExtension.Text, _cDoubleQuote, _cComma, _cDoubleQuote, _cDoubleQuote, _cComma, _cDoubleQuote, tboExtension.Text, _cDoubleQuote, _cClosingBracket))
        stbContent.Append(_cClosingBracket)

        Return stbContent.ToString
    End Function

End Class
