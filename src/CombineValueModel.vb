''' <summary>
''' Holds a cell value as text with its source and destination column index.
''' </summary>
Public Class CombineValueModel
    Public Property Value As String
    Public Property ColumnIndexSource As Integer
    Public Property ColumnIndexDestination As Integer
End Class
