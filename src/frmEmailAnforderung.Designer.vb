<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailAnforderung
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailAnforderung))
        Me.lblAnforderung = New System.Windows.Forms.Label()
        Me.btnCreateEmail = New System.Windows.Forms.Button()
        Me.gboBasis = New System.Windows.Forms.GroupBox()
        Me.rdbEmailAddressOfficeAccount = New System.Windows.Forms.RadioButton()
        Me.rdbEmailAddressOutlook = New System.Windows.Forms.RadioButton()
        Me.rdbHardwarecode = New System.Windows.Forms.RadioButton()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblAuswahl = New System.Windows.Forms.Label()
        Me.tboDefaultEMailAddress = New System.Windows.Forms.TextBox()
        Me.tboHinweise = New System.Windows.Forms.TextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.gboEmailBestellung = New System.Windows.Forms.GroupBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.tboEMailAddressSelvevik = New System.Windows.Forms.TextBox()
        Me.lblBetreff = New System.Windows.Forms.Label()
        Me.tboBetreff = New System.Windows.Forms.TextBox()
        Me.btnGetEmailAddress = New System.Windows.Forms.Button()
        Me.ttEmailAnforderung = New System.Windows.Forms.ToolTip(Me.components)
        Me.gboBasis.SuspendLayout()
        Me.gboEmailBestellung.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAnforderung
        '
        resources.ApplyResources(Me.lblAnforderung, "lblAnforderung")
        Me.lblAnforderung.Name = "lblAnforderung"
        Me.ttEmailAnforderung.SetToolTip(Me.lblAnforderung, resources.GetString("lblAnforderung.ToolTip"))
        '
        'btnCreateEmail
        '
        resources.ApplyResources(Me.btnCreateEmail, "btnCreateEmail")
        Me.btnCreateEmail.Name = "btnCreateEmail"
        Me.ttEmailAnforderung.SetToolTip(Me.btnCreateEmail, resources.GetString("btnCreateEmail.ToolTip"))
        Me.btnCreateEmail.UseVisualStyleBackColor = True
        '
        'gboBasis
        '
        resources.ApplyResources(Me.gboBasis, "gboBasis")
        Me.gboBasis.Controls.Add(Me.rdbEmailAddressOfficeAccount)
        Me.gboBasis.Controls.Add(Me.rdbEmailAddressOutlook)
        Me.gboBasis.Controls.Add(Me.rdbHardwarecode)
        Me.gboBasis.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboBasis.Name = "gboBasis"
        Me.gboBasis.TabStop = False
        Me.ttEmailAnforderung.SetToolTip(Me.gboBasis, resources.GetString("gboBasis.ToolTip"))
        '
        'rdbEmailAddressOfficeAccount
        '
        resources.ApplyResources(Me.rdbEmailAddressOfficeAccount, "rdbEmailAddressOfficeAccount")
        Me.rdbEmailAddressOfficeAccount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbEmailAddressOfficeAccount.Name = "rdbEmailAddressOfficeAccount"
        Me.ttEmailAnforderung.SetToolTip(Me.rdbEmailAddressOfficeAccount, resources.GetString("rdbEmailAddressOfficeAccount.ToolTip"))
        Me.rdbEmailAddressOfficeAccount.UseVisualStyleBackColor = True
        '
        'rdbEmailAddressOutlook
        '
        resources.ApplyResources(Me.rdbEmailAddressOutlook, "rdbEmailAddressOutlook")
        Me.rdbEmailAddressOutlook.Checked = True
        Me.rdbEmailAddressOutlook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbEmailAddressOutlook.Name = "rdbEmailAddressOutlook"
        Me.rdbEmailAddressOutlook.TabStop = True
        Me.ttEmailAnforderung.SetToolTip(Me.rdbEmailAddressOutlook, resources.GetString("rdbEmailAddressOutlook.ToolTip"))
        Me.rdbEmailAddressOutlook.UseVisualStyleBackColor = True
        '
        'rdbHardwarecode
        '
        resources.ApplyResources(Me.rdbHardwarecode, "rdbHardwarecode")
        Me.rdbHardwarecode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbHardwarecode.Name = "rdbHardwarecode"
        Me.ttEmailAnforderung.SetToolTip(Me.rdbHardwarecode, resources.GetString("rdbHardwarecode.ToolTip"))
        Me.rdbHardwarecode.UseVisualStyleBackColor = True
        '
        'lblEmailAddress
        '
        resources.ApplyResources(Me.lblEmailAddress, "lblEmailAddress")
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.ttEmailAnforderung.SetToolTip(Me.lblEmailAddress, resources.GetString("lblEmailAddress.ToolTip"))
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.ttEmailAnforderung.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblAuswahl
        '
        resources.ApplyResources(Me.lblAuswahl, "lblAuswahl")
        Me.lblAuswahl.Name = "lblAuswahl"
        Me.ttEmailAnforderung.SetToolTip(Me.lblAuswahl, resources.GetString("lblAuswahl.ToolTip"))
        '
        'tboDefaultEMailAddress
        '
        resources.ApplyResources(Me.tboDefaultEMailAddress, "tboDefaultEMailAddress")
        Me.tboDefaultEMailAddress.BackColor = System.Drawing.Color.AliceBlue
        Me.tboDefaultEMailAddress.Name = "tboDefaultEMailAddress"
        Me.tboDefaultEMailAddress.ReadOnly = True
        Me.ttEmailAnforderung.SetToolTip(Me.tboDefaultEMailAddress, resources.GetString("tboDefaultEMailAddress.ToolTip"))
        '
        'tboHinweise
        '
        resources.ApplyResources(Me.tboHinweise, "tboHinweise")
        Me.tboHinweise.BackColor = System.Drawing.Color.AliceBlue
        Me.tboHinweise.Name = "tboHinweise"
        Me.tboHinweise.ReadOnly = True
        Me.ttEmailAnforderung.SetToolTip(Me.tboHinweise, resources.GetString("tboHinweise.ToolTip"))
        '
        'lblNote
        '
        resources.ApplyResources(Me.lblNote, "lblNote")
        Me.lblNote.Name = "lblNote"
        Me.ttEmailAnforderung.SetToolTip(Me.lblNote, resources.GetString("lblNote.ToolTip"))
        '
        'gboEmailBestellung
        '
        resources.ApplyResources(Me.gboEmailBestellung, "gboEmailBestellung")
        Me.gboEmailBestellung.Controls.Add(Me.lblEmail)
        Me.gboEmailBestellung.Controls.Add(Me.tboEMailAddressSelvevik)
        Me.gboEmailBestellung.Controls.Add(Me.lblBetreff)
        Me.gboEmailBestellung.Controls.Add(Me.tboBetreff)
        Me.gboEmailBestellung.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboEmailBestellung.Name = "gboEmailBestellung"
        Me.gboEmailBestellung.TabStop = False
        Me.ttEmailAnforderung.SetToolTip(Me.gboEmailBestellung, resources.GetString("gboEmailBestellung.ToolTip"))
        '
        'lblEmail
        '
        resources.ApplyResources(Me.lblEmail, "lblEmail")
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Name = "lblEmail"
        Me.ttEmailAnforderung.SetToolTip(Me.lblEmail, resources.GetString("lblEmail.ToolTip"))
        '
        'tboEMailAddressSelvevik
        '
        resources.ApplyResources(Me.tboEMailAddressSelvevik, "tboEMailAddressSelvevik")
        Me.tboEMailAddressSelvevik.BackColor = System.Drawing.Color.AliceBlue
        Me.tboEMailAddressSelvevik.Name = "tboEMailAddressSelvevik"
        Me.tboEMailAddressSelvevik.ReadOnly = True
        Me.ttEmailAnforderung.SetToolTip(Me.tboEMailAddressSelvevik, resources.GetString("tboEMailAddressSelvevik.ToolTip"))
        '
        'lblBetreff
        '
        resources.ApplyResources(Me.lblBetreff, "lblBetreff")
        Me.lblBetreff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBetreff.Name = "lblBetreff"
        Me.ttEmailAnforderung.SetToolTip(Me.lblBetreff, resources.GetString("lblBetreff.ToolTip"))
        '
        'tboBetreff
        '
        resources.ApplyResources(Me.tboBetreff, "tboBetreff")
        Me.tboBetreff.BackColor = System.Drawing.Color.AliceBlue
        Me.tboBetreff.Name = "tboBetreff"
        Me.tboBetreff.ReadOnly = True
        Me.ttEmailAnforderung.SetToolTip(Me.tboBetreff, resources.GetString("tboBetreff.ToolTip"))
        '
        'btnGetEmailAddress
        '
        resources.ApplyResources(Me.btnGetEmailAddress, "btnGetEmailAddress")
        Me.btnGetEmailAddress.Name = "btnGetEmailAddress"
        Me.ttEmailAnforderung.SetToolTip(Me.btnGetEmailAddress, resources.GetString("btnGetEmailAddress.ToolTip"))
        Me.btnGetEmailAddress.UseVisualStyleBackColor = True
        '
        'frmEmailAnforderung
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.btnGetEmailAddress)
        Me.Controls.Add(Me.gboEmailBestellung)
        Me.Controls.Add(Me.tboHinweise)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.tboDefaultEMailAddress)
        Me.Controls.Add(Me.lblAuswahl)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblEmailAddress)
        Me.Controls.Add(Me.gboBasis)
        Me.Controls.Add(Me.btnCreateEmail)
        Me.Controls.Add(Me.lblAnforderung)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmailAnforderung"
        Me.ttEmailAnforderung.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.gboBasis.ResumeLayout(False)
        Me.gboBasis.PerformLayout()
        Me.gboEmailBestellung.ResumeLayout(False)
        Me.gboEmailBestellung.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblAnforderung As Label
    Friend WithEvents btnCreateEmail As Button
    Friend WithEvents gboBasis As GroupBox
    Friend WithEvents rdbEmailAddressOutlook As RadioButton
    Friend WithEvents rdbHardwarecode As RadioButton
    Friend WithEvents lblEmailAddress As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblAuswahl As Label
    Friend WithEvents tboDefaultEMailAddress As TextBox
    Friend WithEvents tboHinweise As TextBox
    Friend WithEvents lblNote As Label
    Friend WithEvents gboEmailBestellung As GroupBox
    Friend WithEvents lblEmail As Label
    Friend WithEvents tboEMailAddressSelvevik As TextBox
    Friend WithEvents lblBetreff As Label
    Friend WithEvents tboBetreff As TextBox
    Friend WithEvents btnGetEmailAddress As Button
    Friend WithEvents ttEmailAnforderung As ToolTip
    Friend WithEvents rdbEmailAddressOfficeAccount As RadioButton
End Class
