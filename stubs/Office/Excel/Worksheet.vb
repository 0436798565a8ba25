' Stand-in for Excel's object model (in-memory workbook): a worksheet keeps only the cells that
' hold a value, a formula or a format, keyed by row and column.
Namespace Microsoft.Office.Interop.Excel

    Public Class Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxCols As Integer = 16384
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Store As New Dictionary(Of Long, Cell)
        Friend ReadOnly Widths As New Dictionary(Of Integer, Double)
        Private _name As String
        Private _selection As Range
        Private _activeCell As Range

        Friend Sub New(book As Workbook, name As String)
            Me.Book = book
            _name = name
            _selection = New Range(Me, 1, 1, 1, 1)
            _activeCell = _selection
        End Sub

        ''' <summary>Excel's rules: at most 31 characters, none of : \ / ? * [ ], unique in the workbook.</summary>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                ' Only an empty name, more than 31 characters, the seven listed characters and a
                ' duplicate name are refused here, unlike Excel, which also refuses a name that
                ' begins or ends with an apostrophe.
                If String.IsNullOrEmpty(value) OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 OrElse
                   Book.Worksheets.List.Exists(Function(s) s IsNot Me AndAlso String.Compare(s.Name, value, True) = 0) Then
                    Throw XlAddress.ComError()
                End If
                _name = value
            End Set
        End Property

        Public Sub Activate()
            Book.ActiveWs = Me
            Book.Activate()
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxCols)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return Cells.Rows
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Cells.Columns
            End Get
        End Property

        ''' <summary>Range("A1"), Range("A1:C3"), Range(cell1, cell2) with ranges or addresses.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a = ToRange(Cell1), b = If(Cell2 Is Nothing, a, ToRange(Cell2))
                Return New Range(Me, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
            End Get
        End Property

        ''' <summary>The rectangle from the first to the last used cell (values or formats); A1 on an empty sheet.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Dim used = Store.Values.Where(Function(c) Not c.IsDefault).ToList()
                If used.Count = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, used.Min(Function(c) c.Row), used.Min(Function(c) c.Col), used.Max(Function(c) c.Row), used.Max(Function(c) c.Col))
            End Get
        End Property

        Friend Property Selection As Range
            Get
                Return _selection
            End Get
            Set(value As Range)
                _selection = value
            End Set
        End Property

        Friend Property ActiveCell As Range
            Get
                Return _activeCell
            End Get
            Set(value As Range)
                _activeCell = value
            End Set
        End Property

        Private Function ToRange(x As Object) As Range
            If TypeOf x Is Range Then Return CType(x, Range)
            Dim r1, c1, r2, c2 As Integer
            XlAddress.Parse(CStr(x), r1, c1, r2, c2)
            Return New Range(Me, r1, c1, r2, c2)
        End Function

        Friend Shared Function Key(row As Integer, col As Integer) As Long
            Return CLng(row) * 65536 + col
        End Function

        Friend Function GetCell(row As Integer, col As Integer, create As Boolean) As Cell
            Dim cell As Cell = Nothing
            If Not Store.TryGetValue(Key(row, col), cell) AndAlso create Then
                cell = New Cell With {.Row = row, .Col = col}
                Store(Key(row, col)) = cell
            End If
            Return cell
        End Function

        ''' <summary>True when the cell holds a value or formula; False outside the sheet.</summary>
        Friend Function Filled(row As Integer, col As Integer) As Boolean
            If row < 1 OrElse col < 1 OrElse row > MaxRows OrElse col > MaxCols Then Return False
            Dim c = GetCell(row, col, False)
            Return c IsNot Nothing AndAlso c.Value IsNot Nothing
        End Function

        ''' <summary>Stores a value as given; "" or Nothing empties the cell, text starting with "=" is a formula.</summary>
        Friend Sub SetValue(row As Integer, col As Integer, value As Object)
            If TypeOf value Is String AndAlso CStr(value) = "" Then value = Nothing
            Dim c = GetCell(row, col, value IsNot Nothing)
            If c Is Nothing Then Return
            ' The value is stored exactly as given, unlike Excel, where text such as "12" assigned
            ' to Value becomes the number 12, as if it were typed.
            c.Value = value
            c.HasFormula = TypeOf value Is String AndAlso CStr(value).Length > 1 AndAlso CStr(value).StartsWith("=")
        End Sub
    End Class

    ''' <summary>One stored cell: value (formula text for a formula cell) and its format.</summary>
    Friend Class Cell
        Public Row, Col As Integer
        Public Value As Object
        Public HasFormula As Boolean
        Public Pattern As Integer = XlAddress.xlNone
        Public FillColor As Integer = &HFFFFFF
        Public FillIndex As Integer = XlAddress.xlNone
        Public TintAndShade, PatternTintAndShade As Double
        Public Bold As Boolean
        Public FontColor As Integer
        Public FontIndex As Integer = XlAddress.xlAutomatic
        Public Shared ReadOnly Blank As New Cell

        Public Function IsDefault() As Boolean
            Return Value Is Nothing AndAlso Pattern = XlAddress.xlNone AndAlso TintAndShade = 0 AndAlso PatternTintAndShade = 0 AndAlso
                Not Bold AndAlso FontIndex = XlAddress.xlAutomatic
        End Function

        Public Function Clone() As Cell
            Return CType(MemberwiseClone(), Cell)
        End Function

        ''' <summary>Excel's Formula text: the formula, or the constant as text ("" when empty).</summary>
        Public ReadOnly Property Formula As String
            Get
                If Value Is Nothing Then Return ""
                If TypeOf Value Is Double OrElse TypeOf Value Is Integer OrElse TypeOf Value Is Decimal Then Return CDbl(Value).ToString(Globalization.CultureInfo.InvariantCulture)
                If TypeOf Value Is Boolean Then Return If(CBool(Value), "TRUE", "FALSE")
                Return Value.ToString()
            End Get
        End Property
    End Class

    ''' <summary>A1 addresses, the colour palette and relative-reference shifting.</summary>
    Friend Module XlAddress
        Friend Const xlNone As Integer = -4142
        Friend Const xlAutomatic As Integer = -4105

        ' Excel's default 56-colour palette (ColorIndex 1..56) as RGB hex.
        Private ReadOnly PaletteRgb As String() = (
            "000000 FFFFFF FF0000 00FF00 0000FF FFFF00 FF00FF 00FFFF 800000 008000 000080 808000 800080 008080 " &
            "C0C0C0 808080 9999FF 993366 FFFFCC CCFFFF 660066 FF8080 0066CC CCCCFF 000080 FF00FF FFFF00 00FFFF " &
            "800080 800000 008080 0000FF 00CCFF CCFFFF CCFFCC FFFF99 99CCFF FF99CC CC99FF FFCC99 3366FF 33CCCC " &
            "99CC00 FFCC00 FF9900 FF6600 666699 969696 003366 339966 003300 333300 993300 993366 333399 333333").Split(" "c)

        ''' <summary>The palette colour as Excel's Color value (red in the low byte).</summary>
        Friend Function PaletteColor(index As Integer) As Integer
            Dim rgb = Convert.ToInt32(PaletteRgb(index - 1), 16)
            Return (rgb >> 16) Or (rgb And &HFF00) Or ((rgb And &HFF) << 16)
        End Function

        ''' <summary>The palette index nearest to a Color value, as Excel reports ColorIndex.</summary>
        Friend Function NearestIndex(color As Integer) As Integer
            Dim best = 1, bestDist = Long.MaxValue
            For i = 1 To PaletteRgb.Length
                Dim p = PaletteColor(i), d = 0L
                For shift = 0 To 16 Step 8
                    Dim diff = ((p >> shift) And &HFF) - ((color >> shift) And &HFF)
                    d += diff * diff
                Next
                If d < bestDist Then best = i : bestDist = d
            Next
            Return best
        End Function

        Friend Function ComError() As Exception
            Return New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
        End Function

        Friend Function ColumnLetter(col As Integer) As String
            Dim s = ""
            Do While col > 0
                s = ChrW(65 + (col - 1) Mod 26) & s
                col = (col - 1) \ 26
            Loop
            Return s
        End Function

        Friend Function ColumnNumber(letters As String) As Integer
            Dim n = 0
            For Each ch In letters.ToUpperInvariant()
                n = n * 26 + AscW(ch) - 64
            Next
            Return n
        End Function

        ''' <summary>Parses "A1", "$A$1:$C$3", "A:C" or "1:3" into 1-based bounds; throws like Excel otherwise.</summary>
        Friend Sub Parse(address As String, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer)
            ' Only one rectangle of plain A1 references is accepted, so a sheet-qualified address,
            ' a defined name or a union such as "A1,C3" throws here, unlike Excel's Range, which
            ' accepts all three.
            Dim m = Text.RegularExpressions.Regex.Match(address.Trim(), "^\$?([A-Za-z]{0,3})\$?(\d*)(?::\$?([A-Za-z]{0,3})\$?(\d*))?$")
            If Not m.Success Then Throw ComError()
            Dim g = Function(i As Integer) m.Groups(i).Value
            Dim second = m.Groups(3).Success
            Dim a = g(1), b = g(2), c = If(second, g(3), a), d = If(second, g(4), b)
            If (a = "") <> (c = "") OrElse (b = "") <> (d = "") OrElse (a = "" AndAlso b = "") OrElse (Not second AndAlso (a = "" OrElse b = "")) Then Throw ComError()
            Dim ca = If(a = "", 1, ColumnNumber(a)), cc = If(c = "", Worksheet.MaxCols, ColumnNumber(c))
            Dim rb = If(b = "", 1, CInt(b)), rd = If(d = "", Worksheet.MaxRows, CInt(d))
            r1 = Math.Min(rb, rd) : r2 = Math.Max(rb, rd) : c1 = Math.Min(ca, cc) : c2 = Math.Max(ca, cc)
            If r1 < 1 OrElse c1 < 1 OrElse r2 > Worksheet.MaxRows OrElse c2 > Worksheet.MaxCols Then Throw ComError()
        End Sub

        ' A quoted text or sheet name (left alone) or an A1 reference (shifted unless absolute).
        Private ReadOnly RefPattern As New Text.RegularExpressions.Regex(
            """(?:[^""]|"""")*""|'(?:[^']|'')*'|(?<![A-Za-z0-9_.])(\$?)([A-Za-z]{1,3})(\$?)(\d+)(?![A-Za-z0-9_(!])")

        ''' <summary>Moves the relative A1 references of a formula by rows and columns, as filling does.</summary>
        Friend Function ShiftFormula(formula As String, rows As Integer, cols As Integer) As String
            Return RefPattern.Replace(formula,
                Function(m)
                    If Not m.Groups(2).Success Then Return m.Value
                    Dim col = ColumnNumber(m.Groups(2).Value), row = CInt(m.Groups(4).Value)
                    If m.Groups(1).Value = "" Then col += cols
                    If m.Groups(3).Value = "" Then row += rows
                    If col < 1 OrElse row < 1 OrElse col > Worksheet.MaxCols OrElse row > Worksheet.MaxRows Then Return "#REF!"
                    Return m.Groups(1).Value & ColumnLetter(col) & m.Groups(3).Value & row
                End Function)
        End Function
    End Module

End Namespace
