Imports Microsoft.Office.Tools.Excel
Public Class frmTemplate
    Private Const _cApplication As String = "Serienmail"

    Private Sub frmTemplate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The notes box is read-only and multiline, so this fixed text is all it shows; any
            ' exception while loading is shown in a message box instead of being thrown.
            tboHinweise.Text = "Hinweise"
        Catch ex As Exception
            MessageBox.Show(ex.Message, _cApplication, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closing without setting DialogResult leaves it as Cancel when the form was opened with
        ' ShowDialog.
        Me.Close()
    End Sub

End Class
