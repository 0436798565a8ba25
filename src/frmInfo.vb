Public Class frmInfo
    Private Const _cApplication As String = "Serienmail"
    Private Const mcHttp As String = "http://"
    Private Const mcMailto As String = "mailto:"

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub llbHomepage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbHomepage.LinkClicked
        LinkClicked(mcHttp & llbHomepage.Text)
    End Sub

    ''' <summary>
    ''' Both link handlers share this method, and Process.Start hands the string to the shell, which
    ''' opens the default browser or mail client; any failure, such as no registered handler,
    ''' becomes an error message rather than an exception.
    ''' </summary>
    Private Sub LinkClicked(Link As String)
        Try
            System.Diagnostics.Process.Start(Link)
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub llbEmail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbEmail.LinkClicked
        LinkClicked(mcMailto & llbEmail.Text)
    End Sub

    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The assembly version has all four parts, so the label reads like 1.2.0.0.
        lblVersion.Text = "Serienmail Vers. " & My.Application.Info.Version.ToString

    End Sub

End Class
