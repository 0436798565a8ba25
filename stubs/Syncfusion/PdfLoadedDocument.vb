' Stand-in for Syncfusion's PDF library: the PDF work is handed on to PDFsharp 6.2.4.
' The file is read into memory first, so PDFsharp holds no handle on it and Save may overwrite
' the file it was loaded from (clsPdfProtection encrypts in place).
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports Syncfusion.Pdf.Security

Namespace Syncfusion.Pdf.Parsing

    Public Class PdfLoadedDocument
        ' The bits of the /P entry that PdfPermissionsFlags names (4 ... 2048).
        Private Const PermissionBits As Integer = &HF3C

        Private ReadOnly _document As PdfDocument
        ' True when PDFsharp opened the file for modification: it is unencrypted or the password
        ' is its owner password. PDFsharp opens a file with only the user password (or an empty
        ' one) for import alone; Save then writes its pages into a new document.
        Private ReadOnly _canModify As Boolean
        Private ReadOnly _isEncrypted As Boolean
        Private ReadOnly _security As PdfSecurity

        Public Sub New(file As String)
            Me.New(file, Nothing)
        End Sub

        ''' <exception cref="PdfDocumentException">The file is encrypted and the password is
        ''' missing or wrong, or PDFsharp cannot read it.</exception>
        Public Sub New(file As String, password As String)
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(file)
            Try
                _document = Open(bytes, password, PdfDocumentOpenMode.Modify)
                _canModify = True
            Catch exModify As PdfReaderException
                Try
                    _document = Open(bytes, password, PdfDocumentOpenMode.Import)
                Catch ex As PdfReaderException
                    Throw New PdfDocumentException(ex.Message, ex)
                End Try
            End Try

            ' The trailer's /Encrypt dictionary as PDFsharp read it; it is empty for a plain file.
            Dim encrypt = _document.SecurityHandler.Elements
            _isEncrypted = encrypt.ContainsKey("/Filter")
            If _isEncrypted Then
                ' Modification needs the owner password, so the password that opened the file
                ' is the owner password exactly when PDFsharp allowed Modify; the other password
                ' stays unknown (empty).
                Dim given As String = If(password, String.Empty)
                _security = New PdfSecurity(If(_canModify, String.Empty, given), Not _canModify,
                                            If(_canModify, given, String.Empty), _canModify,
                                            CType(encrypt.GetInteger("/P") And PermissionBits, PdfPermissionsFlags))
                If encrypt.GetInteger("/V") = 5 Then
                    _security.KeySize = PdfEncryptionKeySize.Key256Bit
                    _security.Algorithm = PdfEncryptionAlgorithm.AES
                End If
            Else
                _security = New PdfSecurity(String.Empty, True, String.Empty, True, PdfPermissionsFlags.Default)
            End If
        End Sub

        Private Shared Function Open(bytes As Byte(), password As String, mode As PdfDocumentOpenMode) As PdfDocument
            Dim stream As New System.IO.MemoryStream(bytes, False)
            If String.IsNullOrEmpty(password) Then Return PdfReader.Open(stream, mode)
            Return PdfReader.Open(stream, password, mode)
        End Function

        Public ReadOnly Property Security As PdfSecurity
            Get
                Return _security
            End Get
        End Property

        Public ReadOnly Property IsEncrypted As Boolean
            Get
                Return _isEncrypted
            End Get
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return _document.PageCount
            End Get
        End Property

        ''' <summary>
        ''' Writes the document with the current Security: AES-256 (PDFsharp's encryption V5) when
        ''' a user or owner password is set, unencrypted when both are empty.
        ''' </summary>
        Public Sub Save(file As String)
            Dim s As PdfSecurity = _security
            ' PDFsharp writes a file it read without its encryption unless it is set again, and it
            ' cannot tell the password the file was not opened with.
            If _isEncrypted AndAlso Not (s.UserPasswordKnown AndAlso s.OwnerPasswordKnown) Then
                Throw New NotSupportedException("Set UserPassword and OwnerPassword before saving an encrypted document: only the password it was opened with is known.")
            End If

            Dim target As PdfDocument = _document
            If Not _canModify Then
                target = New PdfDocument()
                For Each page As PdfPage In _document.Pages
                    target.AddPage(page)
                Next
            End If

            If String.IsNullOrEmpty(s.UserPassword) AndAlso String.IsNullOrEmpty(s.OwnerPassword) Then
                If _isEncrypted AndAlso _canModify Then target.SecurityHandler.SetEncryptionToNoneAndResetPasswords()
            Else
                target.SecurityHandler.SetEncryptionToV5()
                With target.SecuritySettings
                    .UserPassword = s.UserPassword
                    .OwnerPassword = s.OwnerPassword
                    ' Without a setting and without a file to take them from, PDFsharp's
                    ' defaults apply. PDFsharp always sets bit 512 (AccessibilityCopyContent).
                    If s.PermissionsSet OrElse _isEncrypted Then
                        Dim p As PdfPermissionsFlags = s.Permissions
                        .PermitPrint = (p And PdfPermissionsFlags.Print) <> 0
                        .PermitModifyDocument = (p And PdfPermissionsFlags.EditContent) <> 0
                        .PermitExtractContent = (p And PdfPermissionsFlags.CopyContent) <> 0
                        .PermitAnnotations = (p And PdfPermissionsFlags.EditAnnotations) <> 0
                        .PermitFormsFill = (p And PdfPermissionsFlags.FillFields) <> 0
                        .PermitAssembleDocument = (p And PdfPermissionsFlags.AssembleDocument) <> 0
                        .PermitFullQualityPrint = (p And PdfPermissionsFlags.FullQualityPrint) <> 0
                    End If
                End With
            End If
            target.Save(file)
            If target IsNot _document Then target.Dispose()
        End Sub

        Public Sub Close(completely As Boolean)
            _document.Dispose()
        End Sub
    End Class

End Namespace
