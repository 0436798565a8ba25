' Helpers that start Excel the way the tests need it: write the CSV lines to a temporary file,
' open that file as a workbook, and create the add-in on that application. Ribbon reads the add-in
' from Globals, so it is called after an add-in has been created.
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Starts the add-in as Excel does, on a workbook made from the given CSV lines.
''' </summary>
Friend Module Workbook

    Function Start(ParamArray csvLines As String()) As Excel.Application
        Dim app As New Excel.Application
        ' The file name is fixed, so each call overwrites the file from the previous call.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "Serienmail_Test.csv")
        IO.File.WriteAllLines(file, csvLines)
        app.Workbooks.Open(file)
        Dim addIn As New Serienmail_Excel.ThisAddIn(app)
        Return app
    End Function

    Function Ribbon() As Serienmail_Excel.Ribbon
        Return CType(Serienmail_Excel.Globals.ThisAddIn.RequestRibbon(), Serienmail_Excel.Ribbon)
    End Function

    ''' <summary>
    ''' Lets tests pass a control with a chosen Id to ribbon callbacks.
    ''' </summary>
    Class RibbonControl
        Implements Microsoft.Office.Core.IRibbonControl
        Public Property Id As String Implements Microsoft.Office.Core.IRibbonControl.Id
        Public Property Tag As String Implements Microsoft.Office.Core.IRibbonControl.Tag
    End Class

End Module
