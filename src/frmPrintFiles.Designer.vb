<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintFiles
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintFiles))
        Me.gboSelect = New System.Windows.Forms.GroupBox()
        Me.rdbAttachmentColumns = New System.Windows.Forms.RadioButton()
        Me.rdbCurrentRow = New System.Windows.Forms.RadioButton()
        Me.rdbSelectedCells = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.gboNotes = New System.Windows.Forms.GroupBox()
        Me.tboNotes = New System.Windows.Forms.TextBox()
        Me.gboPassword = New System.Windows.Forms.GroupBox()
        Me.rdbNoPassword = New System.Windows.Forms.RadioButton()
        Me.tboPasswordColumn = New System.Windows.Forms.TextBox()
        Me.rdbPasswordColumn = New System.Windows.Forms.RadioButton()
        Me.gboOptionsInvalid = New System.Windows.Forms.GroupBox()
        Me.chkNewWorksheetInvalid = New System.Windows.Forms.CheckBox()
        Me.gboSelect.SuspendLayout()
        Me.gboNotes.SuspendLayout()
        Me.gboPassword.SuspendLayout()
        Me.gboOptionsInvalid.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboSelect
        '
        resources.ApplyResources(Me.gboSelect, "gboSelect")
        Me.gboSelect.Controls.Add(Me.rdbAttachmentColumns)
        Me.gboSelect.Controls.Add(Me.rdbCurrentRow)
        Me.gboSelect.Controls.Add(Me.rdbSelectedCells)
        Me.gboSelect.ForeColor = System.Drawing.SystemColors.HotTrack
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
        'rdbCurrentRow
        '
        resources.ApplyResources(Me.rdbCurrentRow, "rdbCurrentRow")
        Me.rdbCurrentRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbCurrentRow.Name = "rdbCurrentRow"
        Me.rdbCurrentRow.UseVisualStyleBackColor = True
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
        resources.ApplyResources(Me.gboNotes, "gboNotes")
        Me.gboNotes.Controls.Add(Me.tboNotes)
        Me.gboNotes.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboNotes.Name = "gboNotes"
        Me.gboNotes.TabStop = False
        '
        'tboNotes
        '
        resources.ApplyResources(Me.tboNotes, "tboNotes")
        Me.tboNotes.BackColor = System.Drawing.Color.AliceBlue
        Me.tboNotes.Name = "tboNotes"
        Me.tboNotes.ReadOnly = True
        '
        'gboPassword
        '
        resources.ApplyResources(Me.gboPassword, "gboPassword")
        Me.gboPassword.Controls.Add(Me.rdbNoPassword)
        Me.gboPassword.Controls.Add(Me.tboPasswordColumn)
        Me.gboPassword.Controls.Add(Me.rdbPasswordColumn)
        Me.gboPassword.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboPassword.Name = "gboPassword"
        Me.gboPassword.TabStop = False
        '
        'rdbNoPassword
        '
        resources.ApplyResources(Me.rdbNoPassword, "rdbNoPassword")
        Me.rdbNoPassword.Checked = True
        Me.rdbNoPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbNoPassword.Name = "rdbNoPassword"
        Me.rdbNoPassword.TabStop = True
        Me.rdbNoPassword.UseVisualStyleBackColor = True
        '
        'tboPasswordColumn
        '
        resources.ApplyResources(Me.tboPasswordColumn, "tboPasswordColumn")
        Me.tboPasswordColumn.Name = "tboPasswordColumn"
        '
        'rdbPasswordColumn
        '
        resources.ApplyResources(Me.rdbPasswordColumn, "rdbPasswordColumn")
        Me.rdbPasswordColumn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbPasswordColumn.Name = "rdbPasswordColumn"
        Me.rdbPasswordColumn.UseVisualStyleBackColor = True
        '
        'gboOptionsInvalid
        '
        resources.ApplyResources(Me.gboOptionsInvalid, "gboOptionsInvalid")
        Me.gboOptionsInvalid.Controls.Add(Me.chkNewWorksheetInvalid)
        Me.gboOptionsInvalid.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOptionsInvalid.Name = "gboOptionsInvalid"
        Me.gboOptionsInvalid.TabStop = False
        '
        'chkNewWorksheetInvalid
        '
        resources.ApplyResources(Me.chkNewWorksheetInvalid, "chkNewWorksheetInvalid")
        Me.chkNewWorksheetInvalid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkNewWorksheetInvalid.Name = "chkNewWorksheetInvalid"
        Me.chkNewWorksheetInvalid.UseVisualStyleBackColor = True
        '
        'frmPrintFiles
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboOptionsInvalid)
        Me.Controls.Add(Me.gboPassword)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboSelect)
        Me.Controls.Add(Me.gboNotes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintFiles"
        Me.gboSelect.ResumeLayout(False)
        Me.gboSelect.PerformLayout()
        Me.gboNotes.ResumeLayout(False)
        Me.gboNotes.PerformLayout()
        Me.gboPassword.ResumeLayout(False)
        Me.gboPassword.PerformLayout()
        Me.gboOptionsInvalid.ResumeLayout(False)
        Me.gboOptionsInvalid.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboSelect As System.Windows.Forms.GroupBox
    Friend WithEvents rdbCurrentRow As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSelectedCells As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents gboNotes As System.Windows.Forms.GroupBox
    Friend WithEvents tboNotes As System.Windows.Forms.TextBox
    Friend WithEvents gboPassword As System.Windows.Forms.GroupBox
    Friend WithEvents tboPasswordColumn As System.Windows.Forms.TextBox
    Friend WithEvents rdbPasswordColumn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAttachmentColumns As System.Windows.Forms.RadioButton
    Friend WithEvents gboOptionsInvalid As System.Windows.Forms.GroupBox
    Friend WithEvents chkNewWorksheetInvalid As System.Windows.Forms.CheckBox
    Friend WithEvents rdbNoPassword As RadioButton
End Class
