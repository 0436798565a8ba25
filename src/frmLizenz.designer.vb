<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLizenz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLizenz))
        Me.gboLizenznehmer = New System.Windows.Forms.GroupBox()
        Me.tboOrt = New System.Windows.Forms.TextBox()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.tboLizenznehmer = New System.Windows.Forms.TextBox()
        Me.lblLizenznehmer = New System.Windows.Forms.Label()
        Me.tboCode = New System.Windows.Forms.TextBox()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.ofdLicense = New System.Windows.Forms.OpenFileDialog()
        Me.gboLizenzcode = New System.Windows.Forms.GroupBox()
        Me.lblSerienmail = New System.Windows.Forms.Label()
        Me.chkSerienmail = New System.Windows.Forms.CheckBox()
        Me.lblSerienmailPro = New System.Windows.Forms.Label()
        Me.chkSerienmailPro = New System.Windows.Forms.CheckBox()
        Me.ttLicense = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.gboNote = New System.Windows.Forms.GroupBox()
        Me.tboNote = New System.Windows.Forms.TextBox()
        Me.gboLizenznehmer.SuspendLayout()
        Me.gboLizenzcode.SuspendLayout()
        Me.gboNote.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboLizenznehmer
        '
        resources.ApplyResources(Me.gboLizenznehmer, "gboLizenznehmer")
        Me.gboLizenznehmer.Controls.Add(Me.tboOrt)
        Me.gboLizenznehmer.Controls.Add(Me.lblOrt)
        Me.gboLizenznehmer.Controls.Add(Me.tboLizenznehmer)
        Me.gboLizenznehmer.Controls.Add(Me.lblLizenznehmer)
        Me.gboLizenznehmer.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboLizenznehmer.Name = "gboLizenznehmer"
        Me.gboLizenznehmer.TabStop = False
        Me.ttLicense.SetToolTip(Me.gboLizenznehmer, resources.GetString("gboLizenznehmer.ToolTip"))
        '
        'tboOrt
        '
        resources.ApplyResources(Me.tboOrt, "tboOrt")
        Me.tboOrt.BackColor = System.Drawing.Color.AliceBlue
        Me.tboOrt.Name = "tboOrt"
        Me.tboOrt.ReadOnly = True
        Me.ttLicense.SetToolTip(Me.tboOrt, resources.GetString("tboOrt.ToolTip"))
        '
        'lblOrt
        '
        resources.ApplyResources(Me.lblOrt, "lblOrt")
        Me.lblOrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrt.Name = "lblOrt"
        Me.ttLicense.SetToolTip(Me.lblOrt, resources.GetString("lblOrt.ToolTip"))
        '
        'tboLizenznehmer
        '
        resources.ApplyResources(Me.tboLizenznehmer, "tboLizenznehmer")
        Me.tboLizenznehmer.BackColor = System.Drawing.Color.AliceBlue
        Me.tboLizenznehmer.Name = "tboLizenznehmer"
        Me.tboLizenznehmer.ReadOnly = True
        Me.ttLicense.SetToolTip(Me.tboLizenznehmer, resources.GetString("tboLizenznehmer.ToolTip"))
        '
        'lblLizenznehmer
        '
        resources.ApplyResources(Me.lblLizenznehmer, "lblLizenznehmer")
        Me.lblLizenznehmer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLizenznehmer.Name = "lblLizenznehmer"
        Me.ttLicense.SetToolTip(Me.lblLizenznehmer, resources.GetString("lblLizenznehmer.ToolTip"))
        '
        'tboCode
        '
        resources.ApplyResources(Me.tboCode, "tboCode")
        Me.tboCode.BackColor = System.Drawing.Color.AliceBlue
        Me.tboCode.Name = "tboCode"
        Me.tboCode.ReadOnly = True
        Me.ttLicense.SetToolTip(Me.tboCode, resources.GetString("tboCode.ToolTip"))
        '
        'lblCode
        '
        resources.ApplyResources(Me.lblCode, "lblCode")
        Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCode.Name = "lblCode"
        Me.ttLicense.SetToolTip(Me.lblCode, resources.GetString("lblCode.ToolTip"))
        '
        'ofdLicense
        '
        resources.ApplyResources(Me.ofdLicense, "ofdLicense")
        '
        'gboLizenzcode
        '
        resources.ApplyResources(Me.gboLizenzcode, "gboLizenzcode")
        Me.gboLizenzcode.Controls.Add(Me.lblSerienmail)
        Me.gboLizenzcode.Controls.Add(Me.chkSerienmail)
        Me.gboLizenzcode.Controls.Add(Me.lblSerienmailPro)
        Me.gboLizenzcode.Controls.Add(Me.chkSerienmailPro)
        Me.gboLizenzcode.Controls.Add(Me.tboCode)
        Me.gboLizenzcode.Controls.Add(Me.lblCode)
        Me.gboLizenzcode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboLizenzcode.Name = "gboLizenzcode"
        Me.gboLizenzcode.TabStop = False
        Me.ttLicense.SetToolTip(Me.gboLizenzcode, resources.GetString("gboLizenzcode.ToolTip"))
        '
        'lblSerienmail
        '
        resources.ApplyResources(Me.lblSerienmail, "lblSerienmail")
        Me.lblSerienmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerienmail.Name = "lblSerienmail"
        Me.ttLicense.SetToolTip(Me.lblSerienmail, resources.GetString("lblSerienmail.ToolTip"))
        '
        'chkSerienmail
        '
        resources.ApplyResources(Me.chkSerienmail, "chkSerienmail")
        Me.chkSerienmail.Name = "chkSerienmail"
        Me.ttLicense.SetToolTip(Me.chkSerienmail, resources.GetString("chkSerienmail.ToolTip"))
        Me.chkSerienmail.UseVisualStyleBackColor = True
        '
        'lblSerienmailPro
        '
        resources.ApplyResources(Me.lblSerienmailPro, "lblSerienmailPro")
        Me.lblSerienmailPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerienmailPro.Name = "lblSerienmailPro"
        Me.ttLicense.SetToolTip(Me.lblSerienmailPro, resources.GetString("lblSerienmailPro.ToolTip"))
        '
        'chkSerienmailPro
        '
        resources.ApplyResources(Me.chkSerienmailPro, "chkSerienmailPro")
        Me.chkSerienmailPro.Name = "chkSerienmailPro"
        Me.ttLicense.SetToolTip(Me.chkSerienmailPro, resources.GetString("chkSerienmailPro.ToolTip"))
        Me.chkSerienmailPro.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.ttLicense.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'gboNote
        '
        resources.ApplyResources(Me.gboNote, "gboNote")
        Me.gboNote.Controls.Add(Me.tboNote)
        Me.gboNote.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboNote.Name = "gboNote"
        Me.gboNote.TabStop = False
        Me.ttLicense.SetToolTip(Me.gboNote, resources.GetString("gboNote.ToolTip"))
        '
        'tboNote
        '
        resources.ApplyResources(Me.tboNote, "tboNote")
        Me.tboNote.BackColor = System.Drawing.Color.AliceBlue
        Me.tboNote.Name = "tboNote"
        Me.tboNote.ReadOnly = True
        Me.ttLicense.SetToolTip(Me.tboNote, resources.GetString("tboNote.ToolTip"))
        '
        'frmLizenz
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboNote)
        Me.Controls.Add(Me.gboLizenzcode)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboLizenznehmer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLizenz"
        Me.ttLicense.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.gboLizenznehmer.ResumeLayout(False)
        Me.gboLizenznehmer.PerformLayout()
        Me.gboLizenzcode.ResumeLayout(False)
        Me.gboLizenzcode.PerformLayout()
        Me.gboNote.ResumeLayout(False)
        Me.gboNote.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gboLizenznehmer As GroupBox
    Friend WithEvents tboLizenznehmer As TextBox
    Friend WithEvents lblLizenznehmer As Label
    Friend WithEvents tboCode As TextBox
    Friend WithEvents lblCode As Label
    Friend WithEvents tboOrt As TextBox
    Friend WithEvents lblOrt As Label
    Friend WithEvents ofdLicense As OpenFileDialog
    Friend WithEvents gboLizenzcode As GroupBox
    Friend WithEvents lblSerienmailPro As Label
    Friend WithEvents chkSerienmailPro As CheckBox
    Friend WithEvents ttLicense As ToolTip
    Friend WithEvents lblSerienmail As Label
    Friend WithEvents chkSerienmail As CheckBox
    Friend WithEvents btnOK As Button
    Friend WithEvents gboNote As GroupBox
    Friend WithEvents tboNote As TextBox
End Class
