<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormulaSalutation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormulaSalutation))
        Me.gboHinweise = New System.Windows.Forms.GroupBox()
        Me.tboHinweise = New System.Windows.Forms.TextBox()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gboSpaltenzuordnung = New System.Windows.Forms.GroupBox()
        Me.tboSpalteAnredeformel = New System.Windows.Forms.TextBox()
        Me.lblSpalteAnredeformel = New System.Windows.Forms.Label()
        Me.tboSpalteNachname = New System.Windows.Forms.TextBox()
        Me.lblSpalteNachname = New System.Windows.Forms.Label()
        Me.tboSpalteVorname = New System.Windows.Forms.TextBox()
        Me.lblSpalteVorname = New System.Windows.Forms.Label()
        Me.tboSpalteTitel = New System.Windows.Forms.TextBox()
        Me.lblSpalteTitel = New System.Windows.Forms.Label()
        Me.tboSpalteAnrede = New System.Windows.Forms.TextBox()
        Me.lblSpalteAnrede = New System.Windows.Forms.Label()
        Me.gboAnredeform = New System.Windows.Forms.GroupBox()
        Me.rdbAnredePrivat = New System.Windows.Forms.RadioButton()
        Me.rdbAnredeGeschaeftlich = New System.Windows.Forms.RadioButton()
        Me.gboGreetingCompletion = New System.Windows.Forms.GroupBox()
        Me.cboPunctuationMark = New System.Windows.Forms.ComboBox()
        Me.lblPunctuationMark = New System.Windows.Forms.Label()
        Me.rdbWithoutCompletion = New System.Windows.Forms.RadioButton()
        Me.rdbWithFirstName = New System.Windows.Forms.RadioButton()
        Me.rdbWithLastName = New System.Windows.Forms.RadioButton()
        Me.gboGreetings = New System.Windows.Forms.GroupBox()
        Me.tboGreetingCommon = New System.Windows.Forms.TextBox()
        Me.lblGreetingCommon = New System.Windows.Forms.Label()
        Me.tboGreetingMale = New System.Windows.Forms.TextBox()
        Me.lblGreetingMale = New System.Windows.Forms.Label()
        Me.tboGreetingFemale = New System.Windows.Forms.TextBox()
        Me.lblGreetingFemale = New System.Windows.Forms.Label()
        Me.btnShowGreetings = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.gboAnredenSpalte = New System.Windows.Forms.GroupBox()
        Me.tboAnredeNeutralSpalte = New System.Windows.Forms.TextBox()
        Me.lblAnredeNeutralSpalte = New System.Windows.Forms.Label()
        Me.tboAnredeMaennlichSpalte = New System.Windows.Forms.TextBox()
        Me.lblAnredeMaennlichSpalte = New System.Windows.Forms.Label()
        Me.tboAnredeWeiblichSpalte = New System.Windows.Forms.TextBox()
        Me.lblAnredeWeiblichSpalte = New System.Windows.Forms.Label()
        Me.gboHinweise.SuspendLayout()
        Me.gboSpaltenzuordnung.SuspendLayout()
        Me.gboAnredeform.SuspendLayout()
        Me.gboGreetingCompletion.SuspendLayout()
        Me.gboGreetings.SuspendLayout()
        Me.gboAnredenSpalte.SuspendLayout()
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
        'btnCreate
        '
        resources.ApplyResources(Me.btnCreate, "btnCreate")
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboSpaltenzuordnung
        '
        resources.ApplyResources(Me.gboSpaltenzuordnung, "gboSpaltenzuordnung")
        Me.gboSpaltenzuordnung.Controls.Add(Me.tboSpalteAnredeformel)
        Me.gboSpaltenzuordnung.Controls.Add(Me.lblSpalteAnredeformel)
        Me.gboSpaltenzuordnung.Controls.Add(Me.tboSpalteNachname)
        Me.gboSpaltenzuordnung.Controls.Add(Me.lblSpalteNachname)
        Me.gboSpaltenzuordnung.Controls.Add(Me.tboSpalteVorname)
        Me.gboSpaltenzuordnung.Controls.Add(Me.lblSpalteVorname)
        Me.gboSpaltenzuordnung.Controls.Add(Me.tboSpalteTitel)
        Me.gboSpaltenzuordnung.Controls.Add(Me.lblSpalteTitel)
        Me.gboSpaltenzuordnung.Controls.Add(Me.tboSpalteAnrede)
        Me.gboSpaltenzuordnung.Controls.Add(Me.lblSpalteAnrede)
        Me.gboSpaltenzuordnung.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboSpaltenzuordnung.Name = "gboSpaltenzuordnung"
        Me.gboSpaltenzuordnung.TabStop = False
        '
        'tboSpalteAnredeformel
        '
        resources.ApplyResources(Me.tboSpalteAnredeformel, "tboSpalteAnredeformel")
        Me.tboSpalteAnredeformel.Name = "tboSpalteAnredeformel"
        '
        'lblSpalteAnredeformel
        '
        resources.ApplyResources(Me.lblSpalteAnredeformel, "lblSpalteAnredeformel")
        Me.lblSpalteAnredeformel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteAnredeformel.Name = "lblSpalteAnredeformel"
        '
        'tboSpalteNachname
        '
        resources.ApplyResources(Me.tboSpalteNachname, "tboSpalteNachname")
        Me.tboSpalteNachname.Name = "tboSpalteNachname"
        '
        'lblSpalteNachname
        '
        resources.ApplyResources(Me.lblSpalteNachname, "lblSpalteNachname")
        Me.lblSpalteNachname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteNachname.Name = "lblSpalteNachname"
        '
        'tboSpalteVorname
        '
        resources.ApplyResources(Me.tboSpalteVorname, "tboSpalteVorname")
        Me.tboSpalteVorname.Name = "tboSpalteVorname"
        '
        'lblSpalteVorname
        '
        resources.ApplyResources(Me.lblSpalteVorname, "lblSpalteVorname")
        Me.lblSpalteVorname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteVorname.Name = "lblSpalteVorname"
        '
        'tboSpalteTitel
        '
        resources.ApplyResources(Me.tboSpalteTitel, "tboSpalteTitel")
        Me.tboSpalteTitel.Name = "tboSpalteTitel"
        '
        'lblSpalteTitel
        '
        resources.ApplyResources(Me.lblSpalteTitel, "lblSpalteTitel")
        Me.lblSpalteTitel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteTitel.Name = "lblSpalteTitel"
        '
        'tboSpalteAnrede
        '
        resources.ApplyResources(Me.tboSpalteAnrede, "tboSpalteAnrede")
        Me.tboSpalteAnrede.Name = "tboSpalteAnrede"
        '
        'lblSpalteAnrede
        '
        resources.ApplyResources(Me.lblSpalteAnrede, "lblSpalteAnrede")
        Me.lblSpalteAnrede.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteAnrede.Name = "lblSpalteAnrede"
        '
        'gboAnredeform
        '
        resources.ApplyResources(Me.gboAnredeform, "gboAnredeform")
        Me.gboAnredeform.Controls.Add(Me.rdbAnredePrivat)
        Me.gboAnredeform.Controls.Add(Me.rdbAnredeGeschaeftlich)
        Me.gboAnredeform.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboAnredeform.Name = "gboAnredeform"
        Me.gboAnredeform.TabStop = False
        '
        'rdbAnredePrivat
        '
        resources.ApplyResources(Me.rdbAnredePrivat, "rdbAnredePrivat")
        Me.rdbAnredePrivat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAnredePrivat.Name = "rdbAnredePrivat"
        Me.rdbAnredePrivat.UseVisualStyleBackColor = True
        '
        'rdbAnredeGeschaeftlich
        '
        resources.ApplyResources(Me.rdbAnredeGeschaeftlich, "rdbAnredeGeschaeftlich")
        Me.rdbAnredeGeschaeftlich.Checked = True
        Me.rdbAnredeGeschaeftlich.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAnredeGeschaeftlich.Name = "rdbAnredeGeschaeftlich"
        Me.rdbAnredeGeschaeftlich.TabStop = True
        Me.rdbAnredeGeschaeftlich.UseVisualStyleBackColor = True
        '
        'gboGreetingCompletion
        '
        resources.ApplyResources(Me.gboGreetingCompletion, "gboGreetingCompletion")
        Me.gboGreetingCompletion.Controls.Add(Me.cboPunctuationMark)
        Me.gboGreetingCompletion.Controls.Add(Me.lblPunctuationMark)
        Me.gboGreetingCompletion.Controls.Add(Me.rdbWithoutCompletion)
        Me.gboGreetingCompletion.Controls.Add(Me.rdbWithFirstName)
        Me.gboGreetingCompletion.Controls.Add(Me.rdbWithLastName)
        Me.gboGreetingCompletion.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboGreetingCompletion.Name = "gboGreetingCompletion"
        Me.gboGreetingCompletion.TabStop = False
        '
        'cboPunctuationMark
        '
        resources.ApplyResources(Me.cboPunctuationMark, "cboPunctuationMark")
        Me.cboPunctuationMark.FormattingEnabled = True
        Me.cboPunctuationMark.Name = "cboPunctuationMark"
        '
        'lblPunctuationMark
        '
        resources.ApplyResources(Me.lblPunctuationMark, "lblPunctuationMark")
        Me.lblPunctuationMark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPunctuationMark.Name = "lblPunctuationMark"
        '
        'rdbWithoutCompletion
        '
        resources.ApplyResources(Me.rdbWithoutCompletion, "rdbWithoutCompletion")
        Me.rdbWithoutCompletion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbWithoutCompletion.Name = "rdbWithoutCompletion"
        Me.rdbWithoutCompletion.UseVisualStyleBackColor = True
        '
        'rdbWithFirstName
        '
        resources.ApplyResources(Me.rdbWithFirstName, "rdbWithFirstName")
        Me.rdbWithFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbWithFirstName.Name = "rdbWithFirstName"
        Me.rdbWithFirstName.UseVisualStyleBackColor = True
        '
        'rdbWithLastName
        '
        resources.ApplyResources(Me.rdbWithLastName, "rdbWithLastName")
        Me.rdbWithLastName.Checked = True
        Me.rdbWithLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbWithLastName.Name = "rdbWithLastName"
        Me.rdbWithLastName.TabStop = True
        Me.rdbWithLastName.UseVisualStyleBackColor = True
        '
        'gboGreetings
        '
        resources.ApplyResources(Me.gboGreetings, "gboGreetings")
        Me.gboGreetings.Controls.Add(Me.tboGreetingCommon)
        Me.gboGreetings.Controls.Add(Me.lblGreetingCommon)
        Me.gboGreetings.Controls.Add(Me.tboGreetingMale)
        Me.gboGreetings.Controls.Add(Me.lblGreetingMale)
        Me.gboGreetings.Controls.Add(Me.tboGreetingFemale)
        Me.gboGreetings.Controls.Add(Me.lblGreetingFemale)
        Me.gboGreetings.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboGreetings.Name = "gboGreetings"
        Me.gboGreetings.TabStop = False
        '
        'tboGreetingCommon
        '
        resources.ApplyResources(Me.tboGreetingCommon, "tboGreetingCommon")
        Me.tboGreetingCommon.Name = "tboGreetingCommon"
        '
        'lblGreetingCommon
        '
        resources.ApplyResources(Me.lblGreetingCommon, "lblGreetingCommon")
        Me.lblGreetingCommon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGreetingCommon.Name = "lblGreetingCommon"
        '
        'tboGreetingMale
        '
        resources.ApplyResources(Me.tboGreetingMale, "tboGreetingMale")
        Me.tboGreetingMale.Name = "tboGreetingMale"
        '
        'lblGreetingMale
        '
        resources.ApplyResources(Me.lblGreetingMale, "lblGreetingMale")
        Me.lblGreetingMale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGreetingMale.Name = "lblGreetingMale"
        '
        'tboGreetingFemale
        '
        resources.ApplyResources(Me.tboGreetingFemale, "tboGreetingFemale")
        Me.tboGreetingFemale.Name = "tboGreetingFemale"
        '
        'lblGreetingFemale
        '
        resources.ApplyResources(Me.lblGreetingFemale, "lblGreetingFemale")
        Me.lblGreetingFemale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGreetingFemale.Name = "lblGreetingFemale"
        '
        'btnShowGreetings
        '
        resources.ApplyResources(Me.btnShowGreetings, "btnShowGreetings")
        Me.btnShowGreetings.Name = "btnShowGreetings"
        Me.btnShowGreetings.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.Name = "btnReset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'gboAnredenSpalte
        '
        resources.ApplyResources(Me.gboAnredenSpalte, "gboAnredenSpalte")
        Me.gboAnredenSpalte.Controls.Add(Me.tboAnredeNeutralSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.lblAnredeNeutralSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.tboAnredeMaennlichSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.lblAnredeMaennlichSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.tboAnredeWeiblichSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.lblAnredeWeiblichSpalte)
        Me.gboAnredenSpalte.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboAnredenSpalte.Name = "gboAnredenSpalte"
        Me.gboAnredenSpalte.TabStop = False
        '
        'tboAnredeNeutralSpalte
        '
        resources.ApplyResources(Me.tboAnredeNeutralSpalte, "tboAnredeNeutralSpalte")
        Me.tboAnredeNeutralSpalte.Name = "tboAnredeNeutralSpalte"
        '
        'lblAnredeNeutralSpalte
        '
        resources.ApplyResources(Me.lblAnredeNeutralSpalte, "lblAnredeNeutralSpalte")
        Me.lblAnredeNeutralSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnredeNeutralSpalte.Name = "lblAnredeNeutralSpalte"
        '
        'tboAnredeMaennlichSpalte
        '
        resources.ApplyResources(Me.tboAnredeMaennlichSpalte, "tboAnredeMaennlichSpalte")
        Me.tboAnredeMaennlichSpalte.Name = "tboAnredeMaennlichSpalte"
        '
        'lblAnredeMaennlichSpalte
        '
        resources.ApplyResources(Me.lblAnredeMaennlichSpalte, "lblAnredeMaennlichSpalte")
        Me.lblAnredeMaennlichSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnredeMaennlichSpalte.Name = "lblAnredeMaennlichSpalte"
        '
        'tboAnredeWeiblichSpalte
        '
        resources.ApplyResources(Me.tboAnredeWeiblichSpalte, "tboAnredeWeiblichSpalte")
        Me.tboAnredeWeiblichSpalte.Name = "tboAnredeWeiblichSpalte"
        '
        'lblAnredeWeiblichSpalte
        '
        resources.ApplyResources(Me.lblAnredeWeiblichSpalte, "lblAnredeWeiblichSpalte")
        Me.lblAnredeWeiblichSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnredeWeiblichSpalte.Name = "lblAnredeWeiblichSpalte"
        '
        'frmFormulaSalutation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.gboAnredenSpalte)
        Me.Controls.Add(Me.btnShowGreetings)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.gboGreetingCompletion)
        Me.Controls.Add(Me.gboGreetings)
        Me.Controls.Add(Me.gboAnredeform)
        Me.Controls.Add(Me.gboSpaltenzuordnung)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.gboHinweise)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormulaSalutation"
        Me.gboHinweise.ResumeLayout(False)
        Me.gboHinweise.PerformLayout()
        Me.gboSpaltenzuordnung.ResumeLayout(False)
        Me.gboSpaltenzuordnung.PerformLayout()
        Me.gboAnredeform.ResumeLayout(False)
        Me.gboAnredeform.PerformLayout()
        Me.gboGreetingCompletion.ResumeLayout(False)
        Me.gboGreetingCompletion.PerformLayout()
        Me.gboGreetings.ResumeLayout(False)
        Me.gboGreetings.PerformLayout()
        Me.gboAnredenSpalte.ResumeLayout(False)
        Me.gboAnredenSpalte.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gboHinweise As GroupBox
    Friend WithEvents tboHinweise As TextBox
    Friend WithEvents btnCreate As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents gboSpaltenzuordnung As GroupBox
    Friend WithEvents tboSpalteNachname As TextBox
    Friend WithEvents lblSpalteNachname As Label
    Friend WithEvents tboSpalteVorname As TextBox
    Friend WithEvents lblSpalteVorname As Label
    Friend WithEvents tboSpalteTitel As TextBox
    Friend WithEvents lblSpalteTitel As Label
    Friend WithEvents tboSpalteAnrede As TextBox
    Friend WithEvents lblSpalteAnrede As Label
    Friend WithEvents gboAnredeform As GroupBox
    Friend WithEvents rdbAnredePrivat As RadioButton
    Friend WithEvents rdbAnredeGeschaeftlich As RadioButton
    Friend WithEvents tboSpalteAnredeformel As TextBox
    Friend WithEvents lblSpalteAnredeformel As Label
    Friend WithEvents gboGreetingCompletion As GroupBox
    Friend WithEvents cboPunctuationMark As ComboBox
    Friend WithEvents lblPunctuationMark As Label
    Friend WithEvents rdbWithoutCompletion As RadioButton
    Friend WithEvents rdbWithFirstName As RadioButton
    Friend WithEvents rdbWithLastName As RadioButton
    Friend WithEvents gboGreetings As GroupBox
    Friend WithEvents tboGreetingCommon As TextBox
    Friend WithEvents lblGreetingCommon As Label
    Friend WithEvents tboGreetingMale As TextBox
    Friend WithEvents lblGreetingMale As Label
    Friend WithEvents tboGreetingFemale As TextBox
    Friend WithEvents lblGreetingFemale As Label
    Friend WithEvents btnShowGreetings As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents gboAnredenSpalte As GroupBox
    Friend WithEvents tboAnredeNeutralSpalte As TextBox
    Friend WithEvents lblAnredeNeutralSpalte As Label
    Friend WithEvents tboAnredeMaennlichSpalte As TextBox
    Friend WithEvents lblAnredeMaennlichSpalte As Label
    Friend WithEvents tboAnredeWeiblichSpalte As TextBox
    Friend WithEvents lblAnredeWeiblichSpalte As Label
End Class
