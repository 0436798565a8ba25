Public Class clsPassword
    Private Const _cMinCountCharacters As Integer = 7
    Private Const _cMillisecondsTimeout As Integer = 15

    Public Property PasswordLength As Integer
    Public Property CountPasswords As Integer

    ''' <summary>
    ''' Returns CountPasswords strings of PasswordLength characters each. A zero in either property
    ''' is first replaced, giving 1 password or 7 characters, and that replacement is written back
    ''' to the property, so it persists for later calls. A negative count makes the loop run zero
    ''' times and returns an empty list.
    ''' </summary>
    Public Function GeneratePasswords() As List(Of String)
        Dim PwList As List(Of String)
        PwList = Nothing
        If CountPasswords = 0 Then CountPasswords = 1
        If PasswordLength = 0 Then PasswordLength = _cMinCountCharacters
        PwList = New List(Of String)

        For i = 1 To CountPasswords
            Dim NewPassword As String = CreateRandomPassword(PasswordLength)
            PwList.Add(NewPassword)
            ' Waits 15 ms after each password, so a request for 10 passwords adds about 150 ms.
            System.Threading.Thread.Sleep(_cMillisecondsTimeout)
        Next i
        Return PwList
    End Function

    Private Function CreateRandomPassword(Length As Integer) As String
        ' Create a string of characters, numbers, and symbols that can be used in a password
        Dim ValidCharacters As String = "ABCDEFGHJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789#%_-"

        ' Select one random character at a time from the string
        ' and create an array of chars
        Using random As New System.Security.Cryptography.RNGCryptoServiceProvider
            ' The 65-character set leaves out capital I. Each position is drawn independently, so
            ' characters can repeat.
            Dim chars(Length - 1) As Char
            For i As Integer = 0 To Length - 1
                chars(i) = ValidCharacters(GetRandomIndex(random, ValidCharacters.Length))
            Next
            Return New String(chars)
        End Using
    End Function

    ''' <summary>
    ''' Uses rejection sampling so that every index is equally likely: any 32-bit value at or above
    ''' Limit is drawn again. With MaxValue 65, UInteger.MaxValue Mod 65 is 60, so Limit is
    ''' 4294967235, which is 65 × 66076419. The accepted values 0 to 4294967234 then give every
    ''' remainder the same count. MaxValue must be positive, because zero would make the Mod divide
    ''' by zero.
    ''' </summary>
    Private Shared Function GetRandomIndex(random As System.Security.Cryptography.RandomNumberGenerator, MaxValue As Integer) As Integer
        Dim Buffer(3) As Byte
        Dim Limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod CUInt(MaxValue))
        Dim Value As UInteger
        Do
            random.GetBytes(Buffer)
            Value = BitConverter.ToUInt32(Buffer, 0)
        Loop While Value >= Limit
        Return CInt(Value Mod CUInt(MaxValue))
    End Function

End Class
