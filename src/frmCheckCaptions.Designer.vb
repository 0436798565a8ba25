<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCheckCaptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckCaptions))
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
        'gboCaptions
        '
        resources.ApplyResources(Me.gboCaptions, "gboCaptions")
        Me.gboCaptions.Controls.Add(Me.tboZeile)
        Me.gboCaptions.Controls.Add(Me.lblZeile)
        Me.gboCaptions.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboCaptions.Name = "gboCaptions"
        Me.gboCaptions.TabStop = False
        '
        'tboZeile
        '
        resources.ApplyResources(Me.tboZeile, "tboZeile")
        Me.tboZeile.Name = "tboZeile"
        '
        'lblZeile
        '
        resources.ApplyResources(Me.lblZeile, "lblZeile")
        Me.lblZeile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZeile.Name = "lblZeile"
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
        'frmCheckCaptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboSerienmailVersion)
        Me.Controls.Add(Me.gboCaptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboHinweise)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckCaptions"
        Me.gboHinweise.ResumeLayout(False)
        Me.gboHinweise.PerformLayout()
        Me.gboCaptions.ResumeLayout(False)
        Me.gboCaptions.PerformLayout()
        Me.gboSerienmailVersion.ResumeLayout(False)
        Me.gboSerienmailVersion.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboHinweise As GroupBox
    Friend WithEvents tboHinweise As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents gboCaptions As GroupBox
    Friend WithEvents tboZeile As TextBox
    Friend WithEvents lblZeile As Label
    Friend WithEvents gboSerienmailVersion As GroupBox
    Friend WithEvents rdbVersion202Minus As RadioButton
    Friend WithEvents rdbVersion203Plus As RadioButton
End Class
