Imports System.Diagnostics.Process

''' <summary>
''' About box. The version is read from the assembly when the form loads; the contact details are
''' fixed in the designer.
''' </summary>
Public Class frmInfo
    Private Const _cApplication As String = "Serienmail"
    Private Const mcHttp As String = "http://"
    Private Const mcMailto As String = "mailto:"

#Region "control events"
    '*********************************************************************
    '* OK-Button
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        '* Formular schliessen
        Me.Close()
    End Sub

    '*********************************************************************
    '* Klick auf Homepage-Link
    Private Sub llbHomepage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbHomepage.LinkClicked
        '* Link aufrufen
        LinkClicked(mcHttp & llbHomepage.Text)
    End Sub

    '*********************************************************************
    '* Klick auf E-Mail-Link
    Private Sub llbEmail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbEmail.LinkClicked
        '* Link aufrufen
        LinkClicked(mcMailto & llbEmail.Text)
    End Sub

    '*********************************************************************
    '* load Formular
    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblVersion.Text = "Serienmail Vers. " & My.Application.Info.Version.ToString
    End Sub
#End Region
#Region "private Funktionen"
    '*********************************************************************
    '* Link starten
    Private Sub LinkClicked(ByVal Link As String)
        ' If the shell has no handler for the scheme or the start fails, the error is shown in a
        ' box and does not escape the click event.
        Try
            '* Link starten
            Start(Link)
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
