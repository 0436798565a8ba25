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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.gboHinweise.Controls.Add(Me.tboHinweise)
        Me.gboHinweise.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboHinweise.Location = New System.Drawing.Point(12, 412)
        Me.gboHinweise.Name = "gboHinweise"
        Me.gboHinweise.Size = New System.Drawing.Size(492, 158)
        Me.gboHinweise.TabIndex = 4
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
        Me.tboHinweise.Size = New System.Drawing.Size(486, 137)
        Me.tboHinweise.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(81, 596)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(127, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(274, 596)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(127, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboEmail
        '
        Me.gboEmail.Controls.Add(Me.chkUeberschrift)
        Me.gboEmail.Controls.Add(Me.lblUeberschrift)
        Me.gboEmail.Controls.Add(Me.tboSpalte)
        Me.gboEmail.Controls.Add(Me.lblSpalte)
        Me.gboEmail.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboEmail.Location = New System.Drawing.Point(15, 13)
        Me.gboEmail.Name = "gboEmail"
        Me.gboEmail.Size = New System.Drawing.Size(340, 84)
        Me.gboEmail.TabIndex = 0
        Me.gboEmail.TabStop = False
        Me.gboEmail.Text = "E-Mail-Adressen"
        '
        'chkUeberschrift
        '
        Me.chkUeberschrift.AutoSize = True
        Me.chkUeberschrift.Checked = True
        Me.chkUeberschrift.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUeberschrift.Location = New System.Drawing.Point(275, 54)
        Me.chkUeberschrift.Name = "chkUeberschrift"
        Me.chkUeberschrift.Size = New System.Drawing.Size(15, 14)
        Me.chkUeberschrift.TabIndex = 3
        Me.chkUeberschrift.UseVisualStyleBackColor = True
        '
        'lblUeberschrift
        '
        Me.lblUeberschrift.AutoSize = True
        Me.lblUeberschrift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUeberschrift.Location = New System.Drawing.Point(7, 52)
        Me.lblUeberschrift.Name = "lblUeberschrift"
        Me.lblUeberschrift.Size = New System.Drawing.Size(144, 16)
        Me.lblUeberschrift.TabIndex = 2
        Me.lblUeberschrift.Text = "Spalte mit  Überschrift?"
        '
        'tboSpalte
        '
        Me.tboSpalte.Location = New System.Drawing.Point(275, 22)
        Me.tboSpalte.MaxLength = 3
        Me.tboSpalte.Name = "tboSpalte"
        Me.tboSpalte.Size = New System.Drawing.Size(45, 22)
        Me.tboSpalte.TabIndex = 1
        '
        'lblSpalte
        '
        Me.lblSpalte.AutoSize = True
        Me.lblSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalte.Location = New System.Drawing.Point(7, 22)
        Me.lblSpalte.Name = "lblSpalte"
        Me.lblSpalte.Size = New System.Drawing.Size(60, 16)
        Me.lblSpalte.TabIndex = 0
        Me.lblSpalte.Text = "in Spalte"
        '
        'gboOptionsInvalid
        '
        Me.gboOptionsInvalid.Controls.Add(Me.chkNewWorksheetInvalid)
        Me.gboOptionsInvalid.Controls.Add(Me.lblNeuesTabellenblatt)
        Me.gboOptionsInvalid.Controls.Add(Me.chkRoterText)
        Me.gboOptionsInvalid.Controls.Add(Me.lblRoterText)
        Me.gboOptionsInvalid.Controls.Add(Me.chkLeerzeichen)
        Me.gboOptionsInvalid.Controls.Add(Me.lblLeerzeichen)
        Me.gboOptionsInvalid.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOptionsInvalid.Location = New System.Drawing.Point(12, 103)
        Me.gboOptionsInvalid.Name = "gboOptionsInvalid"
        Me.gboOptionsInvalid.Size = New System.Drawing.Size(340, 115)
        Me.gboOptionsInvalid.TabIndex = 1
        Me.gboOptionsInvalid.TabStop = False
        Me.gboOptionsInvalid.Text = "Ungültige E-Mail-Adressen"
        '
        'chkNewWorksheetInvalid
        '
        Me.chkNewWorksheetInvalid.AutoSize = True
        Me.chkNewWorksheetInvalid.Location = New System.Drawing.Point(275, 84)
        Me.chkNewWorksheetInvalid.Name = "chkNewWorksheetInvalid"
        Me.chkNewWorksheetInvalid.Size = New System.Drawing.Size(15, 14)
        Me.chkNewWorksheetInvalid.TabIndex = 7
        Me.chkNewWorksheetInvalid.UseVisualStyleBackColor = True
        '
        'lblNeuesTabellenblatt
        '
        Me.lblNeuesTabellenblatt.AutoSize = True
        Me.lblNeuesTabellenblatt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNeuesTabellenblatt.Location = New System.Drawing.Point(7, 82)
        Me.lblNeuesTabellenblatt.Name = "lblNeuesTabellenblatt"
        Me.lblNeuesTabellenblatt.Size = New System.Drawing.Size(209, 16)
        Me.lblNeuesTabellenblatt.TabIndex = 6
        Me.lblNeuesTabellenblatt.Text = "in neues Tabellenblatt schreiben?"
        '
        'chkRoterText
        '
        Me.chkRoterText.AutoSize = True
        Me.chkRoterText.Location = New System.Drawing.Point(275, 54)
        Me.chkRoterText.Name = "chkRoterText"
        Me.chkRoterText.Size = New System.Drawing.Size(15, 14)
        Me.chkRoterText.TabIndex = 5
        Me.chkRoterText.UseVisualStyleBackColor = True
        '
        'lblRoterText
        '
        Me.lblRoterText.AutoSize = True
        Me.lblRoterText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRoterText.Location = New System.Drawing.Point(7, 52)
        Me.lblRoterText.Name = "lblRoterText"
        Me.lblRoterText.Size = New System.Drawing.Size(207, 16)
        Me.lblRoterText.TabIndex = 4
        Me.lblRoterText.Text = "mit roter Textfarbe kennzeichnen?"
        '
        'chkLeerzeichen
        '
        Me.chkLeerzeichen.AutoSize = True
        Me.chkLeerzeichen.Checked = True
        Me.chkLeerzeichen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLeerzeichen.Location = New System.Drawing.Point(275, 22)
        Me.chkLeerzeichen.Name = "chkLeerzeichen"
        Me.chkLeerzeichen.Size = New System.Drawing.Size(15, 14)
        Me.chkLeerzeichen.TabIndex = 3
        Me.chkLeerzeichen.UseVisualStyleBackColor = True
        '
        'lblLeerzeichen
        '
        Me.lblLeerzeichen.AutoSize = True
        Me.lblLeerzeichen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeerzeichen.Location = New System.Drawing.Point(7, 22)
        Me.lblLeerzeichen.Name = "lblLeerzeichen"
        Me.lblLeerzeichen.Size = New System.Drawing.Size(146, 16)
        Me.lblLeerzeichen.TabIndex = 2
        Me.lblLeerzeichen.Text = "Leerzeichen entfernen?"
        '
        'gboOptionsDuplicates
        '
        Me.gboOptionsDuplicates.Controls.Add(Me.chkNewWorksheetDuplicates)
        Me.gboOptionsDuplicates.Controls.Add(Me.Label1)
        Me.gboOptionsDuplicates.Controls.Add(Me.chkGelberHintergrund)
        Me.gboOptionsDuplicates.Controls.Add(Me.lblGelberHintergrund)
        Me.gboOptionsDuplicates.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboOptionsDuplicates.Location = New System.Drawing.Point(12, 224)
        Me.gboOptionsDuplicates.Name = "gboOptionsDuplicates"
        Me.gboOptionsDuplicates.Size = New System.Drawing.Size(340, 83)
        Me.gboOptionsDuplicates.TabIndex = 2
        Me.gboOptionsDuplicates.TabStop = False
        Me.gboOptionsDuplicates.Text = "Doppelte E-Mail-Adressen"
        '
        'chkNewWorksheetDuplicates
        '
        Me.chkNewWorksheetDuplicates.AutoSize = True
        Me.chkNewWorksheetDuplicates.Location = New System.Drawing.Point(275, 59)
        Me.chkNewWorksheetDuplicates.Name = "chkNewWorksheetDuplicates"
        Me.chkNewWorksheetDuplicates.Size = New System.Drawing.Size(15, 14)
        Me.chkNewWorksheetDuplicates.TabIndex = 7
        Me.chkNewWorksheetDuplicates.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(209, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "in neues Tabellenblatt schreiben?"
        '
        'chkGelberHintergrund
        '
        Me.chkGelberHintergrund.AutoSize = True
        Me.chkGelberHintergrund.Location = New System.Drawing.Point(275, 29)
        Me.chkGelberHintergrund.Name = "chkGelberHintergrund"
        Me.chkGelberHintergrund.Size = New System.Drawing.Size(15, 14)
        Me.chkGelberHintergrund.TabIndex = 5
        Me.chkGelberHintergrund.UseVisualStyleBackColor = True
        '
        'lblGelberHintergrund
        '
        Me.lblGelberHintergrund.AutoSize = True
        Me.lblGelberHintergrund.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGelberHintergrund.Location = New System.Drawing.Point(7, 27)
        Me.lblGelberHintergrund.Name = "lblGelberHintergrund"
        Me.lblGelberHintergrund.Size = New System.Drawing.Size(262, 16)
        Me.lblGelberHintergrund.TabIndex = 4
        Me.lblGelberHintergrund.Text = "mit gelber Hintergrundfarbe kennzeichnen?"
        '
        'gboSerienmailVersion
        '
        Me.gboSerienmailVersion.Controls.Add(Me.rdbVersion202Minus)
        Me.gboSerienmailVersion.Controls.Add(Me.rdbVersion203Plus)
        Me.gboSerienmailVersion.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboSerienmailVersion.Location = New System.Drawing.Point(12, 320)
        Me.gboSerienmailVersion.Name = "gboSerienmailVersion"
        Me.gboSerienmailVersion.Size = New System.Drawing.Size(340, 86)
        Me.gboSerienmailVersion.TabIndex = 3
        Me.gboSerienmailVersion.TabStop = False
        Me.gboSerienmailVersion.Text = "Serienmail-Version"
        '
        'rdbVersion202Minus
        '
        Me.rdbVersion202Minus.AutoSize = True
        Me.rdbVersion202Minus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbVersion202Minus.Location = New System.Drawing.Point(10, 48)
        Me.rdbVersion202Minus.Name = "rdbVersion202Minus"
        Me.rdbVersion202Minus.Size = New System.Drawing.Size(186, 20)
        Me.rdbVersion202Minus.TabIndex = 1
        Me.rdbVersion202Minus.Text = "Version 2.02 oder niedriger"
        Me.rdbVersion202Minus.UseVisualStyleBackColor = True
        '
        'rdbVersion203Plus
        '
        Me.rdbVersion203Plus.AutoSize = True
        Me.rdbVersion203Plus.Checked = True
        Me.rdbVersion203Plus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rdbVersion203Plus.Location = New System.Drawing.Point(10, 22)
        Me.rdbVersion203Plus.Name = "rdbVersion203Plus"
        Me.rdbVersion203Plus.Size = New System.Drawing.Size(167, 20)
        Me.rdbVersion203Plus.TabIndex = 0
        Me.rdbVersion203Plus.TabStop = True
        Me.rdbVersion203Plus.Text = "Version 2.03 oder höher"
        Me.rdbVersion203Plus.UseVisualStyleBackColor = True
        '
        'frmCheckEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(530, 633)
        Me.Controls.Add(Me.gboSerienmailVersion)
        Me.Controls.Add(Me.gboOptionsDuplicates)
        Me.Controls.Add(Me.gboOptionsInvalid)
        Me.Controls.Add(Me.gboEmail)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "E-Mail-Adressen prüfen"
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

End Class
