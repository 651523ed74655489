<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDrucken
    Inherits System.Windows.Forms.Form

#Region " lokale Variablen "

    Private Seite As Integer
    Private Index_Zeile As Integer
    Private Index_Tab As Integer

    Private Breite As Integer
    Private Hoehe As Integer
    Private RandLinks As Integer
    Private RandRechts As Integer
    Private RandOben As Integer
    Private RandUnten As Integer
    Private ZeilenAbstMittel_Fett As Single
    Private ZeilenAbstMittel As Single
    Private RelKopfHoehe As Single
    Private SpaltenBreite(4) As Single
    Private X_Start As Single
    Private Y_Start As Single
    Private DruckSummeEinnahmen As Single
    Private DruckSummeAusgabenFix As Single
    Private DruckSummeAusgabenVar As Single
    Private TeilDruckFertig_TabUebers As Boolean
    Private TeilDruckFertig_TabGesamt As Boolean
    Private TeilDruckFertig_GraphMonat As Boolean
    Private TeilDruckFertig_GraphAusg As Boolean

    Private TabName_Deutsch(2) As String
    Private TabName_English(2) As String

    Private DruckenTabelleEinnahmen As DataTable
    Private ViewDruckenTabelleEinnahmen As DataView
    Private DruckenTabelleAusgabenFix As DataTable
    Private ViewDruckenTabelleAusgabenFix As DataView
    Private DruckenTabelleAusgabenVariabel As DataTable
    Private ViewDruckenTabelleAusgabenVariabel As DataView

    Private DruckFontGross, DruckFontGross_Fett As Font
    Private DruckFontMittel, DruckFontMittel_Fett As Font
    Private DruckFontKlein As Font
    Private Brush_Schwarz, Brush_Grau, Brush_Rot, Brush_Weiss As SolidBrush
    Private Pen_Schwarz, Pen_Grau As Pen
    Private Rahmen_Kopf, Rahmen_Zusammenfassung As Rectangle
    Private Rahmen_Tabelle_Seite1 As Rectangle
    Private Rahmen_Tabelle_SeiteX As Rectangle

#End Region

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents grpDruckenGrafiken As System.Windows.Forms.GroupBox
    Friend WithEvents rdbDruckenSaeule As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDruckenTorte As System.Windows.Forms.RadioButton
    Friend WithEvents chkDruckenAusgaben As System.Windows.Forms.CheckBox
    Friend WithEvents chkDruckenMonat As System.Windows.Forms.CheckBox
    Friend WithEvents dlgPrintHaupt As System.Windows.Forms.PrintDialog
    Friend WithEvents prtDocHaupt As System.Drawing.Printing.PrintDocument
    Friend WithEvents grpDruckenTabellen As System.Windows.Forms.GroupBox
    Friend WithEvents chkDruckenTabUebers As System.Windows.Forms.CheckBox
    Friend WithEvents lblZeitraum As System.Windows.Forms.Label
    Friend WithEvents cmbZeitraum As System.Windows.Forms.ComboBox
    Friend WithEvents grpZeitraum As System.Windows.Forms.GroupBox
    Friend WithEvents chkAlleDaten As System.Windows.Forms.CheckBox
    Friend WithEvents lblBis As System.Windows.Forms.Label
    Friend WithEvents lblVon As System.Windows.Forms.Label
    Friend WithEvents dtpEnde As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkDruckenTabGesamt As System.Windows.Forms.CheckBox

    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrucken))
        Me.cmdDrucken = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.grpDruckenGrafiken = New System.Windows.Forms.GroupBox
        Me.rdbDruckenSaeule = New System.Windows.Forms.RadioButton
        Me.rdbDruckenTorte = New System.Windows.Forms.RadioButton
        Me.chkDruckenAusgaben = New System.Windows.Forms.CheckBox
        Me.chkDruckenMonat = New System.Windows.Forms.CheckBox
        Me.dlgPrintHaupt = New System.Windows.Forms.PrintDialog
        Me.prtDocHaupt = New System.Drawing.Printing.PrintDocument
        Me.grpDruckenTabellen = New System.Windows.Forms.GroupBox
        Me.chkDruckenTabGesamt = New System.Windows.Forms.CheckBox
        Me.chkDruckenTabUebers = New System.Windows.Forms.CheckBox
        Me.lblZeitraum = New System.Windows.Forms.Label
        Me.cmbZeitraum = New System.Windows.Forms.ComboBox
        Me.grpZeitraum = New System.Windows.Forms.GroupBox
        Me.chkAlleDaten = New System.Windows.Forms.CheckBox
        Me.lblBis = New System.Windows.Forms.Label
        Me.lblVon = New System.Windows.Forms.Label
        Me.dtpEnde = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.grpDruckenGrafiken.SuspendLayout()
        Me.grpDruckenTabellen.SuspendLayout()
        Me.grpZeitraum.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(178, 397)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(80, 24)
        Me.cmdDrucken.TabIndex = 0
        Me.cmdDrucken.Text = "Drucken"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(90, 397)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAbbrechen.TabIndex = 1
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'grpDruckenGrafiken
        '
        Me.grpDruckenGrafiken.Controls.Add(Me.rdbDruckenSaeule)
        Me.grpDruckenGrafiken.Controls.Add(Me.rdbDruckenTorte)
        Me.grpDruckenGrafiken.Controls.Add(Me.chkDruckenAusgaben)
        Me.grpDruckenGrafiken.Controls.Add(Me.chkDruckenMonat)
        Me.grpDruckenGrafiken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDruckenGrafiken.Location = New System.Drawing.Point(8, 242)
        Me.grpDruckenGrafiken.Name = "grpDruckenGrafiken"
        Me.grpDruckenGrafiken.Size = New System.Drawing.Size(250, 144)
        Me.grpDruckenGrafiken.TabIndex = 7
        Me.grpDruckenGrafiken.TabStop = False
        Me.grpDruckenGrafiken.Text = "Grafiken"
        '
        'rdbDruckenSaeule
        '
        Me.rdbDruckenSaeule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbDruckenSaeule.Location = New System.Drawing.Point(40, 110)
        Me.rdbDruckenSaeule.Name = "rdbDruckenSaeule"
        Me.rdbDruckenSaeule.Size = New System.Drawing.Size(184, 26)
        Me.rdbDruckenSaeule.TabIndex = 10
        Me.rdbDruckenSaeule.Text = "Säulendiagramm"
        '
        'rdbDruckenTorte
        '
        Me.rdbDruckenTorte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbDruckenTorte.Location = New System.Drawing.Point(40, 88)
        Me.rdbDruckenTorte.Name = "rdbDruckenTorte"
        Me.rdbDruckenTorte.Size = New System.Drawing.Size(184, 16)
        Me.rdbDruckenTorte.TabIndex = 9
        Me.rdbDruckenTorte.Text = "Tortendiagramm"
        '
        'chkDruckenAusgaben
        '
        Me.chkDruckenAusgaben.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDruckenAusgaben.Location = New System.Drawing.Point(16, 57)
        Me.chkDruckenAusgaben.Name = "chkDruckenAusgaben"
        Me.chkDruckenAusgaben.Size = New System.Drawing.Size(208, 23)
        Me.chkDruckenAusgaben.TabIndex = 8
        Me.chkDruckenAusgaben.Text = "Grafische Ausgabenübersicht"
        '
        'chkDruckenMonat
        '
        Me.chkDruckenMonat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDruckenMonat.Location = New System.Drawing.Point(16, 24)
        Me.chkDruckenMonat.Name = "chkDruckenMonat"
        Me.chkDruckenMonat.Size = New System.Drawing.Size(208, 16)
        Me.chkDruckenMonat.TabIndex = 7
        Me.chkDruckenMonat.Text = "Grafische Gesamtübersicht"
        '
        'dlgPrintHaupt
        '
        Me.dlgPrintHaupt.UseEXDialog = True
        '
        'grpDruckenTabellen
        '
        Me.grpDruckenTabellen.Controls.Add(Me.chkDruckenTabGesamt)
        Me.grpDruckenTabellen.Controls.Add(Me.chkDruckenTabUebers)
        Me.grpDruckenTabellen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDruckenTabellen.Location = New System.Drawing.Point(8, 156)
        Me.grpDruckenTabellen.Name = "grpDruckenTabellen"
        Me.grpDruckenTabellen.Size = New System.Drawing.Size(250, 80)
        Me.grpDruckenTabellen.TabIndex = 8
        Me.grpDruckenTabellen.TabStop = False
        Me.grpDruckenTabellen.Text = "Tabellen"
        '
        'chkDruckenTabGesamt
        '
        Me.chkDruckenTabGesamt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDruckenTabGesamt.Location = New System.Drawing.Point(16, 46)
        Me.chkDruckenTabGesamt.Name = "chkDruckenTabGesamt"
        Me.chkDruckenTabGesamt.Size = New System.Drawing.Size(200, 26)
        Me.chkDruckenTabGesamt.TabIndex = 1
        Me.chkDruckenTabGesamt.Text = "Gesamtaufstellung"
        '
        'chkDruckenTabUebers
        '
        Me.chkDruckenTabUebers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDruckenTabUebers.Location = New System.Drawing.Point(16, 24)
        Me.chkDruckenTabUebers.Name = "chkDruckenTabUebers"
        Me.chkDruckenTabUebers.Size = New System.Drawing.Size(200, 16)
        Me.chkDruckenTabUebers.TabIndex = 0
        Me.chkDruckenTabUebers.Text = "Tabellenübersicht"
        '
        'lblZeitraum
        '
        Me.lblZeitraum.AutoSize = True
        Me.lblZeitraum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZeitraum.Location = New System.Drawing.Point(5, 20)
        Me.lblZeitraum.Name = "lblZeitraum"
        Me.lblZeitraum.Size = New System.Drawing.Size(60, 13)
        Me.lblZeitraum.TabIndex = 9
        Me.lblZeitraum.Text = "Zeitraum:"
        '
        'cmbZeitraum
        '
        Me.cmbZeitraum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZeitraum.FormattingEnabled = True
        Me.cmbZeitraum.Location = New System.Drawing.Point(104, 17)
        Me.cmbZeitraum.Name = "cmbZeitraum"
        Me.cmbZeitraum.Size = New System.Drawing.Size(154, 21)
        Me.cmbZeitraum.TabIndex = 10
        '
        'grpZeitraum
        '
        Me.grpZeitraum.Controls.Add(Me.chkAlleDaten)
        Me.grpZeitraum.Controls.Add(Me.lblBis)
        Me.grpZeitraum.Controls.Add(Me.lblVon)
        Me.grpZeitraum.Controls.Add(Me.dtpEnde)
        Me.grpZeitraum.Controls.Add(Me.dtpStart)
        Me.grpZeitraum.Location = New System.Drawing.Point(8, 44)
        Me.grpZeitraum.Name = "grpZeitraum"
        Me.grpZeitraum.Size = New System.Drawing.Size(250, 106)
        Me.grpZeitraum.TabIndex = 11
        Me.grpZeitraum.TabStop = False
        '
        'chkAlleDaten
        '
        Me.chkAlleDaten.AutoSize = True
        Me.chkAlleDaten.Location = New System.Drawing.Point(62, 83)
        Me.chkAlleDaten.Name = "chkAlleDaten"
        Me.chkAlleDaten.Size = New System.Drawing.Size(75, 17)
        Me.chkAlleDaten.TabIndex = 20
        Me.chkAlleDaten.Text = "Alle Daten"
        Me.chkAlleDaten.UseVisualStyleBackColor = True
        '
        'lblBis
        '
        Me.lblBis.AutoSize = True
        Me.lblBis.Location = New System.Drawing.Point(14, 55)
        Me.lblBis.Name = "lblBis"
        Me.lblBis.Size = New System.Drawing.Size(29, 13)
        Me.lblBis.TabIndex = 19
        Me.lblBis.Text = "...bis"
        '
        'lblVon
        '
        Me.lblVon.AutoSize = True
        Me.lblVon.Location = New System.Drawing.Point(14, 23)
        Me.lblVon.Name = "lblVon"
        Me.lblVon.Size = New System.Drawing.Size(26, 13)
        Me.lblVon.TabIndex = 18
        Me.lblVon.Text = "Von"
        '
        'dtpEnde
        '
        Me.dtpEnde.Location = New System.Drawing.Point(62, 51)
        Me.dtpEnde.Name = "dtpEnde"
        Me.dtpEnde.Size = New System.Drawing.Size(182, 20)
        Me.dtpEnde.TabIndex = 17
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(62, 19)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(182, 20)
        Me.dtpStart.TabIndex = 16
        '
        'frmDrucken
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(270, 427)
        Me.Controls.Add(Me.grpZeitraum)
        Me.Controls.Add(Me.cmbZeitraum)
        Me.Controls.Add(Me.lblZeitraum)
        Me.Controls.Add(Me.grpDruckenTabellen)
        Me.Controls.Add(Me.grpDruckenGrafiken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdDrucken)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDrucken"
        Me.Text = "Übersicht drucken"
        Me.grpDruckenGrafiken.ResumeLayout(False)
        Me.grpDruckenTabellen.ResumeLayout(False)
        Me.grpZeitraum.ResumeLayout(False)
        Me.grpZeitraum.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
