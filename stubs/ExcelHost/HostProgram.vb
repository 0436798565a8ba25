' Stand-in for Excel as the program that loads the add-in: opens a CSV file as a workbook, creates
' the add-in, builds a button strip from the ribbon XML and calls the ribbon's callbacks. The
' active sheet is shown in a grid whose selection is Excel's selection. On closing, every sheet is
' written to standard output, tab-separated, with the formula text for formula cells.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core

Public Class HostProgram
    Inherits Form
    Implements IRibbonUI

    Private ReadOnly _app As New Excel.Application
    Private ReadOnly _ribbon As Object
    Private ReadOnly _tab As New Label With {.Dock = DockStyle.Top, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly _sheets As New TabControl With {.Dock = DockStyle.Bottom, .Height = 24}
    Private ReadOnly _grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True}
    Private _refreshing As Boolean

    Private Class PictureConverter
        Inherits AxHost
        Private Sub New()
            MyBase.New("")
        End Sub
        Public Shared Function ToImage(picture As Object) As Image
            Return GetPictureFromIPictureDisp(picture)
        End Function
    End Class

    Private Class RibbonControl
        Implements IRibbonControl
        Public Property Id As String Implements IRibbonControl.Id
        Public Property Tag As String Implements IRibbonControl.Tag
    End Class

    <STAThread>
    Public Shared Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim host As New HostProgram(args(0))
        Application.Run(host)
        host.WriteSheets(Console.Out)
    End Sub

    Public Sub New(csvFile As String)
        Text = "Excel - " & IO.Path.GetFileName(csvFile)
        Size = New Size(1100, 650)
        _app.Workbooks.Open(csvFile)
        Dim addIn As New Serienmail_Excel.ThisAddIn(_app)
        _ribbon = addIn.RequestRibbon()
        Controls.Add(_grid)
        Controls.Add(_sheets)
        Controls.Add(_buttons)
        Controls.Add(_tab)
        BuildRibbon(XDocument.Parse(_ribbon.GetCustomUI("Microsoft.Excel.Workbook")))
        AddHandler _grid.SelectionChanged, AddressOf GridSelectionChanged
        AddHandler _sheets.SelectedIndexChanged, AddressOf SheetSelected
        ShowWorkbook()
    End Sub

    Private Sub BuildRibbon(xml As XDocument)
        Dim ns As XNamespace = xml.Root.Name.Namespace
        Dim onLoad As String = xml.Root.@onLoad
        If Not String.IsNullOrEmpty(onLoad) Then CallByName(_ribbon, onLoad, CallType.Method, Me)
        ' Only the first tab in the ribbon XML gets built, whereas Office shows every tab that the
        ' custom UI defines.
        Dim tab = xml.Descendants(ns + "tab").First()
        _tab.Tag = tab
        For Each button In tab.Descendants(ns + "button")
            Dim control As New RibbonControl With {.Id = button.@id, .Tag = button.@tag}
            ' A button's text is always its label attribute; unlike Office, this host never calls
            ' a getLabel callback on a button.
            Dim btn As New Button With {.Text = button.@label, .AutoSize = True, .Tag = button}
            If button.@getImage IsNot Nothing Then
                Try
                    Dim picture = CallByName(_ribbon, button.@getImage, CallType.Method, control)
                    If picture IsNot Nothing Then btn.Image = PictureConverter.ToImage(picture)
                    btn.TextImageRelation = TextImageRelation.ImageAboveText
                Catch ex As Exception
                    ' No picture can be had (under Mono): the button shows its text alone.
                End Try
            End If
            Dim action As String = button.@onAction
            AddHandler btn.Click, Sub()
                                      CallByName(_ribbon, action, CallType.Method, control)
                                      ShowWorkbook()
                                  End Sub
            _buttons.Controls.Add(btn)
        Next
        RefreshRibbon()
    End Sub

    Private Sub RefreshRibbon()
        Dim tab As XElement = _tab.Tag
        _tab.Text = If(tab.@getLabel Is Nothing, tab.@label, CStr(CallByName(_ribbon, tab.@getLabel, CallType.Method, New RibbonControl With {.Id = tab.@id})))
        For Each btn As Button In _buttons.Controls
            Dim button As XElement = btn.Tag
            ' Of a button's callbacks, only getVisible is read again here; getEnabled and similar
            ' callbacks, which Office would call, are never called.
            If button.@getVisible IsNot Nothing Then
                btn.Visible = CBool(CallByName(_ribbon, button.@getVisible, CallType.Method, New RibbonControl With {.Id = button.@id, .Tag = button.@tag}))
            End If
        Next
    End Sub

    ''' <summary>
    ''' ControlID is ignored, and the tab label and every button's visibility are read again,
    ''' whereas Office refreshes only the named control.
    ''' </summary>
    Public Sub InvalidateControl(ControlID As String) Implements IRibbonUI.InvalidateControl
        RefreshRibbon()
    End Sub

    ''' <summary>Shows the sheet tabs and the active sheet with its values and formats.</summary>
    Private Sub ShowWorkbook()
        _refreshing = True
        Dim wb As Excel.Workbook = _app.ActiveWorkbook
        Dim active As Excel.Worksheet = _app.ActiveSheet
        _sheets.TabPages.Clear()
        For Each ws As Excel.Worksheet In wb.Worksheets
            _sheets.TabPages.Add(ws.Name)
            If ws Is active Then _sheets.SelectedIndex = _sheets.TabPages.Count - 1
        Next
        Dim used As Excel.Range = active.UsedRange
        Dim rows As Integer = used.Row + used.Rows.Count - 1
        Dim cols As Integer = used.Column + used.Columns.Count - 1
        _grid.Rows.Clear()
        _grid.ColumnCount = cols + 1
        For c As Integer = 1 To cols + 1
            _grid.Columns(c - 1).HeaderText = CStr(active.Cells(1, c).Address(False, False)).TrimEnd("1"c)
            _grid.Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
            _grid.Columns(c - 1).Width = CInt(active.Cells(1, c).ColumnWidth * 8) + 10
        Next
        For r As Integer = 1 To rows + 1
            _grid.Rows.Add()
            _grid.Rows(r - 1).HeaderCell.Value = r.ToString()
            For c As Integer = 1 To cols + 1
                Dim cell As Excel.Range = active.Cells(r, c)
                Dim gridCell = _grid.Rows(r - 1).Cells(c - 1)
                gridCell.Value = cell.Value
                If cell.Interior.Pattern <> Excel.XlPattern.xlPatternNone Then gridCell.Style.BackColor = ExcelColor(cell.Interior.Color)
                gridCell.Style.ForeColor = ExcelColor(cell.Font.Color)
                If CBool(cell.Font.Bold) Then gridCell.Style.Font = New Font(_grid.Font, FontStyle.Bold)
            Next
        Next
        Dim selection As Excel.Range = TryCast(_app.Selection, Excel.Range)
        _grid.ClearSelection()
        If selection IsNot Nothing Then
            For Each cell As Excel.Range In selection.Cells
                If cell.Row <= _grid.RowCount AndAlso cell.Column <= _grid.ColumnCount Then _grid.Rows(cell.Row - 1).Cells(cell.Column - 1).Selected = True
            Next
            If _app.ActiveCell.Row <= _grid.RowCount AndAlso _app.ActiveCell.Column <= _grid.ColumnCount Then
                _grid.CurrentCell = _grid.Rows(_app.ActiveCell.Row - 1).Cells(_app.ActiveCell.Column - 1)
            End If
        End If
        _refreshing = False
    End Sub

    ''' <summary>Excel keeps colours as integers with red in the low byte.</summary>
    Private Shared Function ExcelColor(value As Integer) As Color
        Return Color.FromArgb(value And 255, (value >> 8) And 255, (value >> 16) And 255)
    End Function

    Private Sub SheetSelected(sender As Object, e As EventArgs)
        If _refreshing OrElse _sheets.SelectedIndex < 0 Then Return
        CType(_app.ActiveWorkbook.Worksheets(_sheets.SelectedIndex + 1), Excel.Worksheet).Activate()
        ShowWorkbook()
    End Sub

    ''' <summary>The grid's selection becomes Excel's selection; the current cell its active cell.</summary>
    Private Sub GridSelectionChanged(sender As Object, e As EventArgs)
        If _refreshing OrElse _grid.SelectedCells.Count = 0 Then Return
        Dim cells = _grid.SelectedCells.Cast(Of DataGridViewCell)()
        Dim ws As Excel.Worksheet = _app.ActiveSheet
        ws.Range(ws.Cells(cells.Min(Function(x) x.RowIndex) + 1, cells.Min(Function(x) x.ColumnIndex) + 1),
                 ws.Cells(cells.Max(Function(x) x.RowIndex) + 1, cells.Max(Function(x) x.ColumnIndex) + 1)).Select()
    End Sub

    Public Sub WriteSheets(output As IO.TextWriter)
        For Each ws As Excel.Worksheet In _app.ActiveWorkbook.Worksheets
            output.WriteLine("=== " & ws.Name)
            Dim used As Excel.Range = ws.UsedRange
            For r As Integer = 1 To used.Row + used.Rows.Count - 1
                Dim line As New List(Of String)
                For c As Integer = 1 To used.Column + used.Columns.Count - 1
                    Dim cell As Excel.Range = ws.Cells(r, c)
                    Dim formula As String = CStr(cell.Formula)
                    line.Add(If(formula IsNot Nothing AndAlso formula.StartsWith("="), formula, CStr(If(cell.Value, ""))))
                Next
                output.WriteLine(String.Join(vbTab, line))
            Next
        Next
    End Sub

End Class
