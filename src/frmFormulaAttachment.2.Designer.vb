<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormulaAttachment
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gboHinweise = New System.Windows.Forms.GroupBox()
        Me.tboHinweise = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gboOrdner = New System.Windows.Forms.GroupBox()
        Me.rdbStandardordner = New System.Windows.Forms.RadioButton()
        Me.rdbOrdnerSpalte = New System.Windows.Forms.RadioButton()
        Me.tboSpalteOrdner = New System.Windows.Forms.TextBox()
        Me.tboOrdnerStandard = New System.Windows.Forms.TextBox()
        Me.btnBrowseDirectory = New System.Windows.Forms.Button()
        Me.gboDateiname = New System.Windows.Forms.GroupBox()
        Me.chkDateinameExtension = New System.Windows.Forms.CheckBox()
        Me.tboExtension = New System.Windows.Forms.TextBox()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.tboSpalteDateiname = New System.Windows.Forms.TextBox()
        Me.lblSpalteDateiname = New System.Windows.Forms.Label()
        Me.gboFormel = New System.Windows.Forms.GroupBox()
        Me.tboSpalteFormel = New System.Windows.Forms.TextBox()
        Me.lblSpalteFormel = New System.Windows.Forms.Label()
        Me.fbdDirectory = New System.Windows.Forms.FolderBrowserDialog()
        Me.gboHinweise.SuspendLayout()
        Me.gboOrdner.SuspendLayout()
        Me.gboDateiname.SuspendLayout()
        Me.gboFormel.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboHinweise
        '
        Me.gboHinweise.Controls.Add(Me.tboHinweise)
        Me.gboHinweise.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboHinweise.Location = New System.Drawing.Point(16, 322)
        Me.gboHinweise.Name = "gboHinweise"
        Me.gboHinweise.Size = New System.Drawing.Size(562, 100)
        Me.gboHinweise.TabIndex = 5
        Me.gboHinweise.TabStop = False
        Me.gboHinweise.Text = "Hinweise"
        '
        'tboHinweise
        '
        Me.tboHinweise.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweise.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tboHinweise.Location = New System.Drawing.Point(3, 18)
        Me.tboHinweise.Multiline = True
        Me.tboHinweise.Name = "tboHinweise"
        Me.tboHinweise.ReadOnly = True
        Me.tboHinweise.Size = New System.Drawing.Size(556, 79)
        Me.tboHinweise.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(130, 462)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(127, 25)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(323, 462)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(127, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboOrdner
        '
        Me.gboOrdner.Controls.Add(Me.tboOrdnerStandard)
        Me.gboOrdner.Controls.Add(Me.btnBrowseDirectory)
        Me.gboOrdner.Controls.Add(Me.tboSpalteOrdner)
        Me.gboOrdner.Controls.Add(Me.rdbStandardordner)
        Me.gboOrdner.Controls.Add(Me.rdbOrdnerSpalte)
        Me.gboOrdner.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOrdner.Location = New System.Drawing.Point(16, 13)
        Me.gboOrdner.Name = "gboOrdner"
        Me.gboOrdner.Size = New System.Drawing.Size(562, 119)
        Me.gboOrdner.TabIndex = 0
        Me.gboOrdner.TabStop = False
        Me.gboOrdner.Text = "Ordner"
        '
        'rdbStandardordner
        '
        Me.rdbStandardordner.AutoSize = True
        Me.rdbStandardordner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbStandardordner.Location = New System.Drawing.Point(7, 48)
        Me.rdbStandardordner.Name = "rdbStandardordner"
        Me.rdbStandardordner.Size = New System.Drawing.Size(120, 20)
        Me.rdbStandardordner.TabIndex = 4
        Me.rdbStandardordner.Text = "Standardordner"
        Me.rdbStandardordner.UseVisualStyleBackColor = True
        '
        'rdbOrdnerSpalte
        '
        Me.rdbOrdnerSpalte.AutoSize = True
        Me.rdbOrdnerSpalte.Checked = True
        Me.rdbOrdnerSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbOrdnerSpalte.Location = New System.Drawing.Point(7, 22)
        Me.rdbOrdnerSpalte.Name = "rdbOrdnerSpalte"
        Me.rdbOrdnerSpalte.Size = New System.Drawing.Size(134, 20)
        Me.rdbOrdnerSpalte.TabIndex = 2
        Me.rdbOrdnerSpalte.Text = "Ordner aus Spalte"
        Me.rdbOrdnerSpalte.UseVisualStyleBackColor = True
        '
        'tboSpalteOrdner
        '
        Me.tboSpalteOrdner.Location = New System.Drawing.Point(149, 22)
        Me.tboSpalteOrdner.MaxLength = 3
        Me.tboSpalteOrdner.Name = "tboSpalteOrdner"
        Me.tboSpalteOrdner.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteOrdner.TabIndex = 3
        '
        'tboOrdnerStandard
        '
        Me.tboOrdnerStandard.Enabled = False
        Me.tboOrdnerStandard.Location = New System.Drawing.Point(149, 50)
        Me.tboOrdnerStandard.MaxLength = 300
        Me.tboOrdnerStandard.Multiline = True
        Me.tboOrdnerStandard.Name = "tboOrdnerStandard"
        Me.tboOrdnerStandard.Size = New System.Drawing.Size(367, 49)
        Me.tboOrdnerStandard.TabIndex = 4
        '
        'btnBrowseDirectory
        '
        Me.btnBrowseDirectory.Enabled = False
        Me.btnBrowseDirectory.FlatAppearance.BorderSize = 0
        Me.btnBrowseDirectory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseDirectory.Image = My.Resources.Resources.openfolderHS
        Me.btnBrowseDirectory.Location = New System.Drawing.Point(522, 50)
        Me.btnBrowseDirectory.Name = "btnBrowseDirectory"
        Me.btnBrowseDirectory.Size = New System.Drawing.Size(23, 23)
        Me.btnBrowseDirectory.TabIndex = 6
        Me.btnBrowseDirectory.UseVisualStyleBackColor = True
        '
        'gboDateiname
        '
        Me.gboDateiname.Controls.Add(Me.chkDateinameExtension)
        Me.gboDateiname.Controls.Add(Me.tboExtension)
        Me.gboDateiname.Controls.Add(Me.lblExtension)
        Me.gboDateiname.Controls.Add(Me.tboSpalteDateiname)
        Me.gboDateiname.Controls.Add(Me.lblSpalteDateiname)
        Me.gboDateiname.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboDateiname.Location = New System.Drawing.Point(16, 138)
        Me.gboDateiname.Name = "gboDateiname"
        Me.gboDateiname.Size = New System.Drawing.Size(358, 114)
        Me.gboDateiname.TabIndex = 3
        Me.gboDateiname.TabStop = False
        Me.gboDateiname.Text = "Dateiname"
        '
        'chkDateinameExtension
        '
        Me.chkDateinameExtension.AutoSize = True
        Me.chkDateinameExtension.Checked = True
        Me.chkDateinameExtension.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDateinameExtension.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDateinameExtension.Location = New System.Drawing.Point(10, 50)
        Me.chkDateinameExtension.Name = "chkDateinameExtension"
        Me.chkDateinameExtension.Size = New System.Drawing.Size(234, 20)
        Me.chkDateinameExtension.TabIndex = 4
        Me.chkDateinameExtension.Text = "Dateiname um Extension ergänzen"
        Me.chkDateinameExtension.UseVisualStyleBackColor = True
        '
        'tboExtension
        '
        Me.tboExtension.Location = New System.Drawing.Point(96, 78)
        Me.tboExtension.MaxLength = 8
        Me.tboExtension.Name = "tboExtension"
        Me.tboExtension.Size = New System.Drawing.Size(82, 22)
        Me.tboExtension.TabIndex = 4
        '
        'lblExtension
        '
        Me.lblExtension.AutoSize = True
        Me.lblExtension.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExtension.Location = New System.Drawing.Point(7, 78)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(66, 16)
        Me.lblExtension.TabIndex = 4
        Me.lblExtension.Text = "Extension"
        '
        'tboSpalteDateiname
        '
        Me.tboSpalteDateiname.Location = New System.Drawing.Point(96, 22)
        Me.tboSpalteDateiname.MaxLength = 3
        Me.tboSpalteDateiname.Name = "tboSpalteDateiname"
        Me.tboSpalteDateiname.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteDateiname.TabIndex = 1
        '
        'lblSpalteDateiname
        '
        Me.lblSpalteDateiname.AutoSize = True
        Me.lblSpalteDateiname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteDateiname.Location = New System.Drawing.Point(7, 22)
        Me.lblSpalteDateiname.Name = "lblSpalteDateiname"
        Me.lblSpalteDateiname.Size = New System.Drawing.Size(60, 16)
        Me.lblSpalteDateiname.TabIndex = 0
        Me.lblSpalteDateiname.Text = "in Spalte"
        '
        'gboFormel
        '
        Me.gboFormel.Controls.Add(Me.tboSpalteFormel)
        Me.gboFormel.Controls.Add(Me.lblSpalteFormel)
        Me.gboFormel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboFormel.Location = New System.Drawing.Point(16, 258)
        Me.gboFormel.Name = "gboFormel"
        Me.gboFormel.Size = New System.Drawing.Size(358, 58)
        Me.gboFormel.TabIndex = 4
        Me.gboFormel.TabStop = False
        Me.gboFormel.Text = "Formel"
        '
        'tboSpalteFormel
        '
        Me.tboSpalteFormel.Location = New System.Drawing.Point(96, 22)
        Me.tboSpalteFormel.MaxLength = 3
        Me.tboSpalteFormel.Name = "tboSpalteFormel"
        Me.tboSpalteFormel.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteFormel.TabIndex = 1
        '
        'lblSpalteFormel
        '
        Me.lblSpalteFormel.AutoSize = True
        Me.lblSpalteFormel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteFormel.Location = New System.Drawing.Point(7, 22)
        Me.lblSpalteFormel.Name = "lblSpalteFormel"
        Me.lblSpalteFormel.Size = New System.Drawing.Size(60, 16)
        Me.lblSpalteFormel.TabIndex = 0
        Me.lblSpalteFormel.Text = "in Spalte"
        '
        'frmFormulaAttachment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(599, 499)
        Me.Controls.Add(Me.gboFormel)
        Me.Controls.Add(Me.gboDateiname)
        Me.Controls.Add(Me.gboOrdner)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormulaAttachment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Formeln für Dateianhänge erstellen"
        Me.gboHinweise.ResumeLayout(False)
        Me.gboHinweise.PerformLayout()
        Me.gboOrdner.ResumeLayout(False)
        Me.gboOrdner.PerformLayout()
        Me.gboDateiname.ResumeLayout(False)
        Me.gboDateiname.PerformLayout()
        Me.gboFormel.ResumeLayout(False)
        Me.gboFormel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
