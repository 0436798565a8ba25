' Stand-in for the VSTO add-in base (Microsoft.Office.Tools.AddInBase): the host that loads the
' add-in asks it for its ribbon, as the VSTO runtime does.
Namespace Microsoft.Office.Tools

    Public MustInherit Class AddInBase

        Protected Overridable Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
            Return Nothing
        End Function

        ''' <summary>
        ''' Called by the host when it builds the ribbon.
        ''' </summary>
        Public Function RequestRibbon() As Microsoft.Office.Core.IRibbonExtensibility
            Return CreateRibbonExtensibilityObject()
        End Function

    End Class

End Namespace
