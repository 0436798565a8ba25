Imports Microsoft.Office.Interop

Public Class clsOutlookBestellung
    Private _outlookApp As Outlook.Application
    Private Const _cOutlookApplication As String = "Outlook.Application"

    ''' <summary>
    ''' Set to True only by GetEmailAddress, on one specific COM error, and never reset to False.
    ''' </summary>
    Private _IsOutlookAccessBlocked As Boolean

    Public ReadOnly Property IsOutlookAccessBlocked As Boolean
        Get
            Return _IsOutlookAccessBlocked
        End Get
    End Property

    ''' <summary>
    ''' Only attaches to an already running Outlook and never starts one. When none is running, the
    ''' exception is swallowed and the function returns its default value, False.
    ''' </summary>
    Public Function IsOutlookLoaded() As Boolean
        Try
            _outlookApp = CType(GetObject(, _cOutlookApplication), Outlook.Application)
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' _outlookApp is set only by a successful IsOutlookLoaded, so that call must come first.
    ''' Otherwise the Session access throws and an empty string is returned. Candidates are checked
    ''' in this order: the first account's SmtpAddress, an address extracted from it, the account's
    ''' DisplayName and its extracted address, then the default store's DisplayName and its
    ''' extracted address.
    ''' </summary>
    Public Function GetEmailAddress() As String
        GetEmailAddress = ""
        Dim oAccount As Outlook.Account = Nothing
        Dim EmailAddressFromExpression As String
        Dim oNS As Outlook.NameSpace = Nothing
        Try
            oNS = _outlookApp.Session
            If oNS.Accounts.Count >= 1 Then
                oAccount = oNS.Accounts.Item(1)
                GetEmailAddress = oAccount.SmtpAddress
                oNS = _outlookApp.Session

                If oNS.Accounts.Count >= 1 Then
                    oAccount = oNS.Accounts.Item(1)
                    GetEmailAddress = oAccount.SmtpAddress
                    If Not clsFunctions.IsEmailAddressOK(GetEmailAddress) Then
                        EmailAddressFromExpression = clsFunctions.GetEmailAddressFromExpression(GetEmailAddress)
                        If Not clsFunctions.IsEmailAddressOK(EmailAddressFromExpression) Then
                            GetEmailAddress = oAccount.DisplayName
                            If Not clsFunctions.IsEmailAddressOK(GetEmailAddress) Then
                                EmailAddressFromExpression = clsFunctions.GetEmailAddressFromExpression(GetEmailAddress)
                                If Not clsFunctions.IsEmailAddressOK(EmailAddressFromExpression) Then
                                    ' Reached only after both the account's SMTP address and its
                                    ' DisplayName, and the addresses extracted from each, have
                                    ' failed validation.
                                    GetEmailAddress = oNS.DefaultStore.DisplayName
                                    If Not clsFunctions.IsEmailAddressOK(GetEmailAddress) Then
                                        EmailAddressFromExpression = clsFunctions.GetEmailAddressFromExpression(GetEmailAddress)
                                        If Not clsFunctions.IsEmailAddressOK(EmailAddressFromExpression) Then
                                            ' No candidate passed, so the raw SMTP address is
                                            ' returned without validation.
                                            GetEmailAddress = oAccount.SmtpAddress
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
                    oAccount = Nothing
                    oNS = Nothing
                End If
                oAccount = Nothing
                oNS = Nothing
            End If
        Catch ex As Exception
            ' Only this HResult marks Outlook access as blocked. Any other exception just leaves
            ' the empty result and the flag unchanged.
            If ex.HResult = -2147467260 Then
                _IsOutlookAccessBlocked = True
            End If
        End Try
    End Function
End Class
