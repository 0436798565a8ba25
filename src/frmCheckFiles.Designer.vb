<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckFiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckFiles))
        Me.gboSelect = New System.Windows.Forms.GroupBox()
        Me.rdbAttachmentColumns = New System.Windows.Forms.RadioButton()
        Me.rdbSelectedCells = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.gboNotes = New System.Windows.Forms.GroupBox()
        Me.tboNotes = New System.Windows.Forms.TextBox()
        Me.gboSelect.SuspendLayout()
        Me.gboNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboSelect
        '
        Me.gboSelect.Controls.Add(Me.rdbAttachmentColumns)
        Me.gboSelect.Controls.Add(Me.rdbSelectedCells)
        Me.gboSelect.ForeColor = System.Drawing.SystemColors.HotTrack
        resources.ApplyResources(Me.gboSelect, "gboSelect")
        Me.gboSelect.Name = "gboSelect"
        Me.gboSelect.TabStop = False
        '
        'rdbAttachmentColumns
        '
        resources.ApplyResources(Me.rdbAttachmentColumns, "rdbAttachmentColumns")
        Me.rdbAttachmentColumns.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAttachmentColumns.Name = "rdbAttachmentColumns"
        Me.rdbAttachmentColumns.UseVisualStyleBackColor = True
        '
        'rdbSelectedCells
        '
        resources.ApplyResources(Me.rdbSelectedCells, "rdbSelectedCells")
        Me.rdbSelectedCells.Checked = True
        Me.rdbSelectedCells.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSelectedCells.Name = "rdbSelectedCells"
        Me.rdbSelectedCells.TabStop = True
        Me.rdbSelectedCells.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'gboNotes
        '
        Me.gboNotes.Controls.Add(Me.tboNotes)
        Me.gboNotes.ForeColor = System.Drawing.SystemColors.HotTrack
        resources.ApplyResources(Me.gboNotes, "gboNotes")
        Me.gboNotes.Name = "gboNotes"
        Me.gboNotes.TabStop = False
        '
        'tboNotes
        '
        Me.tboNotes.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.tboNotes, "tboNotes")
        Me.tboNotes.Name = "tboNotes"
        Me.tboNotes.ReadOnly = True
        '
        'frmCheckFiles
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboNotes)
        Me.Controls.Add(Me.gboSelect)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckFiles"
        Me.gboSelect.ResumeLayout(False)
        Me.gboSelect.PerformLayout()
        Me.gboNotes.ResumeLayout(False)
        Me.gboNotes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboSelect As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAttachmentColumns As RadioButton
    Friend WithEvents rdbSelectedCells As RadioButton
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents gboNotes As GroupBox
    Friend WithEvents tboNotes As TextBox
End Class
