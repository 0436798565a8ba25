''' <summary>
''' Property bag for one sign-in identity record. Every property keeps its default, Nothing or
''' False, until a caller assigns it.
''' </summary>
Public Class clsIdentity
    Public Sub New()
    End Sub
    Public Property IdentityType As String
    Public Property EmailAddress As String
    Public Property IsSignInName As Boolean
    Public Property SubKey As String
    Public Property IsCurrent As Boolean
End Class
