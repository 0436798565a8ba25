''' <summary>
''' Holds a column name together with a source and a destination column index.
''' </summary>
Public Class ColumnIndexModel
    Public Property ColumnName As String
    Public Property ColumnIndexSource As Integer
    Public Property ColumnIndexDestination As Integer
End Class
