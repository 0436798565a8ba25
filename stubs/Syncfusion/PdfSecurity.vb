' Stand-in for Syncfusion's PDF library: the PDF work is handed on to PDFsharp 6.2.4.
' PdfSecurity only holds the settings; PdfLoadedDocument reads them from and writes them to
' PDFsharp. Key size and algorithm have only the members the add-in names (AES-256 is what
' PDFsharp's SetEncryptionToV5 writes); the permission flags are the PDF spec's bits of the /P
' entry, which frmProtectFiles sums.
Namespace Syncfusion.Pdf.Security

    Public Enum PdfEncryptionKeySize
        Key256Bit = 256
    End Enum

    Public Enum PdfEncryptionAlgorithm
        AES = 1
    End Enum

    <Flags>
    Public Enum PdfPermissionsFlags
        [Default] = 0
        Print = 4
        EditContent = 8
        CopyContent = 16
        EditAnnotations = 32
        FillFields = 256
        AccessibilityCopyContent = 512
        AssembleDocument = 1024
        FullQualityPrint = 2048
    End Enum

    Public Class PdfSecurity
        Private _userPassword As String
        Private _ownerPassword As String
        Private _permissions As PdfPermissionsFlags

        ' A password is "known" when it was read from the way the file was opened or set by the
        ' caller. PDFsharp cannot tell the other password of an encrypted file.
        Friend UserPasswordKnown As Boolean
        Friend OwnerPasswordKnown As Boolean
        Friend PermissionsSet As Boolean

        Friend Sub New(userPassword As String, userKnown As Boolean, ownerPassword As String,
                       ownerKnown As Boolean, permissions As PdfPermissionsFlags)
            _userPassword = userPassword
            UserPasswordKnown = userKnown
            _ownerPassword = ownerPassword
            OwnerPasswordKnown = ownerKnown
            _permissions = permissions
        End Sub

        ''' <summary>Key256Bit for a file read with /V 5, otherwise 0 until set. Saving writes AES-256.</summary>
        Public Property KeySize As PdfEncryptionKeySize
        ''' <summary>AES for a file read with /V 5, otherwise 0 until set. Saving writes AES-256.</summary>
        Public Property Algorithm As PdfEncryptionAlgorithm

        ''' <summary>The password the file was opened with when it is the user password, else empty.</summary>
        Public Property UserPassword As String
            Get
                Return _userPassword
            End Get
            Set(value As String)
                _userPassword = If(value, String.Empty)
                UserPasswordKnown = True
            End Set
        End Property

        ''' <summary>The password the file was opened with when it is the owner password, else empty.</summary>
        Public Property OwnerPassword As String
            Get
                Return _ownerPassword
            End Get
            Set(value As String)
                _ownerPassword = If(value, String.Empty)
                OwnerPasswordKnown = True
            End Set
        End Property

        ''' <summary>The permission bits of the file's /P entry (0 for an unencrypted file).</summary>
        Public Property Permissions As PdfPermissionsFlags
            Get
                Return _permissions
            End Get
            Set(value As PdfPermissionsFlags)
                _permissions = value
                PermissionsSet = True
            End Set
        End Property
    End Class

End Namespace
