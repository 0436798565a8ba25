Option Strict On
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Security
''' <summary>
''' Holds the settings and results of batch runs over FilenamesWithPasswords. Each public method
''' walks that list and handles every file in its own Try, so one failing file never stops the
''' batch. Outcomes are recorded in counters and error lists, which are read afterwards through the
''' read-only properties.
''' </summary>
Public Class clsPdfProtection
    Public Property PdfFiles As List(Of clsPdfFile)
    ''' <summary>
    ''' The list that all four batch methods iterate; each clsPdfFile supplies Filename, Password
    ''' and MasterPassword.
    ''' </summary>
    Public Property FilenamesWithPasswords As List(Of clsPdfFile)
    Public Property IsLicensedVersion As Boolean
    ''' <summary>
    ''' EncryptFilesWithPassword creates this list anew; CopyFile adds the files it could not copy.
    ''' </summary>
    Public Property FilesNotCopied As List(Of String)
    Public Property FilesNotPrinted As List(Of String)
    Public Property FilesNotOpened As List(Of String)
    Public Property FilesPrintingNotAllowed As List(Of clsPdfFileError)
    Public Property IsCopyMode As Boolean
    Public Property DefaultPassword As String
    Public Property IsPasswordMandatory As Boolean
    ''' <summary>
    ''' A String read through CBool, so it must hold text such as True or False; any other text
    ''' makes CheckPasswords throw, and the file is then counted as not encrypted.
    ''' </summary>
    Public Property IsMasterPasswordMandatory As String
    ''' <summary>
    ''' Bit mask cast to PdfPermissionsFlags; it is applied only to files that also get an owner
    ''' password.
    ''' </summary>
    Public Property PermissionsValue As Integer
    ''' <summary>
    ''' Name of a folder below each PDF's own directory that receives unencrypted copies and
    ''' decrypted files; it must already exist, since GetFilenameOfCopy does not create it.
    ''' </summary>
    Public Property SubDirectoryUnencrypted As String

    Private _FilesWithPasswordErrors As List(Of clsPdfFileError)
    Private _FilesNotEncrypted As List(Of String)
    Private _Count As Object
    ''' <summary>
    ''' No method resets any counter, so totals add up over all calls on one instance. Most error
    ''' lists, by contrast, are recreated by the method that fills them.
    ''' </summary>
    Private _CountErrorsFilesAlreadyEncrypted As Integer
    Private _CountEncryptedFiles As Integer
    Private _CountErrorsEncryptingFile As Integer
    Private _CountErrorsFilePassword As Integer
    Private _CountCopiedFiles As Integer
    Private _CountErrorsCopyingFile As Integer
    Private _CountErrorsFilenameTooLong As Integer
    Private _CountDecryptedFiles As Integer
    Private _CountErrorsFilesNotEncrypted As Integer
    Private _CountFilesPrintingNotAllowed As Integer
    Private _CountPrintedFiles As Integer
    Private _CountErrorsPrintingFile As Integer
    Private _CountOpenedFiles As Integer
    Private _CountErrorsOpeningFile As Integer

    Public ReadOnly Property CountErrorsFilenameTooLong As Integer
        Get
            Return _CountErrorsFilenameTooLong
        End Get
    End Property

    Public ReadOnly Property CountCopiedFiles As Integer
        Get
            Return _CountCopiedFiles
        End Get
    End Property

    Public ReadOnly Property CountPrintedFiles As Integer
        Get
            Return _CountPrintedFiles
        End Get
    End Property

    Public ReadOnly Property CountOpenedFiles As Integer
        Get
            Return _CountOpenedFiles
        End Get
    End Property

    Public ReadOnly Property CountEncryptedFiles As Integer
        Get
            Return _CountEncryptedFiles
        End Get
    End Property

    Public ReadOnly Property FilesNotEncrypted As List(Of String)
        Get
            Return _FilesNotEncrypted
        End Get
    End Property

    Public ReadOnly Property FilesWithPasswordErrors As List(Of clsPdfFileError)
        Get
            Return _FilesWithPasswordErrors
        End Get
    End Property

    Public ReadOnly Property CountErrorsEncryptingFile As Integer
        Get
            Return _CountErrorsEncryptingFile
        End Get
    End Property

    Public ReadOnly Property CountErrorsPrintingFile As Integer
        Get
            Return _CountErrorsPrintingFile
        End Get
    End Property

    Public ReadOnly Property CountErrorsOpeningFile As Integer
        Get
            Return _CountErrorsOpeningFile
        End Get
    End Property

    Public ReadOnly Property CountErrorsFilePassword As Integer
        Get
            Return _CountErrorsFilePassword
        End Get
    End Property

    Public ReadOnly Property CountErrorsCopyingFile As Integer
        Get
            Return _CountErrorsCopyingFile
        End Get
    End Property

    Public ReadOnly Property CountErrorsFilesAlreadyEncrypted As Integer
        Get
            Return _CountErrorsFilesAlreadyEncrypted
        End Get
    End Property

    Public ReadOnly Property CountDecryptedFiles As Integer
        Get
            Return _CountDecryptedFiles
        End Get
    End Property

    Public ReadOnly Property CountErrorsFilesNotEncrypted As Integer
        Get
            Return _CountErrorsFilesNotEncrypted
        End Get
    End Property

    Public ReadOnly Property CountFilesPrintingNotAllowed As String
        Get
            Return CStr(_CountFilesPrintingNotAllowed)
        End Get
    End Property

    ''' <summary>
    ''' Encrypts each listed PDF in place with AES-256. A file that opens only with a password is
    ''' skipped and counted as already encrypted. In copy mode the unencrypted copy is made first,
    ''' and a failed copy skips the file, counted only by CopyFile. A password rule failure records
    ''' the CheckPasswords code, and any exception counts the file as not encrypted.
    ''' </summary>
    Public Sub EncryptFilesWithPassword()
        _FilesNotEncrypted = New List(Of String)
        _FilesWithPasswordErrors = New List(Of clsPdfFileError)
        _FilesNotCopied = New List(Of String)

        For Each objPdfFileWithPassword In _FilenamesWithPasswords
            Dim pdfDoc As PdfLoadedDocument = Nothing
            Try
                Dim copied As Boolean = True
                ' IsPdfFileEncrypted returns True for any file that fails to open without a
                ' password, so such files land in the already-encrypted count instead of an error
                ' list.
                If IsPdfFileEncrypted(objPdfFileWithPassword.Filename) = False Then
                    ' The copy must come before encryption, because the Save below overwrites the
                    ' original file.
                    If IsCopyMode Then copied = CopyFile(objPdfFileWithPassword.Filename)
                    If copied Then
                        Dim iError As Integer = CheckPasswords(objPdfFileWithPassword)
                        If iError = 0 Then
                            pdfDoc = New PdfLoadedDocument(objPdfFileWithPassword.Filename)
                            Dim pdfSecurity As PdfSecurity = pdfDoc.Security
                            pdfSecurity.KeySize = PdfEncryptionKeySize.Key256Bit
                            pdfSecurity.Algorithm = PdfEncryptionAlgorithm.AES
                            ' An empty password leaves the user password unset, so the file opens
                            ' without one; CheckPasswords lets this through when
                            ' IsPasswordMandatory is False.
                            If String.IsNullOrEmpty(objPdfFileWithPassword.Password) = False Then
                                pdfSecurity.UserPassword = objPdfFileWithPassword.Password
                            End If
                            ' Permissions are set only together with an owner password; without a
                            ' master password, PermissionsValue is not applied.
                            If String.IsNullOrEmpty(objPdfFileWithPassword.MasterPassword) = False Then
                                pdfSecurity.OwnerPassword = objPdfFileWithPassword.MasterPassword
                                pdfSecurity.Permissions = CType(_PermissionsValue, PdfPermissionsFlags)
                            End If
                            ' Saving to the same path replaces the unencrypted original.
                            pdfDoc.Save(objPdfFileWithPassword.Filename)
                            pdfDoc.Close(True)
                            _CountEncryptedFiles += 1
                        Else
                            _FilesWithPasswordErrors.Add( _
                            New clsPdfFileError With {.PdfFilename = objPdfFileWithPassword.Filename,
                                                      .ErrorNumber = iError})
                            _CountErrorsFilePassword += 1
                        End If
                    End If
                Else
                    _CountErrorsFilesAlreadyEncrypted += 1
                End If
            Catch ex As Exception
                ' If the exception came after CopyFile succeeded, the unencrypted copy stays in
                ' the subdirectory.
                If pdfDoc IsNot Nothing Then pdfDoc.Close(True)
                _FilesNotEncrypted.Add(objPdfFileWithPassword.Filename)
                _CountErrorsEncryptingFile += 1
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 when the file may be encrypted, 1 when a mandatory user password is empty, 2 when
    ''' a mandatory master password is empty, and 3 when both are mandatory and equal ignoring case.
    ''' The master check runs second, so with both missing the result is 2. For example, Password
    ''' "Abc" and MasterPassword "abc" with both flags set gives 3.
    ''' </summary>
    Private Function CheckPasswords(PdfFile As clsPdfFile) As Integer
        'to prevent passwords with blanks
        Dim ErrorCode As Integer
        If _IsPasswordMandatory AndAlso String.IsNullOrEmpty(PdfFile.Password) Then ErrorCode = clsPdfFileError.enErrorNumber.NoPassword
        If CBool(_IsMasterPasswordMandatory) AndAlso String.IsNullOrEmpty(PdfFile.MasterPassword) Then ErrorCode = clsPdfFileError.enErrorNumber.NoMasterPassword
        If ErrorCode = 0 Then
            ' Equality is tested only when both passwords are mandatory; if only one flag is set,
            ' identical passwords pass.
            If _IsPasswordMandatory And CBool(_IsMasterPasswordMandatory) Then
                'Adobe does not accept same passwords
                If String.Compare(PdfFile.Password, PdfFile.MasterPassword, True) = 0 Then ErrorCode = clsPdfFileError.enErrorNumber.IdenticalPasswords
            End If
        End If

        Return ErrorCode
    End Function

    ''' <summary>
    ''' Writes a password-free copy of each encrypted PDF into the unencrypted subdirectory under
    ''' the same file name, opening it with the user Password. The original stays encrypted. Files
    ''' that open without a password count as not encrypted. No list is reset or filled here; only
    ''' counters change.
    ''' </summary>
    Public Sub DecryptFiles()
        For Each objPdfFileWithPassword In _FilenamesWithPasswords
            Dim pdfDoc As PdfLoadedDocument = Nothing
            Try
                Dim blnIsPdfFileEncrypted As Boolean = IsPdfFileEncrypted(objPdfFileWithPassword.Filename)
                If blnIsPdfFileEncrypted Then
                    pdfDoc = New PdfLoadedDocument(objPdfFileWithPassword.Filename, _
                                                   objPdfFileWithPassword.Password)
                    Dim pdfSecurity As PdfSecurity = pdfDoc.Security
                    ' Clearing the permissions and both passwords before saving removes the
                    ' protection from the written copy.
                    pdfSecurity.Permissions = PdfPermissionsFlags.Default
                    pdfSecurity.OwnerPassword = String.Empty
                    pdfSecurity.UserPassword = String.Empty
                    'Save the document.
                    Dim strFilenameDecrypted As String = GetFilenameOfCopy(objPdfFileWithPassword.Filename)
                    pdfDoc.Save(strFilenameDecrypted)
                    pdfDoc.Close(True)
                    _CountDecryptedFiles += 1
                Else
                    _CountErrorsFilesNotEncrypted += 1
                End If
            Catch ex As Exception
                ' Every exception counts as an encrypting error; an exception with the one HResult
                ' matched here is also counted as already encrypted.
                If pdfDoc IsNot Nothing Then pdfDoc.Close(True)
                Select Case ex.HResult
                    Case -2146233088
                        _CountErrorsFilesAlreadyEncrypted += 1
                End Select
                _CountErrorsEncryptingFile += 1
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Prints each PDF through a PdfDocumentView. Unencrypted files load directly. Encrypted ones
    ''' load with the user Password only in the licensed version; otherwise they are logged as
    ''' password error 1. An encrypted document whose Security reports no owner password is then
    ''' printed only when its permissions include Print; otherwise it is logged with error 5.
    ''' </summary>
    Public Sub PrintFilesWithPassword()
        _FilesNotPrinted = New List(Of String)
        _FilesWithPasswordErrors = New List(Of clsPdfFileError)
        _FilesPrintingNotAllowed = New List(Of clsPdfFileError)

        For Each objPdfFileWithPassword In _FilenamesWithPasswords
            Dim pdfDocument As Syncfusion.Windows.Forms.PdfViewer.PdfDocumentView = Nothing
            Try
                Dim loadDocument As Boolean = True
                If IsPdfFileEncrypted(objPdfFileWithPassword.Filename) = False Then
                    pdfDocument = New Syncfusion.Windows.Forms.PdfViewer.PdfDocumentView
                    pdfDocument.Load(objPdfFileWithPassword.Filename)
                Else
                    If _IsLicensedVersion Then
                        pdfDocument = New Syncfusion.Windows.Forms.PdfViewer.PdfDocumentView
                        pdfDocument.Load(objPdfFileWithPassword.Filename, objPdfFileWithPassword.Password)
                    Else
                        loadDocument = False
                        _FilesWithPasswordErrors.Add( _
                                         New clsPdfFileError() With {.PdfFilename = objPdfFileWithPassword.Filename,
                                                           .ErrorNumber = clsPdfFileError.enErrorNumber.NoPassword})
                        _CountErrorsFilePassword += 1
                    End If
                End If

                If loadDocument Then
                    Dim loadedDocument As PdfLoadedDocument = pdfDocument.LoadedDocument
                    If loadedDocument.IsEncrypted Then
                        If String.IsNullOrEmpty(loadedDocument.Security.OwnerPassword) Then
                            ' A mask of 0 carries no Print bit, so it is refused as well. A mask
                            ' containing the Print flag passes; one with other flags but without
                            ' Print fails.
                            If loadedDocument.Security.Permissions > 0 Then
                                If (loadedDocument.Security.Permissions And PdfPermissionsFlags.Print) _
                                <> PdfPermissionsFlags.Print Then
                                    loadDocument = False
                                End If
                            Else
                                loadDocument = False
                            End If
                            If loadDocument = False Then
                                pdfDocument.Dispose()
                                _CountFilesPrintingNotAllowed += 1
                                _FilesPrintingNotAllowed.Add( _
                                         New clsPdfFileError() With {.PdfFilename = objPdfFileWithPassword.Filename,
                                    .ErrorNumber = clsPdfFileError.enErrorNumber.EditingRestriction})
                            End If
                        End If
                    End If
                End If
                If loadDocument Then
                    ' The dialog is configured but not shown. Print is called on the document
                    ' directly, so printing uses the PrintDocument's current printer settings.
                    Dim pd As New PrintDialog
                    pd.AllowPrintToFile = True
                    pd.AllowSomePages = True
                    pd.AllowCurrentPage = True
                    pd.Document = pdfDocument.PrintDocument
                    pd.Document.Print()
                    ' The view is disposed after printing, when printing is not allowed and when an
                    ' error occurs; a new one is created for each file that loads.
                    pdfDocument.Dispose()
                    _CountPrintedFiles += 1
                End If
            Catch ex As Exception
                ' The HResult decides how a failure is reported. The two matched codes become
                ' password errors 1 and 4 in FilesWithPasswordErrors; every other failure goes to
                ' FilesNotPrinted.
                If pdfDocument IsNot Nothing Then pdfDocument.Dispose()
                Select Case ex.HResult
                    Case -2147467261 'If Cancel is pressed
                        _FilesWithPasswordErrors.Add(New clsPdfFileError() With {.PdfFilename = objPdfFileWithPassword.Filename,
                                                                                  .ErrorNumber = clsPdfFileError.enErrorNumber.NoPassword})
                        _CountErrorsFilePassword += 1
                    Case -2146233088 'Password already set
                        _FilesWithPasswordErrors.Add(New clsPdfFileError() With {.PdfFilename = objPdfFileWithPassword.Filename,
                                                                                  .ErrorNumber = clsPdfFileError.enErrorNumber.InvalidPassword})
                        _CountErrorsFilePassword += 1
                    Case Else
                        _FilesNotPrinted.Add(objPdfFileWithPassword.Filename)
                        _CountErrorsPrintingFile += 1
                End Select
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Shows each PDF in its own modeless frmShowPdf, passing the user Password only for encrypted
    ''' files. In the unlicensed version nothing is opened and nothing is counted, not even as an
    ''' error. CountOpenedFiles counts the forms shown without an exception.
    ''' </summary>
    Public Sub OpenFilesWithPassword()
        _FilesNotOpened = New List(Of String)
        _FilesWithPasswordErrors = New List(Of clsPdfFileError)
        For Each objPdfFileWithPassword In _FilenamesWithPasswords
            Try
                Dim openFile As Boolean = True
                Dim isFileEncrypted As Boolean = IsPdfFileEncrypted(objPdfFileWithPassword.Filename)
                If _IsLicensedVersion Then
                    If isFileEncrypted = False Then
                        OpenFormShowPdf(PdfFilename:=objPdfFileWithPassword.Filename,
                                        Password:=String.Empty)
                    Else
                        OpenFormShowPdf(PdfFilename:=objPdfFileWithPassword.Filename,
                                        Password:=objPdfFileWithPassword.Password)
                    End If
                Else
                    openFile = False
                End If
                If openFile Then
                    _CountOpenedFiles += 1
                End If
            Catch ex As Exception
                Select Case ex.HResult
                    Case -2147467261 'If Cancel is pressed
                        _FilesWithPasswordErrors.Add(New clsPdfFileError() With {.PdfFilename = objPdfFileWithPassword.Filename,
                                                                                  .ErrorNumber = clsPdfFileError.enErrorNumber.NoPassword})
                        _CountErrorsFilePassword += 1
                    Case Else
                        _FilesNotOpened.Add(objPdfFileWithPassword.Filename)
                        _CountErrorsOpeningFile += 1
                End Select
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Copies a PDF into the unencrypted subdirectory through clsFunctions.CopyFile and returns
    ''' whether it succeeded. An unusable target, such as a missing subdirectory or a path over 250
    ''' characters, also counts as a copy error. A too-long path therefore raises both the copy
    ''' counter and the too-long counter.
    ''' </summary>
    Private Function CopyFile(SourceFilename As String) As Boolean
        Dim copied As Boolean = True
        Dim DestFilename As String = GetFilenameOfCopy(SourceFilename)
        If String.IsNullOrEmpty(DestFilename) = False Then
            copied = clsFunctions.CopyFile(SourceFilename, DestFilename)
            If copied = False Then
                _CountErrorsCopyingFile += 1
                _FilesNotCopied.Add(SourceFilename)
            Else
                _CountCopiedFiles += 1
            End If
        Else
            copied = False
            _FilesNotCopied.Add(SourceFilename)
            _CountErrorsCopyingFile += 1
        End If

        Return copied
    End Function

    ''' <summary>
    ''' Builds the target path inside SubDirectoryUnencrypted below the file's own directory,
    ''' keeping the file name. It returns Nothing when that directory does not exist or the combined
    ''' path is too long: a 251-character result is rejected and counted, while 250 is accepted.
    ''' </summary>
    Private Function GetFilenameOfCopy(FileName As String) As String
        Dim strNewFilename As String = Nothing
        Dim strFileNameNew As String = Nothing
        Dim strOldDirectory As String = clsFunctions.GetDirectoryFromFilename(FileName)
        strFileNameNew = clsFunctions.GetFileNameWithoutDirectory(FileName)
        Dim strDirectoryUnencrypted As String = System.IO.Path.Combine(strOldDirectory, _SubDirectoryUnencrypted)
        If clsFunctions.DirectoryExists(strDirectoryUnencrypted) Then
            strNewFilename = System.IO.Path.Combine(strDirectoryUnencrypted, strFileNameNew)
            If strNewFilename.Length > 250 Then
                strNewFilename = Nothing
                _CountErrorsFilenameTooLong += 1
            End If
        End If
        Return strNewFilename
    End Function

    Private Function GetFilenameDecrypted() As String
        Return Nothing
    End Function

    ''' <summary>
    ''' Tests encryption by loading the file without a password: success means not encrypted. Any
    ''' exception, not only a PdfDocumentException, is taken as encrypted, so an unreadable or
    ''' missing file also reports True.
    ''' </summary>
    Private Function IsPdfFileEncrypted(FilenamePdf As String) As Boolean
        Dim boolEncrypted As Boolean
        Try
            Dim document As New PdfLoadedDocument(FilenamePdf)
            document.Close(True)

        Catch ex As Syncfusion.Pdf.PdfDocumentException
            boolEncrypted = True
        Catch ex As Exception
            boolEncrypted = True
        End Try
        Return boolEncrypted
    End Function

    Private Sub OpenFormShowPdf(PdfFilename As String, _
                                Password As String)
        ' The file name and password are set before Show, so the form already has them when it is
        ' displayed.
        Dim frmPdf As New frmShowPdf
        With frmPdf
            .PdfFilename = PdfFilename
            .Password = Password
            .Show()
        End With
    End Sub

End Class
