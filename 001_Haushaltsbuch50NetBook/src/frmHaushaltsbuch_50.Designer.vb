Partial Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaushaltsbuch_50))
        Me.grpEinnahmen = New System.Windows.Forms.GroupBox
        Me.lblEinWaehr = New System.Windows.Forms.Label
        Me.txtEinBetrag = New System.Windows.Forms.TextBox
        Me.lblEinBetrag = New System.Windows.Forms.Label
        Me.cmbEinUntKat = New System.Windows.Forms.ComboBox
        Me.cmbEinKat = New System.Windows.Forms.ComboBox
        Me.lblEinUntKat = New System.Windows.Forms.Label
        Me.lblEinKat = New System.Windows.Forms.Label
        Me.grpAusgaben = New System.Windows.Forms.GroupBox
        Me.lblAusWaehr = New System.Windows.Forms.Label
        Me.txtAusBetrag = New System.Windows.Forms.TextBox
        Me.lblAusBetrag = New System.Windows.Forms.Label
        Me.cmbAusUntKat = New System.Windows.Forms.ComboBox
        Me.cmbAusKat = New System.Windows.Forms.ComboBox
        Me.lblAusUntKat = New System.Windows.Forms.Label
        Me.lblAusKat = New System.Windows.Forms.Label
        Me.rdbAusVar = New System.Windows.Forms.RadioButton
        Me.rdbAusFix = New System.Windows.Forms.RadioButton
        Me.tabTabelle = New System.Windows.Forms.TabControl
        Me.tabEinnahmen = New System.Windows.Forms.TabPage
        Me.grdEin = New System.Windows.Forms.DataGridView
        Me.cmdTabEinAend = New System.Windows.Forms.Button
        Me.lblTabEinWaehr2 = New System.Windows.Forms.Label
        Me.lblTabEinWaehr1 = New System.Windows.Forms.Label
        Me.lblTabEinSumme = New System.Windows.Forms.Label
        Me.lblTabEinZwischenSumme = New System.Windows.Forms.Label
        Me.lblEinSumme = New System.Windows.Forms.Label
        Me.lblEinZwiSumme = New System.Windows.Forms.Label
        Me.cmdTabEinEntf = New System.Windows.Forms.Button
        Me.tabAusgabenFix = New System.Windows.Forms.TabPage
        Me.grdAusFix = New System.Windows.Forms.DataGridView
        Me.cmdTabAusFixAend = New System.Windows.Forms.Button
        Me.lblTabAusFixWaehr2 = New System.Windows.Forms.Label
        Me.lblTabAusFixWaehr1 = New System.Windows.Forms.Label
        Me.lblTabAusFixSumme = New System.Windows.Forms.Label
        Me.lblAusFixSumme = New System.Windows.Forms.Label
        Me.lblTabAusFixZwischenSumme = New System.Windows.Forms.Label
        Me.lblAusFixZwiSumme = New System.Windows.Forms.Label
        Me.cmdTabAusFixEntf = New System.Windows.Forms.Button
        Me.tabAusgabenVariabel = New System.Windows.Forms.TabPage
        Me.grdAusVar = New System.Windows.Forms.DataGridView
        Me.cmdTabAusVarAend = New System.Windows.Forms.Button
        Me.lblTabAusVarWaehr2 = New System.Windows.Forms.Label
        Me.lblTabAusVarWaehr1 = New System.Windows.Forms.Label
        Me.lblTabAusVarSumme = New System.Windows.Forms.Label
        Me.lblAusVarSumme = New System.Windows.Forms.Label
        Me.lblAusVarZwiSumme = New System.Windows.Forms.Label
        Me.lblTabAusVarZwischenSumme = New System.Windows.Forms.Label
        Me.cmdTabAusVarEntf = New System.Windows.Forms.Button
        Me.tabPunkteKonten = New System.Windows.Forms.TabPage
        Me.grdPunkteKonten = New System.Windows.Forms.DataGridView
        Me.lblPunkte = New System.Windows.Forms.Label
        Me.txtPunkte = New System.Windows.Forms.TextBox
        Me.lblPunktekontoName = New System.Windows.Forms.Label
        Me.cmdVerwalten = New System.Windows.Forms.Button
        Me.grpGesAus = New System.Windows.Forms.GroupBox
        Me.lblGesWaehr1 = New System.Windows.Forms.Label
        Me.lblGesWaehr2 = New System.Windows.Forms.Label
        Me.lblGesWaehr3 = New System.Windows.Forms.Label
        Me.lblGesUebersch = New System.Windows.Forms.Label
        Me.lblUebersch = New System.Windows.Forms.Label
        Me.lblGesAus = New System.Windows.Forms.Label
        Me.lblGesEin = New System.Windows.Forms.Label
        Me.lblSummeAus = New System.Windows.Forms.Label
        Me.lblSummeEin = New System.Windows.Forms.Label
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTaschenrechner = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWaehrRechner = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEinkliste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKaufen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRegistrierung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAuswertung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMonat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgabenMon = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuJahr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAusgabenJahr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEntwicklung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFragezeichen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConMonatlich = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConBenutzer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConEntfernen = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDatum = New System.Windows.Forms.Label
        Me.grpEinnahmen.SuspendLayout()
        Me.grpAusgaben.SuspendLayout()
        Me.tabTabelle.SuspendLayout()
        Me.tabEinnahmen.SuspendLayout()
        CType(Me.grdEin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAusgabenFix.SuspendLayout()
        CType(Me.grdAusFix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAusgabenVariabel.SuspendLayout()
        CType(Me.grdAusVar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPunkteKonten.SuspendLayout()
        CType(Me.grdPunkteKonten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGesAus.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.mnuContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpEinnahmen
        '
        Me.grpEinnahmen.Controls.Add(Me.lblEinWaehr)
        Me.grpEinnahmen.Controls.Add(Me.txtEinBetrag)
        Me.grpEinnahmen.Controls.Add(Me.lblEinBetrag)
        Me.grpEinnahmen.Controls.Add(Me.cmbEinUntKat)
        Me.grpEinnahmen.Controls.Add(Me.cmbEinKat)
        Me.grpEinnahmen.Controls.Add(Me.lblEinUntKat)
        Me.grpEinnahmen.Controls.Add(Me.lblEinKat)
        Me.grpEinnahmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEinnahmen.Location = New System.Drawing.Point(12, 95)
        Me.grpEinnahmen.Name = "grpEinnahmen"
        Me.grpEinnahmen.Size = New System.Drawing.Size(272, 160)
        Me.grpEinnahmen.TabIndex = 2
        Me.grpEinnahmen.TabStop = False
        Me.grpEinnahmen.Text = "Einnahmen"
        '
        'lblEinWaehr
        '
        Me.lblEinWaehr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinWaehr.Location = New System.Drawing.Point(184, 123)
        Me.lblEinWaehr.Name = "lblEinWaehr"
        Me.lblEinWaehr.Size = New System.Drawing.Size(48, 23)
        Me.lblEinWaehr.TabIndex = 6
        Me.lblEinWaehr.Text = "waehr"
        '
        'txtEinBetrag
        '
        Me.txtEinBetrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEinBetrag.Location = New System.Drawing.Point(104, 120)
        Me.txtEinBetrag.Name = "txtEinBetrag"
        Me.txtEinBetrag.Size = New System.Drawing.Size(72, 20)
        Me.txtEinBetrag.TabIndex = 3
        Me.txtEinBetrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEinBetrag
        '
        Me.lblEinBetrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinBetrag.Location = New System.Drawing.Point(8, 123)
        Me.lblEinBetrag.Name = "lblEinBetrag"
        Me.lblEinBetrag.Size = New System.Drawing.Size(80, 24)
        Me.lblEinBetrag.TabIndex = 4
        Me.lblEinBetrag.Text = "Betrag"
        '
        'cmbEinUntKat
        '
        Me.cmbEinUntKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEinUntKat.Location = New System.Drawing.Point(104, 72)
        Me.cmbEinUntKat.Name = "cmbEinUntKat"
        Me.cmbEinUntKat.Size = New System.Drawing.Size(136, 21)
        Me.cmbEinUntKat.TabIndex = 2
        '
        'cmbEinKat
        '
        Me.cmbEinKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEinKat.Location = New System.Drawing.Point(104, 32)
        Me.cmbEinKat.Name = "cmbEinKat"
        Me.cmbEinKat.Size = New System.Drawing.Size(136, 21)
        Me.cmbEinKat.TabIndex = 1
        '
        'lblEinUntKat
        '
        Me.lblEinUntKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinUntKat.Location = New System.Drawing.Point(8, 75)
        Me.lblEinUntKat.Name = "lblEinUntKat"
        Me.lblEinUntKat.Size = New System.Drawing.Size(80, 23)
        Me.lblEinUntKat.TabIndex = 1
        Me.lblEinUntKat.Text = "Unterkategorie"
        '
        'lblEinKat
        '
        Me.lblEinKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinKat.Location = New System.Drawing.Point(8, 35)
        Me.lblEinKat.Name = "lblEinKat"
        Me.lblEinKat.Size = New System.Drawing.Size(64, 23)
        Me.lblEinKat.TabIndex = 0
        Me.lblEinKat.Text = "Kategorie"
        '
        'grpAusgaben
        '
        Me.grpAusgaben.Controls.Add(Me.lblAusWaehr)
        Me.grpAusgaben.Controls.Add(Me.txtAusBetrag)
        Me.grpAusgaben.Controls.Add(Me.lblAusBetrag)
        Me.grpAusgaben.Controls.Add(Me.cmbAusUntKat)
        Me.grpAusgaben.Controls.Add(Me.cmbAusKat)
        Me.grpAusgaben.Controls.Add(Me.lblAusUntKat)
        Me.grpAusgaben.Controls.Add(Me.lblAusKat)
        Me.grpAusgaben.Controls.Add(Me.rdbAusVar)
        Me.grpAusgaben.Controls.Add(Me.rdbAusFix)
        Me.grpAusgaben.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAusgaben.Location = New System.Drawing.Point(12, 285)
        Me.grpAusgaben.Name = "grpAusgaben"
        Me.grpAusgaben.Size = New System.Drawing.Size(272, 200)
        Me.grpAusgaben.TabIndex = 3
        Me.grpAusgaben.TabStop = False
        Me.grpAusgaben.Text = "Ausgaben"
        '
        'lblAusWaehr
        '
        Me.lblAusWaehr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusWaehr.Location = New System.Drawing.Point(182, 163)
        Me.lblAusWaehr.Name = "lblAusWaehr"
        Me.lblAusWaehr.Size = New System.Drawing.Size(48, 16)
        Me.lblAusWaehr.TabIndex = 8
        Me.lblAusWaehr.Text = "waehr"
        '
        'txtAusBetrag
        '
        Me.txtAusBetrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAusBetrag.Location = New System.Drawing.Point(104, 160)
        Me.txtAusBetrag.Name = "txtAusBetrag"
        Me.txtAusBetrag.Size = New System.Drawing.Size(72, 20)
        Me.txtAusBetrag.TabIndex = 7
        Me.txtAusBetrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAusBetrag
        '
        Me.lblAusBetrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusBetrag.Location = New System.Drawing.Point(16, 163)
        Me.lblAusBetrag.Name = "lblAusBetrag"
        Me.lblAusBetrag.Size = New System.Drawing.Size(48, 16)
        Me.lblAusBetrag.TabIndex = 6
        Me.lblAusBetrag.Text = "Betrag"
        '
        'cmbAusUntKat
        '
        Me.cmbAusUntKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAusUntKat.Location = New System.Drawing.Point(104, 112)
        Me.cmbAusUntKat.Name = "cmbAusUntKat"
        Me.cmbAusUntKat.Size = New System.Drawing.Size(136, 21)
        Me.cmbAusUntKat.TabIndex = 6
        '
        'cmbAusKat
        '
        Me.cmbAusKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAusKat.Location = New System.Drawing.Point(104, 72)
        Me.cmbAusKat.Name = "cmbAusKat"
        Me.cmbAusKat.Size = New System.Drawing.Size(136, 21)
        Me.cmbAusKat.TabIndex = 5
        '
        'lblAusUntKat
        '
        Me.lblAusUntKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusUntKat.Location = New System.Drawing.Point(16, 115)
        Me.lblAusUntKat.Name = "lblAusUntKat"
        Me.lblAusUntKat.Size = New System.Drawing.Size(80, 16)
        Me.lblAusUntKat.TabIndex = 3
        Me.lblAusUntKat.Text = "Unterkategorie"
        '
        'lblAusKat
        '
        Me.lblAusKat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusKat.Location = New System.Drawing.Point(16, 75)
        Me.lblAusKat.Name = "lblAusKat"
        Me.lblAusKat.Size = New System.Drawing.Size(80, 16)
        Me.lblAusKat.TabIndex = 2
        Me.lblAusKat.Text = "Kategorie"
        '
        'rdbAusVar
        '
        Me.rdbAusVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusVar.Location = New System.Drawing.Point(16, 44)
        Me.rdbAusVar.Name = "rdbAusVar"
        Me.rdbAusVar.Size = New System.Drawing.Size(120, 23)
        Me.rdbAusVar.TabIndex = 4
        Me.rdbAusVar.Text = "Variable Ausgaben"
        '
        'rdbAusFix
        '
        Me.rdbAusFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAusFix.Location = New System.Drawing.Point(16, 20)
        Me.rdbAusFix.Name = "rdbAusFix"
        Me.rdbAusFix.Size = New System.Drawing.Size(120, 24)
        Me.rdbAusFix.TabIndex = 4
        Me.rdbAusFix.Text = "Fixe Ausgaben"
        '
        'tabTabelle
        '
        Me.tabTabelle.Controls.Add(Me.tabEinnahmen)
        Me.tabTabelle.Controls.Add(Me.tabAusgabenFix)
        Me.tabTabelle.Controls.Add(Me.tabAusgabenVariabel)
        Me.tabTabelle.Controls.Add(Me.tabPunkteKonten)
        Me.tabTabelle.Location = New System.Drawing.Point(308, 38)
        Me.tabTabelle.Name = "tabTabelle"
        Me.tabTabelle.SelectedIndex = 0
        Me.tabTabelle.Size = New System.Drawing.Size(432, 291)
        Me.tabTabelle.TabIndex = 0
        Me.tabTabelle.TabStop = False
        '
        'tabEinnahmen
        '
        Me.tabEinnahmen.Controls.Add(Me.grdEin)
        Me.tabEinnahmen.Controls.Add(Me.cmdTabEinAend)
        Me.tabEinnahmen.Controls.Add(Me.lblTabEinWaehr2)
        Me.tabEinnahmen.Controls.Add(Me.lblTabEinWaehr1)
        Me.tabEinnahmen.Controls.Add(Me.lblTabEinSumme)
        Me.tabEinnahmen.Controls.Add(Me.lblTabEinZwischenSumme)
        Me.tabEinnahmen.Controls.Add(Me.lblEinSumme)
        Me.tabEinnahmen.Controls.Add(Me.lblEinZwiSumme)
        Me.tabEinnahmen.Controls.Add(Me.cmdTabEinEntf)
        Me.tabEinnahmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabEinnahmen.Location = New System.Drawing.Point(4, 22)
        Me.tabEinnahmen.Name = "tabEinnahmen"
        Me.tabEinnahmen.Size = New System.Drawing.Size(424, 265)
        Me.tabEinnahmen.TabIndex = 0
        Me.tabEinnahmen.Text = "Einnahmen"
        '
        'grdEin
        '
        Me.grdEin.AllowUserToAddRows = False
        Me.grdEin.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdEin.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdEin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdEin.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdEin.Location = New System.Drawing.Point(7, 7)
        Me.grdEin.Name = "grdEin"
        Me.grdEin.RowHeadersVisible = False
        Me.grdEin.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEin.Size = New System.Drawing.Size(410, 188)
        Me.grdEin.TabIndex = 9
        '
        'cmdTabEinAend
        '
        Me.cmdTabEinAend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabEinAend.Location = New System.Drawing.Point(8, 230)
        Me.cmdTabEinAend.Name = "cmdTabEinAend"
        Me.cmdTabEinAend.Size = New System.Drawing.Size(88, 24)
        Me.cmdTabEinAend.TabIndex = 8
        Me.cmdTabEinAend.TabStop = False
        Me.cmdTabEinAend.Text = "Ändern"
        '
        'lblTabEinWaehr2
        '
        Me.lblTabEinWaehr2.Location = New System.Drawing.Point(367, 238)
        Me.lblTabEinWaehr2.Name = "lblTabEinWaehr2"
        Me.lblTabEinWaehr2.Size = New System.Drawing.Size(50, 16)
        Me.lblTabEinWaehr2.TabIndex = 7
        Me.lblTabEinWaehr2.Text = "waehr"
        '
        'lblTabEinWaehr1
        '
        Me.lblTabEinWaehr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabEinWaehr1.Location = New System.Drawing.Point(367, 206)
        Me.lblTabEinWaehr1.Name = "lblTabEinWaehr1"
        Me.lblTabEinWaehr1.Size = New System.Drawing.Size(40, 16)
        Me.lblTabEinWaehr1.TabIndex = 6
        Me.lblTabEinWaehr1.Text = "waehr"
        '
        'lblTabEinSumme
        '
        Me.lblTabEinSumme.BackColor = System.Drawing.Color.White
        Me.lblTabEinSumme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTabEinSumme.Location = New System.Drawing.Point(303, 238)
        Me.lblTabEinSumme.Name = "lblTabEinSumme"
        Me.lblTabEinSumme.Size = New System.Drawing.Size(56, 16)
        Me.lblTabEinSumme.TabIndex = 5
        Me.lblTabEinSumme.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTabEinZwischenSumme
        '
        Me.lblTabEinZwischenSumme.BackColor = System.Drawing.Color.White
        Me.lblTabEinZwischenSumme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTabEinZwischenSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabEinZwischenSumme.Location = New System.Drawing.Point(303, 206)
        Me.lblTabEinZwischenSumme.Name = "lblTabEinZwischenSumme"
        Me.lblTabEinZwischenSumme.Size = New System.Drawing.Size(56, 16)
        Me.lblTabEinZwischenSumme.TabIndex = 4
        Me.lblTabEinZwischenSumme.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEinSumme
        '
        Me.lblEinSumme.Location = New System.Drawing.Point(190, 238)
        Me.lblEinSumme.Name = "lblEinSumme"
        Me.lblEinSumme.Size = New System.Drawing.Size(112, 24)
        Me.lblEinSumme.TabIndex = 3
        Me.lblEinSumme.Text = "Summe Einnahmen"
        '
        'lblEinZwiSumme
        '
        Me.lblEinZwiSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEinZwiSumme.Location = New System.Drawing.Point(190, 206)
        Me.lblEinZwiSumme.Name = "lblEinZwiSumme"
        Me.lblEinZwiSumme.Size = New System.Drawing.Size(96, 24)
        Me.lblEinZwiSumme.TabIndex = 2
        Me.lblEinZwiSumme.Text = "Zwischensumme"
        '
        'cmdTabEinEntf
        '
        Me.cmdTabEinEntf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabEinEntf.Location = New System.Drawing.Point(8, 200)
        Me.cmdTabEinEntf.Name = "cmdTabEinEntf"
        Me.cmdTabEinEntf.Size = New System.Drawing.Size(88, 24)
        Me.cmdTabEinEntf.TabIndex = 1
        Me.cmdTabEinEntf.TabStop = False
        Me.cmdTabEinEntf.Text = "Entfernen"
        '
        'tabAusgabenFix
        '
        Me.tabAusgabenFix.Controls.Add(Me.grdAusFix)
        Me.tabAusgabenFix.Controls.Add(Me.cmdTabAusFixAend)
        Me.tabAusgabenFix.Controls.Add(Me.lblTabAusFixWaehr2)
        Me.tabAusgabenFix.Controls.Add(Me.lblTabAusFixWaehr1)
        Me.tabAusgabenFix.Controls.Add(Me.lblTabAusFixSumme)
        Me.tabAusgabenFix.Controls.Add(Me.lblAusFixSumme)
        Me.tabAusgabenFix.Controls.Add(Me.lblTabAusFixZwischenSumme)
        Me.tabAusgabenFix.Controls.Add(Me.lblAusFixZwiSumme)
        Me.tabAusgabenFix.Controls.Add(Me.cmdTabAusFixEntf)
        Me.tabAusgabenFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabAusgabenFix.Location = New System.Drawing.Point(4, 22)
        Me.tabAusgabenFix.Name = "tabAusgabenFix"
        Me.tabAusgabenFix.Size = New System.Drawing.Size(424, 265)
        Me.tabAusgabenFix.TabIndex = 1
        Me.tabAusgabenFix.Text = "Fixe Ausgaben"
        '
        'grdAusFix
        '
        Me.grdAusFix.AllowUserToAddRows = False
        Me.grdAusFix.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAusFix.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdAusFix.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAusFix.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdAusFix.Location = New System.Drawing.Point(7, 7)
        Me.grdAusFix.Name = "grdAusFix"
        Me.grdAusFix.RowHeadersVisible = False
        Me.grdAusFix.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAusFix.Size = New System.Drawing.Size(410, 188)
        Me.grdAusFix.TabIndex = 10
        '
        'cmdTabAusFixAend
        '
        Me.cmdTabAusFixAend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabAusFixAend.Location = New System.Drawing.Point(8, 230)
        Me.cmdTabAusFixAend.Name = "cmdTabAusFixAend"
        Me.cmdTabAusFixAend.Size = New System.Drawing.Size(88, 24)
        Me.cmdTabAusFixAend.TabIndex = 8
        Me.cmdTabAusFixAend.TabStop = False
        Me.cmdTabAusFixAend.Text = "Ändern"
        '
        'lblTabAusFixWaehr2
        '
        Me.lblTabAusFixWaehr2.Location = New System.Drawing.Point(367, 238)
        Me.lblTabAusFixWaehr2.Name = "lblTabAusFixWaehr2"
        Me.lblTabAusFixWaehr2.Size = New System.Drawing.Size(40, 16)
        Me.lblTabAusFixWaehr2.TabIndex = 7
        Me.lblTabAusFixWaehr2.Text = "waehr"
        '
        'lblTabAusFixWaehr1
        '
        Me.lblTabAusFixWaehr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabAusFixWaehr1.Location = New System.Drawing.Point(367, 206)
        Me.lblTabAusFixWaehr1.Name = "lblTabAusFixWaehr1"
        Me.lblTabAusFixWaehr1.Size = New System.Drawing.Size(40, 24)
        Me.lblTabAusFixWaehr1.TabIndex = 6
        Me.lblTabAusFixWaehr1.Text = "waehr"
        '
        'lblTabAusFixSumme
        '
        Me.lblTabAusFixSumme.BackColor = System.Drawing.Color.White
        Me.lblTabAusFixSumme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTabAusFixSumme.Location = New System.Drawing.Point(303, 238)
        Me.lblTabAusFixSumme.Name = "lblTabAusFixSumme"
        Me.lblTabAusFixSumme.Size = New System.Drawing.Size(56, 16)
        Me.lblTabAusFixSumme.TabIndex = 5
        Me.lblTabAusFixSumme.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAusFixSumme
        '
        Me.lblAusFixSumme.Location = New System.Drawing.Point(166, 238)
        Me.lblAusFixSumme.Name = "lblAusFixSumme"
        Me.lblAusFixSumme.Size = New System.Drawing.Size(136, 16)
        Me.lblAusFixSumme.TabIndex = 4
        Me.lblAusFixSumme.Text = "Summe fixe Ausgaben"
        '
        'lblTabAusFixZwischenSumme
        '
        Me.lblTabAusFixZwischenSumme.BackColor = System.Drawing.Color.White
        Me.lblTabAusFixZwischenSumme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTabAusFixZwischenSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabAusFixZwischenSumme.Location = New System.Drawing.Point(303, 206)
        Me.lblTabAusFixZwischenSumme.Name = "lblTabAusFixZwischenSumme"
        Me.lblTabAusFixZwischenSumme.Size = New System.Drawing.Size(56, 16)
        Me.lblTabAusFixZwischenSumme.TabIndex = 3
        Me.lblTabAusFixZwischenSumme.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAusFixZwiSumme
        '
        Me.lblAusFixZwiSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusFixZwiSumme.Location = New System.Drawing.Point(166, 206)
        Me.lblAusFixZwiSumme.Name = "lblAusFixZwiSumme"
        Me.lblAusFixZwiSumme.Size = New System.Drawing.Size(96, 24)
        Me.lblAusFixZwiSumme.TabIndex = 2
        Me.lblAusFixZwiSumme.Text = "Zwischensumme"
        '
        'cmdTabAusFixEntf
        '
        Me.cmdTabAusFixEntf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabAusFixEntf.Location = New System.Drawing.Point(8, 200)
        Me.cmdTabAusFixEntf.Name = "cmdTabAusFixEntf"
        Me.cmdTabAusFixEntf.Size = New System.Drawing.Size(88, 24)
        Me.cmdTabAusFixEntf.TabIndex = 1
        Me.cmdTabAusFixEntf.Text = "Entfernen"
        '
        'tabAusgabenVariabel
        '
        Me.tabAusgabenVariabel.Controls.Add(Me.grdAusVar)
        Me.tabAusgabenVariabel.Controls.Add(Me.cmdTabAusVarAend)
        Me.tabAusgabenVariabel.Controls.Add(Me.lblTabAusVarWaehr2)
        Me.tabAusgabenVariabel.Controls.Add(Me.lblTabAusVarWaehr1)
        Me.tabAusgabenVariabel.Controls.Add(Me.lblTabAusVarSumme)
        Me.tabAusgabenVariabel.Controls.Add(Me.lblAusVarSumme)
        Me.tabAusgabenVariabel.Controls.Add(Me.lblAusVarZwiSumme)
        Me.tabAusgabenVariabel.Controls.Add(Me.lblTabAusVarZwischenSumme)
        Me.tabAusgabenVariabel.Controls.Add(Me.cmdTabAusVarEntf)
        Me.tabAusgabenVariabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabAusgabenVariabel.Location = New System.Drawing.Point(4, 22)
        Me.tabAusgabenVariabel.Name = "tabAusgabenVariabel"
        Me.tabAusgabenVariabel.Size = New System.Drawing.Size(424, 265)
        Me.tabAusgabenVariabel.TabIndex = 2
        Me.tabAusgabenVariabel.Text = "Variable Ausgaben"
        '
        'grdAusVar
        '
        Me.grdAusVar.AllowUserToAddRows = False
        Me.grdAusVar.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdAusVar.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdAusVar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAusVar.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdAusVar.Location = New System.Drawing.Point(7, 7)
        Me.grdAusVar.Name = "grdAusVar"
        Me.grdAusVar.RowHeadersVisible = False
        Me.grdAusVar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAusVar.Size = New System.Drawing.Size(410, 188)
        Me.grdAusVar.TabIndex = 11
        '
        'cmdTabAusVarAend
        '
        Me.cmdTabAusVarAend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabAusVarAend.Location = New System.Drawing.Point(8, 230)
        Me.cmdTabAusVarAend.Name = "cmdTabAusVarAend"
        Me.cmdTabAusVarAend.Size = New System.Drawing.Size(88, 24)
        Me.cmdTabAusVarAend.TabIndex = 8
        Me.cmdTabAusVarAend.TabStop = False
        Me.cmdTabAusVarAend.Text = "Ändern"
        '
        'lblTabAusVarWaehr2
        '
        Me.lblTabAusVarWaehr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabAusVarWaehr2.Location = New System.Drawing.Point(367, 238)
        Me.lblTabAusVarWaehr2.Name = "lblTabAusVarWaehr2"
        Me.lblTabAusVarWaehr2.Size = New System.Drawing.Size(48, 24)
        Me.lblTabAusVarWaehr2.TabIndex = 7
        Me.lblTabAusVarWaehr2.Text = "waehr"
        '
        'lblTabAusVarWaehr1
        '
        Me.lblTabAusVarWaehr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabAusVarWaehr1.Location = New System.Drawing.Point(367, 206)
        Me.lblTabAusVarWaehr1.Name = "lblTabAusVarWaehr1"
        Me.lblTabAusVarWaehr1.Size = New System.Drawing.Size(48, 24)
        Me.lblTabAusVarWaehr1.TabIndex = 6
        Me.lblTabAusVarWaehr1.Text = "waehr"
        '
        'lblTabAusVarSumme
        '
        Me.lblTabAusVarSumme.BackColor = System.Drawing.Color.White
        Me.lblTabAusVarSumme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTabAusVarSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabAusVarSumme.Location = New System.Drawing.Point(303, 238)
        Me.lblTabAusVarSumme.Name = "lblTabAusVarSumme"
        Me.lblTabAusVarSumme.Size = New System.Drawing.Size(56, 16)
        Me.lblTabAusVarSumme.TabIndex = 5
        Me.lblTabAusVarSumme.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAusVarSumme
        '
        Me.lblAusVarSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusVarSumme.Location = New System.Drawing.Point(143, 238)
        Me.lblAusVarSumme.Name = "lblAusVarSumme"
        Me.lblAusVarSumme.Size = New System.Drawing.Size(162, 24)
        Me.lblAusVarSumme.TabIndex = 4
        Me.lblAusVarSumme.Text = "Summe variable Ausgaben"
        '
        'lblAusVarZwiSumme
        '
        Me.lblAusVarZwiSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAusVarZwiSumme.Location = New System.Drawing.Point(145, 206)
        Me.lblAusVarZwiSumme.Name = "lblAusVarZwiSumme"
        Me.lblAusVarZwiSumme.Size = New System.Drawing.Size(104, 24)
        Me.lblAusVarZwiSumme.TabIndex = 3
        Me.lblAusVarZwiSumme.Text = "Zwischensumme"
        '
        'lblTabAusVarZwischenSumme
        '
        Me.lblTabAusVarZwischenSumme.BackColor = System.Drawing.Color.White
        Me.lblTabAusVarZwischenSumme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTabAusVarZwischenSumme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabAusVarZwischenSumme.Location = New System.Drawing.Point(303, 206)
        Me.lblTabAusVarZwischenSumme.Name = "lblTabAusVarZwischenSumme"
        Me.lblTabAusVarZwischenSumme.Size = New System.Drawing.Size(56, 16)
        Me.lblTabAusVarZwischenSumme.TabIndex = 2
        Me.lblTabAusVarZwischenSumme.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdTabAusVarEntf
        '
        Me.cmdTabAusVarEntf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabAusVarEntf.Location = New System.Drawing.Point(8, 200)
        Me.cmdTabAusVarEntf.Name = "cmdTabAusVarEntf"
        Me.cmdTabAusVarEntf.Size = New System.Drawing.Size(88, 24)
        Me.cmdTabAusVarEntf.TabIndex = 1
        Me.cmdTabAusVarEntf.Text = "Entfernen"
        '
        'tabPunkteKonten
        '
        Me.tabPunkteKonten.Controls.Add(Me.grdPunkteKonten)
        Me.tabPunkteKonten.Controls.Add(Me.lblPunkte)
        Me.tabPunkteKonten.Controls.Add(Me.txtPunkte)
        Me.tabPunkteKonten.Controls.Add(Me.lblPunktekontoName)
        Me.tabPunkteKonten.Controls.Add(Me.cmdVerwalten)
        Me.tabPunkteKonten.Location = New System.Drawing.Point(4, 22)
        Me.tabPunkteKonten.Name = "tabPunkteKonten"
        Me.tabPunkteKonten.Size = New System.Drawing.Size(424, 265)
        Me.tabPunkteKonten.TabIndex = 3
        Me.tabPunkteKonten.Text = "Punktekonten"
        '
        'grdPunkteKonten
        '
        Me.grdPunkteKonten.AllowUserToAddRows = False
        Me.grdPunkteKonten.AllowUserToDeleteRows = False
        Me.grdPunkteKonten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPunkteKonten.Location = New System.Drawing.Point(7, 7)
        Me.grdPunkteKonten.MultiSelect = False
        Me.grdPunkteKonten.Name = "grdPunkteKonten"
        Me.grdPunkteKonten.RowHeadersVisible = False
        Me.grdPunkteKonten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPunkteKonten.Size = New System.Drawing.Size(410, 188)
        Me.grdPunkteKonten.TabIndex = 11
        '
        'lblPunkte
        '
        Me.lblPunkte.Location = New System.Drawing.Point(368, 217)
        Me.lblPunkte.Name = "lblPunkte"
        Me.lblPunkte.Size = New System.Drawing.Size(40, 16)
        Me.lblPunkte.TabIndex = 3
        Me.lblPunkte.Text = "Punkte"
        '
        'txtPunkte
        '
        Me.txtPunkte.Location = New System.Drawing.Point(296, 214)
        Me.txtPunkte.Name = "txtPunkte"
        Me.txtPunkte.Size = New System.Drawing.Size(64, 20)
        Me.txtPunkte.TabIndex = 0
        Me.txtPunkte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPunktekontoName
        '
        Me.lblPunktekontoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPunktekontoName.Location = New System.Drawing.Point(156, 217)
        Me.lblPunktekontoName.Name = "lblPunktekontoName"
        Me.lblPunktekontoName.Size = New System.Drawing.Size(120, 24)
        Me.lblPunktekontoName.TabIndex = 2
        '
        'cmdVerwalten
        '
        Me.cmdVerwalten.Location = New System.Drawing.Point(8, 210)
        Me.cmdVerwalten.Name = "cmdVerwalten"
        Me.cmdVerwalten.Size = New System.Drawing.Size(88, 24)
        Me.cmdVerwalten.TabIndex = 1
        Me.cmdVerwalten.Text = "Verwalten"
        '
        'grpGesAus
        '
        Me.grpGesAus.Controls.Add(Me.lblGesWaehr1)
        Me.grpGesAus.Controls.Add(Me.lblGesWaehr2)
        Me.grpGesAus.Controls.Add(Me.lblGesWaehr3)
        Me.grpGesAus.Controls.Add(Me.lblGesUebersch)
        Me.grpGesAus.Controls.Add(Me.lblUebersch)
        Me.grpGesAus.Controls.Add(Me.lblGesAus)
        Me.grpGesAus.Controls.Add(Me.lblGesEin)
        Me.grpGesAus.Controls.Add(Me.lblSummeAus)
        Me.grpGesAus.Controls.Add(Me.lblSummeEin)
        Me.grpGesAus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGesAus.Location = New System.Drawing.Point(308, 332)
        Me.grpGesAus.Name = "grpGesAus"
        Me.grpGesAus.Size = New System.Drawing.Size(432, 153)
        Me.grpGesAus.TabIndex = 5
        Me.grpGesAus.TabStop = False
        Me.grpGesAus.Text = "Gesamtübersicht"
        '
        'lblGesWaehr1
        '
        Me.lblGesWaehr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesWaehr1.Location = New System.Drawing.Point(295, 28)
        Me.lblGesWaehr1.Name = "lblGesWaehr1"
        Me.lblGesWaehr1.Size = New System.Drawing.Size(40, 16)
        Me.lblGesWaehr1.TabIndex = 8
        Me.lblGesWaehr1.Text = "waehr"
        '
        'lblGesWaehr2
        '
        Me.lblGesWaehr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesWaehr2.Location = New System.Drawing.Point(293, 68)
        Me.lblGesWaehr2.Name = "lblGesWaehr2"
        Me.lblGesWaehr2.Size = New System.Drawing.Size(40, 16)
        Me.lblGesWaehr2.TabIndex = 7
        Me.lblGesWaehr2.Text = "waehr"
        '
        'lblGesWaehr3
        '
        Me.lblGesWaehr3.Location = New System.Drawing.Point(293, 116)
        Me.lblGesWaehr3.Name = "lblGesWaehr3"
        Me.lblGesWaehr3.Size = New System.Drawing.Size(49, 16)
        Me.lblGesWaehr3.TabIndex = 6
        Me.lblGesWaehr3.Text = "waehr"
        '
        'lblGesUebersch
        '
        Me.lblGesUebersch.BackColor = System.Drawing.Color.White
        Me.lblGesUebersch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGesUebersch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGesUebersch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesUebersch.Location = New System.Drawing.Point(207, 114)
        Me.lblGesUebersch.Name = "lblGesUebersch"
        Me.lblGesUebersch.Size = New System.Drawing.Size(72, 16)
        Me.lblGesUebersch.TabIndex = 5
        Me.lblGesUebersch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUebersch
        '
        Me.lblUebersch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUebersch.Location = New System.Drawing.Point(9, 116)
        Me.lblUebersch.Name = "lblUebersch"
        Me.lblUebersch.Size = New System.Drawing.Size(192, 24)
        Me.lblUebersch.TabIndex = 4
        Me.lblUebersch.Text = "Monatsüberschuss / -fehlbetrag"
        '
        'lblGesAus
        '
        Me.lblGesAus.BackColor = System.Drawing.Color.White
        Me.lblGesAus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGesAus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGesAus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesAus.Location = New System.Drawing.Point(207, 68)
        Me.lblGesAus.Name = "lblGesAus"
        Me.lblGesAus.Size = New System.Drawing.Size(70, 18)
        Me.lblGesAus.TabIndex = 3
        Me.lblGesAus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGesEin
        '
        Me.lblGesEin.BackColor = System.Drawing.Color.White
        Me.lblGesEin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGesEin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGesEin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesEin.Location = New System.Drawing.Point(207, 28)
        Me.lblGesEin.Name = "lblGesEin"
        Me.lblGesEin.Size = New System.Drawing.Size(72, 16)
        Me.lblGesEin.TabIndex = 2
        Me.lblGesEin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSummeAus
        '
        Me.lblSummeAus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummeAus.Location = New System.Drawing.Point(6, 68)
        Me.lblSummeAus.Name = "lblSummeAus"
        Me.lblSummeAus.Size = New System.Drawing.Size(111, 24)
        Me.lblSummeAus.TabIndex = 1
        Me.lblSummeAus.Text = "Summe Ausgaben"
        '
        'lblSummeEin
        '
        Me.lblSummeEin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummeEin.Location = New System.Drawing.Point(8, 28)
        Me.lblSummeEin.Name = "lblSummeEin"
        Me.lblSummeEin.Size = New System.Drawing.Size(111, 24)
        Me.lblSummeEin.TabIndex = 0
        Me.lblSummeEin.Text = "Summe Einnahmen"
        '
        'dtpDatum
        '
        Me.dtpDatum.Location = New System.Drawing.Point(92, 60)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(192, 20)
        Me.dtpDatum.TabIndex = 0
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuExtras, Me.mnuAuswertung, Me.mnuFragezeichen})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(746, 24)
        Me.mnuMain.TabIndex = 9
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDrucken, Me.mnuImport, Me.mnuExport, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Size = New System.Drawing.Size(44, 20)
        Me.mnuDatei.Text = "Datei"
        '
        'mnuDrucken
        '
        Me.mnuDrucken.Image = CType(resources.GetObject("mnuDrucken.Image"), System.Drawing.Image)
        Me.mnuDrucken.Name = "mnuDrucken"
        Me.mnuDrucken.Size = New System.Drawing.Size(154, 22)
        Me.mnuDrucken.Text = "Drucken"
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(154, 22)
        Me.mnuImport.Text = "Import (*.csv)"
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(154, 22)
        Me.mnuExport.Text = "Export (*.csv)"
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Size = New System.Drawing.Size(154, 22)
        Me.mnuBeenden.Text = "Beenden"
        '
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaschenrechner, Me.mnuWaehrRechner, Me.mnuEinkliste, Me.mnuOptionen, Me.mnuKaufen, Me.mnuRegistrierung})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Size = New System.Drawing.Size(50, 20)
        Me.mnuExtras.Text = "Extras"
        '
        'mnuTaschenrechner
        '
        Me.mnuTaschenrechner.Image = CType(resources.GetObject("mnuTaschenrechner.Image"), System.Drawing.Image)
        Me.mnuTaschenrechner.Name = "mnuTaschenrechner"
        Me.mnuTaschenrechner.Size = New System.Drawing.Size(264, 22)
        Me.mnuTaschenrechner.Text = "Taschenrechner"
        '
        'mnuWaehrRechner
        '
        Me.mnuWaehrRechner.Image = CType(resources.GetObject("mnuWaehrRechner.Image"), System.Drawing.Image)
        Me.mnuWaehrRechner.Name = "mnuWaehrRechner"
        Me.mnuWaehrRechner.Size = New System.Drawing.Size(264, 22)
        Me.mnuWaehrRechner.Text = "Währungsrechner"
        '
        'mnuEinkliste
        '
        Me.mnuEinkliste.Image = CType(resources.GetObject("mnuEinkliste.Image"), System.Drawing.Image)
        Me.mnuEinkliste.Name = "mnuEinkliste"
        Me.mnuEinkliste.Size = New System.Drawing.Size(264, 22)
        Me.mnuEinkliste.Text = "Einkaufsliste"
        '
        'mnuOptionen
        '
        Me.mnuOptionen.Name = "mnuOptionen"
        Me.mnuOptionen.Size = New System.Drawing.Size(264, 22)
        Me.mnuOptionen.Text = "Optionen"
        '
        'mnuKaufen
        '
        Me.mnuKaufen.Name = "mnuKaufen"
        Me.mnuKaufen.Size = New System.Drawing.Size(264, 22)
        Me.mnuKaufen.Text = "Vollversion anmelden/kaufen (3,79 €)"
        '
        'mnuRegistrierung
        '
        Me.mnuRegistrierung.Name = "mnuRegistrierung"
        Me.mnuRegistrierung.Size = New System.Drawing.Size(264, 22)
        Me.mnuRegistrierung.Text = "Registrierung (via Internet)"
        '
        'mnuAuswertung
        '
        Me.mnuAuswertung.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMonat, Me.mnuAusgabenMon, Me.mnuJahr, Me.mnuAusgabenJahr, Me.mnuEntwicklung})
        Me.mnuAuswertung.Name = "mnuAuswertung"
        Me.mnuAuswertung.Size = New System.Drawing.Size(77, 20)
        Me.mnuAuswertung.Text = "Auswertung"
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
        'mnuFragezeichen
        '
        Me.mnuFragezeichen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInfo, Me.mnuHilfe})
        Me.mnuFragezeichen.Name = "mnuFragezeichen"
        Me.mnuFragezeichen.Size = New System.Drawing.Size(24, 20)
        Me.mnuFragezeichen.Text = "?"
        '
        'mnuInfo
        '
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(125, 22)
        Me.mnuInfo.Text = "Info..."
        '
        'mnuHilfe
        '
        Me.mnuHilfe.Image = CType(resources.GetObject("mnuHilfe.Image"), System.Drawing.Image)
        Me.mnuHilfe.Name = "mnuHilfe"
        Me.mnuHilfe.ShortcutKeyDisplayString = ""
        Me.mnuHilfe.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHilfe.Size = New System.Drawing.Size(125, 22)
        Me.mnuHilfe.Text = "Hilfe"
        '
        'mnuContext
        '
        Me.mnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConMonatlich, Me.mnuConBenutzer, Me.mnuConEntfernen})
        Me.mnuContext.Name = "mnuContext"
        Me.mnuContext.Size = New System.Drawing.Size(179, 70)
        '
        'mnuConMonatlich
        '
        Me.mnuConMonatlich.Name = "mnuConMonatlich"
        Me.mnuConMonatlich.Size = New System.Drawing.Size(178, 22)
        Me.mnuConMonatlich.Text = "Monatlich"
        '
        'mnuConBenutzer
        '
        Me.mnuConBenutzer.Name = "mnuConBenutzer"
        Me.mnuConBenutzer.Size = New System.Drawing.Size(178, 22)
        Me.mnuConBenutzer.Text = "Benutzerdefiniert"
        '
        'mnuConEntfernen
        '
        Me.mnuConEntfernen.Name = "mnuConEntfernen"
        Me.mnuConEntfernen.Size = New System.Drawing.Size(178, 22)
        Me.mnuConEntfernen.Text = "Entfernen aus Liste"
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatum.Location = New System.Drawing.Point(16, 64)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(48, 16)
        Me.lblDatum.TabIndex = 7
        Me.lblDatum.Text = "Datum"
        '
        'frmHaushaltsbuch_50
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(746, 497)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.tabTabelle)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.grpAusgaben)
        Me.Controls.Add(Me.grpGesAus)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.grpEinnahmen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.MaximizeBox = False
        Me.Name = "frmHaushaltsbuch_50"
        Me.Text = "Haushaltsbuch 5.0"
        Me.grpEinnahmen.ResumeLayout(False)
        Me.grpEinnahmen.PerformLayout()
        Me.grpAusgaben.ResumeLayout(False)
        Me.grpAusgaben.PerformLayout()
        Me.tabTabelle.ResumeLayout(False)
        Me.tabEinnahmen.ResumeLayout(False)
        CType(Me.grdEin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAusgabenFix.ResumeLayout(False)
        CType(Me.grdAusFix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAusgabenVariabel.ResumeLayout(False)
        CType(Me.grdAusVar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPunkteKonten.ResumeLayout(False)
        Me.tabPunkteKonten.PerformLayout()
        CType(Me.grdPunkteKonten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGesAus.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.mnuContext.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
