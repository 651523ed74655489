<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEintragAendern
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbAendKat As System.Windows.Forms.ComboBox
    Friend WithEvents lblAendKat As System.Windows.Forms.Label
    Friend WithEvents lblAendUnterKat As System.Windows.Forms.Label
    Friend WithEvents cmbAendUntKat As System.Windows.Forms.ComboBox
    Friend WithEvents lblAendDatum As System.Windows.Forms.Label
    Friend WithEvents lblAendBetrag As System.Windows.Forms.Label
    Friend WithEvents txtAendBetrag As System.Windows.Forms.TextBox
    Friend WithEvents lblAendWaehr As System.Windows.Forms.Label
    Friend WithEvents cmdAendOK As System.Windows.Forms.Button
    Friend WithEvents dtpAendDatum As System.Windows.Forms.DateTimePicker
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEintragAendern))
        Me.cmbAendKat = New System.Windows.Forms.ComboBox
        Me.lblAendKat = New System.Windows.Forms.Label
        Me.lblAendUnterKat = New System.Windows.Forms.Label
        Me.cmbAendUntKat = New System.Windows.Forms.ComboBox
        Me.lblAendDatum = New System.Windows.Forms.Label
        Me.dtpAendDatum = New System.Windows.Forms.DateTimePicker
        Me.lblAendBetrag = New System.Windows.Forms.Label
        Me.txtAendBetrag = New System.Windows.Forms.TextBox
        Me.lblAendWaehr = New System.Windows.Forms.Label
        Me.cmdAendOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmbAendKat
        '
        Me.cmbAendKat.Location = New System.Drawing.Point(120, 24)
        Me.cmbAendKat.Name = "cmbAendKat"
        Me.cmbAendKat.Size = New System.Drawing.Size(136, 21)
        Me.cmbAendKat.TabIndex = 0
        '
        'lblAendKat
        '
        Me.lblAendKat.Location = New System.Drawing.Point(8, 25)
        Me.lblAendKat.Name = "lblAendKat"
        Me.lblAendKat.Size = New System.Drawing.Size(112, 16)
        Me.lblAendKat.TabIndex = 1
        Me.lblAendKat.Text = "Kategorie"
        '
        'lblAendUnterKat
        '
        Me.lblAendUnterKat.Location = New System.Drawing.Point(8, 58)
        Me.lblAendUnterKat.Name = "lblAendUnterKat"
        Me.lblAendUnterKat.Size = New System.Drawing.Size(112, 16)
        Me.lblAendUnterKat.TabIndex = 2
        Me.lblAendUnterKat.Text = "Unterkategorie"
        '
        'cmbAendUntKat
        '
        Me.cmbAendUntKat.Location = New System.Drawing.Point(120, 56)
        Me.cmbAendUntKat.Name = "cmbAendUntKat"
        Me.cmbAendUntKat.Size = New System.Drawing.Size(136, 21)
        Me.cmbAendUntKat.TabIndex = 1
        '
        'lblAendDatum
        '
        Me.lblAendDatum.Location = New System.Drawing.Point(8, 88)
        Me.lblAendDatum.Name = "lblAendDatum"
        Me.lblAendDatum.Size = New System.Drawing.Size(48, 16)
        Me.lblAendDatum.TabIndex = 4
        Me.lblAendDatum.Text = "Datum"
        '
        'dtpAendDatum
        '
        Me.dtpAendDatum.Location = New System.Drawing.Point(72, 88)
        Me.dtpAendDatum.Name = "dtpAendDatum"
        Me.dtpAendDatum.Size = New System.Drawing.Size(184, 20)
        Me.dtpAendDatum.TabIndex = 2
        '
        'lblAendBetrag
        '
        Me.lblAendBetrag.Location = New System.Drawing.Point(8, 120)
        Me.lblAendBetrag.Name = "lblAendBetrag"
        Me.lblAendBetrag.Size = New System.Drawing.Size(104, 24)
        Me.lblAendBetrag.TabIndex = 6
        Me.lblAendBetrag.Text = "Betrag"
        '
        'txtAendBetrag
        '
        Me.txtAendBetrag.Location = New System.Drawing.Point(120, 120)
        Me.txtAendBetrag.Name = "txtAendBetrag"
        Me.txtAendBetrag.Size = New System.Drawing.Size(96, 20)
        Me.txtAendBetrag.TabIndex = 3
        Me.txtAendBetrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAendWaehr
        '
        Me.lblAendWaehr.Location = New System.Drawing.Point(224, 122)
        Me.lblAendWaehr.Name = "lblAendWaehr"
        Me.lblAendWaehr.Size = New System.Drawing.Size(32, 16)
        Me.lblAendWaehr.TabIndex = 8
        Me.lblAendWaehr.Text = "WAE"
        '
        'cmdAendOK
        '
        Me.cmdAendOK.Location = New System.Drawing.Point(168, 160)
        Me.cmdAendOK.Name = "cmdAendOK"
        Me.cmdAendOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdAendOK.TabIndex = 4
        Me.cmdAendOK.Text = "OK"
        '
        'frmEintragAendern
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(266, 192)
        Me.Controls.Add(Me.cmdAendOK)
        Me.Controls.Add(Me.lblAendWaehr)
        Me.Controls.Add(Me.txtAendBetrag)
        Me.Controls.Add(Me.lblAendBetrag)
        Me.Controls.Add(Me.dtpAendDatum)
        Me.Controls.Add(Me.lblAendDatum)
        Me.Controls.Add(Me.cmbAendUntKat)
        Me.Controls.Add(Me.lblAendUnterKat)
        Me.Controls.Add(Me.lblAendKat)
        Me.Controls.Add(Me.cmbAendKat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEintragAendern"
        Me.Text = "Eintrag ändern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
