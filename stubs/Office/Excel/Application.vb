' Stand-in for Excel's object model (in-memory workbook): the application and its workbooks.
' Workbooks.Open loads a .csv file into a new workbook, as Excel does when it opens one.
Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly _workbooks As Workbooks
        Friend ActiveBook As Workbook

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Version As String
            Get
                ' Always 16.0, whereas Excel reports the version that is actually running.
                Return "16.0"
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return ActiveBook
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveBook?.ActiveSheet
            End Get
        End Property

        ''' <summary>The selected range of the active sheet (Nothing without a workbook).</summary>
        Public ReadOnly Property Selection As Object
            Get
                Return ActiveBook?.ActiveSheet?.Selection
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveBook?.ActiveSheet?.ActiveCell
            End Get
        End Property

        Public ReadOnly Property FileDialog(fileDialogType As Microsoft.Office.Core.MsoFileDialogType) As Microsoft.Office.Core.FileDialog
            Get
                Return New Microsoft.Office.Core.FileDialog(fileDialogType)
            End Get
        End Property
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly _app As Application
        Private ReadOnly _list As New List(Of Workbook)

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>
        ''' An unknown name or an index out of range throws a .NET exception here, whereas Excel
        ''' raises a COM error.
        ''' </summary>
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then Return _list.First(Function(w) String.Compare(w.Name, CStr(Index), True) = 0)
                Return _list(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function

        ''' <summary>A new workbook ("Mappe1", ...) with one empty sheet "Tabelle1", made active.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' Template is ignored and the new book is always empty, whereas Excel bases the new
            ' book on the given template.
            Dim n = 1
            Do While _list.Exists(Function(w) w.Name = "Mappe" & n)
                n += 1
            Loop
            Return AddBook("Mappe" & n, "Tabelle1")
        End Function

        ''' <summary>
        ''' Opens a .csv file (separator ';' when the first line has one, else ','), quoted fields
        ''' allowed. The sheet is named after the file; number-like text becomes Double.
        ''' </summary>
        Public Function Open(Filename As String) As Workbook
            Dim bytes = IO.File.ReadAllBytes(Filename)
            Dim content As String
            Try
                ' Text without a byte-order mark that decodes as strict UTF-8 is read as UTF-8,
                ' whereas Excel reads such a CSV in the system's ANSI code page.
                content = New Text.UTF8Encoding(False, True).GetString(bytes)
            Catch ex As Text.DecoderFallbackException
                content = Text.Encoding.GetEncoding(1252).GetString(bytes)
            End Try
            content = content.TrimStart(ChrW(&HFEFF))
            Dim firstLine = content.Split({vbCr(0), vbLf(0)})(0)
            Dim sep = If(firstLine.Contains(";"), ";"c, ","c)
            Dim sheetName = IO.Path.GetFileNameWithoutExtension(Filename)
            If sheetName.Length > 31 Then sheetName = sheetName.Substring(0, 31)
            Dim wb = AddBook(IO.Path.GetFileName(Filename), sheetName)
            Dim ws = wb.Worksheets.Item(1)
            Dim row = 1, col = 1, i = 0, field As New Text.StringBuilder, quoted = False
            Do While i <= content.Length
                Dim ch = If(i < content.Length, content(i), vbLf(0))
                If quoted Then
                    If ch = """"c AndAlso i + 1 < content.Length AndAlso content(i + 1) = """"c Then
                        field.Append(ch) : i += 1
                    ElseIf ch = """"c Then
                        quoted = False
                    ElseIf i < content.Length Then
                        field.Append(ch)
                    End If
                ElseIf ch = """"c Then
                    quoted = True
                ElseIf ch = sep OrElse ch = vbLf(0) OrElse ch = vbCr(0) Then
                    If field.Length > 0 Then ws.SetValue(row, col, CsvValue(field.ToString(), sep))
                    field.Clear()
                    col += 1
                    If ch <> sep Then
                        If ch = vbCr(0) AndAlso i + 1 < content.Length AndAlso content(i + 1) = vbLf(0) Then i += 1
                        row += 1 : col = 1
                    End If
                Else
                    field.Append(ch)
                End If
                i += 1
            Loop
            Return wb
        End Function

        Private Shared Function CsvValue(s As String, sep As Char) As Object
            ' Only plain integers and decimals become numbers; dates, percentages, exponents and
            ' thousands separators stay text, unlike Excel, which converts them.
            Dim mark = If(sep = ";"c, ",", ".")
            If Text.RegularExpressions.Regex.IsMatch(s, "^-?\d{1,15}(" & Text.RegularExpressions.Regex.Escape(mark) & "\d+)?$") Then
                Return Double.Parse(s.Replace(mark, "."), Globalization.CultureInfo.InvariantCulture)
            End If
            Return s
        End Function

        Private Function AddBook(name As String, sheetName As String) As Workbook
            Dim wb As New Workbook(_app, name)
            wb.Worksheets.Insert(0, sheetName)
            _list.Add(wb)
            wb.Activate()
            Return wb
        End Function
    End Class

End Namespace
