' Runs the caption check and the e-mail check and compares their reports line by line.
' Workbook.Start fills a sheet from semicolon-separated lines, the first of which becomes row 1.
' Modal.Run hands each newly shown form to the handler, which clicks OK and reads tboHinweise
' before Modal closes the form. The last test builds the forms itself and reads the message box
' that OK opens through Modal.MessageOf.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class CheckTests

    ''' <summary>
    ''' Splits on either line ending and drops blank lines, so the reports compare the same whether
    ''' they use CRLF or LF and whatever blank lines they contain.
    ''' </summary>
    Private Shared Function Lines(text As String) As String()
        Return text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Sub StartCheckCaptions_ReportsAttachmentsLinksUnfitAndRepeatedCaptions()
        Dim app = Workbook.Start("Name;E-Mail;Anlage1;Preis €;Name;Link1_Text", "Anna;anna@example.de")
        Dim reports As New List(Of String)
        ' Modal.Run also hands over any other new form, such as a message box, so the handler only
        ' acts on the caption dialog.
        Modal.Run(Sub() Workbook.Ribbon().StartCheckCaptions(New Workbook.RibbonControl),
                  Sub(f)
                      If Not TypeOf f Is Serienmail_Excel.frmCheckCaptions Then Return
                      Modal.Find(Of Button)(f, "btnOK").PerformClick()
                      reports.Add(Modal.Find(Of TextBox)(f, "tboHinweise").Text)
                      Modal.Find(Of RadioButton)(f, "rdbVersion202Minus").Checked = True
                      Modal.Find(Of Button)(f, "btnOK").PerformClick()
                      reports.Add(Modal.Find(Of TextBox)(f, "tboHinweise").Text)
                  End Sub)
        ' Worked example: the six captions fill A1:F1. Anlage1 counts as an attachment and
        ' Link1_Text as a link field. "Preis €" is unfit because of the euro sign, and Name
        ' appears twice.
        Assert.Equal({"geprüfter Zellbereich: $A$1:$F$1", "Anzahl Anlagen: 1", "Anzahl Felder mit Links: 1",
                      "Anzahl nicht geeigneter Überschriften für Platzhalter im Betreff und E-Mail-Text: 1", "- Preis €",
                      "Anzahl mehrfach vorkommender Überschriften: 1", "- Name"}, Lines(reports(0)))
        ' Up to version 2.02 a hyphen makes a caption unfit as well.
        Assert.Equal({"Anzahl nicht geeigneter Überschriften für Platzhalter im Betreff und E-Mail-Text: 2", "- E-Mail", "- Preis €"},
                     Lines(reports(1)).Skip(3).Take(3))
        ' The check only reports; the caption cells stay as they were.
        Assert.Equal("Name", app.ActiveSheet.Range("A1").Value)
    End Sub

    <Fact>
    Sub StartCheckEmail_MarksTheSheetAndListsInvalidAndDuplicateAddresses()
        ' Rows 2 to 7 hold, in order: a valid address, one with a space, one without @, an empty
        ' cell, a repeat of row 2's address, and a valid address. That gives one of each counted
        ' case in B2:B7.
        Dim app = Workbook.Start("Name;E-Mail", "Anna;anna@example.de", "Bert;bert @example.de", "Carl;carl.example.de",
                                 "Dora;", "Emil;anna@example.de", "Fritz;fritz@example.de")
        Dim report As String = Nothing
        Modal.Run(Sub() Workbook.Ribbon().StartCheckEmail(New Workbook.RibbonControl),
                  Sub(f)
                      If Not TypeOf f Is Serienmail_Excel.frmCheckEmail Then Return
                      ' Ticks all four options: red text for invalid addresses, a sheet of invalid
                      ' addresses, a yellow background for repeats, and a sheet of repeats.
                      For Each name In {"chkRoterText", "chkNewWorksheetInvalid", "chkGelberHintergrund", "chkNewWorksheetDuplicates"}
                          Modal.Find(Of CheckBox)(f, name).Checked = True
                      Next
                      Modal.Find(Of Button)(f, "btnOK").PerformClick()
                      report = Modal.Find(Of TextBox)(f, "tboHinweise").Text
                  End Sub)
        Assert.Equal({"geprüfter Zellbereich: B2:B7", "Anzahl leerer Zellen: 1", "Anzahl E-Mail-Adressen mit Leerzeichen: 1",
                      "Anzahl fehlerhafter E-Mail-Adressen: 1", "Anzahl mehrfach vorkommender E-Mail-Adressen: 1"}, Lines(report))
        Dim sheets = app.ActiveWorkbook.Worksheets
        Dim ws As Excel.Worksheet = sheets(1)
        ' The address with a space is stored without the space and counted under its own line, not
        ' as a faulty address.
        Assert.Equal("bert@example.de", ws.Range("B3").Value)
        ' ColorIndex 3 and 6 are red and yellow in Excel's default palette. Only the faulty
        ' address is coloured red, and only the second occurrence of the repeated address is
        ' coloured yellow.
        Assert.Equal({3, 6}, {ws.Range("B4").Font.ColorIndex, ws.Range("B6").Interior.ColorIndex})
        ' Each new-sheet option adds one sheet after the checked one.
        Assert.Equal(3, sheets.Count)
        ' A multi-cell Value is a 2-D array that Cast flattens row by row (A1, B1, A2, B2), so the
        ' invalid sheet holds a title, "Zelle", then the address and its cell.
        Assert.Equal("Fehlerhafte E-Mail-Adressen|Zelle|carl.example.de|B4", String.Join("|", CType(sheets(2).Range("A1:B2").Value, Object(,)).Cast(Of Object)))
        ' The repeated address is listed once under the title, not once per occurrence.
        Assert.Equal("Doppelte E-Mail-Adressen|anna@example.de", String.Join("|", CType(sheets(3).Range("A1:A2").Value, Object(,)).Cast(Of Object)))
    End Sub

    <Fact>
    Sub EmptyFieldOnOK_GivesTheCodesOwnMessage()
        Workbook.Start("Name;E-Mail", "Anna;anna@example.de")
        Assert.Equal("Geben Sie zunächst die Spalte an, in der die E-Mail-Adressen stehen.",
                     Modal.MessageOf(Sub()
                                   Dim f As New Serienmail_Excel.frmCheckEmail
                                   ' The field is emptied after Show, so it is empty when OK is
                                   ' clicked even if showing the form fills it. The empty field
                                   ' must make OK give the form's own message.
                                   f.Show() : f.tboSpalte.Text = "" : f.btnOK.PerformClick()
                               End Sub))
        Assert.Equal("Geben Sie zunächst die Zeile an, in die Überschriften stehen.",
                     Modal.MessageOf(Sub()
                                   Dim f As New Serienmail_Excel.frmCheckCaptions
                                   f.Show() : f.tboZeile.Text = "" : f.btnOK.PerformClick()
                               End Sub))
    End Sub

End Class
