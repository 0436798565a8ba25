''' <summary>
''' Builds a mailto link from the address and subject properties and hands it to
''' clsFunctions.FollowHyperlink to start a new email. Set EmailAddress and Subject before calling
''' CreateEmail.
''' </summary>
Public Class clsEmailClient

    Private _EmailAddress As String
    Public Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal value As String)
            _EmailAddress = value
        End Set
    End Property

    Private _Subject As String
    Public Property Subject() As String
        Get
            Return _Subject
        End Get
        Set(ByVal value As String)
            _Subject = value
        End Set
    End Property

    Sub CreateEmail()
        ' Only the subject is percent-escaped, so "Q&A" becomes "Q%26A" and is not read as a new
        ' query field. An unset Subject is Nothing, which makes EscapeDataString throw
        ' ArgumentNullException.
        Dim strMailToHyperlink = String.Format("mailto:{0}?Subject={1}", Me.EmailAddress, Uri.EscapeDataString(Me.Subject))

        Try
            clsFunctions.FollowHyperlink(strMailToHyperlink)
        Catch ex As Exception
            ' Rethrows any exception from following the link unchanged to the caller, keeping its
            ' original stack trace.
            Throw
        End Try
    End Sub

End Class
