Imports System.IO

Public Class clsFunctions
    ''' <summary>
    ''' Gets the version of installed excel
    ''' </summary>
    Public Shared Function GetExcelVersion() As Integer
        Dim intReturn As Integer
        Dim intDot As Integer = Globals.ThisAddIn.Application.Version.IndexOf(".")

        'Only numbers before the decimal
        If intDot >= 0 Then
            ' "16.0" gives 16. A version with no dot or a non-numeric prefix leaves the result at
            ' 0.
            Integer.TryParse(Globals.ThisAddIn.Application.Version.Substring(0, intDot), intReturn)
        End If

        Return intReturn

    End Function
    ''' <summary>
    ''' Check if the file exists
    ''' </summary>
    Public Shared Function FileExists(Filename As String) As Boolean
        Dim blnReturn As Boolean = True

        ' A path that cannot be checked counts as not existing.
        Try

            If File.Exists(Filename) = False Then blnReturn = False

        Catch ex As Exception
            blnReturn = False

        End Try

        Return blnReturn

    End Function
    ''' <summary>
    ''' Check if the directory exists
    ''' </summary>
    Public Shared Function CheckIfDirectoryExists(DirectoryPath As String) As Boolean
        Dim blnReturn As Boolean = True

        Try
            blnReturn = Directory.Exists(DirectoryPath)

        Catch ex As IOException
            blnReturn = False
            ' Callers receive a plain Exception that carries only the original message.
            Throw New Exception(ex.Message)

        Catch ex As Exception
            Throw New Exception(ex.Message)

        End Try

        Return blnReturn

    End Function
    ''' <summary>
    ''' Validates the to add string
    ''' </summary>
    Public Shared Function CheckExcludes(Value As String) As Boolean
        Dim blnReturn As Boolean = True
        Dim strValidators As String() = {"http:", "https:", "ftp:", "ftps:"}

        'Check if the value starts with any of the excluded prefixes
        For intCounter As Integer = 0 To strValidators.Count - 1
            ' The prefix match ignores case, so "HTTPS:" is rejected too. A value of Nothing
            ' throws.
            If Value.StartsWith(strValidators(intCounter), StringComparison.CurrentCultureIgnoreCase) Then
                blnReturn = False
                Exit For
            End If
        Next

        Return blnReturn

    End Function
    ''' <summary>
    ''' Checks if the expression contains any character that is not a letter
    ''' </summary>
    Public Shared Function ContainsExpressionAnyNumber(Expression As String) As Boolean
        ' Only ASCII letters count as letters, so digits, spaces and umlauts like "ä" all make
        ' this return True. An empty string returns False.
        Dim objExpression As New System.Text.RegularExpressions.Regex("[^a-zA-Z]")

        Return objExpression.IsMatch(Expression)

    End Function
    ''' <summary>
    ''' Check if it is a valid email
    ''' </summary>
    Public Shared Function IsValidEMailAddress(emailAddress As String) As Boolean
        ' Each domain label is 1 to 63 characters and cannot start or end with a hyphen. No dot is
        ' required after the @, so "a@b" passes.
        Return System.Text.RegularExpressions.Regex.IsMatch(emailAddress,
        "^[a-zA-Z0-9.!#$%&'*+/=?^_`{|}~-]+@[a-zA-Z0-9](?:[a-zA-Z0-9-]{0,61}[a-zA-Z0-9])?(?:\.[a-zA-Z0-9](?:[a-zA-Z0-9-]{0,61}[a-zA-Z0-9])?)*$")
    End Function

End Class
