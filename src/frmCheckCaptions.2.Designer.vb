<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckCaptions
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
        Me.gboCaptions = New System.Windows.Forms.GroupBox()
        Me.tboZeile = New System.Windows.Forms.TextBox()
        Me.lblZeile = New System.Windows.Forms.Label()
        Me.gboSerienmailVersion = New System.Windows.Forms.GroupBox()
        Me.rdbVersion202Minus = New System.Windows.Forms.RadioButton()
        Me.rdbVersion203Plus = New System.Windows.Forms.RadioButton()
        Me.gboHinweise.SuspendLayout()
        Me.gboCaptions.SuspendLayout()
        Me.gboSerienmailVersion.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboHinweise
        '
        Me.gboHinweise.Controls.Add(Me.tboHinweise)
        Me.gboHinweise.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboHinweise.Location = New System.Drawing.Point(16, 165)
        Me.gboHinweise.Name = "gboHinweise"
        Me.gboHinweise.Size = New System.Drawing.Size(492, 214)
        Me.gboHinweise.TabIndex = 2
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
        Me.tboHinweise.Size = New System.Drawing.Size(486, 193)
        Me.tboHinweise.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(80, 403)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(127, 25)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(273, 403)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(127, 25)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboCaptions
        '
        Me.gboCaptions.Controls.Add(Me.tboZeile)
        Me.gboCaptions.Controls.Add(Me.lblZeile)
        Me.gboCaptions.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboCaptions.Location = New System.Drawing.Point(16, 12)
        Me.gboCaptions.Name = "gboCaptions"
        Me.gboCaptions.Size = New System.Drawing.Size(274, 55)
        Me.gboCaptions.TabIndex = 0
        Me.gboCaptions.TabStop = False
        Me.gboCaptions.Text = "Überschriften"
        '
        'tboZeile
        '
        Me.tboZeile.Location = New System.Drawing.Point(215, 22)
        Me.tboZeile.MaxLength = 8
        Me.tboZeile.Name = "tboZeile"
        Me.tboZeile.Size = New System.Drawing.Size(45, 22)
        Me.tboZeile.TabIndex = 1
        '
        'lblZeile
        '
        Me.lblZeile.AutoSize = True
        Me.lblZeile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZeile.Location = New System.Drawing.Point(7, 22)
        Me.lblZeile.Name = "lblZeile"
        Me.lblZeile.Size = New System.Drawing.Size(51, 16)
        Me.lblZeile.TabIndex = 0
        Me.lblZeile.Text = "in Zeile"
        '
        'gboSerienmailVersion
        '
        Me.gboSerienmailVersion.Controls.Add(Me.rdbVersion202Minus)
        Me.gboSerienmailVersion.Controls.Add(Me.rdbVersion203Plus)
        Me.gboSerienmailVersion.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboSerienmailVersion.Location = New System.Drawing.Point(16, 73)
        Me.gboSerienmailVersion.Name = "gboSerienmailVersion"
        Me.gboSerienmailVersion.Size = New System.Drawing.Size(274, 86)
        Me.gboSerienmailVersion.TabIndex = 1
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
        'frmCheckCaptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(530, 453)
        Me.Controls.Add(Me.gboSerienmailVersion)
        Me.Controls.Add(Me.gboCaptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckCaptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Überschriften prüfen"
        Me.gboHinweise.ResumeLayout(False)
        Me.gboHinweise.PerformLayout()
        Me.gboCaptions.ResumeLayout(False)
        Me.gboCaptions.PerformLayout()
        Me.gboSerienmailVersion.ResumeLayout(False)
        Me.gboSerienmailVersion.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
