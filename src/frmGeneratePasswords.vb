Imports System.Text

Public Class frmGeneratePasswords
    Private _sbMessage As StringBuilder
    Private Const _cApplication = "Serienmail"
    ''' <summary>
    ''' Row 2 is the first data row below the header, so a column letter plus this gives the first
    ''' cell to fill, e.g. "C" &amp; "2" gives "C2".
    ''' </summary>
    Private Const _cRow2 = "2"
    ''' <summary>
    ''' This is read by SetDefaults during Load, so the caller must set IsDemoversion before the
    ''' form is shown, or the title keeps its plain text.
    ''' </summary>
    Private _IsDemoVersion As Boolean

    Public Property IsDemoversion As Boolean
        Get
            Return _IsDemoVersion
        End Get
        Set(value As Boolean)
            _IsDemoVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Load runs SetDefaults first, then CheckForColumns. An exception from either is shown in a
    ''' message box, and the dialog still opens.
    ''' </summary>
    Private Sub frmGeneratePasswords_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            SetDefaults()
            CheckForColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' AndAlso means GeneratePasswords runs only after the column check passes. If either step
        ' fails, the dialog stays open so the message or the note in tboNotes can be read.
        If CheckBeforeGenerating() AndAlso GeneratePasswords() Then
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub SetDefaults()
        Dim Demoversion = My.Resources.frmProtectFilesStrings.Demoversion

        If IsDemoversion Then
            Me.Text = Text & Demoversion
        End If
    End Sub

    ''' <summary>
    ''' A blank A1 counts as a missing header: a note is shown and the column box stays as it was.
    ''' Otherwise every header cell is compared with the Password resource text, ignoring case. The
    ''' loop keeps going after a match, so the last matching column wins.
    ''' </summary>
    Private Sub CheckForColumns()
        Dim Excel As clsExcel
        Dim ValuesRow1 As Object
        Dim Message As String = Nothing
        Dim ColumnNumber As Integer
        Dim EmptyCellMessage As String = My.Resources.frmGeneratePasswordsStrings.MessageEmptyCell
        Dim Password As String = My.Resources.frmGeneratePasswordsStrings.Password

        Excel = New clsExcel

        Try
            With Excel
                .DefineActiveWorkbook()
                .DefineActiveWorksheet()
                ValuesRow1 = .GetValueOfSingleCell(1, 1)

                If ValuesRow1 IsNot Nothing Then
                    ValuesRow1 = .GetValuesOfSingleRow(1)
                    ' A one-row range comes back as a 2-D array indexed (1, column). Its Length
                    ' then equals the column count, so the loop visits every header cell.
                    If IsArray(ValuesRow1) Then
                        For ColumnIndex As Integer = 1 To ValuesRow1.Length
                            If ValuesRow1(1, ColumnIndex) IsNot Nothing Then
                                If String.Compare(ValuesRow1(1, ColumnIndex).ToString, Password, True) = 0 Then
                                    ColumnNumber = ColumnIndex
                                End If
                            End If
                        Next

                        If ColumnNumber > 0 Then
                            tboPasswordColumn.Text = .GetColumnLetterFromColumnNumber(ColumnNumber)
                        End If
                    Else
                        ' The value is not an array when the header row holds a single value. In
                        ' that case only column A can match.
                        If String.Compare(ValuesRow1.ToString, Password, True) = 0 Then
                            ColumnNumber = 1
                        End If
                    End If

                    If ColumnNumber > 0 Then
                        tboPasswordColumn.Text = .GetColumnLetterFromColumnNumber(ColumnNumber)
                    End If
                Else
                    Message = String.Format(EmptyCellMessage, "A1")
                End If
            End With

            ' Message stays Nothing when a header was found, so a note from an earlier load is
            ' cleared.
            tboNotes.Text = Message
        Catch ex As Exception
            tboNotes.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' The column entry is accepted only if it is not empty and contains no digit. Otherwise an
    ''' information box explains which rule failed and False is returned.
    ''' </summary>
    Private Function CheckBeforeGenerating() As Boolean
        Dim Check As Boolean
        Dim Message As String = Nothing
        Dim PasswordColumnMessageLetters As String = My.Resources.frmGeneratePasswordsStrings.MessagePasswordColumnLetters
        Dim PasswordColumnMessage As String = My.Resources.frmGeneratePasswordsStrings.MessagePasswordColumn

        If tboPasswordColumn.TextLength > 0 Then
            If Not clsFunctions.ContainsExpressionAnyNumber(tboPasswordColumn.Text.ToUpper) Then
                Check = True
            Else
                Message = PasswordColumnMessageLetters
            End If
        Else
            Message = PasswordColumnMessage
        End If

        If Not String.IsNullOrEmpty(Message) Then
            Check = False
            MessageBox.Show(Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return Check
    End Function

    Private Function GeneratePasswords() As Boolean
        Dim Check As Boolean = True
        Dim PasswordColumnLetter As String
        Dim Message As String = Nothing
        Dim CountRows As Integer
        Dim Passwords As List(Of String)
        Dim PasswordValues As Object
        Dim CountCharacters As Integer

        _sbMessage = New StringBuilder()
        tboNotes.Text = Nothing
        PasswordColumnLetter = tboPasswordColumn.Text
        ' The NumericUpDown limits the length to 7 through 15, so the Decimal-to-Integer
        ' conversion cannot overflow.
        CountCharacters = nudNumberOfCharacters.Value

        Try
            Dim Excel As clsExcel

            Excel = New clsExcel()
            Excel.DefineActiveWorkbook()
            Excel.DefineActiveWorksheet()
            ' One row is subtracted for the header. A current region ending at row 11 gives 10
            ' passwords, written from C2 down to C11 when the column is C.
            CountRows = Excel.GetLastRowNumberOfCurrentRegion() - 1
            Dim StartCell As String = PasswordColumnLetter & _cRow2
            Passwords = GetPasswords(CountRows, CountCharacters)
            PasswordValues = Me.GetValuesFromPasswords(Passwords)
            Excel.WriteValuesInOneColumn(PasswordValues, CountRows, StartCell)

        Catch ex As Exception
            Check = False
            ' Any Excel or generation error is shown in the notes box and makes the method return
            ' False, so the dialog does not close.
            tboNotes.Text = ex.Message
        End Try

        Return Check
    End Function

    Private Function GetPasswords(CountPasswords As Integer, CountCharacters As Integer) As List(Of String)
        Dim Pass = New clsPassword With {
                .CountPasswords = CountPasswords,
                .PasswordLength = CountCharacters
            }

        Return Pass.GeneratePasswords()
    End Function

    ''' <summary>
    ''' The passwords are put into an N-by-1 zero-based 2-D array so the whole column block can be
    ''' written in one call. For example, three passwords fill (0,0), (1,0) and (2,0).
    ''' </summary>
    Private Function GetValuesFromPasswords(Passwords As List(Of String)) As Object
        Dim PasswordValues As Object = Nothing

        PasswordValues = New Object(Passwords.Count - 1, 0) {}

        For PasswordIndex = 0 To Passwords.Count - 1
            PasswordValues(PasswordIndex, 0) = Passwords(PasswordIndex)
        Next

        Return PasswordValues
    End Function

End Class
