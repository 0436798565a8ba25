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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.gboHinweise.Controls.Add(Me.tboHinweise)
        Me.gboHinweise.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboHinweise.Location = New System.Drawing.Point(9, 600)
        Me.gboHinweise.Name = "gboHinweise"
        Me.gboHinweise.Size = New System.Drawing.Size(520, 100)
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
        Me.tboHinweise.Size = New System.Drawing.Size(514, 79)
        Me.tboHinweise.TabIndex = 0
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(22, 719)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(100, 25)
        Me.btnCreate.TabIndex = 6
        Me.btnCreate.Text = "&Erzeugen"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(400, 719)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 25)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Abbrechen"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'gboSpaltenzuordnung
        '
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
        Me.gboSpaltenzuordnung.Location = New System.Drawing.Point(15, 12)
        Me.gboSpaltenzuordnung.Name = "gboSpaltenzuordnung"
        Me.gboSpaltenzuordnung.Size = New System.Drawing.Size(238, 171)
        Me.gboSpaltenzuordnung.TabIndex = 0
        Me.gboSpaltenzuordnung.TabStop = False
        Me.gboSpaltenzuordnung.Text = "Spaltenzuordnung"
        '
        'tboSpalteAnredeformel
        '
        Me.tboSpalteAnredeformel.Location = New System.Drawing.Point(134, 138)
        Me.tboSpalteAnredeformel.MaxLength = 3
        Me.tboSpalteAnredeformel.Name = "tboSpalteAnredeformel"
        Me.tboSpalteAnredeformel.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteAnredeformel.TabIndex = 9
        '
        'lblSpalteAnredeformel
        '
        Me.lblSpalteAnredeformel.AutoSize = True
        Me.lblSpalteAnredeformel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteAnredeformel.Location = New System.Drawing.Point(7, 138)
        Me.lblSpalteAnredeformel.Name = "lblSpalteAnredeformel"
        Me.lblSpalteAnredeformel.Size = New System.Drawing.Size(89, 16)
        Me.lblSpalteAnredeformel.TabIndex = 8
        Me.lblSpalteAnredeformel.Text = "Anredeformel"
        '
        'tboSpalteNachname
        '
        Me.tboSpalteNachname.Location = New System.Drawing.Point(134, 110)
        Me.tboSpalteNachname.MaxLength = 3
        Me.tboSpalteNachname.Name = "tboSpalteNachname"
        Me.tboSpalteNachname.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteNachname.TabIndex = 7
        '
        'lblSpalteNachname
        '
        Me.lblSpalteNachname.AutoSize = True
        Me.lblSpalteNachname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteNachname.Location = New System.Drawing.Point(7, 110)
        Me.lblSpalteNachname.Name = "lblSpalteNachname"
        Me.lblSpalteNachname.Size = New System.Drawing.Size(74, 16)
        Me.lblSpalteNachname.TabIndex = 6
        Me.lblSpalteNachname.Text = "Nachname"
        '
        'tboSpalteVorname
        '
        Me.tboSpalteVorname.Location = New System.Drawing.Point(134, 81)
        Me.tboSpalteVorname.MaxLength = 3
        Me.tboSpalteVorname.Name = "tboSpalteVorname"
        Me.tboSpalteVorname.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteVorname.TabIndex = 5
        '
        'lblSpalteVorname
        '
        Me.lblSpalteVorname.AutoSize = True
        Me.lblSpalteVorname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteVorname.Location = New System.Drawing.Point(7, 81)
        Me.lblSpalteVorname.Name = "lblSpalteVorname"
        Me.lblSpalteVorname.Size = New System.Drawing.Size(63, 16)
        Me.lblSpalteVorname.TabIndex = 4
        Me.lblSpalteVorname.Text = "Vorname"
        '
        'tboSpalteTitel
        '
        Me.tboSpalteTitel.Location = New System.Drawing.Point(134, 50)
        Me.tboSpalteTitel.MaxLength = 3
        Me.tboSpalteTitel.Name = "tboSpalteTitel"
        Me.tboSpalteTitel.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteTitel.TabIndex = 3
        '
        'lblSpalteTitel
        '
        Me.lblSpalteTitel.AutoSize = True
        Me.lblSpalteTitel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteTitel.Location = New System.Drawing.Point(7, 50)
        Me.lblSpalteTitel.Name = "lblSpalteTitel"
        Me.lblSpalteTitel.Size = New System.Drawing.Size(34, 16)
        Me.lblSpalteTitel.TabIndex = 2
        Me.lblSpalteTitel.Text = "Titel"
        '
        'tboSpalteAnrede
        '
        Me.tboSpalteAnrede.Location = New System.Drawing.Point(134, 22)
        Me.tboSpalteAnrede.MaxLength = 3
        Me.tboSpalteAnrede.Name = "tboSpalteAnrede"
        Me.tboSpalteAnrede.Size = New System.Drawing.Size(62, 22)
        Me.tboSpalteAnrede.TabIndex = 1
        '
        'lblSpalteAnrede
        '
        Me.lblSpalteAnrede.AutoSize = True
        Me.lblSpalteAnrede.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpalteAnrede.Location = New System.Drawing.Point(7, 22)
        Me.lblSpalteAnrede.Name = "lblSpalteAnrede"
        Me.lblSpalteAnrede.Size = New System.Drawing.Size(52, 16)
        Me.lblSpalteAnrede.TabIndex = 0
        Me.lblSpalteAnrede.Text = "Anrede"
        '
        'gboAnredeform
        '
        Me.gboAnredeform.Controls.Add(Me.rdbAnredePrivat)
        Me.gboAnredeform.Controls.Add(Me.rdbAnredeGeschaeftlich)
        Me.gboAnredeform.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboAnredeform.Location = New System.Drawing.Point(12, 306)
        Me.gboAnredeform.Name = "gboAnredeform"
        Me.gboAnredeform.Size = New System.Drawing.Size(238, 55)
        Me.gboAnredeform.TabIndex = 2
        Me.gboAnredeform.TabStop = False
        Me.gboAnredeform.Text = "Anredeform"
        '
        'rdbAnredePrivat
        '
        Me.rdbAnredePrivat.AutoSize = True
        Me.rdbAnredePrivat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAnredePrivat.Location = New System.Drawing.Point(147, 22)
        Me.rdbAnredePrivat.Name = "rdbAnredePrivat"
        Me.rdbAnredePrivat.Size = New System.Drawing.Size(59, 20)
        Me.rdbAnredePrivat.TabIndex = 3
        Me.rdbAnredePrivat.Text = "privat"
        Me.rdbAnredePrivat.UseVisualStyleBackColor = True
        '
        'rdbAnredeGeschaeftlich
        '
        Me.rdbAnredeGeschaeftlich.AutoSize = True
        Me.rdbAnredeGeschaeftlich.Checked = True
        Me.rdbAnredeGeschaeftlich.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAnredeGeschaeftlich.Location = New System.Drawing.Point(7, 22)
        Me.rdbAnredeGeschaeftlich.Name = "rdbAnredeGeschaeftlich"
        Me.rdbAnredeGeschaeftlich.Size = New System.Drawing.Size(97, 20)
        Me.rdbAnredeGeschaeftlich.TabIndex = 2
        Me.rdbAnredeGeschaeftlich.TabStop = True
        Me.rdbAnredeGeschaeftlich.Text = "geschäftlich"
        Me.rdbAnredeGeschaeftlich.UseVisualStyleBackColor = True
        '
        'gboGreetingCompletion
        '
        Me.gboGreetingCompletion.Controls.Add(Me.cboPunctuationMark)
        Me.gboGreetingCompletion.Controls.Add(Me.lblPunctuationMark)
        Me.gboGreetingCompletion.Controls.Add(Me.rdbWithoutCompletion)
        Me.gboGreetingCompletion.Controls.Add(Me.rdbWithFirstName)
        Me.gboGreetingCompletion.Controls.Add(Me.rdbWithLastName)
        Me.gboGreetingCompletion.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboGreetingCompletion.Location = New System.Drawing.Point(12, 484)
        Me.gboGreetingCompletion.Name = "gboGreetingCompletion"
        Me.gboGreetingCompletion.Size = New System.Drawing.Size(517, 110)
        Me.gboGreetingCompletion.TabIndex = 4
        Me.gboGreetingCompletion.TabStop = False
        Me.gboGreetingCompletion.Text = "Ergänzung der weiblichen und männlichen Anredeformel"
        '
        'cboPunctuationMark
        '
        Me.cboPunctuationMark.FormattingEnabled = True
        Me.cboPunctuationMark.Location = New System.Drawing.Point(245, 26)
        Me.cboPunctuationMark.MaxLength = 1
        Me.cboPunctuationMark.Name = "cboPunctuationMark"
        Me.cboPunctuationMark.Size = New System.Drawing.Size(39, 24)
        Me.cboPunctuationMark.TabIndex = 4
        '
        'lblPunctuationMark
        '
        Me.lblPunctuationMark.AutoSize = True
        Me.lblPunctuationMark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPunctuationMark.Location = New System.Drawing.Point(158, 26)
        Me.lblPunctuationMark.Name = "lblPunctuationMark"
        Me.lblPunctuationMark.Size = New System.Drawing.Size(80, 16)
        Me.lblPunctuationMark.TabIndex = 3
        Me.lblPunctuationMark.Text = "&Satzzeichen"
        '
        'rdbWithoutCompletion
        '
        Me.rdbWithoutCompletion.AutoSize = True
        Me.rdbWithoutCompletion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbWithoutCompletion.Location = New System.Drawing.Point(6, 74)
        Me.rdbWithoutCompletion.Name = "rdbWithoutCompletion"
        Me.rdbWithoutCompletion.Size = New System.Drawing.Size(123, 20)
        Me.rdbWithoutCompletion.TabIndex = 2
        Me.rdbWithoutCompletion.Text = "&ohne Ergänzung"
        Me.rdbWithoutCompletion.UseVisualStyleBackColor = True
        '
        'rdbWithFirstName
        '
        Me.rdbWithFirstName.AutoSize = True
        Me.rdbWithFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbWithFirstName.Location = New System.Drawing.Point(7, 48)
        Me.rdbWithFirstName.Name = "rdbWithFirstName"
        Me.rdbWithFirstName.Size = New System.Drawing.Size(101, 20)
        Me.rdbWithFirstName.TabIndex = 1
        Me.rdbWithFirstName.Text = "mit &Vorname"
        Me.rdbWithFirstName.UseVisualStyleBackColor = True
        '
        'rdbWithLastName
        '
        Me.rdbWithLastName.AutoSize = True
        Me.rdbWithLastName.Checked = True
        Me.rdbWithLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbWithLastName.Location = New System.Drawing.Point(7, 22)
        Me.rdbWithLastName.Name = "rdbWithLastName"
        Me.rdbWithLastName.Size = New System.Drawing.Size(112, 20)
        Me.rdbWithLastName.TabIndex = 0
        Me.rdbWithLastName.TabStop = True
        Me.rdbWithLastName.Text = "mit &Nachname"
        Me.rdbWithLastName.UseVisualStyleBackColor = True
        '
        'gboGreetings
        '
        Me.gboGreetings.Controls.Add(Me.tboGreetingCommon)
        Me.gboGreetings.Controls.Add(Me.lblGreetingCommon)
        Me.gboGreetings.Controls.Add(Me.tboGreetingMale)
        Me.gboGreetings.Controls.Add(Me.lblGreetingMale)
        Me.gboGreetings.Controls.Add(Me.tboGreetingFemale)
        Me.gboGreetings.Controls.Add(Me.lblGreetingFemale)
        Me.gboGreetings.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboGreetings.Location = New System.Drawing.Point(12, 367)
        Me.gboGreetings.Name = "gboGreetings"
        Me.gboGreetings.Size = New System.Drawing.Size(517, 111)
        Me.gboGreetings.TabIndex = 3
        Me.gboGreetings.TabStop = False
        Me.gboGreetings.Text = "Anredeformeln"
        '
        'tboGreetingCommon
        '
        Me.tboGreetingCommon.Location = New System.Drawing.Point(134, 78)
        Me.tboGreetingCommon.Name = "tboGreetingCommon"
        Me.tboGreetingCommon.Size = New System.Drawing.Size(371, 22)
        Me.tboGreetingCommon.TabIndex = 5
        '
        'lblGreetingCommon
        '
        Me.lblGreetingCommon.AutoSize = True
        Me.lblGreetingCommon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGreetingCommon.Location = New System.Drawing.Point(7, 78)
        Me.lblGreetingCommon.Name = "lblGreetingCommon"
        Me.lblGreetingCommon.Size = New System.Drawing.Size(103, 16)
        Me.lblGreetingCommon.TabIndex = 4
        Me.lblGreetingCommon.Text = "neutrale Anrede"
        '
        'tboGreetingMale
        '
        Me.tboGreetingMale.Location = New System.Drawing.Point(134, 50)
        Me.tboGreetingMale.Name = "tboGreetingMale"
        Me.tboGreetingMale.Size = New System.Drawing.Size(371, 22)
        Me.tboGreetingMale.TabIndex = 3
        '
        'lblGreetingMale
        '
        Me.lblGreetingMale.AutoSize = True
        Me.lblGreetingMale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGreetingMale.Location = New System.Drawing.Point(7, 50)
        Me.lblGreetingMale.Name = "lblGreetingMale"
        Me.lblGreetingMale.Size = New System.Drawing.Size(116, 16)
        Me.lblGreetingMale.TabIndex = 2
        Me.lblGreetingMale.Text = "männliche Anrede"
        '
        'tboGreetingFemale
        '
        Me.tboGreetingFemale.Location = New System.Drawing.Point(134, 22)
        Me.tboGreetingFemale.Name = "tboGreetingFemale"
        Me.tboGreetingFemale.Size = New System.Drawing.Size(371, 22)
        Me.tboGreetingFemale.TabIndex = 1
        '
        'lblGreetingFemale
        '
        Me.lblGreetingFemale.AutoSize = True
        Me.lblGreetingFemale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGreetingFemale.Location = New System.Drawing.Point(7, 22)
        Me.lblGreetingFemale.Name = "lblGreetingFemale"
        Me.lblGreetingFemale.Size = New System.Drawing.Size(111, 16)
        Me.lblGreetingFemale.TabIndex = 0
        Me.lblGreetingFemale.Text = "weibliche Anrede"
        '
        'btnShowGreetings
        '
        Me.btnShowGreetings.Location = New System.Drawing.Point(148, 719)
        Me.btnShowGreetings.Name = "btnShowGreetings"
        Me.btnShowGreetings.Size = New System.Drawing.Size(100, 25)
        Me.btnShowGreetings.TabIndex = 7
        Me.btnShowGreetings.Text = "An&zeigen"
        Me.btnShowGreetings.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(274, 719)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(100, 25)
        Me.btnReset.TabIndex = 8
        Me.btnReset.Text = "&Zurücksetzen"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'gboAnredenSpalte
        '
        Me.gboAnredenSpalte.Controls.Add(Me.tboAnredeNeutralSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.lblAnredeNeutralSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.tboAnredeMaennlichSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.lblAnredeMaennlichSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.tboAnredeWeiblichSpalte)
        Me.gboAnredenSpalte.Controls.Add(Me.lblAnredeWeiblichSpalte)
        Me.gboAnredenSpalte.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.gboAnredenSpalte.Location = New System.Drawing.Point(15, 189)
        Me.gboAnredenSpalte.Name = "gboAnredenSpalte"
        Me.gboAnredenSpalte.Size = New System.Drawing.Size(517, 111)
        Me.gboAnredenSpalte.TabIndex = 1
        Me.gboAnredenSpalte.TabStop = False
        Me.gboAnredenSpalte.Text = "Anreden in Spalte "
        '
        'tboAnredeNeutralSpalte
        '
        Me.tboAnredeNeutralSpalte.Location = New System.Drawing.Point(134, 78)
        Me.tboAnredeNeutralSpalte.Name = "tboAnredeNeutralSpalte"
        Me.tboAnredeNeutralSpalte.Size = New System.Drawing.Size(371, 22)
        Me.tboAnredeNeutralSpalte.TabIndex = 5
        '
        'lblAnredeNeutralSpalte
        '
        Me.lblAnredeNeutralSpalte.AutoSize = True
        Me.lblAnredeNeutralSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnredeNeutralSpalte.Location = New System.Drawing.Point(7, 78)
        Me.lblAnredeNeutralSpalte.Name = "lblAnredeNeutralSpalte"
        Me.lblAnredeNeutralSpalte.Size = New System.Drawing.Size(103, 16)
        Me.lblAnredeNeutralSpalte.TabIndex = 4
        Me.lblAnredeNeutralSpalte.Text = "neutrale Anrede"
        '
        'tboAnredeMaennlichSpalte
        '
        Me.tboAnredeMaennlichSpalte.Location = New System.Drawing.Point(134, 50)
        Me.tboAnredeMaennlichSpalte.Name = "tboAnredeMaennlichSpalte"
        Me.tboAnredeMaennlichSpalte.Size = New System.Drawing.Size(371, 22)
        Me.tboAnredeMaennlichSpalte.TabIndex = 3
        '
        'lblAnredeMaennlichSpalte
        '
        Me.lblAnredeMaennlichSpalte.AutoSize = True
        Me.lblAnredeMaennlichSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnredeMaennlichSpalte.Location = New System.Drawing.Point(7, 50)
        Me.lblAnredeMaennlichSpalte.Name = "lblAnredeMaennlichSpalte"
        Me.lblAnredeMaennlichSpalte.Size = New System.Drawing.Size(116, 16)
        Me.lblAnredeMaennlichSpalte.TabIndex = 2
        Me.lblAnredeMaennlichSpalte.Text = "männliche Anrede"
        '
        'tboAnredeWeiblichSpalte
        '
        Me.tboAnredeWeiblichSpalte.Location = New System.Drawing.Point(134, 22)
        Me.tboAnredeWeiblichSpalte.Name = "tboAnredeWeiblichSpalte"
        Me.tboAnredeWeiblichSpalte.Size = New System.Drawing.Size(371, 22)
        Me.tboAnredeWeiblichSpalte.TabIndex = 1
        '
        'lblAnredeWeiblichSpalte
        '
        Me.lblAnredeWeiblichSpalte.AutoSize = True
        Me.lblAnredeWeiblichSpalte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnredeWeiblichSpalte.Location = New System.Drawing.Point(7, 22)
        Me.lblAnredeWeiblichSpalte.Name = "lblAnredeWeiblichSpalte"
        Me.lblAnredeWeiblichSpalte.Size = New System.Drawing.Size(111, 16)
        Me.lblAnredeWeiblichSpalte.TabIndex = 0
        Me.lblAnredeWeiblichSpalte.Text = "weibliche Anrede"
        '
        'frmFormulaSalutation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(547, 756)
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
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormulaSalutation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Formeln für Anredeformeln erstellen"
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
End Class
