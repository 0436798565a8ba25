''' <summary>
''' Supplies Office with a new Ribbon object as the add-in's ribbon.
''' </summary>
Public Class ThisAddIn

    Protected Overrides Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
        Return New Ribbon
    End Function

End Class
