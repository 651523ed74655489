<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport))
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdWeiter = New System.Windows.Forms.Button()
        Me.dlgSaveExport = New System.Windows.Forms.SaveFileDialog()
        Me.grpDaten = New System.Windows.Forms.GroupBox()
        Me.rdbPunkte = New System.Windows.Forms.RadioButton()
        Me.rdbAusgVar = New System.Windows.Forms.RadioButton()
        Me.rdbAusgFix = New System.Windows.Forms.RadioButton()
        Me.rdbEinnahmen = New System.Windows.Forms.RadioButton()
        Me.grpZeitbereich = New System.Windows.Forms.GroupBox()
        Me.rdbAlleDaten = New System.Windows.Forms.RadioButton()
        Me.lblBis = New System.Windows.Forms.Label()
        Me.lblVon = New System.Windows.Forms.Label()
        Me.dtpEnde = New System.Windows.Forms.DateTimePicker()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.rdbBenutzer = New System.Windows.Forms.RadioButton()
        Me.rdbJahr = New System.Windows.Forms.RadioButton()
        Me.rdbMonat = New System.Windows.Forms.RadioButton()
        Me.grpDaten.SuspendLayout()
        Me.grpZeitbereich.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(112, 337)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAbbrechen.TabIndex = 0
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdWeiter
        '
        Me.cmdWeiter.Location = New System.Drawing.Point(198, 337)
        Me.cmdWeiter.Name = "cmdWeiter"
        Me.cmdWeiter.Size = New System.Drawing.Size(80, 24)
        Me.cmdWeiter.TabIndex = 1
        Me.cmdWeiter.Text = "Weiter"
        Me.cmdWeiter.UseVisualStyleBackColor = True
        '
        'grpDaten
        '
        Me.grpDaten.Controls.Add(Me.rdbPunkte)
        Me.grpDaten.Controls.Add(Me.rdbAusgVar)
        Me.grpDaten.Controls.Add(Me.rdbAusgFix)
        Me.grpDaten.Controls.Add(Me.rdbEinnahmen)
        Me.grpDaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDaten.Location = New System.Drawing.Point(12, 12)
        Me.grpDaten.Name = "grpDaten"
        Me.grpDaten.Size = New System.Drawing.Size(266, 116)
        Me.grpDaten.TabIndex = 2
        Me.grpDaten.TabStop = False
        Me.grpDaten.Text = "Exportdaten"
        '
        'rdbPunkte
        '
        Me.rdbPunkte.AutoSize = True
        Me.rdbPunkte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbPunkte.Location = New System.Drawing.Point(17, 88)
        Me.rdbPunkte.Name = "rdbPunkte"
        Me.rdbPunkte.Size = New System.Drawing.Size(92, 17)
        Me.rdbPunkte.TabIndex = 3
        Me.rdbPunkte.TabStop = True
        Me.rdbPunkte.Text = "Punktekonten"
        Me.rdbPunkte.UseVisualStyleBackColor = True
        '
        'rdbAusgVar
        '
        Me.rdbAusgVar.AutoSize = True
        Me.rdbAusgVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusgVar.Location = New System.Drawing.Point(17, 65)
        Me.rdbAusgVar.Name = "rdbAusgVar"
        Me.rdbAusgVar.Size = New System.Drawing.Size(114, 17)
        Me.rdbAusgVar.TabIndex = 2
        Me.rdbAusgVar.TabStop = True
        Me.rdbAusgVar.Text = "Variable Ausgaben"
        Me.rdbAusgVar.UseVisualStyleBackColor = True
        '
        'rdbAusgFix
        '
        Me.rdbAusgFix.AutoSize = True
        Me.rdbAusgFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusgFix.Location = New System.Drawing.Point(17, 42)
        Me.rdbAusgFix.Name = "rdbAusgFix"
        Me.rdbAusgFix.Size = New System.Drawing.Size(95, 17)
        Me.rdbAusgFix.TabIndex = 1
        Me.rdbAusgFix.TabStop = True
        Me.rdbAusgFix.Text = "Fixe Ausgaben"
        Me.rdbAusgFix.UseVisualStyleBackColor = True
        '
        'rdbEinnahmen
        '
        Me.rdbEinnahmen.AutoSize = True
        Me.rdbEinnahmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbEinnahmen.Location = New System.Drawing.Point(17, 19)
        Me.rdbEinnahmen.Name = "rdbEinnahmen"
        Me.rdbEinnahmen.Size = New System.Drawing.Size(78, 17)
        Me.rdbEinnahmen.TabIndex = 0
        Me.rdbEinnahmen.TabStop = True
        Me.rdbEinnahmen.Text = "Einnahmen"
        Me.rdbEinnahmen.UseVisualStyleBackColor = True
        '
        'grpZeitbereich
        '
        Me.grpZeitbereich.Controls.Add(Me.rdbAlleDaten)
        Me.grpZeitbereich.Controls.Add(Me.lblBis)
        Me.grpZeitbereich.Controls.Add(Me.lblVon)
        Me.grpZeitbereich.Controls.Add(Me.dtpEnde)
        Me.grpZeitbereich.Controls.Add(Me.dtpStart)
        Me.grpZeitbereich.Controls.Add(Me.rdbBenutzer)
        Me.grpZeitbereich.Controls.Add(Me.rdbJahr)
        Me.grpZeitbereich.Controls.Add(Me.rdbMonat)
        Me.grpZeitbereich.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpZeitbereich.Location = New System.Drawing.Point(12, 146)
        Me.grpZeitbereich.Name = "grpZeitbereich"
        Me.grpZeitbereich.Size = New System.Drawing.Size(266, 181)
        Me.grpZeitbereich.TabIndex = 3
        Me.grpZeitbereich.TabStop = False
        Me.grpZeitbereich.Text = "Zeitbereich"
        '
        'rdbAlleDaten
        '
        Me.rdbAlleDaten.AutoSize = True
        Me.rdbAlleDaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAlleDaten.Location = New System.Drawing.Point(17, 65)
        Me.rdbAlleDaten.Name = "rdbAlleDaten"
        Me.rdbAlleDaten.Size = New System.Drawing.Size(74, 17)
        Me.rdbAlleDaten.TabIndex = 8
        Me.rdbAlleDaten.TabStop = True
        Me.rdbAlleDaten.Text = "Alle Daten"
        Me.rdbAlleDaten.UseVisualStyleBackColor = True
        '
        'lblBis
        '
        Me.lblBis.AutoSize = True
        Me.lblBis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBis.Location = New System.Drawing.Point(30, 151)
        Me.lblBis.Name = "lblBis"
        Me.lblBis.Size = New System.Drawing.Size(32, 13)
        Me.lblBis.TabIndex = 7
        Me.lblBis.Text = "...bis:"
        '
        'lblVon
        '
        Me.lblVon.AutoSize = True
        Me.lblVon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVon.Location = New System.Drawing.Point(33, 125)
        Me.lblVon.Name = "lblVon"
        Me.lblVon.Size = New System.Drawing.Size(29, 13)
        Me.lblVon.TabIndex = 6
        Me.lblVon.Text = "Von:"
        '
        'dtpEnde
        '
        Me.dtpEnde.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEnde.Location = New System.Drawing.Point(75, 147)
        Me.dtpEnde.Name = "dtpEnde"
        Me.dtpEnde.Size = New System.Drawing.Size(185, 20)
        Me.dtpEnde.TabIndex = 5
        '
        'dtpStart
        '
        Me.dtpStart.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStart.Location = New System.Drawing.Point(75, 121)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(185, 20)
        Me.dtpStart.TabIndex = 4
        '
        'rdbBenutzer
        '
        Me.rdbBenutzer.AutoSize = True
        Me.rdbBenutzer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbBenutzer.Location = New System.Drawing.Point(17, 88)
        Me.rdbBenutzer.Name = "rdbBenutzer"
        Me.rdbBenutzer.Size = New System.Drawing.Size(104, 17)
        Me.rdbBenutzer.TabIndex = 3
        Me.rdbBenutzer.TabStop = True
        Me.rdbBenutzer.Text = "Benutzerdefiniert"
        Me.rdbBenutzer.UseVisualStyleBackColor = True
        '
        'rdbJahr
        '
        Me.rdbJahr.AutoSize = True
        Me.rdbJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbJahr.Location = New System.Drawing.Point(17, 42)
        Me.rdbJahr.Name = "rdbJahr"
        Me.rdbJahr.Size = New System.Drawing.Size(80, 17)
        Me.rdbJahr.TabIndex = 2
        Me.rdbJahr.TabStop = True
        Me.rdbJahr.Text = "Dieses Jahr"
        Me.rdbJahr.UseVisualStyleBackColor = True
        '
        'rdbMonat
        '
        Me.rdbMonat.AutoSize = True
        Me.rdbMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbMonat.Location = New System.Drawing.Point(17, 19)
        Me.rdbMonat.Name = "rdbMonat"
        Me.rdbMonat.Size = New System.Drawing.Size(88, 17)
        Me.rdbMonat.TabIndex = 1
        Me.rdbMonat.TabStop = True
        Me.rdbMonat.Text = "Dieser Monat"
        Me.rdbMonat.UseVisualStyleBackColor = True
        '
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 369)
        Me.Controls.Add(Me.grpZeitbereich)
        Me.Controls.Add(Me.grpDaten)
        Me.Controls.Add(Me.cmdWeiter)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.Text = "Export..."
        Me.grpDaten.ResumeLayout(False)
        Me.grpDaten.PerformLayout()
        Me.grpZeitbereich.ResumeLayout(False)
        Me.grpZeitbereich.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents dlgSaveExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grpDaten As System.Windows.Forms.GroupBox
    Friend WithEvents rdbPunkte As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusgVar As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusgFix As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEinnahmen As System.Windows.Forms.RadioButton
    Friend WithEvents grpZeitbereich As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents rdbBenutzer As System.Windows.Forms.RadioButton
    Friend WithEvents rdbJahr As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMonat As System.Windows.Forms.RadioButton
    Friend WithEvents lblVon As System.Windows.Forms.Label
    Friend WithEvents dtpEnde As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBis As System.Windows.Forms.Label
    Friend WithEvents rdbAlleDaten As System.Windows.Forms.RadioButton
End Class
