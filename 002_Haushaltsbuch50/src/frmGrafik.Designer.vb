Partial Class frmGrafik
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuAusgFix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgFix_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAusgVar_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBenutzerDef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEin_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents prtDocGrafik As System.Drawing.Printing.PrintDocument

End Class
