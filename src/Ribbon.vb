Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop

''' <summary>
''' Visible to COM so Office can call GetCustomUI and the ribbon callbacks. Label and visibility
''' callbacks read the licence globals from modDefinitions. Most Start callbacks run CheckWorkbook
''' and then open a modal form. Every Start callback catches exceptions and shows them in a message
''' box, so they never reach Office.
''' </summary>
<Runtime.InteropServices.ComVisible(True)>
Public Class Ribbon
    Implements Microsoft.Office.Core.IRibbonExtensibility

    ''' <summary>
    ''' Ribbon handle stored by Ribbon_Load; it stays Nothing until Office calls that method, which
    ''' is why RefreshTab tests it first.
    ''' </summary>
    Private _RibbonUI As IRibbonUI
    ''' <summary>
    ''' The plain label is used for any state except a valid licence with edition type 1; the
    ''' licensed name below is also used in the licence e-mail subject.
    ''' </summary>
    Const _cApplication As String = "Serienmail"
    Const _cLicensedApplicationName As String = "SerienmailPro"

    ''' <summary>
    ''' Localised texts are read from resources once, when the Ribbon instance is created, so they
    ''' follow the UI culture of that moment.
    ''' </summary>
    Dim _MessageNoRange As String = My.Resources.RibbonStrings.MessageNoRange
    Dim _MessageNoWorkbooks As String = My.Resources.RibbonStrings.MessageNoWorkbooks
    Dim _MessageWorksheetProtected As String = My.Resources.RibbonStrings.MessageWorksheetProtected
    Dim _MessageNotImplemented As String = My.Resources.RibbonStrings.MessageNotImplemented

    Dim _SubjectLicensePrefixEmail As String = My.Resources.RibbonStrings.SubjectLicensePrefixEmail
    ''' <summary>
    ''' Fixed recipient of the licence e-mail built by CreateEmail.
    ''' </summary>
    Const _cEmailForLicence As String = "info@muster-software.example"


    Dim _IsFreeVersion As Boolean = True

    ''' <summary>
    ''' Handed to frmPrintFiles so one form serves both the open and the print button; the members
    ''' start at 1, so the default value 0 matches neither.
    ''' </summary>
    Private Enum enMode
        Opening = 1
        Printing = 2
    End Enum

#Region "Ribbon allgemein"
    ''' <summary>
    ''' Office calls this to get the ribbon XML. The embedded resource is chosen by the two-letter
    ''' UI language: a culture such as de-AT gives "de" and the German XML, and any language other
    ''' than German or Spanish, for example "fr", gets the English XML. The ribbonID argument is
    ''' ignored, so every host ribbon receives the same markup. If the resource is not found,
    ''' Nothing is returned.
    ''' </summary>
    Public Function GetCustomUI(ByVal ribbonID As String) As String _
        Implements Microsoft.Office.Core.IRibbonExtensibility.GetCustomUI
        Dim Result As String = String.Empty
        Dim Language As String = Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        ' The third argument True makes the comparison case-insensitive, so "DE" also matches.
        If String.Compare(Language, "de", True) = 0 Then
            Result = GetResourceText("Serienmail_Excel.Ribbon.xml")
        ElseIf String.Compare(Language, "es", True) = 0 Then
            Result = GetResourceText("Serienmail_Excel.Ribbon_es.xml")
        Else
            Result = GetResourceText("Serienmail_Excel.Ribbon_en.xml")
        End If

        Return Result
    End Function
    ''' <summary>
    ''' Keeps the handle Office passes when the ribbon loads, so RefreshTab can invalidate controls
    ''' later.
    ''' </summary>
    Public Sub Ribbon_Load(ByVal ribbonUI As IRibbonUI)
        _RibbonUI = ribbonUI
    End Sub
    ''' <summary>
    ''' Makes Office query the callbacks of tabSerienmail again, such as its label. Before
    ''' Ribbon_Load has run, this does nothing.
    ''' </summary>
    Public Sub RefreshTab()
        If _RibbonUI IsNot Nothing Then _RibbonUI.InvalidateControl("tabSerienmail")
    End Sub

#End Region

#Region "Ribbon-Elemente"

    ''' <summary>
    ''' Runs the licence check on every label request, then reads pLicenseState and pEditionType, so
    ''' the label follows whatever that check leaves in them. For Excel version 15 the label is in
    ''' capitals; otherwise the constants are used. The Pro name appears only when the state is
    ''' Valid and the edition type is 1: a Demo state or a valid licence of another edition gets the
    ''' plain name.
    ''' </summary>
    Public Function GetLabelSerienmail(control As IRibbonControl) As Object
        clsFunctions.CheckLicense()
        If clsFunctions.GetExcelVersion() = 15 Then
            If pLicenseState = enLicenseState.Valid AndAlso pEditionType = 1 Then
                Return "SERIENMAILPRO"
            Else
                Return "SERIENMAIL"
            End If
        Else
            If pLicenseState = enLicenseState.Valid AndAlso pEditionType = 1 Then
                Return _cLicensedApplicationName
            Else
                Return _cApplication
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True only when a stored next-check value exists, decrypts to an accepted date and
    ''' that date lies after today. A value for today or earlier, a missing value or a rejected date
    ''' all fall through to the default False.
    ''' </summary>
    Private Function CheckIsUserSettingNextCheckDateOK() As Boolean
        Dim NextCheck As String = clsFunctions.GetVBSetting(pcRegKeyNextCheck)
        If Not String.IsNullOrEmpty(NextCheck) Then
            Dim dtNextCheck As Date = GetDateFromUserSettingsStringEncrypted(NextCheck)
            ' GetDateFromUserSettingsStringEncrypted returns Date.MinValue for anything it
            ' rejects, so this test filters out rejected values.
            If dtNextCheck > Date.MinValue Then
                If dtNextCheck > Today Then
                    Return True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Decrypts the text through clsCheckDate and keeps the date only if it parses and is no later
    ''' than today plus pcNextCheckInDays plus 2. With pcNextCheckInDays = 7, a date 9 days ahead is
    ''' kept, while a date 10 days ahead gives Date.MinValue. Unparsable text also ends at the
    ''' default return, which is Date.MinValue.
    ''' </summary>
    Private Function GetDateFromUserSettingsStringEncrypted(ByVal StringToCheck As String) As Date
        Dim clsDate As New clsCheckDate With {
            .EncryptedDate = StringToCheck
        }
        Dim dtNextCheck As Date
        If Date.TryParse(clsDate.DecryptNextCheckDate, dtNextCheck) Then
            If dtNextCheck <= Today.AddDays(pcNextCheckInDays + 2) Then
                Return dtNextCheck
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the control's Tag, lowercased, to an embedded bitmap and converts that bitmap to the
    ''' IPictureDisp Office expects. Because the Tag is lowercased first, "Printer_32" also matches.
    ''' An unknown tag returns Nothing, so that control shows no image.
    ''' </summary>
    Public Function GetImage(control As Microsoft.Office.Core.IRibbonControl) As stdole.IPictureDisp
        Dim resName As String = control.Tag.ToLower
        Select Case resName
            Case Is = "table_row_preferences_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.table_row_preferences_32)
            Case Is = "checks_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.checks_32)
            Case Is = "symbol_at_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.symbol_at_32)
            Case Is = "paperclip_add_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.paperclip_add_32)
            Case Is = "text_formula_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.text_formula_32)
            Case Is = "information2_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.information2_32)
            Case Is = "keys_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.keys_32)
            Case Is = "key_add_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.key_add_32)
            Case Is = "printer_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.printer_32)
            Case Is = "folder_document_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.folder_document_32)
            Case Is = "table2_selection_column_32"
                Return clsPictureConverter.ImageToPictureDisp(My.Resources.table2_selection_column_32)
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The control is visible for a valid licence with edition type 1, or for the demo state.
    ''' NotValid, CheckedByOutlook, a valid licence of another edition and the unset state 0 all
    ''' hide it.
    ''' </summary>
    Public Function GetVisible(control As IRibbonControl) As Object
        If pLicenseState = enLicenseState.Valid And pEditionType = 1 Then
            Return True
        ElseIf pLicenseState = enLicenseState.Demo Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Shows the info dialog modally and disposes it after it closes. This callback needs no open
    ''' workbook or range selection.
    ''' </summary>
    Public Sub StartInfo(control As IRibbonControl)
        Dim frm As New frmInfo
        Try
            With frm
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike most Start callbacks, this one opens the file check form without running
    ''' CheckWorkbook first.
    ''' </summary>
    Public Sub StartCheckFilenames(control As IRibbonControl)
        Dim frm As New frmInfo
        Try
            OpenFormCheckFiles()
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Delegates directly to InsertFilenameInSelectedCells, which runs CheckWorkbook itself.
    ''' </summary>
    Public Sub StartInsertFilenames(control As IRibbonControl)
        Dim frm As New frmInfo
        Try
            InsertFilenameInSelectedCells()
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The callbacks below all follow one pattern. Each gets the running Excel instance and lets
    ''' CheckWorkbook refuse, with a message, when no workbook is open or the selection is not a
    ''' range. Only then does it open its form.
    ''' </summary>
    Public Sub StartGeneratePasswords(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormGeneratePasswords()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub StartProtectFiles(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormProtectFiles()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Printing and opening (StartOpenFiles below) share frmPrintFiles; only the enMode value
    ''' passed differs.
    ''' </summary>
    Public Sub StartPrintFiles(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormPrintFiles(enMode.Printing)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub StartOpenFiles(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormPrintFiles(enMode.Opening)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub StartCheckCaptions(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormCheckCaptions()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub StartCheckEmail(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormCheckEmail()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub StartBuildFormulaAttachment(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormFormulaAttachment()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub StartBuildFormulaSalutation(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormFormulaSalutation()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Sub StartCombineRows(control As IRibbonControl)
        Try
            Dim exc As Excel.Application = Globals.ThisAddIn.Application
            If CheckWorkbook(exc) Then
                OpenFormCombineRows()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Runs no workbook check, so the licence form opens even with no workbook open. Errors are
    ''' handled inside OpenFormLicense.
    ''' </summary>
    Public Sub EditLicense(control As IRibbonControl)
        OpenFormLicense()
    End Sub

#End Region

#Region "Funktionen"


    ''' <summary>
    ''' Lets the user pick a single file in Excel's file picker and writes its full path into every
    ''' cell of the current selection, because assigning one value to a multi-cell Range fills all
    ''' of its cells. If the dialog is cancelled, SelectedItems is empty and the cells stay
    ''' unchanged.
    ''' </summary>
    Private Sub InsertFilenameInSelectedCells()
        Dim myRange As Excel.Range
        Dim strCaption As String = My.Resources.RibbonStrings.CaptionFileDialog
        Dim ButtonTextSelect As String = My.Resources.RibbonStrings.ButtonTextSelect
        Try
            With Globals.ThisAddIn.Application
                If CheckWorkbook(Globals.ThisAddIn.Application) Then
                    ' The selection is read before the dialog opens and written after it closes.
                    myRange = .Selection
                    With Globals.ThisAddIn.Application.FileDialog(MsoFileDialogType.msoFileDialogFilePicker)
                        .Title = strCaption
                        .AllowMultiSelect = False
                        .ButtonName = ButtonTextSelect
                        .Show()
                        If .SelectedItems.Count > 0 Then
                            ' SelectedItems is a COM collection; Cast and ElementAt take its first
                            ' entry, which is the only one because multi-select is off.
                            myRange.Value = .SelectedItems.Cast(Of Object).ElementAt(0).ToString()
                        End If
                    End With
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Treats each non-empty, non-numeric cell of the selection as a file path. Cells accepted by
    ''' clsFunctions.CheckExcludes are tested for existence: missing files are counted and filled
    ''' with a fixed colour, and existing ones lose their fill. Cells rejected by CheckExcludes are
    ''' only counted. A summary of both counts is shown at the end.
    ''' </summary>
    Private Sub CheckFilenamesInSelectedCells()
        Dim strMessage As String = Nothing
        Dim intCounterExcludes As Integer
        Dim intCounterMissingFiles As Integer

        Dim strCountMissingFiles As String = My.Resources.RibbonStrings.MessageCountMissingFiles
        Dim strCountCellsNotChecked As String = My.Resources.RibbonStrings.MessageCountCellsNotChecked

        Try
            With Globals.ThisAddIn.Application
                If TypeOf .Selection Is Excel.Range Then
                    Dim myRange As Excel.Range = .Selection
                    For Each myCell As Excel.Range In myRange.Cells
                        ' Empty and numeric cells are skipped and appear in neither count.
                        If myCell.Value <> Nothing Then
                            If Not IsNumeric(myCell.Value) Then
                                If clsFunctions.CheckExcludes(myCell.Value.ToString.Trim) Then
                                    If Not clsFunctions.FileExists(myCell.Value.ToString.Trim) Then
                                        intCounterMissingFiles += 1
                                        ' The Else branch clears the fill, so a file that exists
                                        ' on a later run loses the earlier mark.
                                        myCell.Interior.Color = 11389944
                                    Else
                                        myCell.Interior.Pattern = Excel.XlPattern.xlPatternNone
                                    End If
                                Else
                                    intCounterExcludes += 1
                                End If

                            End If

                        End If
                    Next
                    ' For example, two missing files and one excluded cell give the missing-files
                    ' text followed by " 2", a line break, then the not-checked text followed by "
                    ' 1".
                    strMessage = strCountMissingFiles & " " & intCounterMissingFiles.ToString & Environment.NewLine &
                        strCountCellsNotChecked & " " & intCounterExcludes
                Else
                    strMessage = _MessageNoRange
                End If

                ' Both branches above set strMessage, so a message box is always shown.
                If Not String.IsNullOrEmpty(strMessage) Then
                    MessageBox.Show(strMessage, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Each OpenForm helper creates a new form instance per call and shows it modally, so the
    ''' ribbon callback waits until the user closes it.
    ''' </summary>
    Private Sub OpenFormCheckCaptions()
        Dim frm As New frmCheckCaptions
        With frm
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub OpenFormCheckFiles()
        Dim frm As New frmCheckFiles
        With frm
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub OpenFormGeneratePasswords()
        Dim frm As New frmGeneratePasswords
        With frm
            .IsDemoversion = pLicenseState = enLicenseState.Demo
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Here any valid licence counts as licensed, whatever the edition type; OpenFormPrintFiles
    ''' also requires edition type 1.
    ''' </summary>
    Private Sub OpenFormProtectFiles()
        Dim frm As New frmProtectFiles
        With frm
            .IsLicensedVersion = pLicenseState = enLicenseState.Valid
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub OpenFormPrintFiles(Mode As enMode)
        Dim frm As New frmPrintFiles
        With frm
            ' The first = is the assignment. Comparisons bind tighter than And, so the value is
            ' (state = Valid) And (edition = 1).
            .IsLicensedVersion = pLicenseState = enLicenseState.Valid And pEditionType = 1
            .Mode = Mode
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub OpenFormCheckEmail()
        Dim frm As New frmCheckEmail
        With frm
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub OpenFormFormulaAttachment()
        Dim frm As New frmFormulaAttachment
        With frm
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub OpenFormFormulaSalutation()
        Dim frm As New frmFormulaSalutation
        With frm
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub OpenFormCombineRows()
        Dim frm As New frmCombineRows
        With frm
            ' As with protecting files, any valid licence counts here, without an edition check.
            .IsLicensedVersion = pLicenseState = enLicenseState.Valid
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Disposes the licence form after it closes and shows any error in a message box.
    ''' </summary>
    Private Sub OpenFormLicense()
        Dim frm As New frmLizenz
        Try
            With frm
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the resource format text with {0} the assembly version, {1} the licensed application
    ''' name and {2} the given address. The format text decides which of these actually appear.
    ''' </summary>
    Private Function GetSubjectEmail(EmailAddress As String) As String
        Return String.Format(_SubjectLicensePrefixEmail, My.Application.Info.Version.ToString, _cLicensedApplicationName, EmailAddress)
    End Function

    ''' <summary>
    ''' Prepares a new mail to the fixed licence address with the given subject through clsOutlook.
    ''' Errors are shown with the project name as caption and an information icon, unlike the other
    ''' handlers.
    ''' </summary>
    Private Sub CreateEmail(ByVal Subject As String)
        Try
            Dim clsMail As New clsOutlook With {
            .Email = _cEmailForLicence,
            .Subject = Subject
        }
            clsMail.CreateNewMail(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Serienmail_Excel", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub


    ''' <summary>
    ''' Searches the manifest resource names case-insensitively, so "serienmail_excel.ribbon.xml"
    ''' also matches. The first match is read as text by a StreamReader, which detects the encoding
    ''' from a byte-order mark and otherwise assumes UTF-8. If no name matches, Nothing is returned
    ''' and GetCustomUI passes it straight on.
    ''' </summary>
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As Assembly = Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        For i As Integer = 0 To resourceNames.Length - 1
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                Using resourceReader As IO.StreamReader = New IO.StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True only when at least one workbook is open and the current selection is a Range.
    ''' Otherwise it shows the matching message and returns the default False; the no-workbooks
    ''' message takes precedence. For example, a selected chart in an open workbook gives the
    ''' no-range message.
    ''' </summary>
    Private Function CheckWorkbook(ByRef exc As Excel.Application) As Boolean
        Dim strMessage As String = Nothing
        Dim Result As Boolean
        If exc.Workbooks.Count > 0 Then
            If TypeOf exc.Selection Is Excel.Range Then
                Result = True
            Else
                strMessage = _MessageNoRange
            End If
        Else
            strMessage = _MessageNoWorkbooks
        End If
        If Not String.IsNullOrEmpty(strMessage) Then
            MessageBox.Show(strMessage, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return Result
    End Function

#End Region
End Class
