' Stand-in for Excel's object model (in-memory workbook): the enumerations the add-in uses, with
' Excel's numeric values.
Namespace Microsoft.Office.Interop.Excel

    Public Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum

    Public Enum XlLookAt
        xlWhole = 1
        xlPart = 2
    End Enum

    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum

    Public Enum XlAutoFillType
        xlFillDefault = 0
        xlFillCopy = 1
    End Enum

    Public Enum XlFindLookIn
        xlFormulas = -4123
        xlComments = -4144
        xlValues = -4163
    End Enum

    Public Enum XlSearchOrder
        xlByRows = 1
        xlByColumns = 2
    End Enum

    Public Enum XlSearchDirection
        xlNext = 1
        xlPrevious = 2
    End Enum

    ''' <summary>
    ''' Excel's other fill patterns, such as the grays and stripes, have no member here.
    ''' </summary>
    Public Enum XlPattern
        xlPatternAutomatic = -4105
        xlPatternNone = -4142
        xlPatternSolid = 1
    End Enum

End Namespace
