<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGeneratePasswords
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGeneratePasswords))
        Me.gboPassword = New System.Windows.Forms.GroupBox()
        Me.nudNumberOfCharacters = New System.Windows.Forms.NumericUpDown()
        Me.lblNumberOfCharacters = New System.Windows.Forms.Label()
        Me.lblPasswordColumn = New System.Windows.Forms.Label()
        Me.tboPasswordColumn = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.gboNotes = New System.Windows.Forms.GroupBox()
        Me.tboNotes = New System.Windows.Forms.TextBox()
        Me.gboPassword.SuspendLayout()
        CType(Me.nudNumberOfCharacters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gboNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboPassword
        '
        Me.gboPassword.Controls.Add(Me.nudNumberOfCharacters)
        Me.gboPassword.Controls.Add(Me.lblNumberOfCharacters)
        Me.gboPassword.Controls.Add(Me.lblPasswordColumn)
        Me.gboPassword.Controls.Add(Me.tboPasswordColumn)
        Me.gboPassword.ForeColor = System.Drawing.SystemColors.HotTrack
        resources.ApplyResources(Me.gboPassword, "gboPassword")
        Me.gboPassword.Name = "gboPassword"
        Me.gboPassword.TabStop = False
        '
        'nudNumberOfCharacters
        '
        resources.ApplyResources(Me.nudNumberOfCharacters, "nudNumberOfCharacters")
        Me.nudNumberOfCharacters.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.nudNumberOfCharacters.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.nudNumberOfCharacters.Name = "nudNumberOfCharacters"
        Me.nudNumberOfCharacters.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'lblNumberOfCharacters
        '
        resources.ApplyResources(Me.lblNumberOfCharacters, "lblNumberOfCharacters")
        Me.lblNumberOfCharacters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNumberOfCharacters.Name = "lblNumberOfCharacters"
        '
        'lblPasswordColumn
        '
        resources.ApplyResources(Me.lblPasswordColumn, "lblPasswordColumn")
        Me.lblPasswordColumn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPasswordColumn.Name = "lblPasswordColumn"
        '
        'tboPasswordColumn
        '
        resources.ApplyResources(Me.tboPasswordColumn, "tboPasswordColumn")
        Me.tboPasswordColumn.Name = "tboPasswordColumn"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'gboNotes
        '
        Me.gboNotes.Controls.Add(Me.tboNotes)
        Me.gboNotes.ForeColor = System.Drawing.SystemColors.HotTrack
        resources.ApplyResources(Me.gboNotes, "gboNotes")
        Me.gboNotes.Name = "gboNotes"
        Me.gboNotes.TabStop = False
        '
        'tboNotes
        '
        Me.tboNotes.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.tboNotes, "tboNotes")
        Me.tboNotes.Name = "tboNotes"
        Me.tboNotes.ReadOnly = True
        '
        'frmGeneratePasswords
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gboNotes)
        Me.Controls.Add(Me.gboPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGeneratePasswords"
        Me.gboPassword.ResumeLayout(False)
        Me.gboPassword.PerformLayout()
        CType(Me.nudNumberOfCharacters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gboNotes.ResumeLayout(False)
        Me.gboNotes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gboPassword As GroupBox
    Friend WithEvents lblPasswordColumn As Label
    Friend WithEvents tboPasswordColumn As TextBox
    Friend WithEvents nudNumberOfCharacters As NumericUpDown
    Friend WithEvents lblNumberOfCharacters As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents gboNotes As GroupBox
    Friend WithEvents tboNotes As TextBox
End Class
