Partial Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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
    Friend WithEvents tabTabelle As System.Windows.Forms.TabControl
    Friend WithEvents tabEinnahmen As System.Windows.Forms.TabPage
    Friend WithEvents tabAusgabenFix As System.Windows.Forms.TabPage
    Friend WithEvents tabAusgabenVariabel As System.Windows.Forms.TabPage
    Friend WithEvents rdbAusFix As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAusVar As System.Windows.Forms.RadioButton
    Friend WithEvents cmbEinKat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEinUntKat As System.Windows.Forms.ComboBox
    Friend WithEvents txtEinBetrag As System.Windows.Forms.TextBox
    Friend WithEvents cmbAusKat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAusUntKat As System.Windows.Forms.ComboBox
    Friend WithEvents txtAusBetrag As System.Windows.Forms.TextBox
    Friend WithEvents lblGesEin As System.Windows.Forms.Label
    Friend WithEvents lblGesUebersch As System.Windows.Forms.Label
    Friend WithEvents lblGesWaehr3 As System.Windows.Forms.Label
    Friend WithEvents lblGesWaehr2 As System.Windows.Forms.Label
    Friend WithEvents lblGesWaehr1 As System.Windows.Forms.Label
    Friend WithEvents lblEinWaehr As System.Windows.Forms.Label
    Friend WithEvents lblAusWaehr As System.Windows.Forms.Label
    Friend WithEvents cmdTabAusFixEntf As System.Windows.Forms.Button
    Friend WithEvents lblTabAusVarWaehr2 As System.Windows.Forms.Label
    Friend WithEvents lblTabAusVarWaehr1 As System.Windows.Forms.Label
    Friend WithEvents lblTabAusVarSumme As System.Windows.Forms.Label
    Friend WithEvents lblTabAusVarZwischenSumme As System.Windows.Forms.Label
    Friend WithEvents cmdTabAusVarEntf As System.Windows.Forms.Button
    Friend WithEvents cmdTabEinEntf As System.Windows.Forms.Button
    Friend WithEvents lblTabAusFixZwischenSumme As System.Windows.Forms.Label
    Friend WithEvents lblTabAusFixSumme As System.Windows.Forms.Label
    Friend WithEvents lblTabAusFixWaehr1 As System.Windows.Forms.Label
    Friend WithEvents lblTabAusFixWaehr2 As System.Windows.Forms.Label
    Friend WithEvents lblTabEinZwischenSumme As System.Windows.Forms.Label
    Friend WithEvents lblTabEinSumme As System.Windows.Forms.Label
    Friend WithEvents lblTabEinWaehr1 As System.Windows.Forms.Label
    Friend WithEvents lblTabEinWaehr2 As System.Windows.Forms.Label
    Friend WithEvents grpEinnahmen As System.Windows.Forms.GroupBox
    Friend WithEvents grpAusgaben As System.Windows.Forms.GroupBox
    Friend WithEvents grpGesAus As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblGesAus As System.Windows.Forms.Label
    Friend WithEvents tabPunkteKonten As System.Windows.Forms.TabPage
    Friend WithEvents cmdVerwalten As System.Windows.Forms.Button
    Friend WithEvents txtPunkte As System.Windows.Forms.TextBox
    Friend WithEvents lblPunktekontoName As System.Windows.Forms.Label
    Friend WithEvents picLogoHaupt As System.Windows.Forms.PictureBox
    Friend WithEvents lblEinBetrag As System.Windows.Forms.Label
    Friend WithEvents lblEinUntKat As System.Windows.Forms.Label
    Friend WithEvents lblEinKat As System.Windows.Forms.Label
    Friend WithEvents lblAusBetrag As System.Windows.Forms.Label
    Friend WithEvents lblAusUntKat As System.Windows.Forms.Label
    Friend WithEvents lblAusKat As System.Windows.Forms.Label
    Friend WithEvents lblEinSumme As System.Windows.Forms.Label
    Friend WithEvents lblEinZwiSumme As System.Windows.Forms.Label
    Friend WithEvents lblAusFixSumme As System.Windows.Forms.Label
    Friend WithEvents lblAusFixZwiSumme As System.Windows.Forms.Label
    Friend WithEvents lblAusVarSumme As System.Windows.Forms.Label
    Friend WithEvents lblAusVarZwiSumme As System.Windows.Forms.Label
    Friend WithEvents lblUebersch As System.Windows.Forms.Label
    Friend WithEvents lblSummeAus As System.Windows.Forms.Label
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents lblPunkte As System.Windows.Forms.Label
    Friend WithEvents lblSummeEin As System.Windows.Forms.Label
    Friend WithEvents cmdTabEinAend As System.Windows.Forms.Button
    Friend WithEvents cmdTabAusFixAend As System.Windows.Forms.Button
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTaschenrechner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWaehrRechner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEinkliste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKaufen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegistrierung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFragezeichen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAuswertung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgabenMon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJahr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgabenJahr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEntwicklung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdEin As System.Windows.Forms.DataGridView
    Friend WithEvents grdAusFix As System.Windows.Forms.DataGridView
    Friend WithEvents grdAusVar As System.Windows.Forms.DataGridView
    Friend WithEvents grdPunkteKonten As System.Windows.Forms.DataGridView
    Friend WithEvents picLogoHaupt_Free As System.Windows.Forms.PictureBox
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConMonatlich As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConBenutzer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConEntfernen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picLogoHauptEng As System.Windows.Forms.PictureBox
    Friend WithEvents picLogoHauptEng_Free As System.Windows.Forms.PictureBox
    Friend WithEvents cmdTabAusVarAend As System.Windows.Forms.Button
    Private SelZeilen() As Integer
End Class
