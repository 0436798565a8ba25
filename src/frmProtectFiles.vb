Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Dialog that collects the password and restriction choices, reads PDF paths and passwords from
''' the active worksheet through clsValuesFromWorksheet, and hands them to clsPdfProtection. Every
''' run rebuilds the result text in tboNotes from counters and file lists held in fields, so the
''' dialog can be run again without reopening.
''' </summary>
Public Class frmProtectFiles

    ''' <summary>
    ''' Picks which reader method GetValuesFromWorksheet calls: the current selection, or the
    ''' columns whose row-1 headers matched the attachment pattern.
    ''' </summary>
    Private Enum enRangeType
        SelectedRange = 1
        AttachmentColumns = 2
    End Enum

#Region "Constants"
    ''' <summary>
    ''' Passed to both reader methods as the file extension to collect.
    ''' </summary>
    Private Const _cExtensionPdf As String = ".pdf"
    ''' <summary>
    ''' Caption for every message box this dialog shows.
    ''' </summary>
    Private Const _cApplication As String = "Serienmail"
    ''' <summary>
    ''' Appended to the attachment placeholder from resources, so a header matches when the
    ''' placeholder text is followed by one or more digits.
    ''' </summary>
    Private Const _cRegExNumber = "\d+"
#End Region


#Region "Fields"

    ''' <summary>
    ''' Collects the report lines of one run. ProtectFiles creates it anew before any helper appends
    ''' to it, so helpers must not be called outside that run.
    ''' </summary>
    Private _sbMessage As StringBuilder

    ''' <summary>
    ''' Message templates loaded once per form instance. Each is used with String.Format and a
    ''' single count as argument {0}.
    ''' </summary>
    Private ReadOnly _MessageCountMissingFiles As String = My.Resources.frmProtectFilesStrings.MessageCountMissingFiles
    Private ReadOnly _MessageCountEmptyCells As String = My.Resources.frmProtectFilesStrings.MessageCountEmptyCells
    Private ReadOnly _MessageCountExcludedCells As String = My.Resources.frmProtectFilesStrings.MessageCountExcludedCells
    Private ReadOnly _MessageCountPdfFiles As String = My.Resources.frmProtectFilesStrings.MessageCountPdfFiles
    ''' <summary>
    ''' Name of the subdirectory passed to clsPdfProtection, but only when the copy option is
    ''' checked.
    ''' </summary>
    Private ReadOnly _SubDirectoryUnencrypted As String = My.Resources.frmProtectFilesStrings.SubDirectoryUnencrypted
    Private ReadOnly _MessageCountErrorsFilenameTooLong As String = My.Resources.frmProtectFilesStrings.MessageCountErrorsFilenameTooLong
    Private ReadOnly _MessageCountErrorsCopyingFile As String = My.Resources.frmProtectFilesStrings.MessageCountErrorsCopyingFile
    Private ReadOnly _MessageCountCopiedFiles As String = My.Resources.frmProtectFilesStrings.MessageCountCopiedFiles
    Private ReadOnly _MessageCountErrorsEncryptingFile As String = My.Resources.frmProtectFilesStrings.MessageCountErrorsEncryptingFile
    Private ReadOnly _MessageCountEncryptedFile As String = My.Resources.frmProtectFilesStrings.MessageCountEncryptedFile
    Private ReadOnly _MessageCountErrorsFilesAlreadyEncrypted As String = My.Resources.frmProtectFilesStrings.MessageCountErrorsFilesAlreadyEncrypted
    Private ReadOnly _MessageCountErrorsMissingPasswords As String = My.Resources.frmProtectFilesStrings.MessageCountErrorsMissingPasswords
    Private ReadOnly _PlaceholderAttachment As String = My.Resources.frmProtectFilesStrings.PlaceholderAttachment

    ''' <summary>
    ''' Error counters copied from clsPdfProtection after encryption. ProtectFiles resets them to
    ''' zero at the start of each run, so the report shows only the latest run.
    ''' </summary>
    Private _CountErrorsFilenameTooLong As Integer
    Private _CountErrorsCopyingFile As Integer
    Private _CountErrorsEncryptingFile As Integer
    Private _CountErrorsFilesAlreadyEncrypted As Integer
    Private _CountErrorsMissingPasswords As Integer

    Private _CountEncryptedFiles As Integer
    Private _CountCopiedFiles As Integer
    ''' <summary>
    ''' Set from clsValuesFromWorksheet. It counts toward the error worksheet, although the report
    ''' treats it as a non-error.
    ''' </summary>
    Private _CountMissingFiles As Integer

    ''' <summary>
    ''' 1-based worksheet column numbers whose row-1 header matched the attachment pattern. It is
    ''' filled only when A1 is not empty. The attachment-columns option stays disabled when it is
    ''' empty, so it is set whenever that option is used.
    ''' </summary>
    Private _AttachmentColumnNumbers As List(Of Integer)

    ''' <summary>
    ''' Per-file lists for the error worksheet. GetLoggingRecords writes one row per entry, so
    ''' together they must hold as many entries as the counts summed in LogErrorsInNewWorksheet.
    ''' </summary>
    Private _FilesNotAvailable As List(Of String) = Nothing
    Private _FilesWithPasswordErrors As List(Of clsPdfFileError) = Nothing
    Private _FilesNotEncrypted As List(Of String) = Nothing
    Private _FilesNotCopied As List(Of String) = Nothing

    ''' <summary>
    ''' Shared output of the three Check functions. Each resets it on entry, so after a failed check
    ''' it holds only that check's message.
    ''' </summary>
    Private _ErrorMessage As String

#End Region


#Region "Properties"

    ''' <summary>
    ''' Read during Load through its backing field _IsLicensedVersion, so it must be set before the
    ''' form is shown. It limits the selection options and is passed on to the worksheet reader.
    ''' </summary>
    Public Property IsLicensedVersion As Boolean

#End Region


#Region "Event Handling"

    ''' <summary>
    ''' Order matters here. SetDefaults may replace the selected-cells caption before
    ''' CheckForColumns appends the active cell address to it. The combo boxes must be bound before
    ''' GetPermissionsValue reads their SelectedValue.
    ''' </summary>
    Private Sub frmProtectFiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            SetDefaults()
            FillComboboxPrinting()
            FillComboboxChanges()
            CheckForColumns()
        Catch ex As Exception
            ' Any failure while loading is only reported, and the dialog stays open.
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing runs unless all password checks pass. After a run the dialog stays open, with Cancel
    ''' relabelled so the user can close it or run again.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If CheckBeforeProtecting() Then
            ProtectFiles()
            ChangeButtonCancel()
        End If
    End Sub

    Private Sub rdbAttachmentColumns_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAttachmentColumns.CheckedChanged
    End Sub

#End Region


#Region "Passwords"

    Private Sub rdbPasswordColumn_CheckedChanged(sender As Object, e As EventArgs) Handles rdbPasswordColumn.CheckedChanged
        ' CheckedChanged fires for both the button losing the check and the one gaining it, so
        ' each handler acts only when its own button is checked.
        If rdbPasswordColumn.Checked Then
            tboPasswordColumn.Enabled = True
        End If
    End Sub

    Private Sub rdbNoPassword_CheckedChanged(sender As Object, e As EventArgs) Handles rdbNoPassword.CheckedChanged
        If rdbNoPassword.Checked Then
            tboPasswordColumn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' With no owner password, the restrictions group is disabled. GetPermissionsValue then returns
    ''' 0, and any typed default password is cleared so it cannot be used later.
    ''' </summary>
    Private Sub rdbNoMasterPassword_CheckedChanged(sender As Object, e As EventArgs) Handles rdbNoMasterPassword.CheckedChanged
        If rdbNoMasterPassword.Checked Then
            gboDocumentRestrictions.Enabled = False

            tboMasterPasswordColumn.Enabled = False

            tboDefaultMasterPassword.Text = Nothing
            tboDefaultMasterPassword.Enabled = False
        End If
    End Sub

    Private Sub rdbDefaultMasterPassword_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDefaultMasterPassword.CheckedChanged
        If rdbDefaultMasterPassword.Checked Then
            gboDocumentRestrictions.Enabled = True

            tboMasterPasswordColumn.Enabled = False
            tboDefaultMasterPassword.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The column entry and the default password exclude each other. Choosing the column clears the
    ''' default text, so ProtectFiles never sees a stale value.
    ''' </summary>
    Private Sub rdbMasterPasswordColumn_CheckedChanged(sender As Object, e As EventArgs) Handles rdbMasterPasswordColumn.CheckedChanged
        If rdbMasterPasswordColumn.Checked Then
            gboDocumentRestrictions.Enabled = True

            tboMasterPasswordColumn.Enabled = True

            tboDefaultMasterPassword.Text = Nothing
            tboDefaultMasterPassword.Enabled = False
        End If
    End Sub

#End Region


#Region "Methods"

    Private Sub SetDefaults()

        Dim DemoVersion As String = My.Resources.frmProtectFilesStrings.Demoversion
        Dim MessageSelectedCell As String = My.Resources.frmProtectFilesStrings.MessageSelectedCell

        ' In the unlicensed case, only the selected cell can be used. CheckForColumns later adds
        ' its address to this caption.
        If Not _IsLicensedVersion Then
            rdbAttachmentColumns.Enabled = False
            rdbSelectedCells.Text = MessageSelectedCell
        End If
    End Sub

    ''' <summary>
    ''' Each Id is a single bit (0, 4 or 2048) that GetPermissionsValue adds into the permissions
    ''' sum. The DataSource is set last, after the member names, so the binding uses Id as
    ''' SelectedValue.
    ''' </summary>
    Private Sub FillComboboxPrinting()
        Dim objRestrictions As New List(Of clsDocumentRestriction)

        Dim PrintingRestrictionNotAllowed As String = My.Resources.frmProtectFilesStrings.PrintingRestrictionNotAllowed
        Dim LowResolution As String = My.Resources.frmProtectFilesStrings.LowResolution
        Dim HighResolution As String = My.Resources.frmProtectFilesStrings.HighResolution

        With objRestrictions
            .Add(New clsDocumentRestriction With {.Id = 0, .RestrictionName = PrintingRestrictionNotAllowed})
            .Add(New clsDocumentRestriction With {.Id = PdfPermissionsFlags.Print, .RestrictionName = LowResolution})
            .Add(New clsDocumentRestriction With {.Id = PdfPermissionsFlags.FullQualityPrint, .RestrictionName = HighResolution})
        End With

        cboPrintingAllowed.ValueMember = "Id"
        cboPrintingAllowed.DisplayMember = "RestrictionName"
        cboPrintingAllowed.DataSource = objRestrictions
    End Sub

    ''' <summary>
    ''' Ids 0, 8 and 32 are added unchanged to the permissions sum. They are bits distinct from the
    ''' printing and copy values, so the sum acts like a bitwise OR.
    ''' </summary>
    Private Sub FillComboboxChanges()
        Dim objRestrictions As New List(Of clsDocumentRestriction)

        Dim ChangesRestrictionNotAllowed As String = My.Resources.frmProtectFilesStrings.ChangesRestrictionNotAllowed
        Dim EditContentRestriction As String = My.Resources.frmProtectFilesStrings.EditContentRestriction
        Dim EditAnnotationsRestriction As String = My.Resources.frmProtectFilesStrings.EditAnnotationsRestriction

        With objRestrictions
            .Add(New clsDocumentRestriction With {.Id = 0, .RestrictionName = ChangesRestrictionNotAllowed})
            .Add(New clsDocumentRestriction With {.Id = PdfPermissionsFlags.EditContent, .RestrictionName = EditContentRestriction})
            .Add(New clsDocumentRestriction With {.Id = PdfPermissionsFlags.EditAnnotations, .RestrictionName = EditAnnotationsRestriction})
        End With

        cboChangesAllowed.ValueMember = "Id"
        cboChangesAllowed.DisplayMember = "RestrictionName"
        cboChangesAllowed.DataSource = objRestrictions
    End Sub

    ''' <summary>
    ''' Scans row 1 of the active worksheet. It records the attachment columns and fills in the
    ''' letters of the password columns it finds. Notes for the user go to tboNotes.
    ''' </summary>
    Private Sub CheckForColumns()
        Dim objExcel As clsExcel
        Dim Values As Object
        Dim SelectedCellAddress As String
        Dim ErrorMessage As String = Nothing
        Dim CountAttachmentColumns As Integer
        Dim PasswordColumn As Integer
        Dim MasterPasswordColumn As Integer

        Dim MessageEmptyCell As String = My.Resources.frmProtectFilesStrings.MessageEmptyCell
        Dim Attachment As String = My.Resources.frmProtectFilesStrings.Attachment
        Dim Password As String = My.Resources.frmProtectFilesStrings.Password
        Dim UserPassword As String = My.Resources.frmProtectFilesStrings.UserPassword
        Dim MasterPassword As String = My.Resources.frmProtectFilesStrings.MasterPassword
        Dim MessageVersion As String = My.Resources.frmProtectFilesStrings.MessageVersion
        Dim MessageCheckLicense As String = My.Resources.frmProtectFilesStrings.MessageCheckLicense

        ' The placeholder text is used as a regular expression, and IsMatch finds it anywhere in
        ' the header. For example, a header made of the placeholder followed by "2" matches, while
        ' the placeholder alone does not.
        Dim RegularExpression As String = _PlaceholderAttachment & _cRegExNumber

        objExcel = New clsExcel
        Try
            With objExcel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                If Not _IsLicensedVersion Then
                    SelectedCellAddress = .GetAddressOfActiveCell(True)
                    Me.rdbSelectedCells.Text &= Space(1) & SelectedCellAddress
                End If

                ' A1 acts as a gate. If it is empty, no header is scanned, the attachment option
                ' stays disabled, and the user is told that A1 is empty.
                Values = .GetValueOfSingleCell(1, 1)
                If Values IsNot Nothing Then

                    Values = .GetValuesOfSingleRow(1)

                    If IsArray(Values) Then

                        _AttachmentColumnNumbers = New List(Of Integer)

                        ' The row values are indexed as a 1-based array with one row, so its
                        ' Length equals the number of columns. Index i is therefore the worksheet
                        ' column number.
                        For i As Integer = 1 To Values.Length
                            If Values(1, i) IsNot Nothing Then
                                If Regex.IsMatch(Values(1, i).ToString, RegularExpression, RegexOptions.IgnoreCase) Then
                                    _AttachmentColumnNumbers.Add(i)
                                    CountAttachmentColumns += 1
                                ElseIf String.Compare(Values(1, i).ToString, Password, True) = 0 Then
                                    PasswordColumn = i
                                ElseIf String.Compare(Values(1, i).ToString, UserPassword, True) = 0 Then
                                    PasswordColumn = i
                                ElseIf String.Compare(Values(1, i).ToString, MasterPassword, True) = 0 Then
                                    MasterPasswordColumn = i
                                End If
                            End If
                        Next

                        ' A column number of 0 means no header was found, and the text box then
                        ' keeps its designer text.
                        If PasswordColumn > 0 Then
                            tboPasswordColumn.Text = .GetColumnLetterFromColumnNumber(PasswordColumn)
                        End If

                        If MasterPasswordColumn > 0 Then
                            tboMasterPasswordColumn.Text = .GetColumnLetterFromColumnNumber(MasterPasswordColumn)
                        End If
                    End If
                Else
                    ErrorMessage = String.Format(MessageEmptyCell, "A1")
                End If

                ' The attachment option is preselected only for licensed users. Without any
                ' matching column it is disabled even for them.
                If CountAttachmentColumns > 0 Then
                    If _IsLicensedVersion Then
                        rdbAttachmentColumns.Checked = True
                    End If
                Else
                    rdbAttachmentColumns.Enabled = False
                End If
            End With

            ' Unlicensed users always get a version note, appended after the A1 message on a new
            ' line. pMustLicenseBeChecked selects which note they get.
            If Not _IsLicensedVersion Then
                If Not String.IsNullOrEmpty(ErrorMessage) Then
                    ErrorMessage &= Environment.NewLine
                End If

                If pMustLicenseBeChecked Then
                    ErrorMessage &= MessageCheckLicense
                Else
                    ErrorMessage &= MessageVersion
                End If
            End If

            tboNotes.Text = ErrorMessage

        Catch ex As Exception
            ' A failure here leaves only the exception text in tboNotes, replacing any earlier
            ' notes.
            tboNotes.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' At least one of the user or owner password options must be chosen. The checks then run in
    ''' order and stop at the first failure, whose message comes from _ErrorMessage.
    ''' </summary>
    Private Function CheckBeforeProtecting() As Boolean
        Dim Result As Boolean
        Dim ErrorMessage As String = Nothing

        Dim MessagePasswordColumnLetters As String = My.Resources.frmProtectFilesStrings.MessagePasswordColumnLetters
        Dim MessagePasswordColumn As String = My.Resources.frmProtectFilesStrings.MessagePasswordColumn
        Dim MessageDefaultPassword As String = My.Resources.frmProtectFilesStrings.MessageDefaultPassword
        Dim MessageNoPasswordOption As String = My.Resources.frmProtectFilesStrings.MessageNoPasswordOption

        If rdbNoPassword.Checked = False Or rdbNoMasterPassword.Checked = False Then
            If CheckUserPassword() Then
                If CheckMasterPassword() Then
                    If CheckBothPasswordColumns() Then
                        Result = True
                    Else
                        ErrorMessage = _ErrorMessage
                    End If
                Else
                    ErrorMessage = _ErrorMessage
                End If
            Else
                ErrorMessage = _ErrorMessage
            End If
        Else
            ErrorMessage = MessageNoPasswordOption
        End If

        ' Any message, from either branch, means failure and is shown as information. A True
        ' result needs every check to pass.
        If Not String.IsNullOrEmpty(ErrorMessage) Then
            Result = False
            MessageBox.Show(ErrorMessage, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return Result
    End Function

    Private Function CheckUserPassword() As Boolean
        Dim Result As Boolean

        Dim MessagePasswordColumnLetters As String = My.Resources.frmProtectFilesStrings.MessagePasswordColumnLetters
        Dim MessagePasswordColumn As String = My.Resources.frmProtectFilesStrings.MessagePasswordColumn

        _ErrorMessage = Nothing

        ' The column field is validated only when a user password column is chosen. It must not be
        ' empty, and clsFunctions.ContainsExpressionAnyNumber must return False for its
        ' upper-cased text.
        If rdbNoPassword.Checked = False Then
            If tboPasswordColumn.TextLength > 0 Then
                If clsFunctions.ContainsExpressionAnyNumber(tboPasswordColumn.Text.ToUpper) = False Then
                    Result = True
                Else
                    _ErrorMessage = MessagePasswordColumnLetters
                End If
            Else
                _ErrorMessage = MessagePasswordColumn
            End If
        Else
            Result = True
        End If

        Return Result
    End Function

    Private Function CheckMasterPassword() As Boolean
        Dim Result As Boolean

        Dim MessageMasterPasswordColumnLetters As String = My.Resources.frmProtectFilesStrings.MessageMasterPasswordColumnLetters
        Dim MessageMasterPasswordColumn As String = My.Resources.frmProtectFilesStrings.MessageMasterPasswordColumn
        Dim MessageDefaultPassword As String = My.Resources.frmProtectFilesStrings.MessageDefaultPassword

        ' A default owner password needs at least 7 characters. A 6-character entry fails, and the
        ' message is formatted with 7.
        Const MinimumLength As Integer = 7

        _ErrorMessage = Nothing

        ' If "none" is not checked, either default or column is. Those two branches cover every
        ' case that reaches here, so Result stays False only when one of their conditions fails.
        If rdbNoMasterPassword.Checked = False Then
            If rdbDefaultMasterPassword.Checked Then
                If tboDefaultMasterPassword.TextLength >= MinimumLength Then
                    Result = True
                Else
                    _ErrorMessage = String.Format(MessageDefaultPassword, MinimumLength)
                End If
            ElseIf rdbMasterPasswordColumn.Checked Then
                If tboMasterPasswordColumn.TextLength > 0 Then
                    If clsFunctions.ContainsExpressionAnyNumber(tboMasterPasswordColumn.Text.ToUpper) = False Then
                        Result = True
                    Else
                        _ErrorMessage = MessageMasterPasswordColumnLetters
                    End If
                Else
                    _ErrorMessage = MessageMasterPasswordColumn
                End If
            End If
        Else
            Result = True
        End If

        Return Result
    End Function

    ''' <summary>
    ''' The user and owner passwords may not come from the same column. The comparison ignores case,
    ''' so "c" and "C" count as the same column.
    ''' </summary>
    Private Function CheckBothPasswordColumns() As Boolean
        Dim Result As Boolean

        Dim MessageIdenticalPasswordColumnLetters As String = My.Resources.frmProtectFilesStrings.MessageIdenticalPasswordColumnLetters

        _ErrorMessage = Nothing

        If rdbPasswordColumn.Checked And rdbMasterPasswordColumn.Checked Then
            If String.Compare(tboPasswordColumn.Text, tboMasterPasswordColumn.Text, True) <> 0 Then
                Result = True
            Else
                _ErrorMessage = MessageIdenticalPasswordColumnLetters
            End If

        Else
            Result = True
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Runs one complete protection pass. It resets counters, reads the worksheet, encrypts, builds
    ''' the report and optionally writes an error worksheet. The report lines appear in the order
    ''' they are appended here and in the helpers.
    ''' </summary>
    Private Sub ProtectFiles()
        Dim IsCopyMode As Boolean

        Dim CellsWithFilepathsAndPasswords As List(Of clsPdfFile) = Nothing
        Dim DefaultMasterPassword As String = Nothing
        Dim MasterPasswordColumn As String = Nothing
        Dim PasswordColumn As String = Nothing

        Dim CaptionNotEncryptedFile As String = My.Resources.frmProtectFilesStrings.CaptionNotEncryptedFile
        Dim CaptionError As String = My.Resources.frmProtectFilesStrings.CaptionError

        ' _CountMissingFiles is not reset here. GetValuesFromWorksheet overwrites it when the
        ' worksheet reader succeeds.
        _CountErrorsFilenameTooLong = 0
        _CountErrorsCopyingFile = 0
        _CountErrorsEncryptingFile = 0
        _CountEncryptedFiles = 0
        _CountCopiedFiles = 0
        _CountErrorsMissingPasswords = 0
        _CountErrorsFilesAlreadyEncrypted = 0
        _FilesNotEncrypted = Nothing
        _FilesNotCopied = Nothing
        _FilesWithPasswordErrors = Nothing

        _sbMessage = New StringBuilder
        tboNotes.Text = Nothing

        ' The save checkbox switches clsPdfProtection into copy mode. Copy counts are reported
        ' only in that mode.
        IsCopyMode = chkSaveBeforeEncrypting.Checked
        Dim CreateInvalidWorksheet As Boolean = chkNewWorksheetInvalid.Checked

        ' Sources that were not chosen stay Nothing. The reader and encryptor receive them that
        ' way.
        If rdbPasswordColumn.Checked = True Then PasswordColumn = tboPasswordColumn.Text

        If rdbMasterPasswordColumn.Checked = True Then
            MasterPasswordColumn = tboMasterPasswordColumn.Text
        ElseIf rdbDefaultMasterPassword.Checked = True Then
            DefaultMasterPassword = tboDefaultMasterPassword.Text
        End If

        If rdbSelectedCells.Checked = True Then
            CellsWithFilepathsAndPasswords = GetValuesFromWorksheet(DefaultMasterPassword, MasterPasswordColumn, PasswordColumn, enRangeType.SelectedRange)
        Else
            CellsWithFilepathsAndPasswords = GetValuesFromWorksheet(DefaultMasterPassword, MasterPasswordColumn, PasswordColumn, enRangeType.AttachmentColumns)
        End If


        ' If no files were read, encryption is skipped and the counters stay 0, so the report
        ' shows zero encrypted files.
        If CellsWithFilepathsAndPasswords IsNot Nothing Then
            _sbMessage.AppendLine(String.Format(_MessageCountPdfFiles, CellsWithFilepathsAndPasswords.Count))

            'Encrypting the PDF files, the results of the process are stored in the form's fields
            EncryptPdfFiles(CellsWithFilepathsAndPasswords, IsCopyMode, _SubDirectoryUnencrypted)
        End If

        'Result of process 1: PDF Filename too long
        If _CountErrorsFilenameTooLong > 0 Then _sbMessage.AppendLine(String.Format(_MessageCountErrorsFilenameTooLong, _CountErrorsFilenameTooLong))

        ' Error counts are reported only when nonzero. The encrypted count further down is always
        ' reported, even when it is 0.
        If _CountErrorsEncryptingFile > 0 Then _sbMessage.AppendLine(String.Format(_MessageCountErrorsEncryptingFile, _CountErrorsEncryptingFile))

        If _CountErrorsFilesAlreadyEncrypted > 0 Then _sbMessage.AppendLine(String.Format(_MessageCountErrorsFilesAlreadyEncrypted, _CountErrorsFilesAlreadyEncrypted))

        If _CountErrorsMissingPasswords > 0 Then _sbMessage.AppendLine(String.Format(_MessageCountErrorsMissingPasswords, _CountErrorsMissingPasswords))

        If IsCopyMode Then
            _sbMessage.AppendLine(String.Format(_MessageCountCopiedFiles, _CountCopiedFiles))
            If _CountErrorsCopyingFile > 0 Then _sbMessage.AppendLine(String.Format(_MessageCountErrorsCopyingFile, _CountErrorsCopyingFile))
        End If

        'Result of process 3: Encrypt pdf files
        _sbMessage.AppendLine(String.Format(_MessageCountEncryptedFile, _CountEncryptedFiles))

        'These types of files were not copied but it is no error: _CountMissingFiles
        If CreateInvalidWorksheet Then
            ' The error worksheet is created only when at least one logged category has entries.
            ' This also keeps the row count above zero for the array in GetLoggingRecords.
            If _CountMissingFiles > 0 Or _CountErrorsCopyingFile > 0 Or _CountErrorsEncryptingFile > 0 Or _CountErrorsMissingPasswords > 0 Then
                Dim Captions As String() = {CaptionNotEncryptedFile, CaptionError}
                LogErrorsInNewWorksheet(Captions)
            End If
        End If

        'Write the result to the ui
        tboNotes.Text = _sbMessage.ToString
    End Sub

    ''' <summary>
    ''' Configures clsValuesFromWorksheet with the chosen password sources and reads either the
    ''' selection or the attachment columns. It appends the missing, empty and excluded counts to
    ''' the report even when no values are returned.
    ''' </summary>
    Private Function GetValuesFromWorksheet(DefaultMasterPassword As String, MasterPasswordColumn As String, PasswordColumn As String, RangeType As enRangeType) As List(Of clsPdfFile)
        Dim clsValues As clsValuesFromWorksheet
        Dim Values As List(Of clsPdfFile) = Nothing

        Try
            clsValues = New clsValuesFromWorksheet
            clsValues.IsLicensedVersion = _IsLicensedVersion
            clsValues.WithPassword = True
            clsValues.PasswordColumn = PasswordColumn
            clsValues.DefaultMasterPassword = DefaultMasterPassword
            clsValues.MasterPasswordColumn = MasterPasswordColumn

            Select Case RangeType
                Case enRangeType.SelectedRange
                    Values = clsValues.GetFilenamesFromCurrentRange(_cExtensionPdf)

                Case enRangeType.AttachmentColumns
                    Values = clsValues.GetFilenamesFromAttachmentColumns(_cExtensionPdf, _AttachmentColumnNumbers)
            End Select

            ' The reader's own message is shown only when it returned no list.
            If Values Is Nothing AndAlso Not String.IsNullOrEmpty(clsValues.ErrorMessage) Then
                _sbMessage.AppendLine(clsValues.ErrorMessage)
            End If

            ' These are kept for the error worksheet. They are assigned only when reading
            ' succeeds, so after an exception they keep their earlier values.
            _FilesNotAvailable = clsValues.FilesNotAvailable
            _CountMissingFiles = clsValues.CountMissingFiles

            _sbMessage.AppendLine(String.Format(_MessageCountMissingFiles, clsValues.CountMissingFiles))
            _sbMessage.AppendLine(String.Format(_MessageCountEmptyCells, clsValues.CountEmptyCells))
            _sbMessage.AppendLine(String.Format(_MessageCountExcludedCells, clsValues.CountExcludedCells))

            clsValues = Nothing
        Catch ex As Exception
            ' On an exception, Values stays Nothing, so ProtectFiles skips encryption.
            _sbMessage.AppendLine(ex.Message)
        End Try

        Return Values
    End Function

    ''' <summary>
    ''' Passes the file list and options to clsPdfProtection and runs it. It then copies that
    ''' object's counters and failure lists into the form fields that ProtectFiles and
    ''' GetLoggingRecords read.
    ''' </summary>
    Private Function EncryptPdfFiles(FilenamesAndPasswords As List(Of clsPdfFile), IsCopyMode As Boolean, SubDirectoryUnencrypted As String) As Boolean
        Dim Result As Boolean
        Dim IsPasswordMandatory As Boolean
        Dim IsMasterPasswordMandatory As Boolean
        Dim PermissionsValue As Integer


        ' A user password is required per file only when it comes from a column. An owner password
        ' is required for both the default and the column choice.
        If rdbPasswordColumn.Checked = True Then IsPasswordMandatory = True

        If rdbNoMasterPassword.Checked = False Then IsMasterPasswordMandatory = True

        PermissionsValue = GetPermissionsValue()

        Try
            Dim objEncrypt As New clsPdfProtection

            objEncrypt.FilenamesWithPasswords = FilenamesAndPasswords
            objEncrypt.IsCopyMode = IsCopyMode

            If IsCopyMode Then objEncrypt.SubDirectoryUnencrypted = SubDirectoryUnencrypted

            objEncrypt.IsPasswordMandatory = IsPasswordMandatory
            objEncrypt.IsMasterPasswordMandatory = IsMasterPasswordMandatory
            objEncrypt.PermissionsValue = PermissionsValue
            objEncrypt.EncryptFilesWithPassword()

            _FilesNotEncrypted = objEncrypt.FilesNotEncrypted
            _FilesNotCopied = objEncrypt.FilesNotCopied
            _FilesWithPasswordErrors = objEncrypt.FilesWithPasswordErrors

            _CountErrorsMissingPasswords = objEncrypt.CountErrorsFilePassword
            _CountEncryptedFiles = objEncrypt.CountEncryptedFiles
            _CountErrorsEncryptingFile = objEncrypt.CountErrorsEncryptingFile
            _CountErrorsFilesAlreadyEncrypted = objEncrypt.CountErrorsFilesAlreadyEncrypted
            _CountCopiedFiles = objEncrypt.CountCopiedFiles
            _CountErrorsCopyingFile = objEncrypt.CountErrorsCopyingFile
            _CountErrorsFilenameTooLong = objEncrypt.CountErrorsFilenameTooLong

            objEncrypt = Nothing
        Catch ex As Exception
            _sbMessage.AppendLine(ex.Message)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Sums the chosen permission bits. Example: high-resolution printing, edit annotations and
    ''' copy content give 4 + 2048 + 32 + 16 = 2100. With no owner password the result is 0.
    ''' </summary>
    Private Function GetPermissionsValue() As Integer
        Dim PermissionsValue As Integer

        If Me.rdbNoMasterPassword.Checked = False Then
            ' The high-resolution choice also includes the low-resolution bit, so 2048 becomes
            ' 2052.
            If CInt(Me.cboPrintingAllowed.SelectedValue) = PdfPermissionsFlags.FullQualityPrint Then
                'Low and high resolution
                PermissionsValue = PdfPermissionsFlags.Print + PdfPermissionsFlags.FullQualityPrint
            Else
                PermissionsValue = CInt(Me.cboPrintingAllowed.SelectedValue)
            End If

            PermissionsValue += CInt(Me.cboChangesAllowed.SelectedValue)

            If Me.chkCopyContent.Checked Then PermissionsValue += PdfPermissionsFlags.CopyContent
            If Me.chkAccessibilityCopyContent.Checked Then PermissionsValue += PdfPermissionsFlags.AccessibilityCopyContent

        End If

        Return PermissionsValue
    End Function

    ''' <summary>
    ''' Writes a two-column error table (file, reason) to a new worksheet and activates it. The
    ''' sheet name is added to the report.
    ''' </summary>
    Private Sub LogErrorsInNewWorksheet(Captions As String())
        Dim objExcel As clsExcel
        Dim objErrorRecords As Object
        Dim CountErrors As Integer
        Dim NewWorksheetName As String = My.Resources.frmProtectFilesStrings.MessageNewWorksheetName

        ' The number of rows is the sum of the four logged counts. The failure lists must be
        ' exactly this long, or rows in the array stay empty or indexing fails.
        CountErrors = _CountMissingFiles + _CountErrorsEncryptingFile + _CountErrorsCopyingFile + _CountErrorsMissingPasswords

        objExcel = New clsExcel
        Try
            With objExcel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()

                ' If creating the sheet returns False, nothing is written and no report line is
                ' added.
                If .CreateNewWorksheet(Nothing) Then
                    .WriteCaptions(Captions)
                    .FormatCaptionsBold()
                    objErrorRecords = GetLoggingRecords(CountErrors, Captions.Length)
                    .WriteValues(objErrorRecords, CountErrors, Captions.Length)
                    .AutofitColumns()
                    .ActivateWorksheet()
                    _sbMessage.AppendLine(String.Format(NewWorksheetName, .NameOfNewWorksheet))
                End If
            End With
        Catch ex As Exception
            _sbMessage.AppendLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a zero-based 2-D array, sized rows by captions, with the file in column 0 and the
    ''' reason in column 1. Rows run in this order: unavailable, not copied, not encrypted, then
    ''' password errors.
    ''' </summary>
    Private Function GetLoggingRecords(CountRows As Integer, CountColumns As Integer) As Object
        Dim arrErrorRecords As Object = Nothing
        Dim CountRowCurrent As Integer
        Dim i As Integer

        Dim MessageErrorFileNotAvailable As String = My.Resources.frmProtectFilesStrings.MessageErrorFileNotAvailable
        Dim MessageErrorFileNotCopied As String = My.Resources.frmProtectFilesStrings.MessageErrorFileNotCopied
        Dim MessageErrorFileNotEncrypted As String = My.Resources.frmProtectFilesStrings.MessageErrorFileNotEncrypted

        ' The upper bounds are inclusive, so CountRows - 1 gives exactly CountRows rows. The
        ' caller only gets here with a positive count.
        ReDim arrErrorRecords(CountRows - 1, CountColumns - 1)

        'These files where not copied. It is no error.
        If _FilesNotAvailable IsNot Nothing Then
            For i = 0 To _FilesNotAvailable.Count - 1
                arrErrorRecords(CountRowCurrent, 0) = _FilesNotAvailable(i)
                arrErrorRecords(CountRowCurrent, 1) = MessageErrorFileNotAvailable
                CountRowCurrent += 1
            Next
        End If

        If _FilesNotCopied IsNot Nothing Then
            For i = 0 To _FilesNotCopied.Count - 1
                arrErrorRecords(CountRowCurrent, 0) = _FilesNotCopied(i)
                arrErrorRecords(CountRowCurrent, 1) = MessageErrorFileNotCopied
                CountRowCurrent += 1
            Next
        End If

        If _FilesNotEncrypted IsNot Nothing Then
            For i = 0 To _FilesNotEncrypted.Count - 1
                arrErrorRecords(CountRowCurrent, 0) = _FilesNotEncrypted(i)
                arrErrorRecords(CountRowCurrent, 1) = MessageErrorFileNotEncrypted
                CountRowCurrent += 1
            Next
        End If

        If _FilesWithPasswordErrors IsNot Nothing Then
            ' Each password error is turned into its message by GetErrorMessagePassword.
            For Each objPdfFile As clsPdfFileError In _FilesWithPasswordErrors
                arrErrorRecords(CountRowCurrent, 0) = objPdfFile.PdfFilename
                arrErrorRecords(CountRowCurrent, 1) = GetErrorMessagePassword(objPdfFile.ErrorNumber)
                CountRowCurrent += 1
            Next
        End If

        Return arrErrorRecords
    End Function

    ''' <summary>
    ''' After a run, the Cancel button's text changes and it gets focus. OK stays enabled for
    ''' another run.
    ''' </summary>
    Private Sub ChangeButtonCancel()
        Dim ButtonTextClose As String = My.Resources.frmProtectFilesStrings.ButtonTextClose

        btnCancel.Text = ButtonTextClose
        btnCancel.Focus()
    End Sub


    ''' <summary>
    ''' Maps the error number of clsPdfFileError to a message. 1 means no user password, 2 no owner
    ''' password and 3 identical passwords. Any other number falls back to the general password
    ''' error.
    ''' </summary>
    Private Function GetErrorMessagePassword(ErrorNumber As Integer) As String
        Dim ErrorMessage As String = Nothing
        Dim MessageErrorFileNoPassword As String = My.Resources.frmProtectFilesStrings.MessageErrorFileNoPassword
        Dim MessageErrorFileNoMasterPassword As String = My.Resources.frmProtectFilesStrings.MessageErrorFileNoMasterPassword
        Dim MessageErrorFileIdenticalPasswords As String = My.Resources.frmProtectFilesStrings.MessageErrorFileIdenticalPasswords
        Dim MessageErrorFileErrorPassword As String = My.Resources.frmProtectFilesStrings.MessageErrorFileErrorPassword

        Select Case ErrorNumber
            Case clsPdfFileError.enErrorNumber.NoPassword
                ErrorMessage = MessageErrorFileNoPassword
            Case clsPdfFileError.enErrorNumber.NoMasterPassword
                ErrorMessage = MessageErrorFileNoMasterPassword
            Case clsPdfFileError.enErrorNumber.IdenticalPasswords
                ErrorMessage = MessageErrorFileIdenticalPasswords
            Case Else
                ErrorMessage = MessageErrorFileErrorPassword
        End Select

        Return ErrorMessage
    End Function

#End Region

End Class
