Option Explicit On
Imports System.Text
''' <summary>
''' The form that lists the header columns, checks the user's entries and writes the attachment-path
''' formula; the handlers below only switch controls on and off, and all Excel work happens in
''' CheckForColumns and CreateFormulas.
''' </summary>
Public Class frmFormulaAttachment

    ''' <summary>
    ''' Used as the caption of every message box the form shows.
    ''' </summary>
    Private Const _cApplication As String = "Serienmail"
    'Constants for creating formulas, column letters and messages to be displayed to the user
    Private Const _cExtensionPdf As String = ".pdf"
    ''' <summary>
    ''' Every formula points at row 2 because row 1 holds the headers that CheckForColumns looks
    ''' for; CreateFormulas starts the target range at this row.
    ''' </summary>
    Private Const _cRow2 As String = "2"
    ''' <summary>
    ''' Opening fragment of the formula; the builders below add each argument and close it with
    ''' _cClosingBracket.
    ''' </summary>
    Private Const _cFunctionConcatenate As String = "=CONCATENATE("
    ''' <summary>
    ''' Argument separator written into the formula text; every fragment the builders produce uses
    ''' this comma.
    ''' </summary>
    Private Const _cComma As String = ","
    Private Const _cClosingBracket As String = ")"
    Private Const _cDoubleQuote As String = """"
    ''' <summary>
    ''' Besides being written into the formula, its Length (1) supplies the character count for
    ''' RIGHT in the folder-column check.
    ''' </summary>
    Private Const _cBackslash As String = "\"
    Private Const _cEqual As String = "="
    ''' <summary>
    ''' Shared prefix of the two tests that each add a backslash or an extension only when it is
    ''' missing.
    ''' </summary>
    Private Const _cIfRight As String = "IF(RIGHT("
    Private Const _cLen As String = "LEN("

#Region "Events"
    ''' <summary>
    ''' SetDefaults runs before CheckForColumns. The New clsExcel inside CheckForColumns sits
    ''' outside its own Try, so only a failure there or in SetDefaults reaches this handler's
    ''' message box.
    ''' </summary>
    Private Sub frmFormulaAttachment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set default values on the form
            SetDefaults()

            'Check folder column, filename column and formula column and display them on the form
            CheckForColumns()
        Catch ex As Exception
            ' Load failures appear as a warning box; the form still opens.
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub 'frmFormulaAttachment_Load

    ''' <summary>
    ''' Focus is set here rather than in Load because a control cannot take focus before the form is
    ''' visible.
    ''' </summary>
    Private Sub frmFormulaAttachment_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'Set focus on Folder column textbox
        tboSpalteOrdner.Focus()
    End Sub 'frmFormulaAttachment_Shown

    ''' <summary>
    ''' Formulas are written only when every check passes. The form stays open after writing, so the
    ''' user closes it with Cancel.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckEingaben() Then
            'Create formulas
            CreateFormulas()
        End If
    End Sub 'btnOK_Click

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Close form
        Me.Close()
    End Sub 'btnCancel_Click

    Private Sub btnBrowseDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseDirectory.Click
        ' When the user cancels the folder dialog, tboOrdnerStandard keeps its earlier text.
        With fbdDirectory
            'Display dialog as desired by the user
            .Description = My.Resources.frmFormulaAttachmentStrings.DescriptionBrowseDirectory
            .ShowNewFolderButton = True
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                'Display selected directory in textbox
                tboOrdnerStandard.Text = .SelectedPath
            End If
        End With
    End Sub 'btnBrowseDirectory_Click

    ''' <summary>
    ''' CheckedChanged fires both on the button that gains the check and on the one that loses it,
    ''' so the Checked guard lets only the newly chosen mode set the controls. The designer sets
    ''' this button as checked, so this branch also sets the starting state of the folder controls.
    ''' </summary>
    Private Sub rdbOrdnerSpalte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbOrdnerSpalte.CheckedChanged
        ' Switching modes drops the folder path entered for the other mode; switching back does
        ' not restore it.
        If rdbOrdnerSpalte.Checked Then
            'Rows are considered; therefore, clear the contents of the textbox in which the user can choose the directory
            tboOrdnerStandard.Text = Nothing
            'Enable textbox to enter column
            tboSpalteOrdner.Enabled = True
            'Disable textbox in which the user can choose the directory
            tboOrdnerStandard.Enabled = False
            'Set focus to textbox for column
            tboSpalteOrdner.Focus()
            'Disable button to choose directory
            btnBrowseDirectory.Enabled = False
        End If
    End Sub 'rdbOrdnerSpalte_CheckedChanged

    ''' <summary>
    ''' Switching to a fixed folder also discards any column letter that CheckForColumns filled in.
    ''' CheckEingaben and CreateFormulas then read only tboOrdnerStandard.
    ''' </summary>
    Private Sub rdbStandardordner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbStandardordner.CheckedChanged
        If rdbStandardordner.Checked Then
            'Rows are not considered; therefore, clear the contents of the textbox for the columns
            tboSpalteOrdner.Text = Nothing
            'Disable textbox to enter column
            tboSpalteOrdner.Enabled = False
            'Enable textbox in which the user can choose the directory
            tboOrdnerStandard.Enabled = True
            'Set focus to textbox to choose directory
            tboOrdnerStandard.Focus()
            'Enable button to choose directory
            btnBrowseDirectory.Enabled = True
        End If
    End Sub 'rdbStandardordner_CheckedChanged

    ''' <summary>
    ''' Checking the box always resets the extension to .pdf, overwriting a custom one. Unchecking
    ''' leaves the extension empty, which CheckEingaben accepts; the formula then appends nothing.
    ''' </summary>
    Private Sub chkDateinameExtension_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDateinameExtension.CheckedChanged
        'Add extension
        If chkDateinameExtension.Checked Then
            'Enable textbox for extension
            tboExtension.Enabled = True
            'Display extension
            tboExtension.Text = _cExtensionPdf
        Else
            'Clear contents of textbox
            tboExtension.Text = Nothing
            'Disable textbox for extension
            tboExtension.Enabled = False
        End If
    End Sub 'chkDateinameExtension_CheckedChanged

#End Region 'Events

#Region "Methods"

    'Set default values on form
    Private Sub SetDefaults()
        'Set default value for extension in pdf textbox
        tboExtension.Text = _cExtensionPdf
    End Sub 'SetDefaults

    'Check folder column, filename column, and formula column and display position of column on form
    Private Sub CheckForColumns()
        Dim objExcel As clsExcel
        Dim objData As Object
        Dim intPositionOrdner As Integer
        Dim intPositionDateiname As Integer
        Dim intPositionFormel As Integer
        Dim strMessage As String = Nothing

        'Get required columns
        Dim strMessageEmptyCell As String = My.Resources.frmFormulaAttachmentStrings.MessageEmptyCell
        ' Header names come from the string resources, so detection matches the headers in the
        ' resource language, ignoring case.
        Dim strColumnOrdner As String = My.Resources.frmFormulaAttachmentStrings.Folder
        Dim strColumnDateiname As String = My.Resources.frmFormulaAttachmentStrings.Filename
        Dim strColumnFormel As String = My.Resources.frmFormulaAttachmentStrings.Attachment1

        ' Created outside the Try, so a failure here goes to the Load handler's message box
        ' instead of tboHinweise.
        objExcel = New clsExcel
        Try
            With objExcel
                'Get the active workbook and worksheet
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                'Get value of cell A1
                objData = .GetValueOfSingleCell(1, 1)
                ' An empty A1 counts as a missing header row: no columns are detected and the hint
                ' box reports A1, even if later header cells are filled.
                If objData IsNot Nothing Then
                    'Get value of each cell within row one
                    objData = .GetValuesOfSingleRow(1)
                    ' Only an array result is scanned; any other result leaves the textboxes
                    ' unchanged and the hint box cleared.
                    If IsArray(objData) Then
                        'Go through row one loop
                        For intColumn As Integer = 1 To CType(objData.Length, Integer)
                            ' Empty header cells are skipped.
                            If Not objData(1, intColumn) Is Nothing Then
                                'Folder
                                If String.Compare(objData(1, intColumn).ToString, strColumnOrdner, True) = 0 Then
                                    ' If a header appears more than once, the later column wins
                                    ' because each match overwrites the position.
                                    intPositionOrdner = intColumn
                                ElseIf String.Compare(objData(1, intColumn).ToString, strColumnDateiname, True) = 0 Then 'Filename
                                    intPositionDateiname = intColumn
                                ElseIf String.Compare(objData(1, intColumn).ToString, strColumnFormel, True) = 0 Then 'Formula
                                    intPositionFormel = intColumn
                                End If
                            End If
                        Next

                        'The columns have been found and can be displayed accordingly
                        If intPositionOrdner > 0 Then
                            ' A position of 0 means the header was not found, and the textbox
                            ' keeps whatever it held. Found columns are shown as letters because
                            ' the checks and formula builders work with letters.
                            tboSpalteOrdner.Text = .GetColumnLetterFromColumnNumber(intPositionOrdner)
                        End If
                        If intPositionDateiname > 0 Then
                            tboSpalteDateiname.Text = .GetColumnLetterFromColumnNumber(intPositionDateiname)
                        End If
                        If intPositionFormel > 0 Then
                            tboSpalteFormel.Text = .GetColumnLetterFromColumnNumber(intPositionFormel)
                        End If
                    End If
                Else
                    'Error row one is not filled
                    strMessage = String.Format(strMessageEmptyCell, "A1")
                End If
            End With

            'Display message on form
            tboHinweise.Text = strMessage
        Catch ex As Exception
            ' Errors from reading the sheet appear in the hint box instead of a message box, so
            ' the user can still type the columns by hand.
            tboHinweise.Text = ex.Message
        End Try
    End Sub 'CheckForColumns

    'Check entries of user
    Private Function CheckEingaben() As Boolean
        ' One flag serves three stages in turn: folder source, then filename, target and
        ' extension, then column clashes. Each stage runs only if the previous one passed, so
        ' errMessage holds only the first problem found.
        Dim blnCheck As Boolean
        Dim errMessage As String = Nothing

        'Get messages to be reported to user
        Dim strErrorMessageFolderColumnLetters As String = My.Resources.frmFormulaAttachmentStrings.MessageFolderColumnLetters
        Dim strErrorMessageFolderColumn As String = My.Resources.frmFormulaAttachmentStrings.MessageFolderColumn
        Dim strErrorMessageDefaultFolder As String = My.Resources.frmFormulaAttachmentStrings.MessageErrorDefaultFolder
        Dim strErrorMessageDefaultFolderSelect As String = My.Resources.frmFormulaAttachmentStrings.MessageDefaultFolder
        Dim strErrorMessageExtension As String = My.Resources.frmFormulaAttachmentStrings.MessageExtension
        Dim strErrorMessageConcatenateColumnLetter As String = My.Resources.frmFormulaAttachmentStrings.MessageErrorFormulaColumnLetters
        Dim strErrorMessageConcatenateColumn As String = My.Resources.frmFormulaAttachmentStrings.MessageFormulaColumnLetters
        Dim strErrorMessageFilenameColumnLetter As String = My.Resources.frmFormulaAttachmentStrings.MessageErrorFilenameColumnLetters
        Dim strErrorMessageFilenameColumn As String = My.Resources.frmFormulaAttachmentStrings.MessageFilenameColumnLetters
        Dim strErrorMessageSameColumnFolderFormula As String = My.Resources.frmFormulaAttachmentStrings.MessageIdenticalColumnsFolderFormula
        Dim strErrorMessageSameColumnFolderFilename As String = My.Resources.frmFormulaAttachmentStrings.MessageIdenticalColumnsFolderFilename
        Dim strErrorMessageSameColumnFilenameFormula As String = My.Resources.frmFormulaAttachmentStrings.MessageIdenticalColumnsFilenameFormula

        If rdbOrdnerSpalte.Checked Then
            If tboSpalteOrdner.TextLength > 0 Then
                ' A column entry must not hold a row number, because CreateFormulas appends row 2
                ' itself. The check sees an uppercased copy; the textbox keeps the user's casing.
                If Not clsFunctions.ContainsExpressionAnyNumber(Me.tboSpalteOrdner.Text.ToUpper) Then
                    blnCheck = True
                Else
                    'Contains digit
                    errMessage = strErrorMessageFolderColumnLetters
                End If
            Else
                'No folder column defined
                errMessage = strErrorMessageFolderColumn
            End If
        Else
            ' A fixed folder must be filled in and must exist at check time; the path is later
            ' written into the formula as literal text.
            If tboOrdnerStandard.TextLength > 0 Then
                'Check if directory exists
                If clsFunctions.CheckIfDirectoryExists(tboOrdnerStandard.Text) Then
                    blnCheck = True
                Else
                    'Directory does not exist
                    errMessage = strErrorMessageDefaultFolder
                End If
            Else
                'No directory defined
                errMessage = strErrorMessageDefaultFolderSelect
            End If
        End If

        'Change required due to warning as variable blnCheck has to be explicitly reset to False before next check to make sure blnCheck is initialised
        If blnCheck Then
            ' Reset so that this stage alone decides whether the clash check runs.
            blnCheck = False
            If tboSpalteDateiname.TextLength > 0 Then
                If Not clsFunctions.ContainsExpressionAnyNumber(Me.tboSpalteDateiname.Text.ToUpper) Then
                    If tboSpalteFormel.TextLength > 0 Then
                        If Not clsFunctions.ContainsExpressionAnyNumber(Me.tboSpalteFormel.Text.ToUpper) Then
                            ' An empty extension is allowed. In the formula, LEN("") is 0, so
                            ' RIGHT(C2,0)="" is always true and nothing is appended.
                            If tboExtension.TextLength = 0 Then
                                blnCheck = True
                            Else
                                ' The extension must include its dot: ".pdf" passes, "pdf" is
                                ' rejected.
                                If tboExtension.Text.StartsWith(".") Then
                                    blnCheck = True
                                Else
                                    errMessage = strErrorMessageExtension
                                End If
                            End If
                        Else
                            'Contains digit
                            errMessage = strErrorMessageConcatenateColumnLetter
                        End If
                    Else
                        'No concatenate column defined
                        errMessage = strErrorMessageConcatenateColumn
                    End If
                Else
                    'Contains digit
                    errMessage = strErrorMessageFilenameColumnLetter
                End If
            Else
                'No filename column defined
                errMessage = strErrorMessageFilenameColumn
            End If
        End If

        'Change required due to warning as variable blnCheck has to be explicitly reset to False before next check to make sure blnCheck is initialised
        If blnCheck Then
            blnCheck = False
            ' Comparisons ignore case, so "c" and "C" count as the same column.
            If String.Compare(tboSpalteDateiname.Text, tboSpalteFormel.Text, True) = 0 Then
                'Same column for filename and formula
                errMessage = strErrorMessageSameColumnFilenameFormula
            Else
                'Invoices are sorted into folders
                If rdbOrdnerSpalte.Checked Then
                    'User has to pay attention not to use the same column twice for the input when the folder column is used for computing the final folder
                    If String.Compare(tboSpalteOrdner.Text, tboSpalteDateiname.Text, True) = 0 Then
                        'Same column for folder and filename
                        errMessage = strErrorMessageSameColumnFolderFilename
                    Else
                        If String.Compare(tboSpalteOrdner.Text, tboSpalteFormel.Text, True) = 0 Then
                            'Same column for folder and formula
                            errMessage = strErrorMessageSameColumnFolderFormula
                        Else
                            'Legal values inserted by user
                            blnCheck = True
                        End If
                    End If
                Else
                    'Legal values inserted by user
                    blnCheck = True
                End If
            End If
        End If

        ' Any recorded message forces the result to False and is shown once, whatever the flag
        ' held.
        If Not String.IsNullOrEmpty(errMessage) Then
            blnCheck = False

            'Display message
            MessageBox.Show(errMessage, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return blnCheck
    End Function 'CheckEingaben

    'Create formula (CONCATENATE) for attachments
    Private Sub CreateFormulas()
        'Define cell C2 for formula (Column for concatenate can be changed by the user on the form)
        Dim strCellFormula As String = tboSpalteFormel.Text + _cRow2
        Dim strFormula As String = Nothing
        Dim strRange As String = Nothing

        ' Errors while building or writing go to the hint box and leave the form open for another
        ' try.
        Try
            'Get content of formula
            If rdbOrdnerSpalte.Checked Then
                'Considering folder based on column
                strFormula = GetFormulaOrdnerAusSpalte()
            Else
                'Default folder
                strFormula = GetFormulaStandardordner()
            End If

            'Create formula
            Dim objExcel As New clsExcel
            ' A new clsExcel binds to the workbook and sheet that are active when OK is clicked,
            ' not necessarily the sheet scanned when the form loaded.
            objExcel.DefineActiveWorkbook()
            ' The last row comes from the filename column, so only rows up to the last filename
            ' get the formula. For example, with formula column C and filenames up to row 40, the
            ' range is C2:C40, and C2 is passed separately as the first cell.
            objExcel.DefineActiveWorksheet()

            'Get last row with data in filename column
            Dim intRowCount As Integer = objExcel.GetLastRowInColumn(objExcel.GetColumnNumberFromColumnLetter(Me.tboSpalteDateiname.Text))
            'Prepare range for column with formula up to entry intRowCount
            strRange = Me.tboSpalteFormel.Text + _cRow2 + ":" + Me.tboSpalteFormel.Text + intRowCount.ToString()

            'Write formula to formula column from row 2 to the last row
            objExcel.WriteFormula(strCellFormula, strFormula, strRange)
        Catch ex As Exception
            ' The sheet is not changed when an error occurs before WriteFormula is reached.
            tboHinweise.Text = ex.Message
        End Try
    End Sub 'CreateFormulas

    'Create formula for folder based on cell content of column for folder
    Private Function GetFormulaOrdnerAusSpalte() As String
        ' Builds
        ' =CONCATENATE(A2,IF(RIGHT(A2,1)="\","","\"),C2,IF(RIGHT(C2,LEN(".pdf"))=".pdf","",".pdf"))
        ' for folder column A, filename column C and extension .pdf. Excel decides per cell
        ' whether to add the backslash and the extension.
        Dim sbFormula As StringBuilder = New StringBuilder

        'Format: =CONCATENATE(A2;IF(RIGHT(A2;1)="\";"";"\");C2;IF(RIGHT(C2;LEN(".pdf"))=".pdf";"";".pdf"))

        'Concatenate with =CONCATENATE(
        'Folder column letter (e.g. "A")
        'Column of folder and separate with comma (e.g. "A,")
        sbFormula.Append(_cFunctionConcatenate & tboSpalteOrdner.Text & _cRow2 & _cComma)
        'Check if last character of entry in folder column is a slash or backslash to prevent adding a backslash to the directory (possibly with subdirectories) and the filename
        'Check if last character of cell for folder is a backslash and separate with comma (e.g. IF(RIGHT(A2;1)="\";"";"\"),
        sbFormula.Append(_cIfRight & tboSpalteOrdner.Text & _cRow2 & _cComma & _cBackslash.Length.ToString & _cClosingBracket & _cEqual & _cDoubleQuote & _cBackslash & _cDoubleQuote & _cComma & _cDoubleQuote & _cDoubleQuote & _cComma & _cDoubleQuote & _cBackslash & _cDoubleQuote & _cClosingBracket & _cComma)
        'Filename
        'Column of filename and separate with comma (e.g. "C2,")
        sbFormula.Append(tboSpalteDateiname.Text & _cRow2 & _cComma)
        'Check if last characters of cell content for filename = extension "pdf" and separate with commas (e.g. IF(RIGHT(C2;LEN(".pdf"))=".pdf";"";".pdf"))
        sbFormula.Append(_cIfRight & tboSpalteDateiname.Text & _cRow2 & _cComma & _cLen & _cDoubleQuote & tboExtension.Text & _cDoubleQuote & _cClosingBracket & _cClosingBracket & _cEqual & _cDoubleQuote & tboExtension.Text & _cDoubleQuote & _cComma & _cDoubleQuote & _cDoubleQuote & _cComma & _cDoubleQuote & tboExtension.Text & _cDoubleQuote & _cClosingBracket)
        'Closing bracket
        sbFormula.Append(_cClosingBracket)

        ' Worked example: A2 = C:\Data and C2 = Inv1 give C:\Data\Inv1.pdf. A2 = C:\Data\ and C2 =
        ' Inv1.pdf give the same result, because both IF tests then add "".
        Return sbFormula.ToString
    End Function 'GetFormulaOrdnerAusSpalte

    'Create formula for default directory
    Private Function GetFormulaStandardordner() As String
        ' Unlike the column variant, the folder is a fixed text, so the trailing backslash is
        ' decided here in .NET, not by an Excel IF.
        Dim sbFormula As StringBuilder = New StringBuilder

        'Format: =CONCATENATE("c:\";E2;IF(RIGHT(E2;LEN(".pdf"))=".pdf";"";".pdf"))

        'Concatenate with =CONCATENATE("
        sbFormula.Append("=CONCATENATE(" & """" & tboOrdnerStandard.Text)
        'Check if last character of entry in directory is a slash or backslash to prevent adding a second backslash to the directory and the filename
        If Not tboOrdnerStandard.Text.EndsWith(_cBackslash) Then
            ' Added only when missing: C:\Data becomes C:\Data\, while C:\ stays unchanged.
            sbFormula.Append(_cBackslash)
        End If
        ' Closes the quoted folder text before the filename argument.
        sbFormula.Append(_cDoubleQuote & ",")
        'Complete formula
        sbFormula.Append(tboSpalteDateiname.Text & _cRow2 & _cComma & _cIfRight & tboSpalteDateiname.Text & _cRow2 & _cComma & _cLen & _cDoubleQuote & tboExtension.Text & _cDoubleQuote & _cClosingBracket & _cClosingBracket & _cEqual & _cDoubleQuote & tboExtension.Text & _cDoubleQuote & _cComma & _cDoubleQuote & _cDoubleQuote & _cComma & _cDoubleQuote & tboExtension.Text & _cDoubleQuote & _cClosingBracket)
        'Closing bracket
        sbFormula.Append(_cClosingBracket)

        ' For folder C:\Data, filename column E and .pdf, the result is
        ' =CONCATENATE("C:\Data\",E2,IF(RIGHT(E2,LEN(".pdf"))=".pdf","",".pdf")).
        Return sbFormula.ToString
    End Function 'GetFormulaStandardordner

#End Region 'Methods

End Class 'frmFormulaAttachment
