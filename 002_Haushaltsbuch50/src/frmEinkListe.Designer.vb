<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEinkListe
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

    Friend WithEvents dlgPrintEinkListe As System.Windows.Forms.PrintDialog
    Friend WithEvents prtDocEinkListe As System.Drawing.Printing.PrintDocument
    Friend WithEvents grdEinkListe As System.Windows.Forms.DataGridView
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents cmdRauf As System.Windows.Forms.Button
    Friend WithEvents cmdRunter As System.Windows.Forms.Button
    Friend WithEvents grpEintrag As System.Windows.Forms.GroupBox
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdHinzufuegen As System.Windows.Forms.Button
    Friend WithEvents txtNeuerEintr As System.Windows.Forms.TextBox
    Friend WithEvents lblBemerkung As System.Windows.Forms.Label
    Friend WithEvents txtBemerkung As System.Windows.Forms.TextBox
    Friend WithEvents pnlHilfe As System.Windows.Forms.Panel
    Friend WithEvents ttpHilfe As System.Windows.Forms.ToolTip
    Friend WithEvents imgToolbar As System.Windows.Forms.ImageList
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEinkListe))
        Me.dlgPrintEinkListe = New System.Windows.Forms.PrintDialog()
        Me.prtDocEinkListe = New System.Drawing.Printing.PrintDocument()
        Me.imgToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.grdEinkListe = New System.Windows.Forms.DataGridView()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.cmdRauf = New System.Windows.Forms.Button()
        Me.cmdRunter = New System.Windows.Forms.Button()
        Me.grpEintrag = New System.Windows.Forms.GroupBox()
        Me.pnlHilfe = New System.Windows.Forms.Panel()
        Me.lblBemerkung = New System.Windows.Forms.Label()
        Me.txtBemerkung = New System.Windows.Forms.TextBox()
        Me.cmdHinzufuegen = New System.Windows.Forms.Button()
        Me.txtNeuerEintr = New System.Windows.Forms.TextBox()
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.ttpHilfe = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdEinkListe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEintrag.SuspendLayout()
        Me.SuspendLayout()
        '
        'dlgPrintEinkListe
        '
        Me.dlgPrintEinkListe.UseEXDialog = True
        '
        'prtDocEinkListe
        '
        '
        'imgToolbar
        '
        Me.imgToolbar.ImageStream = CType(resources.GetObject("imgToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolbar.TransparentColor = System.Drawing.Color.Transparent
        Me.imgToolbar.Images.SetKeyName(0, "")
        '
        'grdEinkListe
        '
        Me.grdEinkListe.AllowUserToAddRows = False
        Me.grdEinkListe.AllowUserToDeleteRows = False
        Me.grdEinkListe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEinkListe.Location = New System.Drawing.Point(5, 12)
        Me.grdEinkListe.Name = "grdEinkListe"
        Me.grdEinkListe.ReadOnly = True
        Me.grdEinkListe.RowHeadersVisible = False
        Me.grdEinkListe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEinkListe.Size = New System.Drawing.Size(323, 216)
        Me.grdEinkListe.TabIndex = 0
        Me.grdEinkListe.TabStop = False
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(248, 397)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(5, 397)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(114, 24)
        Me.cmdDrucken.TabIndex = 3
        Me.cmdDrucken.TabStop = False
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'cmdRauf
        '
        Me.cmdRauf.Image = CType(resources.GetObject("cmdRauf.Image"), System.Drawing.Image)
        Me.cmdRauf.Location = New System.Drawing.Point(5, 234)
        Me.cmdRauf.Name = "cmdRauf"
        Me.cmdRauf.Size = New System.Drawing.Size(40, 29)
        Me.cmdRauf.TabIndex = 5
        Me.cmdRauf.TabStop = False
        Me.cmdRauf.UseVisualStyleBackColor = True
        '
        'cmdRunter
        '
        Me.cmdRunter.Image = CType(resources.GetObject("cmdRunter.Image"), System.Drawing.Image)
        Me.cmdRunter.Location = New System.Drawing.Point(53, 234)
        Me.cmdRunter.Name = "cmdRunter"
        Me.cmdRunter.Size = New System.Drawing.Size(40, 29)
        Me.cmdRunter.TabIndex = 6
        Me.cmdRunter.TabStop = False
        Me.cmdRunter.UseVisualStyleBackColor = True
        '
        'grpEintrag
        '
        Me.grpEintrag.Controls.Add(Me.pnlHilfe)
        Me.grpEintrag.Controls.Add(Me.lblBemerkung)
        Me.grpEintrag.Controls.Add(Me.txtBemerkung)
        Me.grpEintrag.Controls.Add(Me.cmdHinzufuegen)
        Me.grpEintrag.Controls.Add(Me.txtNeuerEintr)
        Me.grpEintrag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEintrag.Location = New System.Drawing.Point(5, 280)
        Me.grpEintrag.Name = "grpEintrag"
        Me.grpEintrag.Size = New System.Drawing.Size(323, 87)
        Me.grpEintrag.TabIndex = 11
        Me.grpEintrag.TabStop = False
        Me.grpEintrag.Text = "Neuer Eintrag:"
        '
        'pnlHilfe
        '
        Me.pnlHilfe.BackgroundImage = CType(resources.GetObject("pnlHilfe.BackgroundImage"), System.Drawing.Image)
        Me.pnlHilfe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlHilfe.Location = New System.Drawing.Point(262, 46)
        Me.pnlHilfe.Name = "pnlHilfe"
        Me.pnlHilfe.Size = New System.Drawing.Size(35, 35)
        Me.pnlHilfe.TabIndex = 12
        '
        'lblBemerkung
        '
        Me.lblBemerkung.AutoSize = True
        Me.lblBemerkung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBemerkung.Location = New System.Drawing.Point(6, 54)
        Me.lblBemerkung.Name = "lblBemerkung"
        Me.lblBemerkung.Size = New System.Drawing.Size(108, 13)
        Me.lblBemerkung.TabIndex = 11
        Me.lblBemerkung.Text = "Bemerkung / Menge:"
        '
        'txtBemerkung
        '
        Me.txtBemerkung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBemerkung.Location = New System.Drawing.Point(120, 51)
        Me.txtBemerkung.Name = "txtBemerkung"
        Me.txtBemerkung.Size = New System.Drawing.Size(117, 20)
        Me.txtBemerkung.TabIndex = 1
        '
        'cmdHinzufuegen
        '
        Me.cmdHinzufuegen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHinzufuegen.Location = New System.Drawing.Point(243, 16)
        Me.cmdHinzufuegen.Name = "cmdHinzufuegen"
        Me.cmdHinzufuegen.Size = New System.Drawing.Size(80, 24)
        Me.cmdHinzufuegen.TabIndex = 2
        Me.cmdHinzufuegen.Text = "Hinzufügen"
        Me.cmdHinzufuegen.UseVisualStyleBackColor = True
        '
        'txtNeuerEintr
        '
        Me.txtNeuerEintr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNeuerEintr.Location = New System.Drawing.Point(9, 19)
        Me.txtNeuerEintr.Name = "txtNeuerEintr"
        Me.txtNeuerEintr.Size = New System.Drawing.Size(228, 20)
        Me.txtNeuerEintr.TabIndex = 0
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.Location = New System.Drawing.Point(248, 236)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.Size = New System.Drawing.Size(80, 24)
        Me.cmdLoeschen.TabIndex = 3
        Me.cmdLoeschen.TabStop = False
        Me.cmdLoeschen.Text = "Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = True
        '
        'ttpHilfe
        '
        Me.ttpHilfe.AutoPopDelay = 500000000
        Me.ttpHilfe.InitialDelay = 500
        Me.ttpHilfe.IsBalloon = True
        Me.ttpHilfe.ReshowDelay = 10
        Me.ttpHilfe.ShowAlways = True
        '
        'frmEinkListe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(332, 426)
        Me.Controls.Add(Me.cmdLoeschen)
        Me.Controls.Add(Me.grpEintrag)
        Me.Controls.Add(Me.cmdRunter)
        Me.Controls.Add(Me.cmdRauf)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdEinkListe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmEinkListe"
        Me.Text = "Einkaufsliste"
        Me.TopMost = True
        CType(Me.grdEinkListe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEintrag.ResumeLayout(False)
        Me.grpEintrag.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
