''' <summary>
''' Property bag for licence data. ValidTo holds Date's default value until it is assigned.
''' </summary>
Public Class clsLicense
    Public Sub New()
    End Sub
    Public Property Email As String
    Public Property ValidTo As Date
    Public Property CustomerName As String
    Public Property City As String
    Public Property Version As String
End Class
