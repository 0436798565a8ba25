' Turns a next-check date into a Base64 string and back, using AES-256 in CBC mode with a key and
' IV derived from a fixed password. A caller sets CheckDate and calls GenerateNextCheckDate to get
' the string, or sets EncryptedDate and calls DecryptNextCheckDate to recover the date text. Both
' directions hash the same password with SHA-256 and feed it to Rfc2898DeriveBytes with the same
' salt and 1000 iterations, so they derive the same key and IV and each side can read the other's
' output.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class clsCheckDate

    ''' <summary>
    ''' Speichert das nächste Prüfdatum
    ''' </summary>
    Private _CheckDate As Date

    ''' <summary>
    ''' Key source for both directions; changing it leaves previously stored strings undecryptable.
    ''' </summary>
    Const _cPwd As String = "SrmailCd"
    ''' <summary>
    ''' Speichert das verschlüsselte nächste Prüfdatum
    ''' </summary>
    Private _EncryptedDate As String

    ''' <summary>
    ''' Das nächste Prüfdatum. Bei jeder Prüfung wird auch ein neues Prüfdatum aktualisiert
    ''' </summary>
    Public Property CheckDate As Date
        Get
            Return _CheckDate
        End Get
        Set(value As Date)
            _CheckDate = value
        End Set
    End Property

    ''' <summary>
    ''' Im Registry gespeichertes Lizenzprüfdatum
    ''' </summary>
    Public Property EncryptedDate As String
        Get
            Return _EncryptedDate
        End Get
        Set(value As String)
            _EncryptedDate = value
        End Set
    End Property


    ''' <summary>
    ''' Erzeugt das prüfdatum, das im Registry gespeichert wird
    ''' </summary>
    Public Function GenerateNextCheckDate() As String
        Dim bytesToBeEncrypted As Byte() = new byte() {}
        ' ToShortDateString follows the current culture, so the stored text and any later parsing
        ' of it depend on the culture in effect.
        bytesToBeEncrypted = System.Text.Encoding.UTF8.GetBytes(_CheckDate.ToShortDateString())
        Dim passwordBytes As Byte() = new byte() {}
        passwordBytes = System.Text.Encoding.UTF8.GetBytes(_cPwd)
        Dim saltBytes As Byte() = {0, 0, 0, 0, 0, 0, 0, 0}
        ' Hashing yields a fixed 32-byte input for key derivation, whatever the password length.
        passwordBytes = SHA256.Create().ComputeHash(passwordBytes)
        Dim bytesEncrypted As Byte() = AES_Encrypt(bytesToBeEncrypted, passwordBytes, saltBytes)
        Dim result As String = Convert.ToBase64String(bytesEncrypted)
        Return result
    End Function

    Private Function AES_Encrypt(ByVal bytesToBeEncrypted() As Byte, ByVal passwordBytes() As Byte, ByVal saltBytes() As Byte) As Byte()
        Dim encryptedBytes As Byte() = Nothing

        Using ms = New MemoryStream()
            Using AES As New RijndaelManaged()

                AES.KeySize = 256
                AES.BlockSize = 128

                Dim key = New Rfc2898DeriveBytes(passwordBytes, saltBytes, 1000)
                ' The key takes the first 256/8 = 32 derived bytes and the IV the next 128/8 = 16,
                ' so both methods must request them in this order.
                AES.Key = key.GetBytes(CInt(AES.KeySize / 8))
                AES.IV = key.GetBytes(CInt(AES.BlockSize / 8))

                AES.Mode = CipherMode.CBC

                Using cs = New CryptoStream(ms, AES.CreateEncryptor(), CryptoStreamMode.Write)
                    cs.Write(bytesToBeEncrypted, 0, bytesToBeEncrypted.Length)
                    ' Closing flushes the final padded block into ms; reading ms before this would
                    ' drop it.
                    cs.Close()
                End Using
                encryptedBytes = ms.ToArray()
            End Using
        End Using

        Return encryptedBytes
    End Function

    ''' <summary>
    ''' Ermittelt das nächste Prüfdatum
    ''' </summary>
    Public Function DecryptNextCheckDate() As String
        Dim bytesToBeDecrypted As Byte() = New Byte() {}
        ' Malformed Base64 throws FormatException here, before any decryption.
        bytesToBeDecrypted = Convert.FromBase64String(_EncryptedDate)
        Dim passwordBytes As Byte() = New Byte() {}
        passwordBytes = Encoding.UTF8.GetBytes(_cPwd)
        Dim saltBytes As Byte() = {0, 0, 0, 0, 0, 0, 0, 0}
        passwordBytes = SHA256.Create().ComputeHash(passwordBytes)
        Dim bytesDecrypted As Byte() = AES_Decrypt(bytesToBeDecrypted, passwordBytes, saltBytes)
        Return Encoding.UTF8.GetString(bytesDecrypted)
    End Function

    Private Function AES_Decrypt(ByVal bytesToBeDecrypted() As Byte, ByVal passwordBytes() As Byte, ByVal saltBytes() As Byte) As Byte()
        Dim decryptedBytes As Byte() = Nothing

        Using ms = New MemoryStream()
            Using AES As New RijndaelManaged()

                AES.KeySize = 256
                AES.BlockSize = 128

                Dim key = New Rfc2898DeriveBytes(passwordBytes, saltBytes, 1000)
                AES.Key = key.GetBytes(CInt(AES.KeySize / 8))
                AES.IV = key.GetBytes(CInt(AES.BlockSize / 8))

                AES.Mode = CipherMode.CBC

                ' A wrong key or altered data typically surfaces as a CryptographicException about
                ' padding when the stream is closed.
                Using cs = New CryptoStream(ms, AES.CreateDecryptor(), CryptoStreamMode.Write)
                    cs.Write(bytesToBeDecrypted, 0, bytesToBeDecrypted.Length)
                    cs.Close()
                End Using
                decryptedBytes = ms.ToArray()
            End Using
        End Using

        Return decryptedBytes
    End Function

End Class
