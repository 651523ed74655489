<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrafik
    Inherits System.Windows.Forms.Form

    'Hinweis: Die Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrafik))
        Me.picGrafik = New System.Windows.Forms.PictureBox
        Me.lblUeberWaehr4 = New System.Windows.Forms.Label
        Me.lblUeberWaehr3 = New System.Windows.Forms.Label
        Me.lblUeberWaehr2 = New System.Windows.Forms.Label
        Me.lblUeberWaehr1 = New System.Windows.Forms.Label
        Me.lblAusVar = New System.Windows.Forms.Label
        Me.lblGrafAusVar = New System.Windows.Forms.Label
        Me.lblUebersch = New System.Windows.Forms.Label
        Me.lblAusFix = New System.Windows.Forms.Label
        Me.lblEin = New System.Windows.Forms.Label
        Me.lblMonJahr = New System.Windows.Forms.Label
        Me.lblGrafAusFix = New System.Windows.Forms.Label
        Me.lblGrafEin = New System.Windows.Forms.Label
        Me.grpUebersicht = New System.Windows.Forms.GroupBox
        Me.grpDiagrAusw = New System.Windows.Forms.GroupBox
        Me.rdbAusgVar = New System.Windows.Forms.RadioButton
        Me.rdbAusgFix = New System.Windows.Forms.RadioButton
        Me.rdbEinnahmen = New System.Windows.Forms.RadioButton
        Me.lstKateg = New System.Windows.Forms.CheckedListBox
        Me.cmdSelekt = New System.Windows.Forms.Button
        Me.dlgPrintGrafik = New System.Windows.Forms.PrintDialog
        Me.prtDocGrafik = New System.Drawing.Printing.PrintDocument
        Me.mnuGrafik = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAnsicht = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMonat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgabenMon = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuJahr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgabenJahr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEntwicklung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBenutzerDef = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKategorien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_01 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_02 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_03 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_04 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_05 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_06 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_07 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_08 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_09 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_11 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgFix_12 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_01 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_02 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_03 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_04 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_05 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_06 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_07 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_08 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_09 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_11 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgVar_12 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_01 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_02 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_03 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_04 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_05 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_06 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_07 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_08 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_09 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_11 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEin_12 = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.picGrafik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUebersicht.SuspendLayout()
        Me.grpDiagrAusw.SuspendLayout()
        Me.mnuGrafik.SuspendLayout()
        Me.SuspendLayout()
        '
        'picGrafik
        '
        Me.picGrafik.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.picGrafik.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picGrafik.Location = New System.Drawing.Point(334, 34)
        Me.picGrafik.Name = "picGrafik"
        Me.picGrafik.Size = New System.Drawing.Size(488, 304)
        Me.picGrafik.TabIndex = 0
        Me.picGrafik.TabStop = False
        '
        'lblUeberWaehr4
        '
        Me.lblUeberWaehr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUeberWaehr4.Location = New System.Drawing.Point(266, 144)
        Me.lblUeberWaehr4.Name = "lblUeberWaehr4"
        Me.lblUeberWaehr4.Size = New System.Drawing.Size(40, 24)
        Me.lblUeberWaehr4.TabIndex = 11
        Me.lblUeberWaehr4.Text = "waehr"
        '
        'lblUeberWaehr3
        '
        Me.lblUeberWaehr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUeberWaehr3.Location = New System.Drawing.Point(266, 104)
        Me.lblUeberWaehr3.Name = "lblUeberWaehr3"
        Me.lblUeberWaehr3.Size = New System.Drawing.Size(40, 24)
        Me.lblUeberWaehr3.TabIndex = 10
        Me.lblUeberWaehr3.Text = "waehr"
        '
        'lblUeberWaehr2
        '
        Me.lblUeberWaehr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUeberWaehr2.Location = New System.Drawing.Point(266, 72)
        Me.lblUeberWaehr2.Name = "lblUeberWaehr2"
        Me.lblUeberWaehr2.Size = New System.Drawing.Size(40, 24)
        Me.lblUeberWaehr2.TabIndex = 9
        Me.lblUeberWaehr2.Text = "waehr"
        '
        'lblUeberWaehr1
        '
        Me.lblUeberWaehr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUeberWaehr1.Location = New System.Drawing.Point(266, 40)
        Me.lblUeberWaehr1.Name = "lblUeberWaehr1"
        Me.lblUeberWaehr1.Size = New System.Drawing.Size(40, 24)
        Me.lblUeberWaehr1.TabIndex = 8
        Me.lblUeberWaehr1.Text = "waehr"
        '
        'lblAusVar
        '
        Me.lblAusVar.BackColor = System.Drawing.Color.White
        Me.lblAusVar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAusVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusVar.Location = New System.Drawing.Point(184, 104)
        Me.lblAusVar.Name = "lblAusVar"
        Me.lblAusVar.Size = New System.Drawing.Size(72, 16)
        Me.lblAusVar.TabIndex = 7
        Me.lblAusVar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGrafAusVar
        '
        Me.lblGrafAusVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrafAusVar.Location = New System.Drawing.Point(8, 104)
        Me.lblGrafAusVar.Name = "lblGrafAusVar"
        Me.lblGrafAusVar.Size = New System.Drawing.Size(152, 24)
        Me.lblGrafAusVar.TabIndex = 6
        Me.lblGrafAusVar.Text = "Summe variable Ausgaben"
        '
        'lblUebersch
        '
        Me.lblUebersch.BackColor = System.Drawing.Color.White
        Me.lblUebersch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUebersch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUebersch.Location = New System.Drawing.Point(184, 144)
        Me.lblUebersch.Name = "lblUebersch"
        Me.lblUebersch.Size = New System.Drawing.Size(72, 16)
        Me.lblUebersch.TabIndex = 5
        Me.lblUebersch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAusFix
        '
        Me.lblAusFix.BackColor = System.Drawing.Color.White
        Me.lblAusFix.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAusFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusFix.Location = New System.Drawing.Point(184, 72)
        Me.lblAusFix.Name = "lblAusFix"
        Me.lblAusFix.Size = New System.Drawing.Size(72, 16)
        Me.lblAusFix.TabIndex = 4
        Me.lblAusFix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEin
        '
        Me.lblEin.BackColor = System.Drawing.Color.White
        Me.lblEin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEin.Location = New System.Drawing.Point(184, 40)
        Me.lblEin.Name = "lblEin"
        Me.lblEin.Size = New System.Drawing.Size(72, 16)
        Me.lblEin.TabIndex = 3
        Me.lblEin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMonJahr
        '
        Me.lblMonJahr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonJahr.Location = New System.Drawing.Point(8, 144)
        Me.lblMonJahr.Name = "lblMonJahr"
        Me.lblMonJahr.Size = New System.Drawing.Size(176, 24)
        Me.lblMonJahr.TabIndex = 2
        Me.lblMonJahr.Text = "Monatsüberschuss / -fehlbetrag"
        '
        'lblGrafAusFix
        '
        Me.lblGrafAusFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrafAusFix.Location = New System.Drawing.Point(8, 72)
        Me.lblGrafAusFix.Name = "lblGrafAusFix"
        Me.lblGrafAusFix.Size = New System.Drawing.Size(128, 24)
        Me.lblGrafAusFix.TabIndex = 1
        Me.lblGrafAusFix.Text = "Summe fixe Ausgaben"
        '
        'lblGrafEin
        '
        Me.lblGrafEin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrafEin.Location = New System.Drawing.Point(8, 40)
        Me.lblGrafEin.Name = "lblGrafEin"
        Me.lblGrafEin.Size = New System.Drawing.Size(112, 24)
        Me.lblGrafEin.TabIndex = 0
        Me.lblGrafEin.Text = "Summe Einnahmen"
        '
        'grpUebersicht
        '
        Me.grpUebersicht.Controls.Add(Me.lblUeberWaehr4)
        Me.grpUebersicht.Controls.Add(Me.lblUeberWaehr3)
        Me.grpUebersicht.Controls.Add(Me.lblUeberWaehr2)
        Me.grpUebersicht.Controls.Add(Me.lblUeberWaehr1)
        Me.grpUebersicht.Controls.Add(Me.lblAusVar)
        Me.grpUebersicht.Controls.Add(Me.lblGrafAusVar)
        Me.grpUebersicht.Controls.Add(Me.lblUebersch)
        Me.grpUebersicht.Controls.Add(Me.lblAusFix)
        Me.grpUebersicht.Controls.Add(Me.lblEin)
        Me.grpUebersicht.Controls.Add(Me.lblMonJahr)
        Me.grpUebersicht.Controls.Add(Me.lblGrafAusFix)
        Me.grpUebersicht.Controls.Add(Me.lblGrafEin)
        Me.grpUebersicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpUebersicht.Location = New System.Drawing.Point(6, 30)
        Me.grpUebersicht.Name = "grpUebersicht"
        Me.grpUebersicht.Size = New System.Drawing.Size(320, 184)
        Me.grpUebersicht.TabIndex = 1
        Me.grpUebersicht.TabStop = False
        Me.grpUebersicht.Text = "Monatsübersicht "
        '
        'grpDiagrAusw
        '
        Me.grpDiagrAusw.Controls.Add(Me.rdbAusgVar)
        Me.grpDiagrAusw.Controls.Add(Me.rdbAusgFix)
        Me.grpDiagrAusw.Controls.Add(Me.rdbEinnahmen)
        Me.grpDiagrAusw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDiagrAusw.Location = New System.Drawing.Point(6, 222)
        Me.grpDiagrAusw.Name = "grpDiagrAusw"
        Me.grpDiagrAusw.Size = New System.Drawing.Size(224, 96)
        Me.grpDiagrAusw.TabIndex = 5
        Me.grpDiagrAusw.TabStop = False
        Me.grpDiagrAusw.Text = "Diagrammauswahl"
        Me.grpDiagrAusw.Visible = False
        '
        'rdbAusgVar
        '
        Me.rdbAusgVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusgVar.Location = New System.Drawing.Point(8, 72)
        Me.rdbAusgVar.Name = "rdbAusgVar"
        Me.rdbAusgVar.Size = New System.Drawing.Size(144, 16)
        Me.rdbAusgVar.TabIndex = 7
        Me.rdbAusgVar.Text = "Variable Ausgaben"
        '
        'rdbAusgFix
        '
        Me.rdbAusgFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusgFix.Location = New System.Drawing.Point(8, 48)
        Me.rdbAusgFix.Name = "rdbAusgFix"
        Me.rdbAusgFix.Size = New System.Drawing.Size(144, 16)
        Me.rdbAusgFix.TabIndex = 6
        Me.rdbAusgFix.Text = "Fixe Ausgaben"
        '
        'rdbEinnahmen
        '
        Me.rdbEinnahmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbEinnahmen.Location = New System.Drawing.Point(8, 24)
        Me.rdbEinnahmen.Name = "rdbEinnahmen"
        Me.rdbEinnahmen.Size = New System.Drawing.Size(144, 16)
        Me.rdbEinnahmen.TabIndex = 5
        Me.rdbEinnahmen.Text = "Einnahmen"
        '
        'lstKateg
        '
        Me.lstKateg.CheckOnClick = True
        Me.lstKateg.Location = New System.Drawing.Point(6, 334)
        Me.lstKateg.Name = "lstKateg"
        Me.lstKateg.Size = New System.Drawing.Size(224, 199)
        Me.lstKateg.TabIndex = 6
        Me.lstKateg.TabStop = False
        Me.lstKateg.UseTabStops = False
        Me.lstKateg.Visible = False
        '
        'cmdSelekt
        '
        Me.cmdSelekt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelekt.Location = New System.Drawing.Point(6, 542)
        Me.cmdSelekt.Name = "cmdSelekt"
        Me.cmdSelekt.Size = New System.Drawing.Size(104, 24)
        Me.cmdSelekt.TabIndex = 7
        Me.cmdSelekt.Text = "alle deselektieren"
        Me.cmdSelekt.Visible = False
        '
        'dlgPrintGrafik
        '
        Me.dlgPrintGrafik.UseEXDialog = True
        '
        'mnuGrafik
        '
        Me.mnuGrafik.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuExtras, Me.mnuKategorien})
        Me.mnuGrafik.Location = New System.Drawing.Point(0, 0)
        Me.mnuGrafik.Name = "mnuGrafik"
        Me.mnuGrafik.Size = New System.Drawing.Size(830, 24)
        Me.mnuGrafik.TabIndex = 8
        Me.mnuGrafik.Text = "MenuStrip1"
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDrucken, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Size = New System.Drawing.Size(44, 20)
        Me.mnuDatei.Text = "Datei"
        '
        'mnuDrucken
        '
        Me.mnuDrucken.Name = "mnuDrucken"
        Me.mnuDrucken.Size = New System.Drawing.Size(154, 22)
        Me.mnuDrucken.Text = "Grafik drucken"
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Size = New System.Drawing.Size(154, 22)
        Me.mnuBeenden.Text = "Beenden"
        '
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnsicht, Me.mnuOptionen})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Size = New System.Drawing.Size(50, 20)
        Me.mnuExtras.Text = "Extras"
        '
        'mnuAnsicht
        '
        Me.mnuAnsicht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMonat, Me.mnuAusgabenMon, Me.mnuJahr, Me.mnuAusgabenJahr, Me.mnuEntwicklung, Me.mnuBenutzerDef})
        Me.mnuAnsicht.Name = "mnuAnsicht"
        Me.mnuAnsicht.Size = New System.Drawing.Size(129, 22)
        Me.mnuAnsicht.Text = "Ansicht"
        '
        'mnuMonat
        '
        Me.mnuMonat.Name = "mnuMonat"
        Me.mnuMonat.Size = New System.Drawing.Size(231, 22)
        Me.mnuMonat.Text = "Monatsübersicht"
        '
        'mnuAusgabenMon
        '
        Me.mnuAusgabenMon.Name = "mnuAusgabenMon"
        Me.mnuAusgabenMon.Size = New System.Drawing.Size(231, 22)
        Me.mnuAusgabenMon.Text = "Monatliche Ausgabenübersicht"
        '
        'mnuJahr
        '
        Me.mnuJahr.Name = "mnuJahr"
        Me.mnuJahr.Size = New System.Drawing.Size(231, 22)
        Me.mnuJahr.Text = "Jahresübersicht"
        '
        'mnuAusgabenJahr
        '
        Me.mnuAusgabenJahr.Name = "mnuAusgabenJahr"
        Me.mnuAusgabenJahr.Size = New System.Drawing.Size(231, 22)
        Me.mnuAusgabenJahr.Text = "Jährliche Ausgabenübersicht"
        '
        'mnuEntwicklung
        '
        Me.mnuEntwicklung.Name = "mnuEntwicklung"
        Me.mnuEntwicklung.Size = New System.Drawing.Size(231, 22)
        Me.mnuEntwicklung.Text = "Jährliche Entwicklung"
        '
        'mnuBenutzerDef
        '
        Me.mnuBenutzerDef.Name = "mnuBenutzerDef"
        Me.mnuBenutzerDef.Size = New System.Drawing.Size(231, 22)
        Me.mnuBenutzerDef.Text = "Benutzerdefiniert"
        '
        'mnuOptionen
        '
        Me.mnuOptionen.Name = "mnuOptionen"
        Me.mnuOptionen.Size = New System.Drawing.Size(129, 22)
        Me.mnuOptionen.Text = "Optionen"
        '
        'mnuKategorien
        '
        Me.mnuKategorien.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAusgFix, Me.mnuAusgVar, Me.mnuEin_01, Me.mnuEin_02, Me.mnuEin_03, Me.mnuEin_04, Me.mnuEin_05, Me.mnuEin_06, Me.mnuEin_07, Me.mnuEin_08, Me.mnuEin_09, Me.mnuEin_10, Me.mnuEin_11, Me.mnuEin_12})
        Me.mnuKategorien.Name = "mnuKategorien"
        Me.mnuKategorien.Size = New System.Drawing.Size(71, 20)
        Me.mnuKategorien.Text = "Kategorien"
        '
        'mnuAusgFix
        '
        Me.mnuAusgFix.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAusgFix_01, Me.mnuAusgFix_02, Me.mnuAusgFix_03, Me.mnuAusgFix_04, Me.mnuAusgFix_05, Me.mnuAusgFix_06, Me.mnuAusgFix_07, Me.mnuAusgFix_08, Me.mnuAusgFix_09, Me.mnuAusgFix_10, Me.mnuAusgFix_11, Me.mnuAusgFix_12})
        Me.mnuAusgFix.Name = "mnuAusgFix"
        Me.mnuAusgFix.Size = New System.Drawing.Size(174, 22)
        Me.mnuAusgFix.Text = "Fixe Ausgaben"
        '
        'mnuAusgFix_01
        '
        Me.mnuAusgFix_01.Name = "mnuAusgFix_01"
        Me.mnuAusgFix_01.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_01.Text = "AusgFix_01"
        '
        'mnuAusgFix_02
        '
        Me.mnuAusgFix_02.Name = "mnuAusgFix_02"
        Me.mnuAusgFix_02.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_02.Text = "AusgFix_02"
        '
        'mnuAusgFix_03
        '
        Me.mnuAusgFix_03.Name = "mnuAusgFix_03"
        Me.mnuAusgFix_03.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_03.Text = "AusgFix_03"
        '
        'mnuAusgFix_04
        '
        Me.mnuAusgFix_04.Name = "mnuAusgFix_04"
        Me.mnuAusgFix_04.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_04.Text = "AusgFix_04"
        '
        'mnuAusgFix_05
        '
        Me.mnuAusgFix_05.Name = "mnuAusgFix_05"
        Me.mnuAusgFix_05.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_05.Text = "AusgFix_05"
        '
        'mnuAusgFix_06
        '
        Me.mnuAusgFix_06.Name = "mnuAusgFix_06"
        Me.mnuAusgFix_06.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_06.Text = "AusgFix_06"
        '
        'mnuAusgFix_07
        '
        Me.mnuAusgFix_07.Name = "mnuAusgFix_07"
        Me.mnuAusgFix_07.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_07.Text = "AusgFix_07"
        '
        'mnuAusgFix_08
        '
        Me.mnuAusgFix_08.Name = "mnuAusgFix_08"
        Me.mnuAusgFix_08.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_08.Text = "AusgFix_08"
        '
        'mnuAusgFix_09
        '
        Me.mnuAusgFix_09.Name = "mnuAusgFix_09"
        Me.mnuAusgFix_09.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_09.Text = "AusgFix_09"
        '
        'mnuAusgFix_10
        '
        Me.mnuAusgFix_10.Name = "mnuAusgFix_10"
        Me.mnuAusgFix_10.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_10.Text = "AusgFix_10"
        '
        'mnuAusgFix_11
        '
        Me.mnuAusgFix_11.Name = "mnuAusgFix_11"
        Me.mnuAusgFix_11.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_11.Text = "AusgFix_11"
        '
        'mnuAusgFix_12
        '
        Me.mnuAusgFix_12.Name = "mnuAusgFix_12"
        Me.mnuAusgFix_12.Size = New System.Drawing.Size(141, 22)
        Me.mnuAusgFix_12.Text = "AusgFix_12"
        '
        'mnuAusgVar
        '
        Me.mnuAusgVar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAusgVar_01, Me.mnuAusgVar_02, Me.mnuAusgVar_03, Me.mnuAusgVar_04, Me.mnuAusgVar_05, Me.mnuAusgVar_06, Me.mnuAusgVar_07, Me.mnuAusgVar_08, Me.mnuAusgVar_09, Me.mnuAusgVar_10, Me.mnuAusgVar_11, Me.mnuAusgVar_12})
        Me.mnuAusgVar.Name = "mnuAusgVar"
        Me.mnuAusgVar.Size = New System.Drawing.Size(174, 22)
        Me.mnuAusgVar.Text = "Variable Ausgaben"
        '
        'mnuAusgVar_01
        '
        Me.mnuAusgVar_01.Name = "mnuAusgVar_01"
        Me.mnuAusgVar_01.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_01.Text = "AusgVar_01"
        '
        'mnuAusgVar_02
        '
        Me.mnuAusgVar_02.Name = "mnuAusgVar_02"
        Me.mnuAusgVar_02.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_02.Text = "AusgVar_02"
        '
        'mnuAusgVar_03
        '
        Me.mnuAusgVar_03.Name = "mnuAusgVar_03"
        Me.mnuAusgVar_03.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_03.Text = "AusgVar_03"
        '
        'mnuAusgVar_04
        '
        Me.mnuAusgVar_04.Name = "mnuAusgVar_04"
        Me.mnuAusgVar_04.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_04.Text = "AusgVar_04"
        '
        'mnuAusgVar_05
        '
        Me.mnuAusgVar_05.Name = "mnuAusgVar_05"
        Me.mnuAusgVar_05.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_05.Text = "AusgVar_05"
        '
        'mnuAusgVar_06
        '
        Me.mnuAusgVar_06.Name = "mnuAusgVar_06"
        Me.mnuAusgVar_06.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_06.Text = "AusgVar_06"
        '
        'mnuAusgVar_07
        '
        Me.mnuAusgVar_07.Name = "mnuAusgVar_07"
        Me.mnuAusgVar_07.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_07.Text = "AusgVar_07"
        '
        'mnuAusgVar_08
        '
        Me.mnuAusgVar_08.Name = "mnuAusgVar_08"
        Me.mnuAusgVar_08.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_08.Text = "AusgVar_08"
        '
        'mnuAusgVar_09
        '
        Me.mnuAusgVar_09.Name = "mnuAusgVar_09"
        Me.mnuAusgVar_09.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_09.Text = "AusgVar_09"
        '
        'mnuAusgVar_10
        '
        Me.mnuAusgVar_10.Name = "mnuAusgVar_10"
        Me.mnuAusgVar_10.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_10.Text = "AusgVar_10"
        '
        'mnuAusgVar_11
        '
        Me.mnuAusgVar_11.Name = "mnuAusgVar_11"
        Me.mnuAusgVar_11.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_11.Text = "AusgVar_11"
        '
        'mnuAusgVar_12
        '
        Me.mnuAusgVar_12.Name = "mnuAusgVar_12"
        Me.mnuAusgVar_12.Size = New System.Drawing.Size(143, 22)
        Me.mnuAusgVar_12.Text = "AusgVar_12"
        '
        'mnuEin_01
        '
        Me.mnuEin_01.Name = "mnuEin_01"
        Me.mnuEin_01.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_01.Text = "Ein_01"
        '
        'mnuEin_02
        '
        Me.mnuEin_02.Name = "mnuEin_02"
        Me.mnuEin_02.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_02.Text = "Ein_02"
        '
        'mnuEin_03
        '
        Me.mnuEin_03.Name = "mnuEin_03"
        Me.mnuEin_03.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_03.Text = "Ein_03"
        '
        'mnuEin_04
        '
        Me.mnuEin_04.Name = "mnuEin_04"
        Me.mnuEin_04.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_04.Text = "Ein_04"
        '
        'mnuEin_05
        '
        Me.mnuEin_05.Name = "mnuEin_05"
        Me.mnuEin_05.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_05.Text = "Ein_05"
        '
        'mnuEin_06
        '
        Me.mnuEin_06.Name = "mnuEin_06"
        Me.mnuEin_06.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_06.Text = "Ein_06"
        '
        'mnuEin_07
        '
        Me.mnuEin_07.Name = "mnuEin_07"
        Me.mnuEin_07.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_07.Text = "Ein_07"
        '
        'mnuEin_08
        '
        Me.mnuEin_08.Name = "mnuEin_08"
        Me.mnuEin_08.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_08.Text = "Ein_08"
        '
        'mnuEin_09
        '
        Me.mnuEin_09.Name = "mnuEin_09"
        Me.mnuEin_09.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_09.Text = "Ein_09"
        '
        'mnuEin_10
        '
        Me.mnuEin_10.Name = "mnuEin_10"
        Me.mnuEin_10.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_10.Text = "Ein_10"
        '
        'mnuEin_11
        '
        Me.mnuEin_11.Name = "mnuEin_11"
        Me.mnuEin_11.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_11.Text = "Ein_11"
        '
        'mnuEin_12
        '
        Me.mnuEin_12.Name = "mnuEin_12"
        Me.mnuEin_12.Size = New System.Drawing.Size(174, 22)
        Me.mnuEin_12.Text = "Ein_12"
        '
        'frmGrafik
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(830, 578)
        Me.Controls.Add(Me.cmdSelekt)
        Me.Controls.Add(Me.grpDiagrAusw)
        Me.Controls.Add(Me.grpUebersicht)
        Me.Controls.Add(Me.picGrafik)
        Me.Controls.Add(Me.lstKateg)
        Me.Controls.Add(Me.mnuGrafik)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuGrafik
        Me.MaximizeBox = False
        Me.Name = "frmGrafik"
        Me.Text = "Grafische Übersicht"
        CType(Me.picGrafik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUebersicht.ResumeLayout(False)
        Me.grpDiagrAusw.ResumeLayout(False)
        Me.mnuGrafik.ResumeLayout(False)
        Me.mnuGrafik.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
