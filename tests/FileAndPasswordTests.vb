''' <summary>
''' Tests the attachment file check, inserting a picked file path into the selected cells, and
''' password generation for a password column. Each test starts a workbook from semicolon-separated
''' lines and opens its dialog from the ribbon inside Modal.Run. The handler then works the dialog's
''' controls and reads the notes or the cells. Wrong input is checked by collecting, through a
''' nested Modal.Run, the message boxes that OK opens.
''' </summary>
Public Class FileAndPasswordTests

    <Fact>
    Sub StartCheckFilenames_MarksMissingFilesInTheAttachmentColumns()
        ' GetTempFileName creates an empty file, which gives one attachment that exists.
        Dim file = IO.Path.GetTempFileName()
        ' Rows 2 to 5 hold an existing file, an empty cell, a missing path, and a web address.
        Dim app = Workbook.Start("Name;Anlage1", "a;" & file, "b;", "c;/tmp/fehlt/nicht.pdf", "d;http://example.com/x.pdf")
        Dim sheet = app.ActiveSheet
        ' B2 is filled with red beforehand, so the check must clear marks on a file that exists.
        sheet.Range("B2").Interior.Color = 255
        Dim notes As String = Nothing
        Modal.Run(Sub() Workbook.Ribbon().StartCheckFilenames(New Workbook.RibbonControl),
                  Sub(f)
                      Modal.Find(Of Button)(f, "btnOK").PerformClick()
                      notes = Modal.Find(Of TextBox)(f, "tboNotes").Text
                  End Sub)
        ' Trace: the missing path counts as 1 missing, the web address as 1 excluded, and the
        ' empty cell as 1 empty.
        Assert.Equal(String.Format(Serienmail_Excel.My.Resources.frmCheckFilesStrings.MessageCountMissingFiles, 1) & Environment.NewLine &
                     String.Format(Serienmail_Excel.My.Resources.frmCheckFilesStrings.MessageCountExcludedCells, 1) & Environment.NewLine &
                     String.Format(Serienmail_Excel.My.Resources.frmCheckFilesStrings.MessageCountEmptyCells, 1), notes)
        ' -4142 is Excel's constant for no fill pattern. B2 loses its red, only the missing file's
        ' cell B4 gets the mark colour, and the web address in B5 stays unfilled.
        Assert.Equal({-4142, 11389944, -4142},
                     {sheet.Range("B2").Interior.Pattern, sheet.Range("B4").Interior.Color, sheet.Range("B5").Interior.Pattern})
    End Sub

    <Fact>
    Sub StartCheckFilenames_WithEmptyA1_NotesItAndChecksTheSelection()
        Dim app = Workbook.Start(";Datei", ";/tmp/fehlt/nicht.pdf", ";/tmp/fehlt/auch.pdf")
        ' Both paths are missing, but only B2 is selected, so the check counts 1 and not 2.
        app.ActiveSheet.Range("B2").Select()
        Dim before As String = Nothing, after As String = Nothing
        Modal.Run(Sub() Workbook.Ribbon().StartCheckFilenames(New Workbook.RibbonControl),
                  Sub(f)
                      ' The note about the empty A1 is already there before OK is clicked.
                      before = Modal.Find(Of TextBox)(f, "tboNotes").Text
                      Modal.Find(Of Button)(f, "btnOK").PerformClick()
                      after = Modal.Find(Of TextBox)(f, "tboNotes").Text
                  End Sub)
        Assert.Equal(String.Format(Serienmail_Excel.My.Resources.frmCheckFilesStrings.MessageEmptyCell, "A1"), before)
        Assert.StartsWith(String.Format(Serienmail_Excel.My.Resources.frmCheckFilesStrings.MessageCountMissingFiles, 1), after)
    End Sub

    <Fact>
    Sub StartInsertFilenames_WritesThePickedPathIntoTheSelectedCells()
        Dim app = Workbook.Start("Name;Anlage1", "a;alt", "b;")
        app.ActiveSheet.Range("B2:B3").Select()
        ' With no handler, Modal.Run simply closes the file dialog. That acts as a cancel, so the
        ' old value stays.
        Modal.Run(Sub() Workbook.Ribbon().StartInsertFilenames(New Workbook.RibbonControl))
        Assert.Equal("alt", app.ActiveSheet.Range("B2").Value)
        Dim file = IO.Path.GetTempFileName()
        Modal.Run(Sub() Workbook.Ribbon().StartInsertFilenames(New Workbook.RibbonControl),
                  Sub(f)
                      ' The file dialog is worked through its editable combo box, which holds the
                      ' file name, and the button with the text Open.
                      f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                      f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                  End Sub)
        ' The one picked path goes into every selected cell.
        Assert.Equal({file, file}, {app.ActiveSheet.Range("B2").Value, app.ActiveSheet.Range("B3").Value})
    End Sub

    <Fact>
    Sub StartGeneratePasswords_FillsThePasswordColumn()
        Dim app = Workbook.Start("Name;Passwort;Ort", "a;;x", "b;;y", "c;;z")
        Workbook.Ribbon().GetLabelSerienmail(New Workbook.RibbonControl)
        Dim column As String = Nothing
        Modal.Run(Sub() Workbook.Ribbon().StartGeneratePasswords(New Workbook.RibbonControl),
                  Sub(f)
                      ' Records the caption and the column the dialog preselects. It finds the
                      ' Passwort column, B, by itself.
                      column = f.Text & ":" & Modal.Find(Of TextBox)(f, "tboPasswordColumn").Text
                      Modal.Find(Of NumericUpDown)(f, "nudNumberOfCharacters").Value = 12
                      Modal.Find(Of Button)(f, "btnOK").PerformClick()
                  End Sub)
        ' B2:B5 covers the three data rows and one row beyond them. The array indices start at 1.
        Dim values = CType(app.ActiveSheet.Range("B2:B5").Value, Object(,))
        Assert.EndsWith(Serienmail_Excel.My.Resources.frmProtectFilesStrings.Demoversion & ":B", column)
        Assert.All({values(1, 1), values(2, 1), values(3, 1)}, Sub(v) Assert.Equal(12, CStr(v).Length))
        ' The three passwords differ from each other.
        Assert.Equal(3, New HashSet(Of Object)({values(1, 1), values(2, 1), values(3, 1)}).Count)
        ' No password is written below the last data row.
        Assert.Null(values(4, 1))
    End Sub

    <Fact>
    Sub StartGeneratePasswords_RefusesAMissingOrWrongColumn()
        ' The sheet has no Passwort column, so the field starts empty. The first OK gives the
        ' missing-column message, and "B2" then gives the message about letters only.
        Workbook.Start("Name;Ort", "a;x")
        Dim texts As New List(Of String)
        Modal.Run(Sub() Workbook.Ribbon().StartGeneratePasswords(New Workbook.RibbonControl),
                  Sub(f)
                      texts.AddRange(Modal.Run(Sub() Modal.Find(Of Button)(f, "btnOK").PerformClick()))
                      Modal.Find(Of TextBox)(f, "tboPasswordColumn").Text = "B2"
                      texts.AddRange(Modal.Run(Sub() Modal.Find(Of Button)(f, "btnOK").PerformClick()))
                  End Sub)
        Assert.Contains(Serienmail_Excel.My.Resources.frmGeneratePasswordsStrings.MessagePasswordColumn, texts(0))
        Assert.Contains(Serienmail_Excel.My.Resources.frmGeneratePasswordsStrings.MessagePasswordColumnLetters, texts(1))
    End Sub

End Class
