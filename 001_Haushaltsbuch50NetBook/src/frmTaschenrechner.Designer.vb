<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaschenrechner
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

    Friend WithEvents lblErgebnis As System.Windows.Forms.Label
    Friend WithEvents cmdCE As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd9 As System.Windows.Forms.Button
    Friend WithEvents cmd8 As System.Windows.Forms.Button
    Friend WithEvents cmd7 As System.Windows.Forms.Button
    Friend WithEvents cmdDivision As System.Windows.Forms.Button
    Friend WithEvents cmdMultipl As System.Windows.Forms.Button
    Friend WithEvents cmdAddition As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmdPunkt As System.Windows.Forms.Button
    Friend WithEvents cmdGleich As System.Windows.Forms.Button
    Friend WithEvents cmdNeg As System.Windows.Forms.Button
    Friend WithEvents cmdProzent As System.Windows.Forms.Button
    Friend WithEvents cmdSubtrakt As System.Windows.Forms.Button
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaschenrechner))
        Me.lblErgebnis = New System.Windows.Forms.Label
        Me.cmdCE = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd6 = New System.Windows.Forms.Button
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd9 = New System.Windows.Forms.Button
        Me.cmd8 = New System.Windows.Forms.Button
        Me.cmd7 = New System.Windows.Forms.Button
        Me.cmdDivision = New System.Windows.Forms.Button
        Me.cmdMultipl = New System.Windows.Forms.Button
        Me.cmdSubtrakt = New System.Windows.Forms.Button
        Me.cmdAddition = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmdPunkt = New System.Windows.Forms.Button
        Me.cmdGleich = New System.Windows.Forms.Button
        Me.cmdNeg = New System.Windows.Forms.Button
        Me.cmdProzent = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblErgebnis
        '
        Me.lblErgebnis.BackColor = System.Drawing.Color.White
        Me.lblErgebnis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblErgebnis.Location = New System.Drawing.Point(8, 16)
        Me.lblErgebnis.Name = "lblErgebnis"
        Me.lblErgebnis.Size = New System.Drawing.Size(152, 24)
        Me.lblErgebnis.TabIndex = 0
        Me.lblErgebnis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdCE
        '
        Me.cmdCE.Location = New System.Drawing.Point(8, 48)
        Me.cmdCE.Name = "cmdCE"
        Me.cmdCE.Size = New System.Drawing.Size(32, 24)
        Me.cmdCE.TabIndex = 1
        Me.cmdCE.Text = "CE"
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(8, 144)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(32, 24)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "1"
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(48, 144)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(32, 24)
        Me.cmd2.TabIndex = 3
        Me.cmd2.Text = "2"
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(88, 144)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(32, 24)
        Me.cmd3.TabIndex = 4
        Me.cmd3.Text = "3"
        '
        'cmd6
        '
        Me.cmd6.Location = New System.Drawing.Point(88, 112)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(32, 24)
        Me.cmd6.TabIndex = 7
        Me.cmd6.Text = "6"
        '
        'cmd5
        '
        Me.cmd5.Location = New System.Drawing.Point(48, 112)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(32, 24)
        Me.cmd5.TabIndex = 6
        Me.cmd5.Text = "5"
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(8, 112)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(32, 24)
        Me.cmd4.TabIndex = 5
        Me.cmd4.Text = "4"
        '
        'cmd9
        '
        Me.cmd9.Location = New System.Drawing.Point(88, 80)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(32, 24)
        Me.cmd9.TabIndex = 10
        Me.cmd9.Text = "9"
        '
        'cmd8
        '
        Me.cmd8.Location = New System.Drawing.Point(48, 80)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(32, 24)
        Me.cmd8.TabIndex = 9
        Me.cmd8.Text = "8"
        '
        'cmd7
        '
        Me.cmd7.Location = New System.Drawing.Point(8, 80)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(32, 24)
        Me.cmd7.TabIndex = 8
        Me.cmd7.Text = "7"
        '
        'cmdDivision
        '
        Me.cmdDivision.Location = New System.Drawing.Point(88, 48)
        Me.cmdDivision.Name = "cmdDivision"
        Me.cmdDivision.Size = New System.Drawing.Size(32, 24)
        Me.cmdDivision.TabIndex = 11
        Me.cmdDivision.Text = "/"
        '
        'cmdMultipl
        '
        Me.cmdMultipl.Location = New System.Drawing.Point(128, 48)
        Me.cmdMultipl.Name = "cmdMultipl"
        Me.cmdMultipl.Size = New System.Drawing.Size(32, 24)
        Me.cmdMultipl.TabIndex = 12
        Me.cmdMultipl.Text = "x"
        '
        'cmdSubtrakt
        '
        Me.cmdSubtrakt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSubtrakt.Location = New System.Drawing.Point(128, 80)
        Me.cmdSubtrakt.Name = "cmdSubtrakt"
        Me.cmdSubtrakt.Size = New System.Drawing.Size(32, 24)
        Me.cmdSubtrakt.TabIndex = 13
        Me.cmdSubtrakt.Text = "-"
        '
        'cmdAddition
        '
        Me.cmdAddition.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddition.Location = New System.Drawing.Point(128, 112)
        Me.cmdAddition.Name = "cmdAddition"
        Me.cmdAddition.Size = New System.Drawing.Size(32, 24)
        Me.cmdAddition.TabIndex = 14
        Me.cmdAddition.Text = "+"
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(8, 176)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(32, 24)
        Me.cmd0.TabIndex = 15
        Me.cmd0.Text = "0"
        '
        'cmdPunkt
        '
        Me.cmdPunkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPunkt.Location = New System.Drawing.Point(48, 176)
        Me.cmdPunkt.Name = "cmdPunkt"
        Me.cmdPunkt.Size = New System.Drawing.Size(32, 24)
        Me.cmdPunkt.TabIndex = 16
        Me.cmdPunkt.Text = "."
        '
        'cmdGleich
        '
        Me.cmdGleich.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGleich.Location = New System.Drawing.Point(128, 144)
        Me.cmdGleich.Name = "cmdGleich"
        Me.cmdGleich.Size = New System.Drawing.Size(32, 56)
        Me.cmdGleich.TabIndex = 17
        Me.cmdGleich.Text = "="
        '
        'cmdNeg
        '
        Me.cmdNeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNeg.Location = New System.Drawing.Point(88, 176)
        Me.cmdNeg.Name = "cmdNeg"
        Me.cmdNeg.Size = New System.Drawing.Size(32, 24)
        Me.cmdNeg.TabIndex = 18
        Me.cmdNeg.Text = "+/- "
        '
        'cmdProzent
        '
        Me.cmdProzent.Location = New System.Drawing.Point(48, 48)
        Me.cmdProzent.Name = "cmdProzent"
        Me.cmdProzent.Size = New System.Drawing.Size(32, 24)
        Me.cmdProzent.TabIndex = 19
        Me.cmdProzent.Text = "%"
        '
        'frmTaschenrechner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(170, 210)
        Me.Controls.Add(Me.cmdProzent)
        Me.Controls.Add(Me.cmdNeg)
        Me.Controls.Add(Me.cmdGleich)
        Me.Controls.Add(Me.cmdPunkt)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmdAddition)
        Me.Controls.Add(Me.cmdSubtrakt)
        Me.Controls.Add(Me.cmdMultipl)
        Me.Controls.Add(Me.cmdDivision)
        Me.Controls.Add(Me.cmd9)
        Me.Controls.Add(Me.cmd8)
        Me.Controls.Add(Me.cmd7)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmdCE)
        Me.Controls.Add(Me.lblErgebnis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTaschenrechner"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Taschenrechner"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
