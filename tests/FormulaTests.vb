' Runs the two formula builders and compares the formulas they write with the expected text. The
' attachment builder joins a folder column and a file name column into a path. The salutation
' builder picks a greeting from the salutation, title and surname columns and can show a preview
' first. When no formula column is found, each builder gives its own message.
Imports Serienmail_Excel.My.Resources

Public Class FormulaTests

    <Fact>
    Sub StartBuildFormulaAttachment_FillsTheFormulaDownTheColumn()
        ' The folders are given both with and without a trailing backslash, and the names with and
        ' without .pdf. One formula handles all of these cases, so every row gets the same text.
        Dim app = Workbook.Start("Ordner;Dateiname;Anlage1", "C:\Daten;Rechnung1;", "C:\Daten\;Rechnung2.pdf;", "D:\Belege;Rechnung3;")
        Modal.Run(Sub() Workbook.Ribbon().StartBuildFormulaAttachment(New Workbook.RibbonControl),
                  Sub(f) Modal.Find(Of Button)(f, "btnOK").PerformClick())
        ' VB doubles the quote characters. The formula adds "\" only when the folder lacks it and
        ' ".pdf" only when the name lacks it. For example, C:\Daten with Rechnung1 gives
        ' C:\Daten\Rechnung1.pdf. {0} is the row number.
        Dim formula As String = "=CONCATENATE(A{0},IF(RIGHT(A{0},1)=""\"","""",""\""),B{0},IF(RIGHT(B{0},LEN("".pdf""))="".pdf"","""","".pdf""))"
        For row = 2 To 4
            Assert.Equal(String.Format(formula, row), app.ActiveSheet.Range("C" & row).Formula)
        Next
        ' Filling stops after the last data row.
        Assert.Equal("", app.ActiveSheet.Range("C5").Formula)
    End Sub

    <Fact>
    Sub StartBuildFormulaSalutation_PreviewsAndFillsTheFormulaDownTheColumn()
        ' The third data row has no salutation, so the formula falls back to "Sehr geehrte Damen
        ' und Herren".
        Dim app = Workbook.Start("Anrede;Titel;Vorname;Nachname;Anredeformel", "Frau;Dr.;Petra;Muster;", "Herr;;Klaus;Beispiel;", ";;Anna;Firma;")
        Dim preview As String = Nothing
        Modal.Run(Sub() Workbook.Ribbon().StartBuildFormulaSalutation(New Workbook.RibbonControl),
                  Sub(f)
                      Modal.Find(Of Button)(f, "btnShowGreetings").PerformClick()
                      preview = Modal.Find(Of TextBox)(f, "tboHinweise").Text
                      Modal.Find(Of Button)(f, "btnCreate").PerformClick()
                  End Sub)
        ' The preview uses fixed sample names such as Musterfrau, not the sheet's own data.
        Assert.Contains("Sehr geehrte Frau Musterfrau,", preview)
        Assert.Contains("Sehr geehrter Herr Mustermann,", preview)
        Dim first As String = app.ActiveSheet.Range("E2").Formula
        ' Herr or Frau is matched on the trimmed value in A. The title in B is then searched for
        ' Prof.
        Assert.StartsWith("=IF(TRIM(A2)=""Herr"",""Sehr geehrter Herr "",IF(TRIM(A2)=""Frau"",""Sehr geehrte Frau "",""Sehr geehrte Damen und Herren""))&IF(ISERROR(FIND(""Prof"",B2))=FALSE,", first)
        Assert.EndsWith("&D2&"",""", first)
        ' Replacing every 2 works here because the row number is the only 2 in the formula.
        Assert.Equal(first.Replace("2", "4"), app.ActiveSheet.Range("E4").Formula)
    End Sub

    <Fact>
    Sub EmptyFormulaColumn_GivesTheMessageForAMissingColumn()
        ' No column is there for the formulas to go into, so neither builder can start.
        Workbook.Start("Ordner;Dateiname;Anrede;Nachname", "C:\Daten;Rechnung1;Frau;Muster")
        Dim attachment, salutation As String
        Modal.Run(Sub() Workbook.Ribbon().StartBuildFormulaAttachment(New Workbook.RibbonControl),
                  Sub(f) attachment = Modal.MessageOf(AddressOf Modal.Find(Of Button)(f, "btnOK").PerformClick))
        Modal.Run(Sub() Workbook.Ribbon().StartBuildFormulaSalutation(New Workbook.RibbonControl),
                  Sub(f) salutation = Modal.MessageOf(AddressOf Modal.Find(Of Button)(f, "btnCreate").PerformClick))
        Assert.Equal(frmFormulaAttachmentStrings.MessageFormulaColumnLetters, attachment)
        Assert.Equal(frmFormulaSalutationStrings.MessageFormula, salutation)
    End Sub

End Class
