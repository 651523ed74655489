Partial Class frmOptionen
    Inherits System.Windows.Forms.Form

    ' HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    ' Das Bearbeiten ist mit dem Windows Form-Designer möglich (nur mit dem Code-Editor nicht).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionen))
        Me.tabOptionen = New System.Windows.Forms.TabControl
        Me.TabKateg = New System.Windows.Forms.TabPage
        Me.grpKateg = New System.Windows.Forms.GroupBox
        Me.cmdKatAendern = New System.Windows.Forms.Button
        Me.cmdAlpOrdnen = New System.Windows.Forms.Button
        Me.imgOptionen = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdKatAb = New System.Windows.Forms.Button
        Me.cmdKatAuf = New System.Windows.Forms.Button
        Me.cmdKatEntf = New System.Windows.Forms.Button
        Me.cmdKatHinzfg = New System.Windows.Forms.Button
        Me.lblNeueKateg = New System.Windows.Forms.Label
        Me.txtUntkat = New System.Windows.Forms.TextBox
        Me.txtKateg = New System.Windows.Forms.TextBox
        Me.lblUnterKateg = New System.Windows.Forms.Label
        Me.lblKateg = New System.Windows.Forms.Label
        Me.lstUntKat = New System.Windows.Forms.ListBox
        Me.lstKateg = New System.Windows.Forms.ListBox
        Me.rdbAusFix = New System.Windows.Forms.RadioButton
        Me.rdbAusVar = New System.Windows.Forms.RadioButton
        Me.rdbEin = New System.Windows.Forms.RadioButton
        Me.tabWaehr = New System.Windows.Forms.TabPage
        Me.grpWaehr = New System.Windows.Forms.GroupBox
        Me.lnkKurse = New System.Windows.Forms.LinkLabel
        Me.lstWaehrWaehr = New System.Windows.Forms.ListBox
        Me.lblWaehrFaktor = New System.Windows.Forms.Label
        Me.cmdWaehrEntf = New System.Windows.Forms.Button
        Me.cmdWaehrHinzfg = New System.Windows.Forms.Button
        Me.lblEur = New System.Windows.Forms.Label
        Me.txtWaehrFaktor = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFaktWaehr = New System.Windows.Forms.Label
        Me.txtWaehrName = New System.Windows.Forms.TextBox
        Me.lblNameWaehr = New System.Windows.Forms.Label
        Me.cmbWaehrStdWaehr = New System.Windows.Forms.ComboBox
        Me.lblStdWaehr = New System.Windows.Forms.Label
        Me.tabAllgem = New System.Windows.Forms.TabPage
        Me.grpEinAusgFix = New System.Windows.Forms.GroupBox
        Me.cmdEinAusFixSpeichernVerw = New System.Windows.Forms.Button
        Me.chkEinnahmenSpeichern = New System.Windows.Forms.CheckBox
        Me.chkAusgFixSpeichern = New System.Windows.Forms.CheckBox
        Me.chkDefSpeichern = New System.Windows.Forms.CheckBox
        Me.cmdSpaltenBreiteZurueck = New System.Windows.Forms.Button
        Me.chkSpaltBreiteSpeichern = New System.Windows.Forms.CheckBox
        Me.cmbSprache = New System.Windows.Forms.ComboBox
        Me.lblSprache = New System.Windows.Forms.Label
        Me.tabPunkte = New System.Windows.Forms.TabPage
        Me.lnkPunkteInfo = New System.Windows.Forms.LinkLabel
        Me.cmdPunkteEntfernen = New System.Windows.Forms.Button
        Me.cmdPunkteHinzufuegen = New System.Windows.Forms.Button
        Me.txtPunkteLink = New System.Windows.Forms.TextBox
        Me.lblLinkPkt = New System.Windows.Forms.Label
        Me.txtPunkteName = New System.Windows.Forms.TextBox
        Me.lblNamePkt = New System.Windows.Forms.Label
        Me.lstPunkteKonten = New System.Windows.Forms.ListBox
        Me.tabEinkListe = New System.Windows.Forms.TabPage
        Me.cmdEinkListeArtikelSpeichernZurueck = New System.Windows.Forms.Button
        Me.cmdEinkListeRhfZurueck = New System.Windows.Forms.Button
        Me.chkEinkListeArtikelSpeichern = New System.Windows.Forms.CheckBox
        Me.chkEinkListeRhfSpeichern = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.tabOptionen.SuspendLayout()
        Me.TabKateg.SuspendLayout()
        Me.grpKateg.SuspendLayout()
        Me.tabWaehr.SuspendLayout()
        Me.grpWaehr.SuspendLayout()
        Me.tabAllgem.SuspendLayout()
        Me.grpEinAusgFix.SuspendLayout()
        Me.tabPunkte.SuspendLayout()
        Me.tabEinkListe.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOptionen
        '
        Me.tabOptionen.Controls.Add(Me.TabKateg)
        Me.tabOptionen.Controls.Add(Me.tabWaehr)
        Me.tabOptionen.Controls.Add(Me.tabAllgem)
        Me.tabOptionen.Controls.Add(Me.tabPunkte)
        Me.tabOptionen.Controls.Add(Me.tabEinkListe)
        Me.tabOptionen.Location = New System.Drawing.Point(8, 8)
        Me.tabOptionen.Name = "tabOptionen"
        Me.tabOptionen.SelectedIndex = 0
        Me.tabOptionen.Size = New System.Drawing.Size(458, 328)
        Me.tabOptionen.TabIndex = 0
        '
        'TabKateg
        '
        Me.TabKateg.Controls.Add(Me.grpKateg)
        Me.TabKateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabKateg.Location = New System.Drawing.Point(4, 22)
        Me.TabKateg.Name = "TabKateg"
        Me.TabKateg.Size = New System.Drawing.Size(450, 302)
        Me.TabKateg.TabIndex = 0
        Me.TabKateg.Text = "Kategorien"
        Me.TabKateg.UseVisualStyleBackColor = True
        '
        'grpKateg
        '
        Me.grpKateg.Controls.Add(Me.cmdKatAendern)
        Me.grpKateg.Controls.Add(Me.cmdAlpOrdnen)
        Me.grpKateg.Controls.Add(Me.cmdKatAb)
        Me.grpKateg.Controls.Add(Me.cmdKatAuf)
        Me.grpKateg.Controls.Add(Me.cmdKatEntf)
        Me.grpKateg.Controls.Add(Me.cmdKatHinzfg)
        Me.grpKateg.Controls.Add(Me.lblNeueKateg)
        Me.grpKateg.Controls.Add(Me.txtUntkat)
        Me.grpKateg.Controls.Add(Me.txtKateg)
        Me.grpKateg.Controls.Add(Me.lblUnterKateg)
        Me.grpKateg.Controls.Add(Me.lblKateg)
        Me.grpKateg.Controls.Add(Me.lstUntKat)
        Me.grpKateg.Controls.Add(Me.lstKateg)
        Me.grpKateg.Controls.Add(Me.rdbAusFix)
        Me.grpKateg.Controls.Add(Me.rdbAusVar)
        Me.grpKateg.Controls.Add(Me.rdbEin)
        Me.grpKateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpKateg.Location = New System.Drawing.Point(8, 8)
        Me.grpKateg.Name = "grpKateg"
        Me.grpKateg.Size = New System.Drawing.Size(434, 288)
        Me.grpKateg.TabIndex = 0
        Me.grpKateg.TabStop = False
        Me.grpKateg.Text = "Kategorien hinzufügen / entfernen"
        '
        'cmdKatAendern
        '
        Me.cmdKatAendern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKatAendern.Location = New System.Drawing.Point(304, 226)
        Me.cmdKatAendern.Name = "cmdKatAendern"
        Me.cmdKatAendern.Size = New System.Drawing.Size(80, 24)
        Me.cmdKatAendern.TabIndex = 15
        Me.cmdKatAendern.Text = "Ändern"
        '
        'cmdAlpOrdnen
        '
        Me.cmdAlpOrdnen.ImageList = Me.imgOptionen
        Me.cmdAlpOrdnen.Location = New System.Drawing.Point(392, 56)
        Me.cmdAlpOrdnen.Name = "cmdAlpOrdnen"
        Me.cmdAlpOrdnen.Size = New System.Drawing.Size(32, 24)
        Me.cmdAlpOrdnen.TabIndex = 12
        Me.cmdAlpOrdnen.TabStop = False
        '
        'imgOptionen
        '
        Me.imgOptionen.ImageStream = CType(resources.GetObject("imgOptionen.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgOptionen.TransparentColor = System.Drawing.Color.Transparent
        Me.imgOptionen.Images.SetKeyName(0, "")
        Me.imgOptionen.Images.SetKeyName(1, "")
        '
        'cmdKatAb
        '
        Me.cmdKatAb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdKatAb.Image = CType(resources.GetObject("cmdKatAb.Image"), System.Drawing.Image)
        Me.cmdKatAb.Location = New System.Drawing.Point(392, 134)
        Me.cmdKatAb.Name = "cmdKatAb"
        Me.cmdKatAb.Size = New System.Drawing.Size(32, 29)
        Me.cmdKatAb.TabIndex = 14
        Me.cmdKatAb.TabStop = False
        '
        'cmdKatAuf
        '
        Me.cmdKatAuf.Image = CType(resources.GetObject("cmdKatAuf.Image"), System.Drawing.Image)
        Me.cmdKatAuf.Location = New System.Drawing.Point(392, 99)
        Me.cmdKatAuf.Name = "cmdKatAuf"
        Me.cmdKatAuf.Size = New System.Drawing.Size(32, 29)
        Me.cmdKatAuf.TabIndex = 13
        Me.cmdKatAuf.TabStop = False
        '
        'cmdKatEntf
        '
        Me.cmdKatEntf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKatEntf.Location = New System.Drawing.Point(304, 256)
        Me.cmdKatEntf.Name = "cmdKatEntf"
        Me.cmdKatEntf.Size = New System.Drawing.Size(80, 24)
        Me.cmdKatEntf.TabIndex = 11
        Me.cmdKatEntf.Text = "&Entfernen"
        '
        'cmdKatHinzfg
        '
        Me.cmdKatHinzfg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKatHinzfg.Location = New System.Drawing.Point(304, 196)
        Me.cmdKatHinzfg.Name = "cmdKatHinzfg"
        Me.cmdKatHinzfg.Size = New System.Drawing.Size(80, 24)
        Me.cmdKatHinzfg.TabIndex = 10
        Me.cmdKatHinzfg.Text = "&Hinzufügen"
        '
        'lblNeueKateg
        '
        Me.lblNeueKateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNeueKateg.Location = New System.Drawing.Point(38, 170)
        Me.lblNeueKateg.Name = "lblNeueKateg"
        Me.lblNeueKateg.Size = New System.Drawing.Size(88, 24)
        Me.lblNeueKateg.TabIndex = 9
        Me.lblNeueKateg.Text = "Neue Kategorie"
        '
        'txtUntkat
        '
        Me.txtUntkat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUntkat.Location = New System.Drawing.Point(272, 170)
        Me.txtUntkat.Name = "txtUntkat"
        Me.txtUntkat.Size = New System.Drawing.Size(112, 20)
        Me.txtUntkat.TabIndex = 8
        '
        'txtKateg
        '
        Me.txtKateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKateg.Location = New System.Drawing.Point(144, 170)
        Me.txtKateg.Name = "txtKateg"
        Me.txtKateg.Size = New System.Drawing.Size(112, 20)
        Me.txtKateg.TabIndex = 7
        '
        'lblUnterKateg
        '
        Me.lblUnterKateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnterKateg.Location = New System.Drawing.Point(272, 29)
        Me.lblUnterKateg.Name = "lblUnterKateg"
        Me.lblUnterKateg.Size = New System.Drawing.Size(128, 24)
        Me.lblUnterKateg.TabIndex = 6
        Me.lblUnterKateg.Text = "Unterkategorien"
        '
        'lblKateg
        '
        Me.lblKateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKateg.Location = New System.Drawing.Point(144, 29)
        Me.lblKateg.Name = "lblKateg"
        Me.lblKateg.Size = New System.Drawing.Size(128, 24)
        Me.lblKateg.TabIndex = 5
        Me.lblKateg.Text = "Kategorien"
        '
        'lstUntKat
        '
        Me.lstUntKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUntKat.Location = New System.Drawing.Point(272, 56)
        Me.lstUntKat.Name = "lstUntKat"
        Me.lstUntKat.Size = New System.Drawing.Size(112, 108)
        Me.lstUntKat.TabIndex = 4
        '
        'lstKateg
        '
        Me.lstKateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstKateg.Location = New System.Drawing.Point(144, 56)
        Me.lstKateg.Name = "lstKateg"
        Me.lstKateg.Size = New System.Drawing.Size(112, 108)
        Me.lstKateg.TabIndex = 3
        '
        'rdbAusFix
        '
        Me.rdbAusFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusFix.Location = New System.Drawing.Point(8, 56)
        Me.rdbAusFix.Name = "rdbAusFix"
        Me.rdbAusFix.Size = New System.Drawing.Size(112, 24)
        Me.rdbAusFix.TabIndex = 2
        Me.rdbAusFix.Text = "Fixe Ausgaben"
        '
        'rdbAusVar
        '
        Me.rdbAusVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusVar.Location = New System.Drawing.Point(8, 88)
        Me.rdbAusVar.Name = "rdbAusVar"
        Me.rdbAusVar.Size = New System.Drawing.Size(128, 24)
        Me.rdbAusVar.TabIndex = 1
        Me.rdbAusVar.Text = "Variable Ausgaben"
        '
        'rdbEin
        '
        Me.rdbEin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbEin.Location = New System.Drawing.Point(8, 24)
        Me.rdbEin.Name = "rdbEin"
        Me.rdbEin.Size = New System.Drawing.Size(112, 24)
        Me.rdbEin.TabIndex = 0
        Me.rdbEin.Text = "Einnahmen"
        '
        'tabWaehr
        '
        Me.tabWaehr.Controls.Add(Me.grpWaehr)
        Me.tabWaehr.Controls.Add(Me.cmbWaehrStdWaehr)
        Me.tabWaehr.Controls.Add(Me.lblStdWaehr)
        Me.tabWaehr.Location = New System.Drawing.Point(4, 22)
        Me.tabWaehr.Name = "tabWaehr"
        Me.tabWaehr.Size = New System.Drawing.Size(450, 302)
        Me.tabWaehr.TabIndex = 1
        Me.tabWaehr.Text = "Währung"
        Me.tabWaehr.UseVisualStyleBackColor = True
        '
        'grpWaehr
        '
        Me.grpWaehr.Controls.Add(Me.lnkKurse)
        Me.grpWaehr.Controls.Add(Me.lstWaehrWaehr)
        Me.grpWaehr.Controls.Add(Me.lblWaehrFaktor)
        Me.grpWaehr.Controls.Add(Me.cmdWaehrEntf)
        Me.grpWaehr.Controls.Add(Me.cmdWaehrHinzfg)
        Me.grpWaehr.Controls.Add(Me.lblEur)
        Me.grpWaehr.Controls.Add(Me.txtWaehrFaktor)
        Me.grpWaehr.Controls.Add(Me.Label7)
        Me.grpWaehr.Controls.Add(Me.lblFaktWaehr)
        Me.grpWaehr.Controls.Add(Me.txtWaehrName)
        Me.grpWaehr.Controls.Add(Me.lblNameWaehr)
        Me.grpWaehr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWaehr.Location = New System.Drawing.Point(8, 64)
        Me.grpWaehr.Name = "grpWaehr"
        Me.grpWaehr.Size = New System.Drawing.Size(434, 232)
        Me.grpWaehr.TabIndex = 2
        Me.grpWaehr.TabStop = False
        Me.grpWaehr.Text = "Währung hinzufügen / entfernen"
        '
        'lnkKurse
        '
        Me.lnkKurse.Location = New System.Drawing.Point(48, 200)
        Me.lnkKurse.Name = "lnkKurse"
        Me.lnkKurse.Size = New System.Drawing.Size(336, 16)
        Me.lnkKurse.TabIndex = 11
        Me.lnkKurse.TabStop = True
        Me.lnkKurse.Text = "aktuelle Umrechnungskurse aus dem Internet (www.google.de)"
        '
        'lstWaehrWaehr
        '
        Me.lstWaehrWaehr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstWaehrWaehr.Location = New System.Drawing.Point(264, 32)
        Me.lstWaehrWaehr.Name = "lstWaehrWaehr"
        Me.lstWaehrWaehr.Size = New System.Drawing.Size(160, 108)
        Me.lstWaehrWaehr.TabIndex = 10
        '
        'lblWaehrFaktor
        '
        Me.lblWaehrFaktor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWaehrFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWaehrFaktor.Location = New System.Drawing.Point(264, 152)
        Me.lblWaehrFaktor.Name = "lblWaehrFaktor"
        Me.lblWaehrFaktor.Size = New System.Drawing.Size(160, 24)
        Me.lblWaehrFaktor.TabIndex = 9
        '
        'cmdWaehrEntf
        '
        Me.cmdWaehrEntf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWaehrEntf.Location = New System.Drawing.Point(128, 152)
        Me.cmdWaehrEntf.Name = "cmdWaehrEntf"
        Me.cmdWaehrEntf.Size = New System.Drawing.Size(80, 24)
        Me.cmdWaehrEntf.TabIndex = 5
        Me.cmdWaehrEntf.Text = "&Entfernen"
        '
        'cmdWaehrHinzfg
        '
        Me.cmdWaehrHinzfg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWaehrHinzfg.Location = New System.Drawing.Point(128, 112)
        Me.cmdWaehrHinzfg.Name = "cmdWaehrHinzfg"
        Me.cmdWaehrHinzfg.Size = New System.Drawing.Size(80, 24)
        Me.cmdWaehrHinzfg.TabIndex = 4
        Me.cmdWaehrHinzfg.Text = "&Hinzufügen"
        '
        'lblEur
        '
        Me.lblEur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEur.Location = New System.Drawing.Point(208, 75)
        Me.lblEur.Name = "lblEur"
        Me.lblEur.Size = New System.Drawing.Size(32, 24)
        Me.lblEur.TabIndex = 5
        Me.lblEur.Text = "EUR)"
        '
        'txtWaehrFaktor
        '
        Me.txtWaehrFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWaehrFaktor.Location = New System.Drawing.Point(144, 72)
        Me.txtWaehrFaktor.Name = "txtWaehrFaktor"
        Me.txtWaehrFaktor.Size = New System.Drawing.Size(64, 20)
        Me.txtWaehrFaktor.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(128, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 24)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "(="
        '
        'lblFaktWaehr
        '
        Me.lblFaktWaehr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaktWaehr.Location = New System.Drawing.Point(8, 74)
        Me.lblFaktWaehr.Name = "lblFaktWaehr"
        Me.lblFaktWaehr.Size = New System.Drawing.Size(120, 24)
        Me.lblFaktWaehr.TabIndex = 2
        Me.lblFaktWaehr.Text = "Umrechnungsfaktor"
        '
        'txtWaehrName
        '
        Me.txtWaehrName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWaehrName.Location = New System.Drawing.Point(144, 32)
        Me.txtWaehrName.Name = "txtWaehrName"
        Me.txtWaehrName.Size = New System.Drawing.Size(64, 20)
        Me.txtWaehrName.TabIndex = 1
        '
        'lblNameWaehr
        '
        Me.lblNameWaehr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameWaehr.Location = New System.Drawing.Point(8, 33)
        Me.lblNameWaehr.Name = "lblNameWaehr"
        Me.lblNameWaehr.Size = New System.Drawing.Size(120, 24)
        Me.lblNameWaehr.TabIndex = 0
        Me.lblNameWaehr.Text = "Name (Kurzzeichen)"
        '
        'cmbWaehrStdWaehr
        '
        Me.cmbWaehrStdWaehr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWaehrStdWaehr.Location = New System.Drawing.Point(152, 23)
        Me.cmbWaehrStdWaehr.Name = "cmbWaehrStdWaehr"
        Me.cmbWaehrStdWaehr.Size = New System.Drawing.Size(80, 21)
        Me.cmbWaehrStdWaehr.TabIndex = 0
        '
        'lblStdWaehr
        '
        Me.lblStdWaehr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStdWaehr.Location = New System.Drawing.Point(16, 24)
        Me.lblStdWaehr.Name = "lblStdWaehr"
        Me.lblStdWaehr.Size = New System.Drawing.Size(120, 20)
        Me.lblStdWaehr.TabIndex = 0
        Me.lblStdWaehr.Text = "Standardwährung"
        '
        'tabAllgem
        '
        Me.tabAllgem.Controls.Add(Me.grpEinAusgFix)
        Me.tabAllgem.Controls.Add(Me.cmdSpaltenBreiteZurueck)
        Me.tabAllgem.Controls.Add(Me.chkSpaltBreiteSpeichern)
        Me.tabAllgem.Controls.Add(Me.cmbSprache)
        Me.tabAllgem.Controls.Add(Me.lblSprache)
        Me.tabAllgem.Location = New System.Drawing.Point(4, 22)
        Me.tabAllgem.Name = "tabAllgem"
        Me.tabAllgem.Size = New System.Drawing.Size(450, 302)
        Me.tabAllgem.TabIndex = 3
        Me.tabAllgem.Text = "Allgemein"
        Me.tabAllgem.UseVisualStyleBackColor = True
        '
        'grpEinAusgFix
        '
        Me.grpEinAusgFix.Controls.Add(Me.cmdEinAusFixSpeichernVerw)
        Me.grpEinAusgFix.Controls.Add(Me.chkEinnahmenSpeichern)
        Me.grpEinAusgFix.Controls.Add(Me.chkAusgFixSpeichern)
        Me.grpEinAusgFix.Controls.Add(Me.chkDefSpeichern)
        Me.grpEinAusgFix.Location = New System.Drawing.Point(19, 67)
        Me.grpEinAusgFix.Name = "grpEinAusgFix"
        Me.grpEinAusgFix.Size = New System.Drawing.Size(414, 111)
        Me.grpEinAusgFix.TabIndex = 20
        Me.grpEinAusgFix.TabStop = False
        '
        'cmdEinAusFixSpeichernVerw
        '
        Me.cmdEinAusFixSpeichernVerw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEinAusFixSpeichernVerw.Location = New System.Drawing.Point(328, 74)
        Me.cmdEinAusFixSpeichernVerw.Name = "cmdEinAusFixSpeichernVerw"
        Me.cmdEinAusFixSpeichernVerw.Size = New System.Drawing.Size(80, 24)
        Me.cmdEinAusFixSpeichernVerw.TabIndex = 23
        Me.cmdEinAusFixSpeichernVerw.Text = "Verwalten"
        '
        'chkEinnahmenSpeichern
        '
        Me.chkEinnahmenSpeichern.AutoSize = True
        Me.chkEinnahmenSpeichern.Location = New System.Drawing.Point(6, 79)
        Me.chkEinnahmenSpeichern.Name = "chkEinnahmenSpeichern"
        Me.chkEinnahmenSpeichern.Size = New System.Drawing.Size(201, 17)
        Me.chkEinnahmenSpeichern.TabIndex = 22
        Me.chkEinnahmenSpeichern.Text = "Einnahmen automatisch übernehmen"
        Me.chkEinnahmenSpeichern.UseVisualStyleBackColor = True
        '
        'chkAusgFixSpeichern
        '
        Me.chkAusgFixSpeichern.AutoSize = True
        Me.chkAusgFixSpeichern.Location = New System.Drawing.Point(6, 48)
        Me.chkAusgFixSpeichern.Name = "chkAusgFixSpeichern"
        Me.chkAusgFixSpeichern.Size = New System.Drawing.Size(203, 17)
        Me.chkAusgFixSpeichern.TabIndex = 21
        Me.chkAusgFixSpeichern.Text = "Fixe Kosten automatisch übernehmen"
        Me.chkAusgFixSpeichern.UseVisualStyleBackColor = True
        '
        'chkDefSpeichern
        '
        Me.chkDefSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDefSpeichern.Location = New System.Drawing.Point(6, 9)
        Me.chkDefSpeichern.Name = "chkDefSpeichern"
        Me.chkDefSpeichern.Size = New System.Drawing.Size(328, 31)
        Me.chkDefSpeichern.TabIndex = 20
        Me.chkDefSpeichern.Text = "Default-Werte für Einnahmen und fixe Ausgaben speichern"
        '
        'cmdSpaltenBreiteZurueck
        '
        Me.cmdSpaltenBreiteZurueck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpaltenBreiteZurueck.Location = New System.Drawing.Point(347, 200)
        Me.cmdSpaltenBreiteZurueck.Name = "cmdSpaltenBreiteZurueck"
        Me.cmdSpaltenBreiteZurueck.Size = New System.Drawing.Size(80, 24)
        Me.cmdSpaltenBreiteZurueck.TabIndex = 15
        Me.cmdSpaltenBreiteZurueck.Text = "Zurücksetzen"
        '
        'chkSpaltBreiteSpeichern
        '
        Me.chkSpaltBreiteSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpaltBreiteSpeichern.Location = New System.Drawing.Point(25, 204)
        Me.chkSpaltBreiteSpeichern.Name = "chkSpaltBreiteSpeichern"
        Me.chkSpaltBreiteSpeichern.Size = New System.Drawing.Size(328, 20)
        Me.chkSpaltBreiteSpeichern.TabIndex = 14
        Me.chkSpaltBreiteSpeichern.Text = "Spaltenbreite automatisch speichern"
        '
        'cmbSprache
        '
        Me.cmbSprache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSprache.Location = New System.Drawing.Point(96, 30)
        Me.cmbSprache.Name = "cmbSprache"
        Me.cmbSprache.Size = New System.Drawing.Size(112, 21)
        Me.cmbSprache.TabIndex = 1
        '
        'lblSprache
        '
        Me.lblSprache.Location = New System.Drawing.Point(16, 32)
        Me.lblSprache.Name = "lblSprache"
        Me.lblSprache.Size = New System.Drawing.Size(72, 16)
        Me.lblSprache.TabIndex = 0
        Me.lblSprache.Text = "Sprache"
        '
        'tabPunkte
        '
        Me.tabPunkte.Controls.Add(Me.lnkPunkteInfo)
        Me.tabPunkte.Controls.Add(Me.cmdPunkteEntfernen)
        Me.tabPunkte.Controls.Add(Me.cmdPunkteHinzufuegen)
        Me.tabPunkte.Controls.Add(Me.txtPunkteLink)
        Me.tabPunkte.Controls.Add(Me.lblLinkPkt)
        Me.tabPunkte.Controls.Add(Me.txtPunkteName)
        Me.tabPunkte.Controls.Add(Me.lblNamePkt)
        Me.tabPunkte.Controls.Add(Me.lstPunkteKonten)
        Me.tabPunkte.Location = New System.Drawing.Point(4, 22)
        Me.tabPunkte.Name = "tabPunkte"
        Me.tabPunkte.Size = New System.Drawing.Size(450, 302)
        Me.tabPunkte.TabIndex = 2
        Me.tabPunkte.Text = "Punktekonten"
        Me.tabPunkte.UseVisualStyleBackColor = True
        '
        'lnkPunkteInfo
        '
        Me.lnkPunkteInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkPunkteInfo.Location = New System.Drawing.Point(8, 248)
        Me.lnkPunkteInfo.Name = "lnkPunkteInfo"
        Me.lnkPunkteInfo.Size = New System.Drawing.Size(224, 32)
        Me.lnkPunkteInfo.TabIndex = 7
        Me.lnkPunkteInfo.TabStop = True
        Me.lnkPunkteInfo.Text = "Informationen zu aktuellen Punktekonten aus dem Internet (www.google.de)"
        Me.lnkPunkteInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdPunkteEntfernen
        '
        Me.cmdPunkteEntfernen.Location = New System.Drawing.Point(136, 144)
        Me.cmdPunkteEntfernen.Name = "cmdPunkteEntfernen"
        Me.cmdPunkteEntfernen.Size = New System.Drawing.Size(80, 24)
        Me.cmdPunkteEntfernen.TabIndex = 6
        Me.cmdPunkteEntfernen.Text = "&Entfernen"
        '
        'cmdPunkteHinzufuegen
        '
        Me.cmdPunkteHinzufuegen.Location = New System.Drawing.Point(136, 104)
        Me.cmdPunkteHinzufuegen.Name = "cmdPunkteHinzufuegen"
        Me.cmdPunkteHinzufuegen.Size = New System.Drawing.Size(80, 24)
        Me.cmdPunkteHinzufuegen.TabIndex = 5
        Me.cmdPunkteHinzufuegen.Text = "&Hinzufügen"
        '
        'txtPunkteLink
        '
        Me.txtPunkteLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPunkteLink.ForeColor = System.Drawing.Color.Blue
        Me.txtPunkteLink.Location = New System.Drawing.Point(72, 64)
        Me.txtPunkteLink.Name = "txtPunkteLink"
        Me.txtPunkteLink.Size = New System.Drawing.Size(144, 20)
        Me.txtPunkteLink.TabIndex = 4
        '
        'lblLinkPkt
        '
        Me.lblLinkPkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinkPkt.Location = New System.Drawing.Point(8, 64)
        Me.lblLinkPkt.Name = "lblLinkPkt"
        Me.lblLinkPkt.Size = New System.Drawing.Size(56, 24)
        Me.lblLinkPkt.TabIndex = 3
        Me.lblLinkPkt.Text = "www-Link"
        '
        'txtPunkteName
        '
        Me.txtPunkteName.Location = New System.Drawing.Point(72, 24)
        Me.txtPunkteName.Name = "txtPunkteName"
        Me.txtPunkteName.Size = New System.Drawing.Size(144, 20)
        Me.txtPunkteName.TabIndex = 2
        '
        'lblNamePkt
        '
        Me.lblNamePkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNamePkt.Location = New System.Drawing.Point(8, 27)
        Me.lblNamePkt.Name = "lblNamePkt"
        Me.lblNamePkt.Size = New System.Drawing.Size(40, 24)
        Me.lblNamePkt.TabIndex = 1
        Me.lblNamePkt.Text = "Name"
        '
        'lstPunkteKonten
        '
        Me.lstPunkteKonten.Location = New System.Drawing.Point(240, 24)
        Me.lstPunkteKonten.Name = "lstPunkteKonten"
        Me.lstPunkteKonten.Size = New System.Drawing.Size(200, 264)
        Me.lstPunkteKonten.TabIndex = 0
        '
        'tabEinkListe
        '
        Me.tabEinkListe.Controls.Add(Me.cmdEinkListeArtikelSpeichernZurueck)
        Me.tabEinkListe.Controls.Add(Me.cmdEinkListeRhfZurueck)
        Me.tabEinkListe.Controls.Add(Me.chkEinkListeArtikelSpeichern)
        Me.tabEinkListe.Controls.Add(Me.chkEinkListeRhfSpeichern)
        Me.tabEinkListe.Location = New System.Drawing.Point(4, 22)
        Me.tabEinkListe.Name = "tabEinkListe"
        Me.tabEinkListe.Size = New System.Drawing.Size(450, 302)
        Me.tabEinkListe.TabIndex = 4
        Me.tabEinkListe.Text = "Einkaufsliste"
        Me.tabEinkListe.UseVisualStyleBackColor = True
        '
        'cmdEinkListeArtikelSpeichernZurueck
        '
        Me.cmdEinkListeArtikelSpeichernZurueck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEinkListeArtikelSpeichernZurueck.Location = New System.Drawing.Point(352, 66)
        Me.cmdEinkListeArtikelSpeichernZurueck.Name = "cmdEinkListeArtikelSpeichernZurueck"
        Me.cmdEinkListeArtikelSpeichernZurueck.Size = New System.Drawing.Size(80, 24)
        Me.cmdEinkListeArtikelSpeichernZurueck.TabIndex = 21
        Me.cmdEinkListeArtikelSpeichernZurueck.Text = "Zurücksetzen"
        '
        'cmdEinkListeRhfZurueck
        '
        Me.cmdEinkListeRhfZurueck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEinkListeRhfZurueck.Location = New System.Drawing.Point(352, 29)
        Me.cmdEinkListeRhfZurueck.Name = "cmdEinkListeRhfZurueck"
        Me.cmdEinkListeRhfZurueck.Size = New System.Drawing.Size(80, 24)
        Me.cmdEinkListeRhfZurueck.TabIndex = 20
        Me.cmdEinkListeRhfZurueck.Text = "Zurücksetzen"
        '
        'chkEinkListeArtikelSpeichern
        '
        Me.chkEinkListeArtikelSpeichern.AutoSize = True
        Me.chkEinkListeArtikelSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEinkListeArtikelSpeichern.Location = New System.Drawing.Point(13, 71)
        Me.chkEinkListeArtikelSpeichern.Name = "chkEinkListeArtikelSpeichern"
        Me.chkEinkListeArtikelSpeichern.Size = New System.Drawing.Size(246, 17)
        Me.chkEinkListeArtikelSpeichern.TabIndex = 19
        Me.chkEinkListeArtikelSpeichern.Text = "Artikel speichern und automatisch vorschlagen"
        Me.chkEinkListeArtikelSpeichern.UseVisualStyleBackColor = True
        '
        'chkEinkListeRhfSpeichern
        '
        Me.chkEinkListeRhfSpeichern.AutoSize = True
        Me.chkEinkListeRhfSpeichern.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEinkListeRhfSpeichern.Location = New System.Drawing.Point(13, 34)
        Me.chkEinkListeRhfSpeichern.Name = "chkEinkListeRhfSpeichern"
        Me.chkEinkListeRhfSpeichern.Size = New System.Drawing.Size(212, 17)
        Me.chkEinkListeRhfSpeichern.TabIndex = 18
        Me.chkEinkListeRhfSpeichern.Text = "Reihenfolge der Einkaufsliste speichern"
        Me.chkEinkListeRhfSpeichern.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(376, 352)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(280, 352)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(88, 24)
        Me.cmdAbbrechen.TabIndex = 2
        Me.cmdAbbrechen.Text = "&Abbrechen"
        '
        'frmOptionen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 384)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabOptionen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptionen"
        Me.Text = "Optionen"
        Me.tabOptionen.ResumeLayout(False)
        Me.TabKateg.ResumeLayout(False)
        Me.grpKateg.ResumeLayout(False)
        Me.grpKateg.PerformLayout()
        Me.tabWaehr.ResumeLayout(False)
        Me.grpWaehr.ResumeLayout(False)
        Me.grpWaehr.PerformLayout()
        Me.tabAllgem.ResumeLayout(False)
        Me.grpEinAusgFix.ResumeLayout(False)
        Me.grpEinAusgFix.PerformLayout()
        Me.tabPunkte.ResumeLayout(False)
        Me.tabPunkte.PerformLayout()
        Me.tabEinkListe.ResumeLayout(False)
        Me.tabEinkListe.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
