<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrafikKategorie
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrafikKategorie))
        Me.mnuGrafikKategorie = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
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
        Me.picGrafik = New System.Windows.Forms.PictureBox
        Me.dlgPrintGrafikKateg = New System.Windows.Forms.PrintDialog
        Me.docPrintGrafikKateg = New System.Drawing.Printing.PrintDocument
        Me.mnuGrafikKategorie.SuspendLayout()
        CType(Me.picGrafik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuGrafikKategorie
        '
        Me.mnuGrafikKategorie.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuKategorien})
        Me.mnuGrafikKategorie.Location = New System.Drawing.Point(0, 0)
        Me.mnuGrafikKategorie.Name = "mnuGrafikKategorie"
        Me.mnuGrafikKategorie.Size = New System.Drawing.Size(653, 24)
        Me.mnuGrafikKategorie.TabIndex = 0
        Me.mnuGrafikKategorie.Text = "MenuStrip1"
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
        'picGrafik
        '
        Me.picGrafik.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.picGrafik.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picGrafik.Location = New System.Drawing.Point(5, 27)
        Me.picGrafik.Name = "picGrafik"
        Me.picGrafik.Size = New System.Drawing.Size(644, 304)
        Me.picGrafik.TabIndex = 1
        Me.picGrafik.TabStop = False
        '
        'dlgPrintGrafikKateg
        '
        Me.dlgPrintGrafikKateg.UseEXDialog = True
        '
        'docPrintGrafikKateg
        '
        Me.docPrintGrafikKateg.DocumentName = ""
        '
        'frmGrafikKategorie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 340)
        Me.Controls.Add(Me.picGrafik)
        Me.Controls.Add(Me.mnuGrafikKategorie)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuGrafikKategorie
        Me.MaximizeBox = False
        Me.Name = "frmGrafikKategorie"
        Me.Text = "Kategorie"
        Me.TopMost = True
        Me.mnuGrafikKategorie.ResumeLayout(False)
        Me.mnuGrafikKategorie.PerformLayout()
        CType(Me.picGrafik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuGrafikKategorie As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKategorien As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents picGrafik As System.Windows.Forms.PictureBox
    Friend WithEvents dlgPrintGrafikKateg As System.Windows.Forms.PrintDialog
    Friend WithEvents docPrintGrafikKateg As System.Drawing.Printing.PrintDocument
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
End Class
