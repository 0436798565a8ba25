Imports Microsoft.Office.Interop

Public Class clsOutlook
    Private _outlookApp As Outlook.Application
    Private Const _cOutlookApplication As String = "Outlook.Application"
    ''' <summary>
    ''' Text of the exception the constructor throws when Outlook can be neither attached nor
    ''' started.
    ''' </summary>
    Private _cErrorNoOutlook As String = My.Resources.clsOutlookStrings._cErrorNoOutlook

    Public Property Email As String
    Public Property Subject As String
    Public Property BodyText As String
    Public Property Filename As String
    Public Property HtmlBody As String

    Public ReadOnly Property ErrorMessage As String

    ''' <summary>
    ''' First attaches to a running Outlook instance, and if there is none, creates one through its
    ''' COM class ID. If both fail it throws, so a constructed object always holds an Outlook
    ''' application.
    ''' </summary>
    Public Sub New()
        Try
            ' GetObject with an omitted path returns the running instance and throws when none
            ' exists. The empty Catch turns that failure into the CreateInstance fallback below.
            _outlookApp = CType(GetObject(, _cOutlookApplication), Outlook.Application)
        Catch ex As Exception
        End Try
        If _outlookApp Is Nothing Then
            Try
                _outlookApp = CType(System.Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(New System.Guid("0006F03A-0000-0000-C000-000000000046"))), Outlook.Application)
            Catch ex As Exception
            End Try
        End If
        If _outlookApp Is Nothing Then
            Throw New Exception(_cErrorNoOutlook)
        End If
    End Sub

    ''' <summary>
    ''' Tries candidates in order and returns the first that passes IsEmailAddressOK. The order is
    ''' the first account's SmtpAddress, then an address extracted from it, then the account's
    ''' DisplayName and an address extracted from that, then the default store's DisplayName and its
    ''' extracted address. The result is an empty string when there are no accounts or when any COM
    ''' call throws, since the exception is swallowed.
    ''' </summary>
    Public Function GetEmailAddress() As String
        GetEmailAddress = ""
        Dim acc As Outlook.Account = Nothing
        Dim EmailAddressFromExpression As String
        Dim oNS As Outlook.NameSpace = Nothing
        Try
            oNS = _outlookApp.Session
            If oNS.Accounts.Count >= 1 Then
                acc = oNS.Accounts.Item(1)
                GetEmailAddress = acc.SmtpAddress
                oNS = _outlookApp.Session

                If oNS.Accounts.Count >= 1 Then
                    acc = oNS.Accounts.Item(1)
                    GetEmailAddress = acc.SmtpAddress
                    If Not clsFunctions.IsEmailAddressOK(GetEmailAddress) Then
                        EmailAddressFromExpression = clsFunctions.GetEmailAddressFromExpression(GetEmailAddress)
                        If Not clsFunctions.IsEmailAddressOK(EmailAddressFromExpression) Then
                            ' For example, if SmtpAddress is empty, nothing valid can be extracted
                            ' from it, and DisplayName is a valid address, that DisplayName is
                            ' returned.
                            GetEmailAddress = acc.DisplayName
                            If Not clsFunctions.IsEmailAddressOK(GetEmailAddress) Then
                                EmailAddressFromExpression = clsFunctions.GetEmailAddressFromExpression(GetEmailAddress)
                                If Not clsFunctions.IsEmailAddressOK(EmailAddressFromExpression) Then
                                    GetEmailAddress = oNS.DefaultStore.DisplayName
                                    If Not clsFunctions.IsEmailAddressOK(GetEmailAddress) Then
                                        EmailAddressFromExpression = clsFunctions.GetEmailAddressFromExpression(GetEmailAddress)
                                        If Not clsFunctions.IsEmailAddressOK(EmailAddressFromExpression) Then
                                            ' No candidate passed, so the raw SMTP address is
                                            ' returned without validation and may be empty.
                                            GetEmailAddress = acc.SmtpAddress
                                        Else
                                            GetEmailAddress = EmailAddressFromExpression
                                        End If
                                    End If
                                Else
                                    GetEmailAddress = EmailAddressFromExpression
                                End If
                            End If
                        Else
                            GetEmailAddress = EmailAddressFromExpression
                        End If
                    End If
                    acc = Nothing
                    oNS = Nothing
                End If
                acc = Nothing
                oNS = Nothing
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Maps an Outlook account type to a label. The "other" type and any unrecognised value both
    ''' get the localised unknown text from the resources.
    ''' </summary>
    Public Function AccountTypeToString(AccountType As Outlook.OlAccountType) As String
        AccountTypeToString = Nothing
        Dim cUnknown As String = My.Resources.clsOutlookStrings.cUnknown
        Select Case AccountType
            Case Outlook.OlAccountType.olEas
                AccountTypeToString = "Exchange Active Sync (EAS)"
            Case Outlook.OlAccountType.olExchange
                AccountTypeToString = "Exchange"
            Case Outlook.OlAccountType.olHttp
                AccountTypeToString = "HTTP"
            Case Outlook.OlAccountType.olImap
                AccountTypeToString = "IMAP"
            Case Outlook.OlAccountType.olPop3
                AccountTypeToString = "POP3"
            Case Outlook.OlAccountType.olOtherAccount
                AccountTypeToString = cUnknown
            Case Else
                AccountTypeToString = cUnknown
        End Select
    End Function

    ''' <summary>
    ''' Builds the mail from the properties. HtmlBody takes precedence over BodyText when both are
    ''' set, and the body is left untouched when both are Nothing. When Filename is set, a copy is
    ''' saved in HTML format before the mail is sent or displayed. Any failure is rethrown as a
    ''' plain Exception that carries only the message, so the original exception type and stack
    ''' trace do not reach the caller.
    ''' </summary>
    Public Sub CreateNewMail(Optional OnlyDisplaying As Boolean = False)
        Try
            Dim oMail As Outlook.MailItem
            oMail = CType(_outlookApp.CreateItem(Outlook.OlItemType.olMailItem), Outlook.MailItem)
            oMail.To = _Email
            oMail.Subject = _Subject
            If _HtmlBody IsNot Nothing Then
                oMail.HTMLBody = _HtmlBody
            ElseIf _BodyText IsNot Nothing Then
                oMail.Body = _BodyText
            End If
            If Not String.IsNullOrEmpty(Filename) Then oMail.SaveAs(Filename, Outlook.OlSaveAsType.olHTML)

            If Not OnlyDisplaying Then
                oMail.Send()
            Else
                oMail.Display()
            End If
            oMail = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub
End Class
