<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckEmail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckEmail))
        Me.gboHinweise = New System.Windows.Forms.GroupBox()
        Me.tboHinweise = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gboEmail = New System.Windows.Forms.GroupBox()
        Me.chkUeberschrift = New System.Windows.Forms.CheckBox()
        Me.lblUeberschrift = New System.Windows.Forms.Label()
        Me.tboSpalte = New System.Windows.Forms.TextBox()
        Me.lblSpalte = New System.Windows.Forms.Label()
        Me.gboOptionsInvalid = New System.Windows.Forms.GroupBox()
        Me.chkNewWorksheetInvalid = New System.Windows.Forms.CheckBox()
        Me.lblNeuesTabellenblatt = New System.Windows.Forms.Label()
        Me.chkRoterText = New System.Windows.Forms.CheckBox()
        Me.lblRoterText = New System.Windows.Forms.Label()
        Me.chkLeerzeichen = New System.Windows.Forms.CheckBox()
        Me.lblLeerzeichen = New System.Windows.Forms.Label()
        Me.gboOptionsDuplicates = New System.Windows.Forms.GroupBox()
        Me.chkNewWorksheetDuplicates = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkGelberHintergrund = New System.Windows.Forms.CheckBox()
        Me.lblGelberHintergrund = New System.Windows.Forms.Label()
        Me.gboSerienmailVersion = New System.Windows.Forms.GroupBox()
        Me.rdbVersion202Minus = New System.Windows.Forms.RadioButton()
        Me.rdbVersion203Plus = New System.Windows.Forms.RadioButton()
        Me.gboHinweise.SuspendLayout()
        Me.gboEmail.SuspendLayout()
        Me.gboOptionsInvalid.SuspendLayout()
        Me.gboOptionsDuplicates.SuspendLayout()
        Me.gboSerienmailVersion.SuspendLayout()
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
        'gboEmail
        '
        resources.ApplyResources(Me.gboEmail, "gboEmail")
        Me.gboEmail.Controls.Add(Me.chkUeberschrift)
        Me.gboEmail.Controls.Add(Me.lblUeberschrift)
        Me.gboEmail.Controls.Add(Me.tboSpalte)
        Me.gboEmail.Controls.Add(Me.lblSpalte)
        Me.gboEmail.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboEmail.Name = "gboEmail"
        Me.gboEmail.TabStop = False
        '
        'chkUeberschrift
        '
        resources.ApplyResources(Me.chkUeberschrift, "chkUeberschrift")
        Me.chkUeberschrift.Checked = True
        Me.chkUeberschrift.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUeberschrift.Name = "chkUeberschrift"
        Me.chkUeberschrift.UseVisualStyleBackColor = True
        '
        'lblUeberschrift
        '
        resources.ApplyResources(Me.lblUeberschrift, "lblUeberschrift")
        Me.lblUeberschrift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUeberschrift.Name = "lblUeberschrift"
        '
        'tboSpalte
        '
        resources.ApplyResources(Me.tboSpalte, "tboSpalte")
        Me.tboSpalte.Name = "tboSpalte"
        '
        'lblSpalte
        '
        resources.ApplyResources(Me.lblSpalte, "lblSpalte")
        Me.lblSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalte.Name = "lblSpalte"
        '
        'gboOptionsInvalid
        '
        resources.ApplyResources(Me.gboOptionsInvalid, "gboOptionsInvalid")
        Me.gboOptionsInvalid.Controls.Add(Me.chkNewWorksheetInvalid)
        Me.gboOptionsInvalid.Controls.Add(Me.lblNeuesTabellenblatt)
        Me.gboOptionsInvalid.Controls.Add(Me.chkRoterText)
        Me.gboOptionsInvalid.Controls.Add(Me.lblRoterText)
        Me.gboOptionsInvalid.Controls.Add(Me.chkLeerzeichen)
        Me.gboOptionsInvalid.Controls.Add(Me.lblLeerzeichen)
        Me.gboOptionsInvalid.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOptionsInvalid.Name = "gboOptionsInvalid"
        Me.gboOptionsInvalid.TabStop = False
        '
        'chkNewWorksheetInvalid
        '
        resources.ApplyResources(Me.chkNewWorksheetInvalid, "chkNewWorksheetInvalid")
        Me.chkNewWorksheetInvalid.Name = "chkNewWorksheetInvalid"
        Me.chkNewWorksheetInvalid.UseVisualStyleBackColor = True
        '
        'lblNeuesTabellenblatt
        '
        resources.ApplyResources(Me.lblNeuesTabellenblatt, "lblNeuesTabellenblatt")
        Me.lblNeuesTabellenblatt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNeuesTabellenblatt.Name = "lblNeuesTabellenblatt"
        '
        'chkRoterText
        '
        resources.ApplyResources(Me.chkRoterText, "chkRoterText")
        Me.chkRoterText.Name = "chkRoterText"
        Me.chkRoterText.UseVisualStyleBackColor = True
        '
        'lblRoterText
        '
        resources.ApplyResources(Me.lblRoterText, "lblRoterText")
        Me.lblRoterText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRoterText.Name = "lblRoterText"
        '
        'chkLeerzeichen
        '
        resources.ApplyResources(Me.chkLeerzeichen, "chkLeerzeichen")
        Me.chkLeerzeichen.Checked = True
        Me.chkLeerzeichen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLeerzeichen.Name = "chkLeerzeichen"
        Me.chkLeerzeichen.UseVisualStyleBackColor = True
        '
        'lblLeerzeichen
        '
        resources.ApplyResources(Me.lblLeerzeichen, "lblLeerzeichen")
        Me.lblLeerzeichen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeerzeichen.Name = "lblLeerzeichen"
        '
        'gboOptionsDuplicates
        '
        resources.ApplyResources(Me.gboOptionsDuplicates, "gboOptionsDuplicates")
        Me.gboOptionsDuplicates.Controls.Add(Me.chkNewWorksheetDuplicates)
        Me.gboOptionsDuplicates.Controls.Add(Me.Label1)
        Me.gboOptionsDuplicates.Controls.Add(Me.chkGelberHintergrund)
        Me.gboOptionsDuplicates.Controls.Add(Me.lblGelberHintergrund)
        Me.gboOptionsDuplicates.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOptionsDuplicates.Name = "gboOptionsDuplicates"
        Me.gboOptionsDuplicates.TabStop = False
        '
        'chkNewWorksheetDuplicates
        '
        resources.ApplyResources(Me.chkNewWorksheetDuplicates, "chkNewWorksheetDuplicates")
        Me.chkNewWorksheetDuplicates.Name = "chkNewWorksheetDuplicates"
        Me.chkNewWorksheetDuplicates.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'chkGelberHintergrund
        '
        resources.ApplyResources(Me.chkGelberHintergrund, "chkGelberHintergrund")
        Me.chkGelberHintergrund.Name = "chkGelberHintergrund"
        Me.chkGelberHintergrund.UseVisualStyleBackColor = True
        '
        'lblGelberHintergrund
        '
        resources.ApplyResources(Me.lblGelberHintergrund, "lblGelberHintergrund")
        Me.lblGelberHintergrund.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGelberHintergrund.Name = "lblGelberHintergrund"
        '
        'gboSerienmailVersion
        '
        resources.ApplyResources(Me.gboSerienmailVersion, "gboSerienmailVersion")
        Me.gboSerienmailVersion.Controls.Add(Me.rdbVersion202Minus)
        Me.gboSerienmailVersion.Controls.Add(Me.rdbVersion203Plus)
        Me.gboSerienmailVersion.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboSerienmailVersion.Name = "gboSerienmailVersion"
        Me.gboSerienmailVersion.TabStop = False
        '
        'rdbVersion202Minus
        '
        resources.ApplyResources(Me.rdbVersion202Minus, "rdbVersion202Minus")
        Me.rdbVersion202Minus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbVersion202Minus.Name = "rdbVersion202Minus"
        Me.rdbVersion202Minus.UseVisualStyleBackColor = True
        '
        'rdbVersion203Plus
        '
        resources.ApplyResources(Me.rdbVersion203Plus, "rdbVersion203Plus")
        Me.rdbVersion203Plus.Checked = True
        Me.rdbVersion203Plus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbVersion203Plus.Name = "rdbVersion203Plus"
        Me.rdbVersion203Plus.TabStop = True
        Me.rdbVersion203Plus.UseVisualStyleBackColor = True
        '
        'frmCheckEmail
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboSerienmailVersion)
        Me.Controls.Add(Me.gboOptionsDuplicates)
        Me.Controls.Add(Me.gboOptionsInvalid)
        Me.Controls.Add(Me.gboEmail)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckEmail"
        Me.gboHinweise.ResumeLayout(False)
        Me.gboHinweise.PerformLayout()
        Me.gboEmail.ResumeLayout(False)
        Me.gboEmail.PerformLayout()
        Me.gboOptionsInvalid.ResumeLayout(False)
        Me.gboOptionsInvalid.PerformLayout()
        Me.gboOptionsDuplicates.ResumeLayout(False)
        Me.gboOptionsDuplicates.PerformLayout()
        Me.gboSerienmailVersion.ResumeLayout(False)
        Me.gboSerienmailVersion.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboHinweise As System.Windows.Forms.GroupBox
    Friend WithEvents tboHinweise As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gboEmail As System.Windows.Forms.GroupBox
    Friend WithEvents chkUeberschrift As System.Windows.Forms.CheckBox
    Friend WithEvents lblUeberschrift As System.Windows.Forms.Label
    Friend WithEvents tboSpalte As System.Windows.Forms.TextBox
    Friend WithEvents lblSpalte As System.Windows.Forms.Label
    Friend WithEvents gboOptionsInvalid As System.Windows.Forms.GroupBox
    Friend WithEvents chkNewWorksheetInvalid As System.Windows.Forms.CheckBox
    Friend WithEvents lblNeuesTabellenblatt As System.Windows.Forms.Label
    Friend WithEvents chkRoterText As System.Windows.Forms.CheckBox
    Friend WithEvents lblRoterText As System.Windows.Forms.Label
    Friend WithEvents chkLeerzeichen As System.Windows.Forms.CheckBox
    Friend WithEvents lblLeerzeichen As System.Windows.Forms.Label
    Friend WithEvents gboOptionsDuplicates As System.Windows.Forms.GroupBox
    Friend WithEvents chkNewWorksheetDuplicates As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkGelberHintergrund As System.Windows.Forms.CheckBox
    Friend WithEvents lblGelberHintergrund As System.Windows.Forms.Label
    Friend WithEvents gboSerienmailVersion As System.Windows.Forms.GroupBox
    Friend WithEvents rdbVersion202Minus As System.Windows.Forms.RadioButton
    Friend WithEvents rdbVersion203Plus As System.Windows.Forms.RadioButton
End Class
