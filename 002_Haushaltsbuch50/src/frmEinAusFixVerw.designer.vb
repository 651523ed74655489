<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEinAusFixVerw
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEinAusFixVerw))
        Me.tabVerwalten = New System.Windows.Forms.TabControl()
        Me.tabEin = New System.Windows.Forms.TabPage()
        Me.cmdEinAendern = New System.Windows.Forms.Button()
        Me.cmdEinEntfernen = New System.Windows.Forms.Button()
        Me.grdEinnahmen = New System.Windows.Forms.DataGridView()
        Me.tabAusFix = New System.Windows.Forms.TabPage()
        Me.cmdAusFixAendern = New System.Windows.Forms.Button()
        Me.cmdAusFixEntfernen = New System.Windows.Forms.Button()
        Me.grdAusFix = New System.Windows.Forms.DataGridView()
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.tabVerwalten.SuspendLayout()
        Me.tabEin.SuspendLayout()
        CType(Me.grdEinnahmen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAusFix.SuspendLayout()
        CType(Me.grdAusFix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabVerwalten
        '
        Me.tabVerwalten.Controls.Add(Me.tabEin)
        Me.tabVerwalten.Controls.Add(Me.tabAusFix)
        Me.tabVerwalten.Location = New System.Drawing.Point(4, 6)
        Me.tabVerwalten.Name = "tabVerwalten"
        Me.tabVerwalten.SelectedIndex = 0
        Me.tabVerwalten.Size = New System.Drawing.Size(337, 311)
        Me.tabVerwalten.TabIndex = 0
        '
        'tabEin
        '
        Me.tabEin.Controls.Add(Me.cmdEinAendern)
        Me.tabEin.Controls.Add(Me.cmdEinEntfernen)
        Me.tabEin.Controls.Add(Me.grdEinnahmen)
        Me.tabEin.Location = New System.Drawing.Point(4, 22)
        Me.tabEin.Name = "tabEin"
        Me.tabEin.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEin.Size = New System.Drawing.Size(329, 285)
        Me.tabEin.TabIndex = 0
        Me.tabEin.Text = "Einnahmen"
        Me.tabEin.UseVisualStyleBackColor = True
        '
        'cmdEinAendern
        '
        Me.cmdEinAendern.Location = New System.Drawing.Point(145, 251)
        Me.cmdEinAendern.Name = "cmdEinAendern"
        Me.cmdEinAendern.Size = New System.Drawing.Size(80, 24)
        Me.cmdEinAendern.TabIndex = 2
        Me.cmdEinAendern.Text = "Ändern"
        Me.cmdEinAendern.UseVisualStyleBackColor = True
        '
        'cmdEinEntfernen
        '
        Me.cmdEinEntfernen.Location = New System.Drawing.Point(243, 251)
        Me.cmdEinEntfernen.Name = "cmdEinEntfernen"
        Me.cmdEinEntfernen.Size = New System.Drawing.Size(80, 24)
        Me.cmdEinEntfernen.TabIndex = 1
        Me.cmdEinEntfernen.Text = "Entfernen"
        Me.cmdEinEntfernen.UseVisualStyleBackColor = True
        '
        'grdEinnahmen
        '
        Me.grdEinnahmen.AllowUserToAddRows = False
        Me.grdEinnahmen.AllowUserToDeleteRows = False
        Me.grdEinnahmen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdEinnahmen.Location = New System.Drawing.Point(6, 6)
        Me.grdEinnahmen.Name = "grdEinnahmen"
        Me.grdEinnahmen.RowHeadersVisible = False
        Me.grdEinnahmen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdEinnahmen.Size = New System.Drawing.Size(317, 230)
        Me.grdEinnahmen.TabIndex = 0
        '
        'tabAusFix
        '
        Me.tabAusFix.Controls.Add(Me.cmdAusFixAendern)
        Me.tabAusFix.Controls.Add(Me.cmdAusFixEntfernen)
        Me.tabAusFix.Controls.Add(Me.grdAusFix)
        Me.tabAusFix.Location = New System.Drawing.Point(4, 22)
        Me.tabAusFix.Name = "tabAusFix"
        Me.tabAusFix.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAusFix.Size = New System.Drawing.Size(329, 285)
        Me.tabAusFix.TabIndex = 1
        Me.tabAusFix.Text = "Fixe Ausgaben"
        Me.tabAusFix.UseVisualStyleBackColor = True
        '
        'cmdAusFixAendern
        '
        Me.cmdAusFixAendern.Location = New System.Drawing.Point(145, 251)
        Me.cmdAusFixAendern.Name = "cmdAusFixAendern"
        Me.cmdAusFixAendern.Size = New System.Drawing.Size(80, 24)
        Me.cmdAusFixAendern.TabIndex = 4
        Me.cmdAusFixAendern.Text = "Ändern"
        Me.cmdAusFixAendern.UseVisualStyleBackColor = True
        '
        'cmdAusFixEntfernen
        '
        Me.cmdAusFixEntfernen.Location = New System.Drawing.Point(243, 251)
        Me.cmdAusFixEntfernen.Name = "cmdAusFixEntfernen"
        Me.cmdAusFixEntfernen.Size = New System.Drawing.Size(80, 24)
        Me.cmdAusFixEntfernen.TabIndex = 3
        Me.cmdAusFixEntfernen.Text = "Entfernen"
        Me.cmdAusFixEntfernen.UseVisualStyleBackColor = True
        '
        'grdAusFix
        '
        Me.grdAusFix.AllowUserToAddRows = False
        Me.grdAusFix.AllowUserToDeleteRows = False
        Me.grdAusFix.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAusFix.Location = New System.Drawing.Point(6, 6)
        Me.grdAusFix.Name = "grdAusFix"
        Me.grdAusFix.RowHeadersVisible = False
        Me.grdAusFix.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAusFix.Size = New System.Drawing.Size(317, 230)
        Me.grdAusFix.TabIndex = 0
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.Location = New System.Drawing.Point(243, 335)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.Size = New System.Drawing.Size(88, 24)
        Me.cmdSchliessen.TabIndex = 3
        Me.cmdSchliessen.Text = "Schließen"
        '
        'frmEinAusFixVerw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 371)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.tabVerwalten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmEinAusFixVerw"
        Me.Text = "Einnahmen und fixe Ausgaben verwalten..."
        Me.tabVerwalten.ResumeLayout(False)
        Me.tabEin.ResumeLayout(False)
        CType(Me.grdEinnahmen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAusFix.ResumeLayout(False)
        CType(Me.grdAusFix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabVerwalten As System.Windows.Forms.TabControl
    Friend WithEvents tabEin As System.Windows.Forms.TabPage
    Friend WithEvents tabAusFix As System.Windows.Forms.TabPage
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents cmdEinAendern As System.Windows.Forms.Button
    Friend WithEvents cmdEinEntfernen As System.Windows.Forms.Button
    Friend WithEvents grdEinnahmen As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAusFixAendern As System.Windows.Forms.Button
    Friend WithEvents cmdAusFixEntfernen As System.Windows.Forms.Button
    Friend WithEvents grdAusFix As System.Windows.Forms.DataGridView
End Class
