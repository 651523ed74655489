Partial Class frmOptionen
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtWaehrFaktor As System.Windows.Forms.TextBox
    Friend WithEvents cmdWaehrHinzfg As System.Windows.Forms.Button
    Friend WithEvents cmdWaehrEntf As System.Windows.Forms.Button
    Friend WithEvents lblWaehrFaktor As System.Windows.Forms.Label
    Friend WithEvents lstWaehrWaehr As System.Windows.Forms.ListBox
    Friend WithEvents lnkKurse As System.Windows.Forms.LinkLabel
    Friend WithEvents tabPunkte As System.Windows.Forms.TabPage
    Friend WithEvents lstPunkteKonten As System.Windows.Forms.ListBox
    Friend WithEvents lnkPunkteInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdPunkteEntfernen As System.Windows.Forms.Button
    Friend WithEvents cmdPunkteHinzufuegen As System.Windows.Forms.Button
    Friend WithEvents txtPunkteLink As System.Windows.Forms.TextBox
    Friend WithEvents txtPunkteName As System.Windows.Forms.TextBox
    Friend WithEvents lblNeueKateg As System.Windows.Forms.Label
    Friend WithEvents lblUnterKateg As System.Windows.Forms.Label
    Friend WithEvents lblKateg As System.Windows.Forms.Label
    Friend WithEvents lblEur As System.Windows.Forms.Label
    Friend WithEvents lblFaktWaehr As System.Windows.Forms.Label
    Friend WithEvents lblNameWaehr As System.Windows.Forms.Label
    Friend WithEvents lblStdWaehr As System.Windows.Forms.Label
    Friend WithEvents lblLinkPkt As System.Windows.Forms.Label
    Friend WithEvents lblNamePkt As System.Windows.Forms.Label
    Friend WithEvents tabAllgem As System.Windows.Forms.TabPage
    Friend WithEvents lblSprache As System.Windows.Forms.Label
    Friend WithEvents cmbSprache As System.Windows.Forms.ComboBox
    Friend WithEvents cmdKatAuf As System.Windows.Forms.Button
    Friend WithEvents cmdKatAb As System.Windows.Forms.Button
    Friend WithEvents cmdAlpOrdnen As System.Windows.Forms.Button
    Friend WithEvents imgOptionen As System.Windows.Forms.ImageList
End Class
