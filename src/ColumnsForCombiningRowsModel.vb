''' <summary>
''' Data holder for one column: an id, a name and three Boolean flags, all False by default.
''' </summary>
Public Class ColumnsForCombiningRowsModel
    Public Property Id As Integer
    Public Property ColumnName As String
    Public Property OnlyFirstValueOfGroup As Boolean
    Public Property AllValuesOfGroup As Boolean
    Public Property IsAttachmentColumn As Boolean
End Class
