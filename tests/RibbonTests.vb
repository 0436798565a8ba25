' Tests the add-in's ribbon: the custom UI XML it returns for each UI language, the demo state
' after a fresh start, and the texts its commands show. Most tests open Excel through
' Workbook.Start and then take the ribbon that the add-in requested. Commands that open dialogs
' run inside Modal.Run. Its result gives the texts that were shown, and an optional second
' callback receives the open form.
Imports System.Globalization
Imports System.Threading
Imports Serienmail_Excel

Public Class RibbonTests

    <Fact>
    Sub GetCustomUI_GivesTheXmlOfTheUiLanguage()
        ' The UI culture is saved and restored in Finally, so later tests keep their culture even
        ' when an assertion fails.
        Dim culture = Thread.CurrentThread.CurrentUICulture
        Try
            Dim labels As New List(Of String)
            ' The expected labels are paired by order: de-AT gives German, es-ES gives Spanish,
            ' and fr-FR gives the English text.
            For Each name In {"de-AT", "es-ES", "fr-FR"}
                Thread.CurrentThread.CurrentUICulture = New CultureInfo(name)
                Dim xml = XDocument.Parse(New Ribbon().GetCustomUI(""))
                Dim buttons = xml.Descendants().Where(Function(e) e.Name.LocalName = "button").ToList()
                Assert.Equal(13, buttons.Count)
                ' GetMethod without binding flags finds only public methods, so each onAction
                ' value must name a public method of Ribbon.
                Assert.All(buttons, Sub(b) Assert.NotNull(GetType(Ribbon).GetMethod(b.@onAction)))
                ' Only the first button's label is compared for each culture.
                labels.Add(buttons.First().@label)
            Next
            Assert.Equal({"Überschriften prüfen", "Comprobar títulos", "Check captions"}, labels)
        Finally
            Thread.CurrentThread.CurrentUICulture = culture
        End Try
    End Sub

    <Fact>
    Sub FreshMachine_RunsInDemoState()
        Workbook.Start("Name")
        Dim ribbon = Workbook.Ribbon()
        Assert.Equal("Serienmail", ribbon.GetLabelSerienmail(New Workbook.RibbonControl With {.Id = "tabSerienmail"}))
        Assert.Equal(enLicenseState.Demo, pLicenseState)
        Assert.True(ribbon.GetVisible(New Workbook.RibbonControl With {.Id = "btnPrintFiles"}))
    End Sub

    <Fact>
    Sub StartJob_WithoutWorkbook_ShowsTheMessage()
        ' Unlike Workbook.Start, this opens no workbook, so there are no workbooks to run the
        ' command on.
        Dim addIn As New ThisAddIn(New Microsoft.Office.Interop.Excel.Application)
        Dim texts = Modal.Run(Sub() Workbook.Ribbon().StartCheckEmail(New Workbook.RibbonControl))
        ' Single fails unless exactly one text was shown.
        Assert.Contains(Serienmail_Excel.My.Resources.RibbonStrings.MessageNoWorkbooks, texts.Single())
    End Sub

    <Fact>
    Sub StartInfo_ShowsTheVersion()
        Workbook.Start("Name")
        Dim texts = Modal.Run(Sub() Workbook.Ribbon().StartInfo(New Workbook.RibbonControl))
        ' The expected version is read from the assembly, so the test keeps passing when the
        ' version number changes.
        Assert.Contains("Serienmail Vers. " & GetType(Ribbon).Assembly.GetName().Version.ToString(), texts.Single())
    End Sub

    <Fact>
    Sub EditLicense_ShowsTheDemoState()
        Workbook.Start("Name")
        Dim ribbon = Workbook.Ribbon()
        ribbon.GetLabelSerienmail(New Workbook.RibbonControl)
        Dim licensee As String = Nothing
        ' The second callback reads the licensee text box of the open form by its control name.
        Modal.Run(Sub() ribbon.EditLicense(New Workbook.RibbonControl),
                  Sub(f) licensee = Modal.Find(Of TextBox)(f, "tboLizenznehmer").Text)
        Assert.Equal(Serienmail_Excel.My.Resources.frmLizenzStrings.cDemo, licensee)
    End Sub

End Class
