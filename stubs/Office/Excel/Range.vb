' Stand-in for Excel's object model (in-memory workbook): a rectangular range of one worksheet
' with its fill (Interior) and font formats.
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    Public Class Range
        Implements IEnumerable
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer
        ' What Count, Item and For Each walk: 0 cells (row by row), 1 rows, 2 columns.
        Private ReadOnly _mode As Integer

        Friend Sub New(sheet As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional mode As Integer = 0)
            If r1 < 1 OrElse c1 < 1 OrElse r2 > Worksheet.MaxRows OrElse c2 > Worksheet.MaxCols OrElse r1 > r2 OrElse c1 > c2 Then Throw XlAddress.ComError()
            Me.Sheet = sheet : Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2 : _mode = mode
        End Sub

        Private ReadOnly Property NRows As Integer
            Get
                Return R2 - R1 + 1
            End Get
        End Property

        Private ReadOnly Property NCols As Integer
            Get
                Return C2 - C1 + 1
            End Get
        End Property

        Private Function At(r As Integer, c As Integer) As Range
            Return New Range(Sheet, r, c, r, c)
        End Function

        Private Function CellAt(r As Integer, c As Integer) As Cell
            Return If(Sheet.GetCell(r, c, False), Cell.Blank)
        End Function

        ''' <summary>Runs an action on every cell of the range, creating the cells.</summary>
        Friend Sub Apply(action As Action(Of Cell))
            For r = R1 To R2
                For c = C1 To C2
                    action(Sheet.GetCell(r, c, True))
                Next
            Next
        End Sub

        Friend Function First() As Cell
            Return CellAt(R1, C1)
        End Function

        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return If(_mode = 1, NRows, If(_mode = 2, NCols, CInt(CLng(NRows) * NCols)))
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, 1)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet, R1, C1, R2, C2, 2)
            End Get
        End Property

        ''' <summary>
        ''' Cells(row, column) relative to the range (column may be a letter), Cells(n) counting row
        ''' by row; on Rows / Columns the n-th row or column.
        ''' </summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim i = CInt(RowIndex)
                If _mode = 1 Then Return New Range(Sheet, R1 + i - 1, C1, R1 + i - 1, C2)
                If _mode = 2 Then Return New Range(Sheet, R1, C1 + i - 1, R2, C1 + i - 1)
                If ColumnIndex Is Nothing Then Return At(R1 + (i - 1) \ NCols, C1 + (i - 1) Mod NCols)
                Dim c = If(TypeOf ColumnIndex Is String, XlAddress.ColumnNumber(CStr(ColumnIndex)), CInt(ColumnIndex))
                Return At(R1 + i - 1, C1 + c - 1)
            End Get
        End Property

        Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            For i = 1 To Count
                Yield Item(i)
            Next
        End Function

        ''' <summary>
        ''' Get: the value of one cell (Nothing when empty, the formula text for a formula cell), or a
        ''' 1-based Object(,) for several cells. Set: a scalar fills every cell; a 1-D array is one
        ''' row, a 2-D array is laid on the range (a single row/column repeats, missing parts #N/A).
        ''' </summary>
        Public Property Value As Object
            Get
                ' Nothing is calculated here, so a formula cell gives its formula text, whereas
                ' Excel gives the computed result.
                Return Grid(Function(x) x.Value)
            End Get
            Set(value As Object)
                Dim a = TryCast(value, Array)
                For r = R1 To R2
                    For c = C1 To C2
                        Sheet.SetValue(r, c, If(a Is Nothing, value, Element(a, r - R1, c - C1)))
                    Next
                Next
            End Set
        End Property

        ''' <summary>The formula text ("=..."), or the constant as text; set shifts relative references per cell.</summary>
        Public Property Formula As Object
            Get
                Return Grid(Function(x) x.Formula)
            End Get
            Set(value As Object)
                If TypeOf value Is Array Then Me.Value = value : Return
                Dim f = CStr(value)
                For r = R1 To R2
                    For c = C1 To C2
                        Sheet.SetValue(r, c, If(f.StartsWith("="), XlAddress.ShiftFormula(f, r - R1, c - C1), f))
                    Next
                Next
            End Set
        End Property

        Private Function Grid(f As Func(Of Cell, Object)) As Object
            If R1 = R2 AndAlso C1 = C2 Then Return f(First())
            Dim a = CType(Array.CreateInstance(GetType(Object), {NRows, NCols}, {1, 1}), Object(,))
            For r = 1 To NRows
                For c = 1 To NCols
                    a(r, c) = f(CellAt(R1 + r - 1, C1 + c - 1))
                Next
            Next
            Return a
        End Function

        Private Shared Function Element(a As Array, i As Integer, j As Integer) As Object
            Dim n0 = If(a.Rank = 1, 1, a.GetLength(0)), n1 = a.GetLength(a.Rank - 1)
            If n0 = 1 Then i = 0
            If n1 = 1 Then j = 0
            ' Cells beyond the array get the text "#N/A", whereas Excel puts its #N/A error value
            ' there.
            If i >= n0 OrElse j >= n1 Then Return "#N/A"
            If a.Rank = 1 Then Return a.GetValue(a.GetLowerBound(0) + j)
            Return a.GetValue(a.GetLowerBound(0) + i, a.GetLowerBound(1) + j)
        End Function

        Public Function Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Return New Range(Sheet, R1, C1, R1 + If(RowSize Is Nothing, NRows, CInt(RowSize)) - 1, C1 + If(ColumnSize Is Nothing, NCols, CInt(ColumnSize)) - 1)
        End Function

        ''' <summary>The block around the first cell bounded by empty rows and columns (diagonals count).</summary>
        Public ReadOnly Property CurrentRegion As Range
            Get
                Dim top = R1, left = C1, bottom = R1, right = C1, grown As Boolean
                Do
                    grown = False
                    For Each x In Sheet.Store.Values
                        If x.Value Is Nothing OrElse x.Row < top - 1 OrElse x.Row > bottom + 1 OrElse x.Col < left - 1 OrElse x.Col > right + 1 Then Continue For
                        If x.Row >= top AndAlso x.Row <= bottom AndAlso x.Col >= left AndAlso x.Col <= right Then Continue For
                        top = Math.Min(top, x.Row) : bottom = Math.Max(bottom, x.Row)
                        left = Math.Min(left, x.Col) : right = Math.Max(right, x.Col)
                        grown = True
                    Next
                Loop While grown
                Return New Range(Sheet, top, left, bottom, right)
            End Get
        End Property

        ''' <summary>
        ''' Like Ctrl+arrow from the first cell: to the end of a filled block, otherwise to the next
        ''' filled cell, otherwise to the edge of the sheet.
        ''' </summary>
        Public ReadOnly Property [End](Direction As XlDirection) As Range
            Get
                Dim dr = If(Direction = XlDirection.xlUp, -1, If(Direction = XlDirection.xlDown, 1, 0))
                Dim dc = If(Direction = XlDirection.xlToLeft, -1, If(Direction = XlDirection.xlToRight, 1, 0))
                Dim r = R1, c = C1
                If Sheet.Filled(r, c) AndAlso Sheet.Filled(r + dr, c + dc) Then
                    Do While Sheet.Filled(r + dr, c + dc)
                        r += dr : c += dc
                    Loop
                    Return At(r, c)
                End If
                Dim vertical = dr <> 0, dirn = dr + dc, pos = If(vertical, r, c)
                Dim target = If(dirn < 0, 1, If(vertical, Worksheet.MaxRows, Worksheet.MaxCols))
                For Each x In Sheet.Store.Values
                    Dim p = If(vertical, x.Row, x.Col)
                    If x.Value IsNot Nothing AndAlso If(vertical, x.Col = c, x.Row = r) AndAlso (p - pos) * dirn > 0 AndAlso (p - target) * dirn < 0 Then target = p
                Next
                Return If(vertical, At(target, c), At(r, target))
            End Get
        End Property

        ''' <summary>"$A$1", "$A$1:$C$3", "$A:$C" or "$1:$3"; without $ where RowAbsolute / ColumnAbsolute are False.</summary>
        Public ReadOnly Property Address(Optional RowAbsolute As Object = True, Optional ColumnAbsolute As Object = True,
                                         Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1,
                                         Optional External As Object = False, Optional RelativeTo As Object = Nothing) As String
            Get
                ' ReferenceStyle, External and RelativeTo are ignored, so the result is always A1
                ' style with no book or sheet name, whereas Excel gives R1C1 text or the external
                ' reference when asked.
                Dim rd = If(CBool(RowAbsolute), "$", ""), cd = If(CBool(ColumnAbsolute), "$", "")
                If C1 = 1 AndAlso C2 = Worksheet.MaxCols Then Return rd & R1 & ":" & rd & R2
                If R1 = 1 AndAlso R2 = Worksheet.MaxRows Then Return cd & XlAddress.ColumnLetter(C1) & ":" & cd & XlAddress.ColumnLetter(C2)
                Dim s = cd & XlAddress.ColumnLetter(C1) & rd & R1
                If R2 <> R1 OrElse C2 <> C1 Then s &= ":" & cd & XlAddress.ColumnLetter(C2) & rd & R2
                Return s
            End Get
        End Property

        ''' <summary>
        ''' Excel's Find: starts after After (default the first cell), goes by rows or columns, wraps
        ''' round and checks After last; * ? ~ wildcards; LookAt xlPart unless xlWhole; case ignored
        ''' unless MatchCase. Nothing when no cell matches.
        ''' </summary>
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing,
                             Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                             Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext, Optional MatchCase As Object = Nothing,
                             Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing) As Range
            ' LookIn, MatchByte and SearchFormat are ignored and every cell is matched on its
            ' formula text, so a formula cell is never found by its result, as it would be in
            ' Excel with xlValues.
            Dim w = New Cell With {.Value = What}.Formula, pattern As New Text.StringBuilder
            For i = 0 To w.Length - 1
                If w(i) = "~"c AndAlso i + 1 < w.Length AndAlso "*?~".Contains(w(i + 1)) Then
                    i += 1
                    pattern.Append(Regex.Escape(w(i)))
                Else
                    pattern.Append(If(w(i) = "*"c, ".*", If(w(i) = "?"c, ".", Regex.Escape(w(i)))))
                End If
            Next
            ' An omitted LookAt means xlPart on every call, whereas Excel reuses the LookAt,
            ' LookIn, SearchOrder and MatchByte settings of its previous Find when they are
            ' omitted.
            If LookAt IsNot Nothing AndAlso CInt(LookAt) = XlLookAt.xlWhole Then pattern.Insert(0, "^(?:").Append(")$")
            Dim re As New Regex(pattern.ToString(), If(MatchCase IsNot Nothing AndAlso CBool(MatchCase), RegexOptions.Singleline, RegexOptions.Singleline Or RegexOptions.IgnoreCase))
            Dim byCols = SearchOrder IsNot Nothing AndAlso CInt(SearchOrder) = XlSearchOrder.xlByColumns
            Dim nr = CLng(NRows), nc = CLng(NCols), total = nr * nc
            Dim order = Function(r As Integer, c As Integer) If(byCols, (c - C1) * nr + (r - R1), (r - R1) * nc + (c - C1))
            Dim start = If(TryCast(After, Range), Me)
            Dim afterPos = order(start.R1, start.C1)
            Dim sign = If(SearchDirection = XlSearchDirection.xlPrevious, -1, 1)
            Dim best As Cell = Nothing, bestDist = Long.MaxValue
            For Each x In Sheet.Store.Values
                If x.Value Is Nothing OrElse x.Row < R1 OrElse x.Row > R2 OrElse x.Col < C1 OrElse x.Col > C2 Then Continue For
                Dim d = ((order(x.Row, x.Col) - afterPos) * sign - 1 + total) Mod total
                If d < bestDist AndAlso re.IsMatch(x.Formula) Then best = x : bestDist = d
            Next
            Return If(best Is Nothing, Nothing, At(best.Row, best.Col))
        End Function

        ''' <summary>
        ''' Fills Destination (which must contain this range) with copies of its cells, formats
        ''' included; formulas have their relative references moved per row and column.
        ''' </summary>
        Public Function AutoFill(Destination As Range, Optional Type As XlAutoFillType = XlAutoFillType.xlFillDefault) As Object
            If Destination.Sheet IsNot Sheet OrElse Destination.R1 > R1 OrElse Destination.C1 > C1 OrElse Destination.R2 < R2 OrElse Destination.C2 < C2 Then Throw XlAddress.ComError()
            ' Type is ignored and cells are always copied, so xlFillDefault never continues
            ' numbers or dates as a series the way Excel can.
            For r = Destination.R1 To Destination.R2
                For c = Destination.C1 To Destination.C2
                    Dim sr = R1 + ((r - R1) Mod NRows + NRows) Mod NRows, sc = C1 + ((c - C1) Mod NCols + NCols) Mod NCols
                    If sr = r AndAlso sc = c Then Continue For
                    Dim src = Sheet.GetCell(sr, sc, False)
                    Sheet.Store.Remove(Worksheet.Key(r, c))
                    If src Is Nothing Then Continue For
                    Dim copy = src.Clone()
                    copy.Row = r : copy.Col = c
                    If copy.HasFormula Then copy.Value = XlAddress.ShiftFormula(CStr(src.Value), r - sr, c - sc)
                    Sheet.Store(Worksheet.Key(r, c)) = copy
                Next
            Next
            Return True
        End Function

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        ''' <summary>Width of the first column in characters (Excel's default 8.43).</summary>
        Public Property ColumnWidth As Double
            Get
                Dim w As Double
                ' Only the first column is read, whereas Excel gives Null when the columns of the
                ' range differ in width.
                Return If(Sheet.Widths.TryGetValue(C1, w), w, 8.43)
            End Get
            Set(value As Double)
                For c = C1 To C2
                    Sheet.Widths(c) = value
                Next
            End Set
        End Property

        ''' <summary>Sets each column's width to its longest text within the range's rows.</summary>
        Public Function AutoFit() As Object
            ' Any range is accepted here, whereas Excel allows AutoFit only on whole rows or
            ' columns (such as Range.Columns) and raises an error otherwise.
            For c = C1 To C2
                Dim col = c
                ' The width is the character count of the formula text plus one, not the rendered
                ' width of the displayed value in its font, as Excel measures it.
                Dim longest = Sheet.Store.Values.Where(Function(x) x.Col = col AndAlso x.Row >= R1 AndAlso x.Row <= R2).
                    Select(Function(x) x.Formula.Length).DefaultIfEmpty(0).Max()
                If longest = 0 Then Sheet.Widths.Remove(c) Else Sheet.Widths(c) = longest + 1
            Next
            Return True
        End Function

        ''' <summary>Makes the range the selection of its (then active) sheet, its first cell the active cell.</summary>
        Public Sub [Select]()
            ' The sheet is activated first, whereas Excel raises an error when Select is called on
            ' a range of a sheet that is not active.
            Sheet.Activate()
            Sheet.Selection = Cells
            Sheet.ActiveCell = At(R1, C1)
        End Sub
    End Class

    ''' <summary>Fill of a range: read from its first cell, written to every cell.</summary>
    Public Class Interior
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        ''' <summary>Excel's colour value (red + green * 256 + blue * 65536); setting it gives a solid fill.</summary>
        Public Property Color As Integer
            Get
                ' With cells of different fills, the first cell's colour comes back, where Excel
                ' gives Null.
                Return _range.First().FillColor
            End Get
            Set(value As Integer)
                _range.Apply(Sub(x) Fill(x, value, XlAddress.NearestIndex(value)))
            End Set
        End Property

        ''' <summary>Index into Excel's 56-colour palette (3 red, 6 yellow); xlNone (-4142) removes the fill.</summary>
        Public Property ColorIndex As Integer
            Get
                Return _range.First().FillIndex
            End Get
            Set(value As Integer)
                If value = XlAddress.xlNone OrElse value = XlAddress.xlAutomatic Then
                    Pattern = XlAddress.xlNone
                Else
                    _range.Apply(Sub(x) Fill(x, XlAddress.PaletteColor(value), value))
                End If
            End Set
        End Property

        ''' <summary>xlNone (-4142) when the cell has no fill, 1 (solid) otherwise.</summary>
        Public Property Pattern As Integer
            Get
                Return _range.First().Pattern
            End Get
            Set(value As Integer)
                _range.Apply(Sub(x)
                                 x.Pattern = value
                                 If value = XlAddress.xlNone Then x.FillColor = &HFFFFFF : x.FillIndex = XlAddress.xlNone
                             End Sub)
            End Set
        End Property

        Public Property TintAndShade As Double
            Get
                Return _range.First().TintAndShade
            End Get
            Set(value As Double)
                _range.Apply(Sub(x) x.TintAndShade = value)
            End Set
        End Property

        Public Property PatternTintAndShade As Double
            Get
                Return _range.First().PatternTintAndShade
            End Get
            Set(value As Double)
                _range.Apply(Sub(x) x.PatternTintAndShade = value)
            End Set
        End Property

        Private Shared Sub Fill(x As Cell, color As Integer, index As Integer)
            x.FillColor = color
            x.FillIndex = index
            If x.Pattern = XlAddress.xlNone Then x.Pattern = XlPattern.xlPatternSolid
        End Sub
    End Class

    ''' <summary>Font of a range: read from its first cell, written to every cell.</summary>
    Public Class Font
        Private ReadOnly _range As Range

        Friend Sub New(range As Range)
            _range = range
        End Sub

        Public Property Bold As Boolean
            Get
                ' With cells of mixed boldness, the first cell decides, where Excel gives Null.
                Return _range.First().Bold
            End Get
            Set(value As Boolean)
                _range.Apply(Sub(x) x.Bold = value)
            End Set
        End Property

        Public Property Color As Integer
            Get
                Return _range.First().FontColor
            End Get
            Set(value As Integer)
                _range.Apply(Sub(x)
                                 x.FontColor = value
                                 x.FontIndex = XlAddress.NearestIndex(value)
                             End Sub)
            End Set
        End Property

        ''' <summary>Palette index; xlAutomatic (-4105) is the automatic (black) text colour.</summary>
        Public Property ColorIndex As Integer
            Get
                Return _range.First().FontIndex
            End Get
            Set(value As Integer)
                Dim auto = value = XlAddress.xlAutomatic OrElse value = XlAddress.xlNone
                _range.Apply(Sub(x)
                                 x.FontIndex = If(auto, XlAddress.xlAutomatic, value)
                                 x.FontColor = If(auto, 0, XlAddress.PaletteColor(value))
                             End Sub)
            End Set
        End Property
    End Class

End Namespace
