<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTemplate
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
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gboHinweise = New System.Windows.Forms.GroupBox()
        Me.tboHinweise = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gboHinweise.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboHinweise
        '
        Me.gboHinweise.Controls.Add(Me.tboHinweise)
        Me.gboHinweise.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboHinweise.Location = New System.Drawing.Point(13, 263)
        Me.gboHinweise.Name = "gboHinweise"
        Me.gboHinweise.Size = New System.Drawing.Size(492, 100)
        Me.gboHinweise.TabIndex = 0
        Me.gboHinweise.TabStop = False
        Me.gboHinweise.Text = "Notes"
        '
        'tboHinweise
        '
        Me.tboHinweise.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweise.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tboHinweise.Location = New System.Drawing.Point(3, 18)
        Me.tboHinweise.Multiline = True
        Me.tboHinweise.Name = "tboHinweise"
        Me.tboHinweise.ReadOnly = True
        Me.tboHinweise.Size = New System.Drawing.Size(486, 79)
        Me.tboHinweise.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(80, 382)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(127, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(273, 382)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(127, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(530, 430)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTemplate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "E-Mail-Adressen prüfen"
        Me.gboHinweise.ResumeLayout(False)
        Me.gboHinweise.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboHinweise As GroupBox
    Friend WithEvents tboHinweise As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
