''' <summary>
''' Dialog template whose designer lays out a read-only hints box with OK and Cancel buttons. Only
''' Cancel closes the form here.
''' </summary>
Public Class frmTemplate
    Private Const _cApplication As String = "Serienmail"

#Region "control events"
    '*********************************************************************
    '* load
    Private Sub frmCheckEmail_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A failure while filling the hints is shown as a warning box, so it does not escape the
        ' load event.
        Try
            tboHinweise.Text = "Hinweise"
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    '*********************************************************************
    '* OK-Button
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    End Sub

    '*********************************************************************
    '* Cancel-Button
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        'Formular schliessen
        Me.Close()
    End Sub
#End Region
End Class
