''' <summary>
''' The job "combine rows" (ribbon StartCombineRows, frmCombineRows) in the Demo state.
''' </summary>
Public Class CombineRowsTests

    ''' <summary>
    ''' Opens the dialog from the ribbon on the given lines, picks the grouping entry, ticks the
    ''' option cells a user can tick (grid row, cell 2 "only first" or 3 "all values") and clicks
    ''' OK; returns the texts of the forms that opened, those of the message boxes OK opened and
    ''' the notes after OK.
    ''' </summary>
    Private Function Combine(lines As String(), groupIndex As Integer, ParamArray flags As Integer()()) As (Texts As List(Of String), Messages As List(Of String), Notes As String)
        ' Each call starts a new workbook, so a test that calls Combine twice checks only the
        ' second call's workbook afterwards.
        Workbook.Start(lines)
        Dim messages As List(Of String) = Nothing
        Dim notes As String = Nothing
        Dim texts = Modal.Run(Sub() Workbook.Ribbon().StartCombineRows(New Workbook.RibbonControl),
            Sub(f)
                Modal.Find(Of ComboBox)(f, "cboColumnCaption").SelectedIndex = groupIndex
                Dim grid = Modal.Find(Of DataGridView)(f, "dgvColumns")
                For Each flag In flags
                    ' A read-only cell is left alone, just as a user could not tick it, so a flag
                    ' aimed at such a cell has no effect.
                    If Not grid.Rows(flag(0)).Cells(flag(1)).ReadOnly Then grid.Rows(flag(0)).Cells(flag(1)).Value = True
                Next
                ' The button is looked up when the delegate is made, before the nested run starts.
                messages = Modal.Run(AddressOf Modal.Find(Of Button)(f, "btnOK").PerformClick)
                notes = Modal.Find(Of TextBox)(f, "tboHinweise").Text
            End Sub)
        Return (texts, messages, notes)
    End Function

    Private Function Sheet(name As String) As List(Of String)
        Dim ws = Serienmail_Excel.Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Item(name)
        Dim rows As New List(Of String)
        ' Reads row by row from A1 across the used range. An empty cell gives an empty string, so
        ' a short row ends in bars, e.g. "Hamburg|Carl|||".
        For r = 1 To ws.UsedRange.Rows.Count
            rows.Add(String.Join("|", Enumerable.Range(1, ws.UsedRange.Columns.Count).Select(Function(c) CStr(ws.Cells(r, c).Value))))
        Next
        Return rows
    End Function

    <Fact>
    Sub StartCombineRows_WritesOneRowPerGroupToANewSheet()
        ' Groups by Stadt. Name keeps only the first value (Anna), and Betrag joins all values
        ' ("10, 20"). "Berlin" and "berlin" fall into one group under the first spelling. The two
        ' attachments are spread over Anlage1 and a new column, Anlage2, whose caption is bold in
        ' column 5.
        Dim result = Combine({"Stadt;Name;Betrag;Anlage1", "Berlin;Anna;10;a.pdf", "berlin;Bernd;20;b.pdf", "Hamburg;Carl"}, 0, {1, 2}, {2, 3})
        Assert.Contains(Serienmail_Excel.My.Resources.frmCombineRowsStrings.MessageVersion, result.Texts.Single())
        Assert.Equal({"Stadt|Name|Betrag|Anlage1|Anlage2", "Berlin|Anna|10, 20|a.pdf|b.pdf", "Hamburg|Carl|||"}, Sheet("Serienmail_Test_neu"))
        Assert.True(Serienmail_Excel.Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 5).Font.Bold)
        Assert.Equal(String.Format(Serienmail_Excel.My.Resources.frmCombineRowsStrings.MessageNewWorksheet, "Serienmail_Test_neu"), result.Notes)
    End Sub

    <Fact>
    Sub StartCombineRows_InDemo_UsesOnlyTheFirst10Rows()
        ' The sheet has a caption plus S1 to S11. The demo limit of A1:B10 keeps the caption and
        ' nine data rows, so the last output row is S9.
        Dim lines = {"Stadt;Name"}.Concat(Enumerable.Range(1, 11).Select(Function(i) "S" & i & ";N")).ToArray()
        Assert.Contains("A1:B10", Combine(lines, 0, {1, 3}).Texts.Single())
        Assert.Equal("S9|N", Sheet("Serienmail_Test_neu").Last())
    End Sub

    <Fact>
    Sub OK_FindsAColumnAfterAnAttachmentColumn_AndOneWithAnEmptyCaption()
        ' Index 2 picks Stadt, which comes first in the result. The empty caption gets the
        ' resource field name with 1 appended. The flags join all values of Name and of that
        ' field, and the attachments are spread as before.
        Combine({"Name;Anlage1;;Stadt", "Anna;a.pdf;1;Berlin", "Bernd;b.pdf;2;Berlin", "Carl;c.pdf;3;Hamburg"}, 2, {0, 3}, {1, 3})
        Dim field As String = Serienmail_Excel.My.Resources.frmCombineRowsStrings.FieldName & "1"
        Assert.Equal({"Stadt|Name|" & field & "|Anlage1|Anlage2", "Berlin|Anna, Bernd|1, 2|a.pdf|b.pdf", "Hamburg|Carl|3|c.pdf|"}, Sheet("Serienmail_Test_neu"))
    End Sub

    <Fact>
    Sub OK_WithoutGroupingColumnOrWithBothOptions_GivesTheMessage()
        ' Index -1 selects no grouping entry. In the second call, grid row 1 gets both options at
        ' once.
        Assert.Contains(Serienmail_Excel.My.Resources.frmCombineRowsStrings.MessageMissingGroupingColumn, Combine({"Anlage1;Anlage2", "a;b", "c;d"}, -1).Messages.Last())
        Assert.Contains(Serienmail_Excel.My.Resources.frmCombineRowsStrings.MessageColumnsWithBothOptionsSelected, Combine({"Stadt;Name", "Berlin;Anna", "Hamburg;Carl"}, 0, {1, 2}, {1, 3}).Messages.Last())
        ' Only the second failing call's workbook is counted here. It still has just its one
        ' sheet, so no result sheet was added.
        Assert.Equal(1, Serienmail_Excel.Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count)
    End Sub

End Class
