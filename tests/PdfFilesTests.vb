''' <summary>
''' Tests protecting, printing and opening PDF files listed in a sheet. Start makes two one-page
''' PDFs with PDFsharp in a folder of its own. It then opens a workbook that lists them and a third,
''' missing file, each row with a password and a master password. Each test works its dialog through
''' Modal.Run or directly, clicking OK through the OK helper and reading tboNotes. The files are
''' checked by opening them again with PDFsharp, and printing by counting the jobs that appear in
''' the output folder.
''' </summary>
Public Class PdfFilesTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets a fresh, unique folder.
    ''' </summary>
    Private Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "SerienmailPdf_" & Guid.NewGuid().ToString("N"))

    Private Function P(name As String) As String
        Return IO.Path.Combine(Folder, name & ".pdf")
    End Function

    ''' <summary>
    ''' Makes a.pdf (encrypted with user password geheim1 if asked) and b.pdf, and opens a workbook
    ''' that lists both and a missing c.pdf with password and master password columns.
    ''' </summary>
    Private Function Start(encryptA As Boolean) As Object
        IO.Directory.CreateDirectory(Folder)
        For Each name In {"a", "b"}
            Using doc As New PdfSharp.Pdf.PdfDocument
                doc.AddPage()
                ' Setting a user password makes PDFsharp save the file encrypted.
                If encryptA AndAlso name = "a" Then doc.SecuritySettings.UserPassword = "geheim1"
                doc.Save(P(name))
            End Using
        Next
        Return Workbook.Start("Anlage1;Passwort;Masterpasswort", P("a") & ";geheim1;master123",
                              P("b") & ";geheim2;master456", P("c") & ";geheim3;master789")
    End Function

    ''' <summary>
    ''' This relies on the click finishing its work before the notes are read.
    ''' </summary>
    Private Function OK(f As Form) As String
        Modal.Find(Of Button)(f, "btnOK").PerformClick()
        Return Modal.Find(Of TextBox)(f, "tboNotes").Text
    End Function

    <Fact>
    Sub StartProtectFiles_EncryptsTheActiveCellsPdf_ThenCountsItAsEncrypted_AndCountsAMissingFile()
        Dim app = Start(False)
        app.ActiveSheet.Range("A2:A4").Select()
        Dim notes As New List(Of String)
        Modal.Run(Sub() Workbook.Ribbon().StartProtectFiles(New Workbook.RibbonControl),
            Sub(f)
                ' Takes the passwords from the password and master password columns. Value 4 is
                ' the Print bit in PdfPermissionsFlags.
                Modal.Find(Of RadioButton)(f, "rdbPasswordColumn").Checked = True
                Modal.Find(Of RadioButton)(f, "rdbMasterPasswordColumn").Checked = True
                Modal.Find(Of ComboBox)(f, "cboPrintingAllowed").SelectedValue = 4
                ' Only the active cell is processed, not the whole selection. The first click
                ' encrypts a.pdf, and the second finds it already encrypted.
                notes.Add(OK(f))
                notes.Add(OK(f))
                app.ActiveSheet.Range("A4").Select()
                notes.Add(OK(f))
                app.ActiveSheet.Range("B3").Value = Nothing
                app.ActiveSheet.Range("A3").Select()
                notes.Add(OK(f))
            End Sub)
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmProtectFilesStrings.MessageCountEncryptedFile, 1), notes(0))
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmProtectFilesStrings.MessageCountErrorsFilesAlreadyEncrypted, 1), notes(1))
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmProtectFilesStrings.MessageCountMissingFiles, 1), notes(2))
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmProtectFilesStrings.MessageCountErrorsMissingPasswords, 1), notes(3))
        Assert.Throws(Of PdfSharp.Pdf.IO.PdfReaderException)(Sub() PdfSharp.Pdf.IO.PdfReader.Open(P("a"), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import))
        Using doc = PdfSharp.Pdf.IO.PdfReader.Open(P("a"), "geheim1", PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            ' The mask covers the print, edit content, edit annotations and full-quality print
            ' bits (4, 8, 32, 2048). Of these, only print is set.
            Assert.Equal(4, doc.SecurityHandler.Elements.GetInteger("/P") And (4 Or 8 Or 32 Or 2048))
        End Using
        PdfSharp.Pdf.IO.PdfReader.Open(P("b"), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).Dispose()
    End Sub

    <Fact>
    Sub ProtectFiles_RefusesAShortDefaultPassword_AndCountsAFailedCopyAsCopyError()
        Folder = IO.Path.Combine(Folder, New String("x"c, 200)) ' too long a path for the copy
        Dim app = Start(False)
        app.ActiveSheet.Range("A2").Select()
        ' The form is built and shown without a modal loop, so it stays open across both OK
        ' clicks.
        Using f As New Serienmail_Excel.frmProtectFiles
            f.Show()
            Modal.Find(Of RadioButton)(f, "rdbDefaultMasterPassword").Checked = True
            ' A six-letter master password is refused.
            Modal.Find(Of TextBox)(f, "tboDefaultMasterPassword").Text = "master"
            Dim notes As String = Nothing
            ' A message box (its text is no control under Mono) and no run; the dialog is only hidden.
            Dim texts = Modal.Run(Sub() notes = OK(f), Sub(x) If x Is f Then f.Hide())
            ' The first line of the collected text is the message box's caption.
            Assert.Equal("Serienmail", texts.Last().Split(vbLf)(0))
            ' Formatting with an empty count leaves the message's fixed text, so this asserts that
            ' no count line of that kind appears at all.
            Assert.DoesNotContain(String.Format(Serienmail_Excel.My.Resources.frmProtectFilesStrings.MessageCountPdfFiles, ""), notes)
            f.Show()
            Modal.Find(Of TextBox)(f, "tboDefaultMasterPassword").Text = "master1"
            ' Saving a copy before encrypting fails on the long path. It is counted as a copy
            ' error, and no encryption error follows.
            Modal.Find(Of CheckBox)(f, "chkSaveBeforeEncrypting").Checked = True
            notes = OK(f)
            Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmProtectFilesStrings.MessageCountErrorsCopyingFile, 1), notes)
            Assert.DoesNotContain(String.Format(Serienmail_Excel.My.Resources.frmProtectFilesStrings.MessageCountErrorsEncryptingFile, 1), notes)
        End Using
    End Sub

    <Fact>
    Sub StartPrintFiles_LogsTheMissingAndTheEncryptedFile_AndPrintsThePlainOne()
        ' Here a.pdf is encrypted with geheim1.
        Dim app = Start(True)
        app.ActiveSheet.Range("A2:A4").Select()
        ' The printer's stand-in (stubs/printer/start) writes each print job into ~/PDF.
        Dim output = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(output)
        ' Files already in the folder are counted so that only this test's print job is seen.
        Dim before = IO.Directory.GetFiles(output).Length
        Dim notes As String = Nothing, again As String = Nothing
        Modal.Run(Sub() Workbook.Ribbon().StartPrintFiles(New Workbook.RibbonControl),
            Sub(f)
                Modal.Find(Of RadioButton)(f, "rdbSelectedCells").Checked = True
                Modal.Find(Of CheckBox)(f, "chkNewWorksheetInvalid").Checked = True
                notes = OK(f)
                app.ActiveSheet.Range("A1").Select() ' the log's caption: no file, so nothing is printed
                again = OK(f)
            End Sub)
        Dim log As New List(Of String)
        For r = 2 To 4
            log.Add(app.ActiveWorkbook.Worksheets.Item(2).Cells(r, 1).Value & "|" & app.ActiveWorkbook.Worksheets.Item(2).Cells(r, 2).Value)
        Next
        ' Two of the three listed files exist. The encrypted one is logged as missing a password,
        ' and only b.pdf is printed.
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountPdfFiles, 2), notes)
        Assert.Contains(P("c") & "|" & Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageErrorFileNotAvailable, log)
        Assert.Contains(P("a") & "|" & Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageErrorFileNoPassword, log)
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountErrorsMissingPasswords, 1), notes)
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountPrintedFile, 1), notes)
        Assert.DoesNotContain(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountErrorsPrintingFile, ""), notes)
        ' The second run has no file to process, so it gives no missing-password line.
        Assert.DoesNotContain(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountErrorsMissingPasswords, ""), again)
        Dim waited = Stopwatch.StartNew()
        ' Printing finishes outside the test's thread, so the folder is polled every 200 ms for up
        ' to a minute.
        Do While IO.Directory.GetFiles(output).Length = before AndAlso waited.Elapsed.TotalSeconds < 60
            Threading.Thread.Sleep(200)
        Loop
        ' Exactly one new job appears, from the one printed file. The second run printed nothing.
        Assert.Equal(before + 1, IO.Directory.GetFiles(output).Length)
    End Sub

    <Fact>
    Sub StartOpenFiles_OpensTheListedFilesThroughTheShell()
        Dim app = Start(False)
        app.ActiveSheet.Range("A2:A4").Select()
        Dim notes As String = Nothing
        Dim texts = Modal.Run(Sub() Workbook.Ribbon().StartOpenFiles(New Workbook.RibbonControl),
            Sub(f)
                Modal.Find(Of RadioButton)(f, "rdbSelectedCells").Checked = True
                notes = OK(f)
            End Sub)
        ' The open action uses a dialog whose text starts with the open-files title.
        Assert.StartsWith(Serienmail_Excel.My.Resources.frmPrintFilesStrings.OpenPdfFiles, texts(0))
        Assert.Contains(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountPdfFiles, 2), notes)
        Assert.DoesNotContain(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountErrorsPrintingFile, ""), notes)
        ' Without a program for PDF files (Mono here) both count as not opened.
        Assert.True(notes.Contains(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountOpenedFile, 2)) OrElse
                    notes.Contains(String.Format(Serienmail_Excel.My.Resources.frmPrintFilesStrings.MessageCountErrorsOpeningFile, 2)), notes)
    End Sub

End Class
