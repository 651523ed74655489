<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEinAusFixAend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEinAusFixAend))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblBetrag = New System.Windows.Forms.Label()
        Me.txtBetrag = New System.Windows.Forms.TextBox()
        Me.lblIntervall = New System.Windows.Forms.Label()
        Me.lblWaehr = New System.Windows.Forms.Label()
        Me.cmbIntervall = New System.Windows.Forms.ComboBox()
        Me.lblAlle = New System.Windows.Forms.Label()
        Me.nudMonate = New System.Windows.Forms.NumericUpDown()
        Me.lblMonate = New System.Windows.Forms.Label()
        CType(Me.nudMonate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(124, 123)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 24)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'lblBetrag
        '
        Me.lblBetrag.AutoSize = True
        Me.lblBetrag.Location = New System.Drawing.Point(12, 20)
        Me.lblBetrag.Name = "lblBetrag"
        Me.lblBetrag.Size = New System.Drawing.Size(41, 13)
        Me.lblBetrag.TabIndex = 5
        Me.lblBetrag.Text = "Betrag:"
        '
        'txtBetrag
        '
        Me.txtBetrag.Location = New System.Drawing.Point(73, 17)
        Me.txtBetrag.Name = "txtBetrag"
        Me.txtBetrag.Size = New System.Drawing.Size(85, 20)
        Me.txtBetrag.TabIndex = 0
        Me.txtBetrag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIntervall
        '
        Me.lblIntervall.AutoSize = True
        Me.lblIntervall.Location = New System.Drawing.Point(12, 60)
        Me.lblIntervall.Name = "lblIntervall"
        Me.lblIntervall.Size = New System.Drawing.Size(47, 13)
        Me.lblIntervall.TabIndex = 7
        Me.lblIntervall.Text = "Intervall:"
        '
        'lblWaehr
        '
        Me.lblWaehr.AutoSize = True
        Me.lblWaehr.Location = New System.Drawing.Point(164, 20)
        Me.lblWaehr.Name = "lblWaehr"
        Me.lblWaehr.Size = New System.Drawing.Size(48, 13)
        Me.lblWaehr.TabIndex = 8
        Me.lblWaehr.Text = "WAEHR"
        '
        'cmbIntervall
        '
        Me.cmbIntervall.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntervall.FormattingEnabled = True
        Me.cmbIntervall.Location = New System.Drawing.Point(73, 57)
        Me.cmbIntervall.Name = "cmbIntervall"
        Me.cmbIntervall.Size = New System.Drawing.Size(139, 21)
        Me.cmbIntervall.TabIndex = 1
        '
        'lblAlle
        '
        Me.lblAlle.Location = New System.Drawing.Point(70, 89)
        Me.lblAlle.Name = "lblAlle"
        Me.lblAlle.Size = New System.Drawing.Size(38, 13)
        Me.lblAlle.TabIndex = 10
        Me.lblAlle.Text = "Alle"
        Me.lblAlle.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAlle.Visible = False
        '
        'nudMonate
        '
        Me.nudMonate.Location = New System.Drawing.Point(114, 87)
        Me.nudMonate.Name = "nudMonate"
        Me.nudMonate.Size = New System.Drawing.Size(44, 20)
        Me.nudMonate.TabIndex = 2
        Me.nudMonate.Visible = False
        '
        'lblMonate
        '
        Me.lblMonate.AutoSize = True
        Me.lblMonate.Location = New System.Drawing.Point(164, 89)
        Me.lblMonate.Name = "lblMonate"
        Me.lblMonate.Size = New System.Drawing.Size(43, 13)
        Me.lblMonate.TabIndex = 13
        Me.lblMonate.Text = "Monate"
        Me.lblMonate.Visible = False
        '
        'frmEinAusFixAend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 154)
        Me.Controls.Add(Me.lblMonate)
        Me.Controls.Add(Me.nudMonate)
        Me.Controls.Add(Me.lblAlle)
        Me.Controls.Add(Me.cmbIntervall)
        Me.Controls.Add(Me.lblWaehr)
        Me.Controls.Add(Me.lblIntervall)
        Me.Controls.Add(Me.txtBetrag)
        Me.Controls.Add(Me.lblBetrag)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmEinAusFixAend"
        Me.Text = "Ändern..."
        CType(Me.nudMonate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblBetrag As System.Windows.Forms.Label
    Friend WithEvents txtBetrag As System.Windows.Forms.TextBox
    Friend WithEvents lblIntervall As System.Windows.Forms.Label
    Friend WithEvents lblWaehr As System.Windows.Forms.Label
    Friend WithEvents cmbIntervall As System.Windows.Forms.ComboBox
    Friend WithEvents lblAlle As System.Windows.Forms.Label
    Friend WithEvents nudMonate As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMonate As System.Windows.Forms.Label
End Class
