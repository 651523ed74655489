<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdWeiter = New System.Windows.Forms.Button
        Me.lblHinweis = New System.Windows.Forms.Label
        Me.rdbEinnahmen = New System.Windows.Forms.RadioButton
        Me.rdbAusgabenFix = New System.Windows.Forms.RadioButton
        Me.rdbAusgabenVar = New System.Windows.Forms.RadioButton
        Me.dlgOpenImport = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(79, 183)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAbbrechen.TabIndex = 0
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdWeiter
        '
        Me.cmdWeiter.Location = New System.Drawing.Point(165, 183)
        Me.cmdWeiter.Name = "cmdWeiter"
        Me.cmdWeiter.Size = New System.Drawing.Size(80, 24)
        Me.cmdWeiter.TabIndex = 1
        Me.cmdWeiter.Text = "Weiter"
        Me.cmdWeiter.UseVisualStyleBackColor = True
        '
        'lblHinweis
        '
        Me.lblHinweis.Location = New System.Drawing.Point(9, 106)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(233, 60)
        Me.lblHinweis.TabIndex = 2
        Me.lblHinweis.Text = "Hinweis: Die importierten Daten werden an die entsprechende bestehende Tabelle (f" & _
            "alls vorhanden) angehängt. Es werden keine Daten überschrieben."
        '
        'rdbEinnahmen
        '
        Me.rdbEinnahmen.AutoSize = True
        Me.rdbEinnahmen.Location = New System.Drawing.Point(12, 14)
        Me.rdbEinnahmen.Name = "rdbEinnahmen"
        Me.rdbEinnahmen.Size = New System.Drawing.Size(78, 17)
        Me.rdbEinnahmen.TabIndex = 3
        Me.rdbEinnahmen.TabStop = True
        Me.rdbEinnahmen.Text = "Einnahmen"
        Me.rdbEinnahmen.UseVisualStyleBackColor = True
        '
        'rdbAusgabenFix
        '
        Me.rdbAusgabenFix.AutoSize = True
        Me.rdbAusgabenFix.Location = New System.Drawing.Point(12, 37)
        Me.rdbAusgabenFix.Name = "rdbAusgabenFix"
        Me.rdbAusgabenFix.Size = New System.Drawing.Size(95, 17)
        Me.rdbAusgabenFix.TabIndex = 4
        Me.rdbAusgabenFix.TabStop = True
        Me.rdbAusgabenFix.Text = "Fixe Ausgaben"
        Me.rdbAusgabenFix.UseVisualStyleBackColor = True
        '
        'rdbAusgabenVar
        '
        Me.rdbAusgabenVar.AutoSize = True
        Me.rdbAusgabenVar.Location = New System.Drawing.Point(12, 60)
        Me.rdbAusgabenVar.Name = "rdbAusgabenVar"
        Me.rdbAusgabenVar.Size = New System.Drawing.Size(114, 17)
        Me.rdbAusgabenVar.TabIndex = 5
        Me.rdbAusgabenVar.TabStop = True
        Me.rdbAusgabenVar.Text = "Variable Ausgaben"
        Me.rdbAusgabenVar.UseVisualStyleBackColor = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(257, 219)
        Me.Controls.Add(Me.rdbAusgabenVar)
        Me.Controls.Add(Me.rdbAusgabenFix)
        Me.Controls.Add(Me.rdbEinnahmen)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.cmdWeiter)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmImport"
        Me.Text = "Import..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents rdbEinnahmen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusgabenFix As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusgabenVar As System.Windows.Forms.RadioButton
    Friend WithEvents dlgOpenImport As System.Windows.Forms.OpenFileDialog
End Class
