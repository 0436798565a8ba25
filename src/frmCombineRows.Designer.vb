<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCombineRows
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCombineRows))
        Me.gboTableData = New System.Windows.Forms.GroupBox()
        Me.chkCaptions = New System.Windows.Forms.CheckBox()
        Me.lblCaptions = New System.Windows.Forms.Label()
        Me.tboCellArea = New System.Windows.Forms.TextBox()
        Me.lblCellArea = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.gboHinweise = New System.Windows.Forms.GroupBox()
        Me.tboHinweise = New System.Windows.Forms.TextBox()
        Me.gboIdenticalColumn = New System.Windows.Forms.GroupBox()
        Me.cboColumnCaption = New System.Windows.Forms.ComboBox()
        Me.lblColumnCaption = New System.Windows.Forms.Label()
        Me.gboColumnSelection = New System.Windows.Forms.GroupBox()
        Me.dgvColumns = New System.Windows.Forms.DataGridView()
        Me.gboTableData.SuspendLayout
        Me.gboHinweise.SuspendLayout
        Me.gboIdenticalColumn.SuspendLayout
        Me.gboColumnSelection.SuspendLayout
        CType(Me.dgvColumns,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'gboTableData
        '
        resources.ApplyResources(Me.gboTableData, "gboTableData")
        Me.gboTableData.Controls.Add(Me.chkCaptions)
        Me.gboTableData.Controls.Add(Me.lblCaptions)
        Me.gboTableData.Controls.Add(Me.tboCellArea)
        Me.gboTableData.Controls.Add(Me.lblCellArea)
        Me.gboTableData.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboTableData.Name = "gboTableData"
        Me.gboTableData.TabStop = false
        '
        'chkCaptions
        '
        resources.ApplyResources(Me.chkCaptions, "chkCaptions")
        Me.chkCaptions.Checked = true
        Me.chkCaptions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCaptions.Name = "chkCaptions"
        Me.chkCaptions.UseVisualStyleBackColor = true
        '
        'lblCaptions
        '
        resources.ApplyResources(Me.lblCaptions, "lblCaptions")
        Me.lblCaptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaptions.Name = "lblCaptions"
        '
        'tboCellArea
        '
        resources.ApplyResources(Me.tboCellArea, "tboCellArea")
        Me.tboCellArea.BackColor = System.Drawing.Color.AliceBlue
        Me.tboCellArea.Name = "tboCellArea"
        Me.tboCellArea.ReadOnly = true
        '
        'lblCellArea
        '
        resources.ApplyResources(Me.lblCellArea, "lblCellArea")
        Me.lblCellArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCellArea.Name = "lblCellArea"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = true
        '
        'gboHinweise
        '
        resources.ApplyResources(Me.gboHinweise, "gboHinweise")
        Me.gboHinweise.Controls.Add(Me.tboHinweise)
        Me.gboHinweise.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboHinweise.Name = "gboHinweise"
        Me.gboHinweise.TabStop = false
        '
        'tboHinweise
        '
        resources.ApplyResources(Me.tboHinweise, "tboHinweise")
        Me.tboHinweise.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweise.Name = "tboHinweise"
        Me.tboHinweise.ReadOnly = true
        '
        'gboIdenticalColumn
        '
        resources.ApplyResources(Me.gboIdenticalColumn, "gboIdenticalColumn")
        Me.gboIdenticalColumn.Controls.Add(Me.cboColumnCaption)
        Me.gboIdenticalColumn.Controls.Add(Me.lblColumnCaption)
        Me.gboIdenticalColumn.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboIdenticalColumn.Name = "gboIdenticalColumn"
        Me.gboIdenticalColumn.TabStop = false
        '
        'cboColumnCaption
        '
        resources.ApplyResources(Me.cboColumnCaption, "cboColumnCaption")
        Me.cboColumnCaption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColumnCaption.FormattingEnabled = true
        Me.cboColumnCaption.Name = "cboColumnCaption"
        '
        'lblColumnCaption
        '
        resources.ApplyResources(Me.lblColumnCaption, "lblColumnCaption")
        Me.lblColumnCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColumnCaption.Name = "lblColumnCaption"
        '
        'gboColumnSelection
        '
        resources.ApplyResources(Me.gboColumnSelection, "gboColumnSelection")
        Me.gboColumnSelection.Controls.Add(Me.dgvColumns)
        Me.gboColumnSelection.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboColumnSelection.Name = "gboColumnSelection"
        Me.gboColumnSelection.TabStop = false
        '
        'dgvColumns
        '
        resources.ApplyResources(Me.dgvColumns, "dgvColumns")
        Me.dgvColumns.AllowUserToAddRows = false
        Me.dgvColumns.AllowUserToDeleteRows = false
        Me.dgvColumns.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgvColumns.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColumns.Name = "dgvColumns"
        '
        'frmCombineRows
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboColumnSelection)
        Me.Controls.Add(Me.gboIdenticalColumn)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.Controls.Add(Me.gboTableData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmCombineRows"
        Me.gboTableData.ResumeLayout(false)
        Me.gboTableData.PerformLayout
        Me.gboHinweise.ResumeLayout(false)
        Me.gboHinweise.PerformLayout
        Me.gboIdenticalColumn.ResumeLayout(false)
        Me.gboIdenticalColumn.PerformLayout
        Me.gboColumnSelection.ResumeLayout(false)
        CType(Me.dgvColumns,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents gboTableData As GroupBox
    Friend WithEvents chkCaptions As CheckBox
    Friend WithEvents lblCaptions As Label
    Friend WithEvents tboCellArea As TextBox
    Friend WithEvents lblCellArea As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents gboHinweise As GroupBox
    Friend WithEvents tboHinweise As TextBox
    Friend WithEvents gboIdenticalColumn As GroupBox
    Friend WithEvents lblColumnCaption As Label
    Friend WithEvents cboColumnCaption As ComboBox
    Friend WithEvents gboColumnSelection As GroupBox
    Friend WithEvents dgvColumns As DataGridView
End Class
