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
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormulaAttachment))
        Me.gboHinweise = New System.Windows.Forms.GroupBox()
        Me.tboHinweise = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gboOrdner = New System.Windows.Forms.GroupBox()
        Me.tboOrdnerStandard = New System.Windows.Forms.TextBox()
        Me.btnBrowseDirectory = New System.Windows.Forms.Button()
        Me.tboSpalteOrdner = New System.Windows.Forms.TextBox()
        Me.rdbStandardordner = New System.Windows.Forms.RadioButton()
        Me.rdbOrdnerSpalte = New System.Windows.Forms.RadioButton()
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
        resources.ApplyResources(Me.gboHinweise, "gboHinweise")
        Me.gboHinweise.Controls.Add(Me.tboHinweise)
        Me.gboHinweise.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboHinweise.Name = "gboHinweise"
        Me.gboHinweise.TabStop = False
        '
        'tboHinweise
        '
        resources.ApplyResources(Me.tboHinweise, "tboHinweise")
        Me.tboHinweise.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweise.Name = "tboHinweise"
        Me.tboHinweise.ReadOnly = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboOrdner
        '
        resources.ApplyResources(Me.gboOrdner, "gboOrdner")
        Me.gboOrdner.Controls.Add(Me.tboOrdnerStandard)
        Me.gboOrdner.Controls.Add(Me.btnBrowseDirectory)
        Me.gboOrdner.Controls.Add(Me.tboSpalteOrdner)
        Me.gboOrdner.Controls.Add(Me.rdbStandardordner)
        Me.gboOrdner.Controls.Add(Me.rdbOrdnerSpalte)
        Me.gboOrdner.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOrdner.Name = "gboOrdner"
        Me.gboOrdner.TabStop = False
        '
        'tboOrdnerStandard
        '
        resources.ApplyResources(Me.tboOrdnerStandard, "tboOrdnerStandard")
        Me.tboOrdnerStandard.Name = "tboOrdnerStandard"
        '
        'btnBrowseDirectory
        '
        resources.ApplyResources(Me.btnBrowseDirectory, "btnBrowseDirectory")
        Me.btnBrowseDirectory.FlatAppearance.BorderSize = 0
        Me.btnBrowseDirectory.Image = My.Resources.Resources.openfolderHS
        Me.btnBrowseDirectory.Name = "btnBrowseDirectory"
        Me.btnBrowseDirectory.UseVisualStyleBackColor = True
        '
        'tboSpalteOrdner
        '
        resources.ApplyResources(Me.tboSpalteOrdner, "tboSpalteOrdner")
        Me.tboSpalteOrdner.Name = "tboSpalteOrdner"
        '
        'rdbStandardordner
        '
        resources.ApplyResources(Me.rdbStandardordner, "rdbStandardordner")
        Me.rdbStandardordner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbStandardordner.Name = "rdbStandardordner"
        Me.rdbStandardordner.UseVisualStyleBackColor = True
        '
        'rdbOrdnerSpalte
        '
        resources.ApplyResources(Me.rdbOrdnerSpalte, "rdbOrdnerSpalte")
        Me.rdbOrdnerSpalte.Checked = True
        Me.rdbOrdnerSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbOrdnerSpalte.Name = "rdbOrdnerSpalte"
        Me.rdbOrdnerSpalte.TabStop = True
        Me.rdbOrdnerSpalte.UseVisualStyleBackColor = True
        '
        'gboDateiname
        '
        resources.ApplyResources(Me.gboDateiname, "gboDateiname")
        Me.gboDateiname.Controls.Add(Me.chkDateinameExtension)
        Me.gboDateiname.Controls.Add(Me.tboExtension)
        Me.gboDateiname.Controls.Add(Me.lblExtension)
        Me.gboDateiname.Controls.Add(Me.tboSpalteDateiname)
        Me.gboDateiname.Controls.Add(Me.lblSpalteDateiname)
        Me.gboDateiname.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboDateiname.Name = "gboDateiname"
        Me.gboDateiname.TabStop = False
        '
        'chkDateinameExtension
        '
        resources.ApplyResources(Me.chkDateinameExtension, "chkDateinameExtension")
        Me.chkDateinameExtension.Checked = True
        Me.chkDateinameExtension.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDateinameExtension.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDateinameExtension.Name = "chkDateinameExtension"
        Me.chkDateinameExtension.UseVisualStyleBackColor = True
        '
        'tboExtension
        '
        resources.ApplyResources(Me.tboExtension, "tboExtension")
        Me.tboExtension.Name = "tboExtension"
        '
        'lblExtension
        '
        resources.ApplyResources(Me.lblExtension, "lblExtension")
        Me.lblExtension.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExtension.Name = "lblExtension"
        '
        'tboSpalteDateiname
        '
        resources.ApplyResources(Me.tboSpalteDateiname, "tboSpalteDateiname")
        Me.tboSpalteDateiname.Name = "tboSpalteDateiname"
        '
        'lblSpalteDateiname
        '
        resources.ApplyResources(Me.lblSpalteDateiname, "lblSpalteDateiname")
        Me.lblSpalteDateiname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteDateiname.Name = "lblSpalteDateiname"
        '
        'gboFormel
        '
        resources.ApplyResources(Me.gboFormel, "gboFormel")
        Me.gboFormel.Controls.Add(Me.tboSpalteFormel)
        Me.gboFormel.Controls.Add(Me.lblSpalteFormel)
        Me.gboFormel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboFormel.Name = "gboFormel"
        Me.gboFormel.TabStop = False
        '
        'tboSpalteFormel
        '
        resources.ApplyResources(Me.tboSpalteFormel, "tboSpalteFormel")
        Me.tboSpalteFormel.Name = "tboSpalteFormel"
        '
        'lblSpalteFormel
        '
        resources.ApplyResources(Me.lblSpalteFormel, "lblSpalteFormel")
        Me.lblSpalteFormel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteFormel.Name = "lblSpalteFormel"
        '
        'fbdDirectory
        '
        resources.ApplyResources(Me.fbdDirectory, "fbdDirectory")
        '
        'frmFormulaAttachment
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboFormel)
        Me.Controls.Add(Me.gboDateiname)
        Me.Controls.Add(Me.gboOrdner)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormulaAttachment"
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
    Friend WithEvents gboHinweise As System.Windows.Forms.GroupBox
    Friend WithEvents tboHinweise As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gboOrdner As System.Windows.Forms.GroupBox
    Friend WithEvents rdbStandardordner As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOrdnerSpalte As System.Windows.Forms.RadioButton
    Friend WithEvents tboSpalteOrdner As System.Windows.Forms.TextBox
    Friend WithEvents tboOrdnerStandard As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseDirectory As System.Windows.Forms.Button
    Friend WithEvents gboDateiname As System.Windows.Forms.GroupBox
    Friend WithEvents tboExtension As System.Windows.Forms.TextBox
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents tboSpalteDateiname As System.Windows.Forms.TextBox
    Friend WithEvents lblSpalteDateiname As System.Windows.Forms.Label
    Friend WithEvents gboFormel As System.Windows.Forms.GroupBox
    Friend WithEvents tboSpalteFormel As System.Windows.Forms.TextBox
    Friend WithEvents lblSpalteFormel As System.Windows.Forms.Label
    Friend WithEvents fbdDirectory As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkDateinameExtension As System.Windows.Forms.CheckBox
End Class
