''' <summary>
''' Plain record pairing a restriction's numeric Id with its display name; until assigned, Id is
''' zero and RestrictionName is Nothing.
''' </summary>
Public Class clsDocumentRestriction

    Private _Id As Integer
    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            _Id = value
        End Set
    End Property

    Private _RestrictionName As String
    ''' <summary>
    ''' Returns exactly what was last stored, with no check for Nothing or empty text.
    ''' </summary>
    Public Property RestrictionName() As String
        Get
            Return _RestrictionName
        End Get
        Set(ByVal value As String)
            _RestrictionName = value
        End Set
    End Property

End Class
