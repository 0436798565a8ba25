Option Explicit On

Imports System.Collections.Generic
Imports System.Text.RegularExpressions
''' <summary>
''' Dialog that collects PDF file names, and optionally passwords, from the active worksheet and
''' then prints or opens those files, summarising the outcome in the read-only notes box. On load it
''' scans row 1 of the active sheet for attachment headers and a password header, and presets the
''' options from what it finds and from the license flag. Callers must set Mode and
''' IsLicensedVersion before the form loads, because Load reads both. Pressing OK validates the
''' password column, gathers the files through clsValuesFromWorksheet, and hands them to
''' clsPdfProtection or clsOpenFiles according to mode and license. Their counters and failure lists
''' are copied into form fields, which feed the summary text in _sbMessage and the optional error
''' worksheet written through clsExcel.
''' </summary>
Public Class frmPrintFiles
    ''' <summary>
    ''' Passed as the extension argument to every clsValuesFromWorksheet lookup.
    ''' </summary>
    Private Const _cExtensionPdf = ".pdf"
    ''' <summary>
    ''' Caption for every message box the form shows.
    ''' </summary>
    Private Const _cApplication = "Serienmail"

    ''' <summary>
    ''' Appended to the attachment placeholder to build the header pattern in CheckForColumns, so a
    ''' header made of the placeholder followed by digits, such as the placeholder plus 12, counts
    ''' as an attachment column.
    ''' </summary>
    Private Const _cRegExNumber = "\d+"

    ''' <summary>
    ''' Set from outside through the Integer Mode property; decides whether PrintFiles prints or
    ''' opens the collected files.
    ''' </summary>
    Private Enum enMode
        Opening = 1
        Printing = 2
    End Enum

    ''' <summary>
    ''' Picked from the three selection radio buttons in PrintFiles and switched on in
    ''' GetValuesFromWorksheet.
    ''' </summary>
    Private Enum enRangeType
        SelectedRange = 1
        AttachmentColumns = 2
        CurrentRow = 3
    End Enum

    ''' <summary>
    ''' Summary for the notes box; PrintFiles creates a new builder on every run, and
    ''' GetValuesFromWorksheet, the PDF helpers and LogErrorsInNewWorksheet only append to it, so
    ''' they must run after that reset.
    ''' </summary>
    Private _sbMessage As Text.StringBuilder

    'for logging
    Private _CountMissingFiles As Integer
    Private _CountErrorsMissingPasswords As Integer
    Private _CountErrorsPrintingFile As Integer
    Private _CountErrorsOpeningFile As Integer
    Private _CountPrintedFiles As Integer
    Private _CountOpenedFiles As Integer
    Private _CountErrorsFilePassword As Integer
    Private _CountFilesPrintingNotAllowed As Integer
    ''' <summary>
    ''' 1-based worksheet column indexes of the row-1 headers that match the attachment pattern;
    ''' filled once in CheckForColumns at load and passed to the attachment-column and current-row
    ''' lookups. It stays Nothing when the header row cannot be read as an array.
    ''' </summary>
    Private _AttachmentColumnNumbers As List(Of Integer)

    ''' <summary>
    ''' Failure lists taken from the helper classes after a run; GetLoggingRecords reads them to
    ''' fill the error worksheet, and a Nothing list is skipped there.
    ''' </summary>
    Private _FilesNotAvailable As List(Of String) = Nothing
    Private _FilesNotPrinted As List(Of String) = Nothing
    Private _FilesNotOpened As List(Of String) = Nothing
    Private _FilesWithPasswordErrors As List(Of clsPdfFileError) = Nothing
    Private _FilesPrintingNotAllowed As List(Of clsPdfFileError) = Nothing

    ''' <summary>
    ''' Resource strings used as String.Format patterns, each filled with a single count.
    ''' </summary>
    Private ReadOnly _MessageCountMissingFiles As String = My.Resources.frmPrintFilesStrings.MessageCountMissingFiles
    Private ReadOnly _MessageCountEmptyCells As String = My.Resources.frmPrintFilesStrings.MessageCountEmptyCells
    Private ReadOnly _MessageCountExcludedCells As String = My.Resources.frmPrintFilesStrings.MessageCountExcludedCells
    Private ReadOnly _MessageCountPdfFiles As String = My.Resources.frmPrintFilesStrings.MessageCountPdfFiles
    Private ReadOnly _PlaceholderAttachment As String = My.Resources.frmPrintFilesStrings.PlaceholderAttachment
    Private ReadOnly _MessageCountErrorsMissingPasswords As String = My.Resources.frmPrintFilesStrings.MessageCountErrorsMissingPasswords
    Private ReadOnly _MessageCountErrorsPrintingFile As String = My.Resources.frmPrintFilesStrings.MessageCountErrorsPrintingFile
    Private ReadOnly _MessageCountPrintedFile As String = My.Resources.frmPrintFilesStrings.MessageCountPrintedFile
    Private ReadOnly _MessageCountErrorsOpeningFile As String = My.Resources.frmPrintFilesStrings.MessageCountErrorsOpeningFile
    Private ReadOnly _MessageCountOpenedFile As String = My.Resources.frmPrintFilesStrings.MessageCountOpenedFile

#Region "Properties"
    Private _IsLicensedVersion As Boolean
    ''' <summary>
    ''' Gates the password group, the password-column option, the attachment-column option and the
    ''' choice of opening helper; must be set before the form loads.
    ''' </summary>
    Public Property IsLicensedVersion() As Boolean
        Get
            Return _IsLicensedVersion
        End Get
        Set(ByVal value As Boolean)
            _IsLicensedVersion = value
        End Set
    End Property

    Private _Mode As enMode
    ''' <summary>
    ''' Exposed as Integer, so callers pass the numeric enMode value.
    ''' </summary>
    Public Property Mode() As Integer
        Get
            Return _Mode
        End Get
        Set(ByVal value As Integer)
            ' No range check is made: any Integer is stored, and a value other than 1 or 2 makes
            ' neither the opening nor the printing branch in PrintFiles run.
            _Mode = CType(value, enMode)
        End Set
    End Property
#End Region

#Region "Loading"
    ''' <summary>
    ''' Prepares the caption, the option states and the initial notes before the dialog is shown.
    ''' </summary>
    Private Sub frmPrintFiles_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            SetDefaults()
            CheckForColumns()
        Catch ex As Exception
            ' CheckForColumns handles its own exceptions and writes them to the notes box, so this
            ' box mainly reports failures from SetDefaults.
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub
#End Region

#Region "Commands"
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    ''' <summary>
    ''' Nothing runs unless validation passes; after a run the Cancel button becomes the close
    ''' button, while OK stays usable, so the user can run again and a fresh summary replaces the
    ''' old one.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If CheckBeforePrinting() Then
            PrintFiles()
            ChangeButtonCancel()

        End If
    End Sub
#End Region

#Region "Option buttons"
    ''' <summary>
    ''' Only reacts when the option becomes checked; since both password options share one group
    ''' box, checking one unchecks the other, so the column box is enabled exactly while the column
    ''' option is selected.
    ''' </summary>
    Private Sub rdbNoPassword_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbNoPassword.CheckedChanged
        If rdbNoPassword.Checked Then
            tboPasswordColumn.Enabled = False
        End If
    End Sub

    Private Sub rdbPasswordColumn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbPasswordColumn.CheckedChanged
        If rdbPasswordColumn.Checked Then
            tboPasswordColumn.Enabled = True
        End If
    End Sub
#End Region

#Region "Form"

    ''' <summary>
    ''' Printing mode keeps the caption from the form resources; only opening mode replaces it.
    ''' </summary>
    Private Sub SetDefaults()
        'default caption
        Dim DefaultCaptionOpeningFiles = My.Resources.frmPrintFilesStrings.OpenPdfFiles

        If _Mode = enMode.Opening Then
            Text = DefaultCaptionOpeningFiles
        End If

        If Not _IsLicensedVersion Then
            ' Disabling the whole group blocks both password options at once in the unlicensed
            ' version, leaving rdbNoPassword as set in the designer.
            gboPassword.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Reads the caption row of the active sheet to locate attachment and password columns, presets
    ''' the radio buttons from them, and writes a note about an empty A1 and, for unlicensed use, a
    ''' license or version hint into the notes box.
    ''' </summary>
    Private Sub CheckForColumns()
        Dim MissingCell As String = Nothing

        'captions
        Dim MessageEmptyCell As String = My.Resources.frmPrintFilesStrings.MessageEmptyCell

        Dim MessageVersionOpening As String = My.Resources.frmPrintFilesStrings.MessageVersionOpening
        Dim MessageVersionPrinting As String = My.Resources.frmPrintFilesStrings.MessageVersionPrinting
        Dim MessageCheckLicenseOpening As String = My.Resources.frmPrintFilesStrings.MessageCheckLicenseOpening
        Dim MessageCheckLicensePrinting As String = My.Resources.frmPrintFilesStrings.MessageCheckLicensePrinting

        'headers
        Dim CaptionHeaderAttachment As String = My.Resources.frmPrintFilesStrings.Attachment
        Dim CaptionHeaderPassword As String = My.Resources.frmPrintFilesStrings.Password

        Dim RegularExpression As String = _PlaceholderAttachment & _cRegExNumber
        Const RowIndexCaption = 1

        'column numbers
        Dim CountAttachmentColumns As Integer = 0
        Dim PasswordColumnNumber As Integer

        'letters for display.
        Dim PasswordColumnLetter As String
        Dim Values As Object

        Dim clsExc As New clsExcel

        Try
            With clsExc
                'The Workbook-Object is needed at once because the address of the Cell has to become a R1C1 format without the reference to the sheet.
                'Next step is to insert the name of the active Workbook and active Worksheet.
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ' An empty A1 is treated as a sheet without a caption row: the whole column search
                ' is skipped and only the empty-cell note is produced.
                Values = .GetValueOfSingleCell(RowIndexCaption, 1)

                If Values IsNot Nothing Then
                    'Get all columns of the row containing the captions.
                    Values = .GetValuesOfSingleRow(RowIndexCaption)

                    ' The row is indexed as a 1-based two-dimensional array with the single row at
                    ' index 1, so each cell is Values(1, Column).
                    If IsArray(Values) Then
                        _AttachmentColumnNumbers = New List(Of Integer)
                        For Column = 1 To Values.Length
                            If Values(RowIndexCaption, Column) IsNot Nothing Then
                                'Attachment
                                If Regex.IsMatch(Values(RowIndexCaption, Column).ToString(), RegularExpression, RegexOptions.IgnoreCase) Then
                                    _AttachmentColumnNumbers.Add(Column)
                                    CountAttachmentColumns += 1

                                ElseIf String.Compare(Values(RowIndexCaption, Column).ToString(), CaptionHeaderPassword, True) = 0 Then
                                    'Password
                                    PasswordColumnNumber = Column
                                End If
                            End If
                        Next
                        ' A found password column switches the selection to the current row and
                        ' fills the column letter in, so a licensed user only has to press OK; the
                        ' password option itself is only preselected when licensed.
                        If PasswordColumnNumber > 0 Then
                            PasswordColumnLetter = .GetColumnLetterFromColumnNumber(PasswordColumnNumber)
                            tboPasswordColumn.Text = PasswordColumnLetter
                            rdbCurrentRow.Checked = True

                            If _IsLicensedVersion Then
                                rdbPasswordColumn.Checked = True
                            End If
                        End If
                        If _IsLicensedVersion Then
                            ' Without any matching header there are no columns to read, so the
                            ' attachment-column option is disabled.
                            rdbAttachmentColumns.Enabled = (_AttachmentColumnNumbers.Count > 0)
                        Else
                            rdbPasswordColumn.Enabled = False
                        End If
                    End If
                Else
                    MissingCell = String.Format(MessageEmptyCell, "A1")
                End If
            End With

            ' The license or version hint is appended after any empty-cell note and separated from
            ' it by a line break only when that note exists.
            If Not IsLicensedVersion Then
                If Not String.IsNullOrEmpty(MissingCell) Then
                    MissingCell &= Environment.NewLine
                End If

                ' modDefinitions.pMustLicenseBeChecked chooses between the check-license text and
                ' the plain version text, each in an opening and a printing form.
                If modDefinitions.pMustLicenseBeChecked Then
                    If _Mode = enMode.Opening Then
                        MissingCell &= MessageCheckLicenseOpening
                    Else
                        MissingCell &= MessageCheckLicensePrinting
                    End If
                ElseIf _Mode = enMode.Opening Then
                    MissingCell &= MessageVersionOpening
                Else
                    MissingCell &= MessageVersionPrinting
                End If
            End If

            tboNotes.Text = MissingCell

        Catch ex As Exception
            tboNotes.Text = ex.Message

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the run may start: always when the password column is not used, otherwise
    ''' only when the column box is filled and clsFunctions.ContainsExpressionAnyNumber returns
    ''' False for its upper-cased text. An empty box shows MessagePasswordColumn, any other
    ''' rejection shows MessagePasswordColumnLetters.
    ''' </summary>
    Private Function CheckBeforePrinting() As Boolean
        ' Starts as False, so every path that sets no warning and no success returns False.
        Dim NoWarning As Boolean
        Dim WarningMessage As String = Nothing

        'messages
        Dim MessagePasswordColumnLetters = My.Resources.frmPrintFilesStrings.MessagePasswordColumnLetters
        Dim MessagePasswordColumn As String = My.Resources.frmPrintFilesStrings.MessagePasswordColumn
        Dim DefaultPassword As String = My.Resources.frmPrintFilesStrings.MessageDefaultPassword

        If rdbPasswordColumn.Checked Then
            If tboPasswordColumn.TextLength > 0 Then
                If Not clsFunctions.ContainsExpressionAnyNumber(tboPasswordColumn.Text.ToUpper()) Then
                    NoWarning = True

                Else
                    WarningMessage = MessagePasswordColumnLetters

                End If
            Else
                WarningMessage = MessagePasswordColumn

            End If
        Else
            NoWarning = True
        End If

        If Not String.IsNullOrEmpty(WarningMessage) Then
            NoWarning = False
            MessageBox.Show(WarningMessage, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

        Return NoWarning
    End Function

    ''' <summary>
    ''' Runs one complete pass: collect the files, open or print them, append counters to the
    ''' summary, optionally log failures to a new worksheet, then show the summary. The collection
    ''' step must come first because it writes the missing-file count and list that the later steps
    ''' use.
    ''' </summary>
    Private Sub PrintFiles()
        Dim FilesAndPasswords As List(Of clsPdfFile) = Nothing
        'default password
        Dim DefaultPassword As String = Nothing
        'error logging
        Dim PasswordColumn As String = Nothing

        Dim ErrorCaptions() As String
        Dim CaptionNotPrintedFile As String = My.Resources.frmPrintFilesStrings.CaptionNotPrintedFile
        Dim CaptionError As String = My.Resources.frmPrintFilesStrings.CaptionError

        _CountErrorsPrintingFile = 0
        _CountPrintedFiles = 0
        _CountErrorsOpeningFile = 0
        _CountOpenedFiles = 0
        _CountErrorsMissingPasswords = 0
        _CountErrorsFilePassword = 0
        _CountFilesPrintingNotAllowed = 0
        _CountMissingFiles = 0
        _FilesNotAvailable = Nothing
        _FilesNotPrinted = Nothing
        _FilesNotOpened = Nothing
        _FilesWithPasswordErrors = Nothing
        _FilesPrintingNotAllowed = Nothing

        _sbMessage = New Text.StringBuilder

        tboNotes.Text = Nothing 'Delete possible existing notes

        Dim CreateNewWorksheet As Boolean = chkNewWorksheetInvalid.Checked

        ' PasswordColumn stays Nothing when no password column is chosen, which is passed on as
        ' is.
        If rdbPasswordColumn.Checked Then
            PasswordColumn = tboPasswordColumn.Text

        End If

        ' The three selection options map one-to-one onto enRangeType; the else branch covers the
        ' current-row option.
        If rdbSelectedCells.Checked Then
            FilesAndPasswords = GetValuesFromWorksheet(DefaultPassword, PasswordColumn, enRangeType.SelectedRange)

        ElseIf rdbAttachmentColumns.Checked Then
            FilesAndPasswords = GetValuesFromWorksheet(DefaultPassword, PasswordColumn, enRangeType.AttachmentColumns)

        Else
            FilesAndPasswords = GetValuesFromWorksheet(DefaultPassword, PasswordColumn, enRangeType.CurrentRow)
        End If

        ' Nothing comes back when the lookup threw or found nothing usable; then neither printing
        ' nor opening runs and only the counters are reported.
        If FilesAndPasswords IsNot Nothing Then
            _sbMessage.AppendLine(String.Format(_MessageCountPdfFiles, FilesAndPasswords.Count))

            If _Mode = enMode.Printing Then
                If PrintPdfFiles(FilesAndPasswords) Then

                End If

            ElseIf _Mode = enMode.Opening Then
                ' Unlicensed opening goes through clsOpenFiles without passwords, licensed opening
                ' through clsPdfProtection with them.
                If Not _IsLicensedVersion Then
                    If OpenPdfFilesUnlicensedVersion(FilesAndPasswords) Then

                    End If
                Else
                    OpenPdfFilesLicensedVersion(FilesAndPasswords)
                End If

            End If
        End If

        If _CountErrorsFilePassword > 0 Then
            _sbMessage.AppendLine(String.Format(_MessageCountErrorsMissingPasswords, _CountErrorsFilePassword))

        End If

        If _Mode = enMode.Printing Then
            If _CountErrorsPrintingFile > 0 Then
                _sbMessage.AppendLine(String.Format(_MessageCountErrorsPrintingFile, _CountErrorsPrintingFile))
            End If

            _sbMessage.AppendLine(String.Format(_MessageCountPrintedFile, _CountPrintedFiles))

        ElseIf _Mode = enMode.Opening Then
            If _CountErrorsOpeningFile > 0 Then
                _sbMessage.AppendLine(String.Format(_MessageCountErrorsOpeningFile, _CountErrorsOpeningFile))
            End If

            _sbMessage.AppendLine(String.Format(_MessageCountOpenedFile, _CountOpenedFiles))
        End If

        ' Insert into a new worksheet
        If CreateNewWorksheet AndAlso (_CountMissingFiles > 0 _
                                    Or _CountErrorsPrintingFile > 0 _
                                    Or _CountErrorsFilePassword > 0 _
                                    Or _CountErrorsOpeningFile Or _CountFilesPrintingNotAllowed > 0) Then

            ErrorCaptions = New String() {CaptionNotPrintedFile, CaptionError}
            LogErrorsInNewWorksheet(ErrorCaptions)
        End If

        ' The notes box is cleared at the start of the run and only refilled here, so the whole
        ' summary appears at once.
        tboNotes.Text = _sbMessage.ToString

    End Sub

    ''' <summary>
    ''' Get from column 'Attachment' values for printing
    ''' </summary>
    ''' <param name="DefaultPassword"> Ignored in this version. </param>
    ''' <param name="PasswordColumn"> Password column by letter. </param>
    ''' <param name="RangeType"> RangeType (SelectedRange, AttachmentColumn or CurrentRow). </param>
    ''' <returns> Collection of clsPdfFile. </returns>
    ''' <remarks></remarks>
    Private Function GetValuesFromWorksheet(
                                            ByVal DefaultPassword As String,
                                            ByVal PasswordColumn As String,
                                            ByVal RangeType As enRangeType) As List(Of clsPdfFile)

        Dim FilesAndPasswords As List(Of clsPdfFile) = Nothing

        Try
            Dim clsValues As New clsValuesFromWorksheet
            clsValues.IsLicensedVersion = _IsLicensedVersion

            ' Passwords are requested only when licensed and the no-password option is not
            ' selected; otherwise WithPassword keeps its default.
            If _IsLicensedVersion And Not rdbNoPassword.Checked Then

                clsValues.WithPassword = True

            End If
            clsValues.DefaultMasterPassword = DefaultPassword 'will be ignored in this version
            clsValues.PasswordColumn = PasswordColumn

            Select Case RangeType
                Case enRangeType.SelectedRange
                    FilesAndPasswords = clsValues.GetFilenamesFromCurrentRange(_cExtensionPdf)

                Case enRangeType.AttachmentColumns
                    FilesAndPasswords = clsValues.GetFilenamesFromAttachmentColumns(_cExtensionPdf, _AttachmentColumnNumbers)

                ' The current-row lookup also gets the attachment column list, so it reads those
                ' columns of the active row.
                Case Else
                    FilesAndPasswords = clsValues.GetFilenamesFromCurrentRow(_cExtensionPdf, _AttachmentColumnNumbers)
            End Select

            ' The helper's error text is shown only when it returned no list, so a partly
            ' successful lookup reports counts alone.
            If FilesAndPasswords Is Nothing AndAlso Not String.IsNullOrEmpty(clsValues.ErrorMessage) Then
                _sbMessage.AppendLine(clsValues.ErrorMessage)

            End If

            'Store file name which are not available for logging.
            _FilesNotAvailable = clsValues.FilesNotAvailable

            ' _CountMissingFiles is overwritten on each run here and later feeds the log condition
            ' and the log row count.
            _CountMissingFiles = clsValues.CountMissingFiles
            _sbMessage.AppendLine(String.Format(_MessageCountMissingFiles, clsValues.CountMissingFiles))
            _sbMessage.AppendLine(String.Format(_MessageCountEmptyCells, clsValues.CountEmptyCells))
            _sbMessage.AppendLine(String.Format(_MessageCountExcludedCells, clsValues.CountExcludedCells))


            If _CountErrorsMissingPasswords > 0 Then
                _sbMessage.AppendLine(String.Format(_MessageCountExcludedCells, _CountErrorsMissingPasswords))
            End If

            clsValues = Nothing
        Catch ex As Exception
            _sbMessage.AppendLine(ex.Message)

        End Try
        Return FilesAndPasswords
    End Function

    ''' <summary>
    ''' Printing of pdf files.
    ''' </summary>
    ''' <param name="FilenamesAndPasswords"> Printing of files. </param>
    ''' <returns> Boolean. </returns>
    ''' <remarks></remarks>
    Private Function PrintPdfFiles(ByVal FilenamesAndPasswords As List(Of clsPdfFile)) As Boolean
        ' Hands the collected files to clsPdfProtection for printing and copies its counters and
        ' failure lists into the form fields read by PrintFiles and GetLoggingRecords.
        Dim Result As Boolean

        Try
            Dim clsPdfAttr As New clsPdfProtection
            clsPdfAttr.IsLicensedVersion = _IsLicensedVersion
            clsPdfAttr.FilenamesWithPasswords = FilenamesAndPasswords
            clsPdfAttr.PrintFilesWithPassword()

            'for the error report
            _FilesWithPasswordErrors = clsPdfAttr.FilesWithPasswordErrors 'wrong password or editing restrictions
            _FilesNotPrinted = clsPdfAttr.FilesNotPrinted
            _CountPrintedFiles = clsPdfAttr.CountPrintedFiles

            _CountErrorsPrintingFile = clsPdfAttr.CountErrorsPrintingFile
            _CountErrorsFilePassword = clsPdfAttr.CountErrorsFilePassword
            _CountFilesPrintingNotAllowed = CInt(clsPdfAttr.CountFilesPrintingNotAllowed)
            _FilesPrintingNotAllowed = clsPdfAttr.FilesPrintingNotAllowed
            clsPdfAttr = Nothing

        Catch ex As Exception
            _sbMessage.AppendLine(ex.Message)

        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Open pdf files (with password)
    ''' </summary>
    ''' <param name="FilenamesAndPasswords"> Open files. </param>
    ''' <returns> Boolean. </returns>
    ''' <remarks></remarks>
    Private Function OpenPdfFilesLicensedVersion(ByVal FilenamesAndPasswords As List(Of clsPdfFile)) As Boolean
        ' Licensed opening: clsPdfProtection opens each file with its password, and its opened
        ' count, error counts and failure lists are copied back for the summary and the log.
        Dim Result As Boolean

        Try
            Dim clsPdfAttr As New clsPdfProtection
            clsPdfAttr.IsLicensedVersion = _IsLicensedVersion
            clsPdfAttr.FilenamesWithPasswords = FilenamesAndPasswords
            clsPdfAttr.OpenFilesWithPassword()

            'for the error report
            _FilesWithPasswordErrors = clsPdfAttr.FilesWithPasswordErrors
            _FilesNotOpened = clsPdfAttr.FilesNotOpened
            _CountOpenedFiles = clsPdfAttr.CountOpenedFiles
            _CountErrorsOpeningFile = clsPdfAttr.CountErrorsOpeningFile
            _CountErrorsFilePassword = clsPdfAttr.CountErrorsFilePassword
            clsPdfAttr = Nothing

        Catch ex As Exception
            _sbMessage.AppendLine(ex.Message)

        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Open pdf files (without password)
    ''' </summary>
    ''' <param name="FilenamesAndPasswords"> Open files. </param>
    ''' <returns> Boolean. </returns>
    ''' <remarks></remarks>
    Private Function OpenPdfFilesUnlicensedVersion(ByVal FilenamesAndPasswords As List(Of clsPdfFile)) As Boolean
        ' Unlicensed opening: only the file list is handed to clsOpenFiles, so password failures
        ' are not produced by this path.
        Dim Result As Boolean

        Try
            Dim clsOpenFile As New clsOpenFiles
            clsOpenFile.PdfFiles = FilenamesAndPasswords
            clsOpenFile.OpeningFiles()

            'for the error report
            _FilesNotOpened = clsOpenFile.FilesNotOpened
            _CountOpenedFiles = clsOpenFile.CountOpenedFiles
            _CountErrorsOpeningFile = clsOpenFile.CountErrorsOpeningFile
            clsOpenFile = Nothing

        Catch ex As Exception
            _sbMessage.AppendLine(ex.Message)

        End Try
        Return Result
    End Function

#End Region

#Region "Logging"
    ''' <summary>
    ''' Writes one row per failure into a newly created worksheet of the active workbook and appends
    ''' the new sheet name to the summary. The row count is the sum of all failure counters and
    ''' sizes the array built by GetLoggingRecords.
    ''' </summary>
    Private Sub LogErrorsInNewWorksheet(ByVal Captions() As String)

        Dim NewWorksheetName As String = My.Resources.frmPrintFilesStrings.MessageNewWorksheetName

        Dim CountRows As Integer
        CountRows = _CountMissingFiles _
                            + _CountErrorsPrintingFile _
                            + _CountErrorsMissingPasswords _
                            + _CountErrorsFilePassword _
                            + _CountErrorsOpeningFile _
                            + _CountFilesPrintingNotAllowed

        Dim clsExc As New clsExcel
        Dim ErrorMessages As Object

        Try
            With clsExc
                'The Workbook-Object is needed at once because the address of the Cell has to become a R1C1 format without the reference to the sheet.
                'Next step is to insert the name of the active Workbook and active Worksheet.
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ' When no new sheet could be created nothing is written and no sheet name is
                ' reported.
                If .CreateNewWorksheet(Nothing) Then

                    .WriteCaptions(Captions)
                    .FormatCaptionsBold()

                    ErrorMessages = GetLoggingRecords(CountRows, Captions.Length)
                    ' Captions go first and are bolded, then the values, then columns are
                    ' autofitted and the sheet is activated so the user sees the result.
                    .WriteValues(ErrorMessages, CountRows, Captions.Length)

                    'Reset column widths.
                    .AutofitColumns()

                    'Activate worksheet.
                    .ActivateWorksheet()

                    _sbMessage.AppendLine(String.Format(NewWorksheetName, .NameOfNewWorksheet))
                End If
            End With

        Catch ex As Exception
            _sbMessage.AppendLine(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a zero-based CountRows by CountColumns array and fills it in a fixed order:
    ''' unavailable, not printed, password errors, printing not allowed, not opened. Column 0 holds
    ''' the file name and column 1 the error text. With two missing files and one unprinted file,
    ''' rows 0 and 1 hold the missing files and row 2 the unprinted one; rows not reached stay
    ''' empty.
    ''' </summary>
    Private Function GetLoggingRecords(ByVal CountRows As Integer, ByVal CountColumns As Integer) As Object
        Dim LoggingRecords As Object = Nothing
        Dim RowIndex As Integer

        Dim ErrorPdfFileNotAvailable As String = My.Resources.frmPrintFilesStrings.MessageErrorFileNotAvailable
        Dim ErrorPdfFileNotPrinted As String = My.Resources.frmPrintFilesStrings.MessageErrorFileNotPrinted
        Dim ErrorPdfFileNotOpened As String = My.Resources.frmPrintFilesStrings.MessageErrorFileNotOpened
        Dim ErrorPdfFileNoPassword As String = My.Resources.frmPrintFilesStrings.MessageErrorFileNoPassword

        ' Bounds are upper indexes, hence the minus one on both dimensions.
        LoggingRecords = New Object(CountRows - 1, CountColumns - 1) {}

        If _FilesNotAvailable IsNot Nothing Then

            For Item = 0 To _FilesNotAvailable.Count - 1
                'Note (Filename, ...)
                LoggingRecords(RowIndex, 0) = _FilesNotAvailable(Item)
                LoggingRecords(RowIndex, 1) = ErrorPdfFileNotAvailable

                RowIndex += 1
            Next
        End If

        If _FilesNotPrinted IsNot Nothing Then

            For Item = 0 To _FilesNotPrinted.Count - 1
                'Note (Filename, ...)
                LoggingRecords(RowIndex, 0) = _FilesNotPrinted(Item)
                LoggingRecords(RowIndex, 1) = ErrorPdfFileNotPrinted

                RowIndex += 1
            Next
        End If

        ' These entries carry an error number, so the text comes from GetErrorMessagePassword
        ' instead of a fixed message.
        If _FilesWithPasswordErrors IsNot Nothing Then
            For Each Check In _FilesWithPasswordErrors
                'Note (Filename, Message)
                LoggingRecords(RowIndex, 0) = Check.PdfFilename
                LoggingRecords(RowIndex, 1) = GetErrorMessagePassword(Check.ErrorNumber)

                RowIndex += 1
            Next
        End If

        If _FilesPrintingNotAllowed IsNot Nothing Then
            For Each Check In _FilesPrintingNotAllowed
                'Note (Filename, Message)
                LoggingRecords(RowIndex, 0) = Check.PdfFilename
                LoggingRecords(RowIndex, 1) = GetErrorMessagePassword(Check.ErrorNumber)

                RowIndex += 1
            Next
        End If

        If _FilesNotOpened IsNot Nothing Then

            For Item = 0 To _FilesNotOpened.Count - 1
                'Note (Filename, ...)
                LoggingRecords(RowIndex, 0) = _FilesNotOpened(Item)
                LoggingRecords(RowIndex, 1) = ErrorPdfFileNotOpened

                RowIndex += 1
            Next
        End If

        Return LoggingRecords
    End Function
#End Region

    ''' <summary>
    ''' Maps a clsPdfFileError error number to its resource text; missing password, invalid password
    ''' and editing restriction have their own texts, and every other number gets the generic
    ''' password error text.
    ''' </summary>
    Private Function GetErrorMessagePassword(ByVal ErrorNumber As Integer) As String
        Dim ErrorMessage As String = Nothing

        'error numbers for display
        Dim ErrorNoFilePassword As String = My.Resources.frmPrintFilesStrings.MessageErrorFileNoPassword
        Dim ErrorInvalidPassword As String = My.Resources.frmPrintFilesStrings.MessageErrorFileInvalidPassword
        Dim ErrorFilePassword As String = My.Resources.frmPrintFilesStrings.MessageErrorFileErrorPassword
        Dim ErrorFilePrintNotAllowed As String = My.Resources.frmPrintFilesStrings.MessageErrorFilePrintingNotAllowed

        Select Case ErrorNumber
            Case clsPdfFileError.enErrorNumber.NoPassword
                ErrorMessage = ErrorNoFilePassword

            Case clsPdfFileError.enErrorNumber.InvalidPassword
                ErrorMessage = ErrorInvalidPassword

            Case clsPdfFileError.enErrorNumber.EditingRestriction
                ErrorMessage = ErrorFilePrintNotAllowed

            Case Else
                ErrorMessage = ErrorFilePassword

        End Select

        Return ErrorMessage
    End Function

    ''' <summary>
    ''' Called after every run so the dialog is closed by the renamed Cancel button, which also
    ''' takes focus.
    ''' </summary>
    Private Sub ChangeButtonCancel()
        'caption
        Dim ButtonTextClose As String = My.Resources.frmPrintFilesStrings.ButtonTextClose

        btnCancel.Text = ButtonTextClose
        btnCancel.Focus()
    End Sub

End Class
