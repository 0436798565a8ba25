' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook), the mail client that
' Serienmail Excel drives. It has no accounts of its own; Send and Display write the mail as an
' HTML file into the folder "Outlook" under the temp folder.
Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlAccountType
        olExchange = 0
        olImap = 1
        olPop3 = 2
        olHttp = 3
        olEas = 4
        olOtherAccount = 5
    End Enum

    Public Enum OlItemType
        olMailItem = 0
    End Enum

    Public Enum OlSaveAsType
        olTXT = 0
        olHTML = 5
    End Enum

    <System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("Outlook.Application")>
    Public Class Application
        Public ReadOnly Property Session As New [NameSpace]

        Public Function CreateItem(ItemType As OlItemType) As Object
            Return New MailItem
        End Function
    End Class

    Public Class [NameSpace]
        Public ReadOnly Property Accounts As New Accounts
        Public ReadOnly Property DefaultStore As New Store
    End Class

    Public Class Accounts
        Private ReadOnly _items As New List(Of Account)

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>1-based, as in Outlook.</summary>
        Public Function Item(Index As Object) As Account
            Return _items(CInt(Index) - 1)
        End Function
    End Class

    Public Class Account
        Public Property SmtpAddress As String
        Public Property DisplayName As String
    End Class

    Public Class Store
        Public Property DisplayName As String = ""
    End Class

    Public Class MailItem
        Public Property [To] As String
        Public Property Subject As String
        Public Property Body As String
        Public Property HTMLBody As String

        Public Sub SaveAs(Path As String, Optional Type As Object = Nothing)
            Dim content As String = If(HTMLBody, "<pre>" & System.Net.WebUtility.HtmlEncode(Body) & "</pre>")
            System.IO.File.WriteAllText(Path, "<p>To: " & System.Net.WebUtility.HtmlEncode([To]) & "<br>Subject: " &
                                        System.Net.WebUtility.HtmlEncode(Subject) & "</p>" & content)
        End Sub

        Public Sub Send()
            Dim folder As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "Outlook")
            System.IO.Directory.CreateDirectory(folder)
            SaveAs(System.IO.Path.Combine(folder, DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") & ".html"))
        End Sub

        Public Sub Display()
            ' Display writes the same file as Send, unlike Outlook, where Display only opens the
            ' mail in a window and sends nothing.
            Send()
        End Sub
    End Class

End Namespace
