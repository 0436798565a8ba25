<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtectFiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProtectFiles))
        Me.gboUserPassword = New System.Windows.Forms.GroupBox()
        Me.rdbPasswordColumn = New System.Windows.Forms.RadioButton()
        Me.rdbNoPassword = New System.Windows.Forms.RadioButton()
        Me.tboPasswordColumn = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.gboNotes = New System.Windows.Forms.GroupBox()
        Me.tboNotes = New System.Windows.Forms.TextBox()
        Me.gboSelect = New System.Windows.Forms.GroupBox()
        Me.rdbAttachmentColumns = New System.Windows.Forms.RadioButton()
        Me.rdbSelectedCells = New System.Windows.Forms.RadioButton()
        Me.gboOptions = New System.Windows.Forms.GroupBox()
        Me.chkNewWorksheetInvalid = New System.Windows.Forms.CheckBox()
        Me.chkSaveBeforeEncrypting = New System.Windows.Forms.CheckBox()
        Me.gboDocumentRestrictions = New System.Windows.Forms.GroupBox()
        Me.cboChangesAllowed = New System.Windows.Forms.ComboBox()
        Me.lblChangesAllowed = New System.Windows.Forms.Label()
        Me.cboPrintingAllowed = New System.Windows.Forms.ComboBox()
        Me.lblPrintingAllowed = New System.Windows.Forms.Label()
        Me.chkAccessibilityCopyContent = New System.Windows.Forms.CheckBox()
        Me.chkCopyContent = New System.Windows.Forms.CheckBox()
        Me.gboMasterPassword = New System.Windows.Forms.GroupBox()
        Me.tboDefaultMasterPassword = New System.Windows.Forms.TextBox()
        Me.rdbMasterPasswordColumn = New System.Windows.Forms.RadioButton()
        Me.rdbDefaultMasterPassword = New System.Windows.Forms.RadioButton()
        Me.rdbNoMasterPassword = New System.Windows.Forms.RadioButton()
        Me.tboMasterPasswordColumn = New System.Windows.Forms.TextBox()
        Me.gboUserPassword.SuspendLayout()
        Me.gboNotes.SuspendLayout()
        Me.gboSelect.SuspendLayout()
        Me.gboOptions.SuspendLayout()
        Me.gboDocumentRestrictions.SuspendLayout()
        Me.gboMasterPassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboUserPassword
        '
        resources.ApplyResources(Me.gboUserPassword, "gboUserPassword")
        Me.gboUserPassword.Controls.Add(Me.rdbPasswordColumn)
        Me.gboUserPassword.Controls.Add(Me.rdbNoPassword)
        Me.gboUserPassword.Controls.Add(Me.tboPasswordColumn)
        Me.gboUserPassword.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboUserPassword.Name = "gboUserPassword"
        Me.gboUserPassword.TabStop = False
        '
        'rdbPasswordColumn
        '
        resources.ApplyResources(Me.rdbPasswordColumn, "rdbPasswordColumn")
        Me.rdbPasswordColumn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbPasswordColumn.Name = "rdbPasswordColumn"
        Me.rdbPasswordColumn.UseVisualStyleBackColor = True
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
        Me.tboPasswordColumn.BackColor = System.Drawing.SystemColors.Window
        Me.tboPasswordColumn.Name = "tboPasswordColumn"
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
        'gboSelect
        '
        resources.ApplyResources(Me.gboSelect, "gboSelect")
        Me.gboSelect.Controls.Add(Me.rdbAttachmentColumns)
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
        'rdbSelectedCells
        '
        resources.ApplyResources(Me.rdbSelectedCells, "rdbSelectedCells")
        Me.rdbSelectedCells.Checked = True
        Me.rdbSelectedCells.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbSelectedCells.Name = "rdbSelectedCells"
        Me.rdbSelectedCells.TabStop = True
        Me.rdbSelectedCells.UseVisualStyleBackColor = True
        '
        'gboOptions
        '
        resources.ApplyResources(Me.gboOptions, "gboOptions")
        Me.gboOptions.Controls.Add(Me.chkNewWorksheetInvalid)
        Me.gboOptions.Controls.Add(Me.chkSaveBeforeEncrypting)
        Me.gboOptions.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOptions.Name = "gboOptions"
        Me.gboOptions.TabStop = False
        '
        'chkNewWorksheetInvalid
        '
        resources.ApplyResources(Me.chkNewWorksheetInvalid, "chkNewWorksheetInvalid")
        Me.chkNewWorksheetInvalid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkNewWorksheetInvalid.Name = "chkNewWorksheetInvalid"
        Me.chkNewWorksheetInvalid.UseVisualStyleBackColor = True
        '
        'chkSaveBeforeEncrypting
        '
        resources.ApplyResources(Me.chkSaveBeforeEncrypting, "chkSaveBeforeEncrypting")
        Me.chkSaveBeforeEncrypting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveBeforeEncrypting.Name = "chkSaveBeforeEncrypting"
        Me.chkSaveBeforeEncrypting.UseVisualStyleBackColor = True
        '
        'gboDocumentRestrictions
        '
        resources.ApplyResources(Me.gboDocumentRestrictions, "gboDocumentRestrictions")
        Me.gboDocumentRestrictions.Controls.Add(Me.cboChangesAllowed)
        Me.gboDocumentRestrictions.Controls.Add(Me.lblChangesAllowed)
        Me.gboDocumentRestrictions.Controls.Add(Me.cboPrintingAllowed)
        Me.gboDocumentRestrictions.Controls.Add(Me.lblPrintingAllowed)
        Me.gboDocumentRestrictions.Controls.Add(Me.chkAccessibilityCopyContent)
        Me.gboDocumentRestrictions.Controls.Add(Me.chkCopyContent)
        Me.gboDocumentRestrictions.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboDocumentRestrictions.Name = "gboDocumentRestrictions"
        Me.gboDocumentRestrictions.TabStop = False
        '
        'cboChangesAllowed
        '
        resources.ApplyResources(Me.cboChangesAllowed, "cboChangesAllowed")
        Me.cboChangesAllowed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChangesAllowed.FormattingEnabled = True
        Me.cboChangesAllowed.Name = "cboChangesAllowed"
        '
        'lblChangesAllowed
        '
        resources.ApplyResources(Me.lblChangesAllowed, "lblChangesAllowed")
        Me.lblChangesAllowed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblChangesAllowed.Name = "lblChangesAllowed"
        '
        'cboPrintingAllowed
        '
        resources.ApplyResources(Me.cboPrintingAllowed, "cboPrintingAllowed")
        Me.cboPrintingAllowed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintingAllowed.FormattingEnabled = True
        Me.cboPrintingAllowed.Name = "cboPrintingAllowed"
        '
        'lblPrintingAllowed
        '
        resources.ApplyResources(Me.lblPrintingAllowed, "lblPrintingAllowed")
        Me.lblPrintingAllowed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPrintingAllowed.Name = "lblPrintingAllowed"
        '
        'chkAccessibilityCopyContent
        '
        resources.ApplyResources(Me.chkAccessibilityCopyContent, "chkAccessibilityCopyContent")
        Me.chkAccessibilityCopyContent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkAccessibilityCopyContent.Name = "chkAccessibilityCopyContent"
        Me.chkAccessibilityCopyContent.UseVisualStyleBackColor = True
        '
        'chkCopyContent
        '
        resources.ApplyResources(Me.chkCopyContent, "chkCopyContent")
        Me.chkCopyContent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkCopyContent.Name = "chkCopyContent"
        Me.chkCopyContent.UseVisualStyleBackColor = True
        '
        'gboMasterPassword
        '
        resources.ApplyResources(Me.gboMasterPassword, "gboMasterPassword")
        Me.gboMasterPassword.Controls.Add(Me.tboDefaultMasterPassword)
        Me.gboMasterPassword.Controls.Add(Me.rdbMasterPasswordColumn)
        Me.gboMasterPassword.Controls.Add(Me.rdbDefaultMasterPassword)
        Me.gboMasterPassword.Controls.Add(Me.rdbNoMasterPassword)
        Me.gboMasterPassword.Controls.Add(Me.tboMasterPasswordColumn)
        Me.gboMasterPassword.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboMasterPassword.Name = "gboMasterPassword"
        Me.gboMasterPassword.TabStop = False
        '
        'tboDefaultMasterPassword
        '
        resources.ApplyResources(Me.tboDefaultMasterPassword, "tboDefaultMasterPassword")
        Me.tboDefaultMasterPassword.BackColor = System.Drawing.SystemColors.Window
        Me.tboDefaultMasterPassword.Name = "tboDefaultMasterPassword"
        '
        'rdbMasterPasswordColumn
        '
        resources.ApplyResources(Me.rdbMasterPasswordColumn, "rdbMasterPasswordColumn")
        Me.rdbMasterPasswordColumn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbMasterPasswordColumn.Name = "rdbMasterPasswordColumn"
        Me.rdbMasterPasswordColumn.UseVisualStyleBackColor = True
        '
        'rdbDefaultMasterPassword
        '
        resources.ApplyResources(Me.rdbDefaultMasterPassword, "rdbDefaultMasterPassword")
        Me.rdbDefaultMasterPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbDefaultMasterPassword.Name = "rdbDefaultMasterPassword"
        Me.rdbDefaultMasterPassword.UseVisualStyleBackColor = True
        '
        'rdbNoMasterPassword
        '
        resources.ApplyResources(Me.rdbNoMasterPassword, "rdbNoMasterPassword")
        Me.rdbNoMasterPassword.Checked = True
        Me.rdbNoMasterPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbNoMasterPassword.Name = "rdbNoMasterPassword"
        Me.rdbNoMasterPassword.TabStop = True
        Me.rdbNoMasterPassword.UseVisualStyleBackColor = True
        '
        'tboMasterPasswordColumn
        '
        resources.ApplyResources(Me.tboMasterPasswordColumn, "tboMasterPasswordColumn")
        Me.tboMasterPasswordColumn.BackColor = System.Drawing.SystemColors.Window
        Me.tboMasterPasswordColumn.Name = "tboMasterPasswordColumn"
        '
        'frmProtectFiles
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboMasterPassword)
        Me.Controls.Add(Me.gboDocumentRestrictions)
        Me.Controls.Add(Me.gboOptions)
        Me.Controls.Add(Me.gboSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboNotes)
        Me.Controls.Add(Me.gboUserPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProtectFiles"
        Me.gboUserPassword.ResumeLayout(False)
        Me.gboUserPassword.PerformLayout()
        Me.gboNotes.ResumeLayout(False)
        Me.gboNotes.PerformLayout()
        Me.gboSelect.ResumeLayout(False)
        Me.gboSelect.PerformLayout()
        Me.gboOptions.ResumeLayout(False)
        Me.gboOptions.PerformLayout()
        Me.gboDocumentRestrictions.ResumeLayout(False)
        Me.gboDocumentRestrictions.PerformLayout()
        Me.gboMasterPassword.ResumeLayout(False)
        Me.gboMasterPassword.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gboUserPassword As GroupBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents gboNotes As GroupBox
    Friend WithEvents tboNotes As TextBox
    Friend WithEvents gboSelect As GroupBox
    Friend WithEvents rdbAttachmentColumns As RadioButton
    Friend WithEvents rdbSelectedCells As RadioButton
    Friend WithEvents gboOptions As GroupBox
    Friend WithEvents chkSaveBeforeEncrypting As CheckBox
    Friend WithEvents gboDocumentRestrictions As GroupBox
    Friend WithEvents gboMasterPassword As GroupBox
    Friend WithEvents tboDefaultMasterPassword As TextBox
    Friend WithEvents rdbMasterPasswordColumn As RadioButton
    Friend WithEvents rdbDefaultMasterPassword As RadioButton
    Friend WithEvents rdbNoMasterPassword As RadioButton
    Friend WithEvents tboMasterPasswordColumn As TextBox
    Friend WithEvents rdbPasswordColumn As RadioButton
    Friend WithEvents rdbNoPassword As RadioButton
    Friend WithEvents tboPasswordColumn As TextBox
    Friend WithEvents chkNewWorksheetInvalid As CheckBox
    Friend WithEvents chkAccessibilityCopyContent As CheckBox
    Friend WithEvents chkCopyContent As CheckBox
    Friend WithEvents cboChangesAllowed As ComboBox
    Friend WithEvents lblChangesAllowed As Label
    Friend WithEvents cboPrintingAllowed As ComboBox
    Friend WithEvents lblPrintingAllowed As Label
End Class
