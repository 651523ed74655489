<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrafikBenutzerDef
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrafikBenutzerDef))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.lblVon = New System.Windows.Forms.Label
        Me.lblBis = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpEnde = New System.Windows.Forms.DateTimePicker
        Me.chkAlleDaten = New System.Windows.Forms.CheckBox
        Me.grpDiagramm = New System.Windows.Forms.GroupBox
        Me.rdbEntwicklung = New System.Windows.Forms.RadioButton
        Me.rdbAusgaben = New System.Windows.Forms.RadioButton
        Me.rdbEinnahmen = New System.Windows.Forms.RadioButton
        Me.rdbGesamtUebersicht = New System.Windows.Forms.RadioButton
        Me.grpDiagramm.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(163, 222)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(77, 222)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAbbrechen.TabIndex = 1
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'lblVon
        '
        Me.lblVon.AutoSize = True
        Me.lblVon.Location = New System.Drawing.Point(3, 9)
        Me.lblVon.Name = "lblVon"
        Me.lblVon.Size = New System.Drawing.Size(26, 13)
        Me.lblVon.TabIndex = 2
        Me.lblVon.Text = "Von"
        '
        'lblBis
        '
        Me.lblBis.AutoSize = True
        Me.lblBis.Location = New System.Drawing.Point(3, 42)
        Me.lblBis.Name = "lblBis"
        Me.lblBis.Size = New System.Drawing.Size(29, 13)
        Me.lblBis.TabIndex = 3
        Me.lblBis.Text = "...bis"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(59, 5)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(184, 20)
        Me.dtpStart.TabIndex = 4
        '
        'dtpEnde
        '
        Me.dtpEnde.Location = New System.Drawing.Point(59, 38)
        Me.dtpEnde.Name = "dtpEnde"
        Me.dtpEnde.Size = New System.Drawing.Size(184, 20)
        Me.dtpEnde.TabIndex = 5
        '
        'chkAlleDaten
        '
        Me.chkAlleDaten.AutoSize = True
        Me.chkAlleDaten.Location = New System.Drawing.Point(59, 70)
        Me.chkAlleDaten.Name = "chkAlleDaten"
        Me.chkAlleDaten.Size = New System.Drawing.Size(75, 17)
        Me.chkAlleDaten.TabIndex = 6
        Me.chkAlleDaten.Text = "Alle Daten"
        Me.chkAlleDaten.UseVisualStyleBackColor = True
        '
        'grpDiagramm
        '
        Me.grpDiagramm.Controls.Add(Me.rdbEntwicklung)
        Me.grpDiagramm.Controls.Add(Me.rdbAusgaben)
        Me.grpDiagramm.Controls.Add(Me.rdbEinnahmen)
        Me.grpDiagramm.Controls.Add(Me.rdbGesamtUebersicht)
        Me.grpDiagramm.Location = New System.Drawing.Point(6, 92)
        Me.grpDiagramm.Name = "grpDiagramm"
        Me.grpDiagramm.Size = New System.Drawing.Size(237, 108)
        Me.grpDiagramm.TabIndex = 7
        Me.grpDiagramm.TabStop = False
        '
        'rdbEntwicklung
        '
        Me.rdbEntwicklung.AutoSize = True
        Me.rdbEntwicklung.Location = New System.Drawing.Point(6, 82)
        Me.rdbEntwicklung.Name = "rdbEntwicklung"
        Me.rdbEntwicklung.Size = New System.Drawing.Size(83, 17)
        Me.rdbEntwicklung.TabIndex = 3
        Me.rdbEntwicklung.TabStop = True
        Me.rdbEntwicklung.Text = "Entwicklung"
        Me.rdbEntwicklung.UseVisualStyleBackColor = True
        '
        'rdbAusgaben
        '
        Me.rdbAusgaben.AutoSize = True
        Me.rdbAusgaben.Location = New System.Drawing.Point(6, 59)
        Me.rdbAusgaben.Name = "rdbAusgaben"
        Me.rdbAusgaben.Size = New System.Drawing.Size(121, 17)
        Me.rdbAusgaben.TabIndex = 2
        Me.rdbAusgaben.TabStop = True
        Me.rdbAusgaben.Text = "Übersicht Ausgaben"
        Me.rdbAusgaben.UseVisualStyleBackColor = True
        '
        'rdbEinnahmen
        '
        Me.rdbEinnahmen.AutoSize = True
        Me.rdbEinnahmen.Location = New System.Drawing.Point(6, 36)
        Me.rdbEinnahmen.Name = "rdbEinnahmen"
        Me.rdbEinnahmen.Size = New System.Drawing.Size(126, 17)
        Me.rdbEinnahmen.TabIndex = 1
        Me.rdbEinnahmen.TabStop = True
        Me.rdbEinnahmen.Text = "Übersicht Einnahmen"
        Me.rdbEinnahmen.UseVisualStyleBackColor = True
        '
        'rdbGesamtUebersicht
        '
        Me.rdbGesamtUebersicht.AutoSize = True
        Me.rdbGesamtUebersicht.Location = New System.Drawing.Point(6, 13)
        Me.rdbGesamtUebersicht.Name = "rdbGesamtUebersicht"
        Me.rdbGesamtUebersicht.Size = New System.Drawing.Size(104, 17)
        Me.rdbGesamtUebersicht.TabIndex = 0
        Me.rdbGesamtUebersicht.TabStop = True
        Me.rdbGesamtUebersicht.Text = "Gesamtübersicht"
        Me.rdbGesamtUebersicht.UseVisualStyleBackColor = True
        '
        'frmGrafikBenutzerDef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(251, 252)
        Me.Controls.Add(Me.grpDiagramm)
        Me.Controls.Add(Me.chkAlleDaten)
        Me.Controls.Add(Me.dtpEnde)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.lblBis)
        Me.Controls.Add(Me.lblVon)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmGrafikBenutzerDef"
        Me.Text = "Benutzerdefinierte Grafik..."
        Me.grpDiagramm.ResumeLayout(False)
        Me.grpDiagramm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents lblVon As System.Windows.Forms.Label
    Friend WithEvents lblBis As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEnde As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAlleDaten As System.Windows.Forms.CheckBox
    Friend WithEvents grpDiagramm As System.Windows.Forms.GroupBox
    Friend WithEvents rdbEntwicklung As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusgaben As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEinnahmen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGesamtUebersicht As System.Windows.Forms.RadioButton
End Class
