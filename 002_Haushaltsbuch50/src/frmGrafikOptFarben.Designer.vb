<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrafikOptFarben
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrafikOptFarben))
        Me.lblFarbe1 = New System.Windows.Forms.Label()
        Me.lblFarbe2 = New System.Windows.Forms.Label()
        Me.lblFarbe3 = New System.Windows.Forms.Label()
        Me.lblFarbe4 = New System.Windows.Forms.Label()
        Me.lblFarbe5 = New System.Windows.Forms.Label()
        Me.lblFarbe6 = New System.Windows.Forms.Label()
        Me.lblFarbe7 = New System.Windows.Forms.Label()
        Me.lblFarbe8 = New System.Windows.Forms.Label()
        Me.lblFarbe9 = New System.Windows.Forms.Label()
        Me.lblFarbe10 = New System.Windows.Forms.Label()
        Me.cmdFarbe1 = New System.Windows.Forms.Button()
        Me.cmdFarbe2 = New System.Windows.Forms.Button()
        Me.cmdFarbe3 = New System.Windows.Forms.Button()
        Me.cmdFarbe4 = New System.Windows.Forms.Button()
        Me.cmdFarbe5 = New System.Windows.Forms.Button()
        Me.cmdFarbe6 = New System.Windows.Forms.Button()
        Me.cmdFarbe7 = New System.Windows.Forms.Button()
        Me.cmdFarbe8 = New System.Windows.Forms.Button()
        Me.cmdFarbe9 = New System.Windows.Forms.Button()
        Me.cmdFarbe10 = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.lblKat1 = New System.Windows.Forms.Label()
        Me.lblKat2 = New System.Windows.Forms.Label()
        Me.lblKat3 = New System.Windows.Forms.Label()
        Me.lblKat4 = New System.Windows.Forms.Label()
        Me.lblKat5 = New System.Windows.Forms.Label()
        Me.lblKat6 = New System.Windows.Forms.Label()
        Me.lblKat7 = New System.Windows.Forms.Label()
        Me.lblKat8 = New System.Windows.Forms.Label()
        Me.lblKat9 = New System.Windows.Forms.Label()
        Me.lblKat10 = New System.Windows.Forms.Label()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.dlgAusgFarben = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'lblFarbe1
        '
        Me.lblFarbe1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe1.Location = New System.Drawing.Point(216, 16)
        Me.lblFarbe1.Name = "lblFarbe1"
        Me.lblFarbe1.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe1.TabIndex = 0
        Me.lblFarbe1.Visible = False
        '
        'lblFarbe2
        '
        Me.lblFarbe2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe2.Location = New System.Drawing.Point(216, 48)
        Me.lblFarbe2.Name = "lblFarbe2"
        Me.lblFarbe2.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe2.TabIndex = 1
        Me.lblFarbe2.Visible = False
        '
        'lblFarbe3
        '
        Me.lblFarbe3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe3.Location = New System.Drawing.Point(216, 80)
        Me.lblFarbe3.Name = "lblFarbe3"
        Me.lblFarbe3.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe3.TabIndex = 2
        Me.lblFarbe3.Visible = False
        '
        'lblFarbe4
        '
        Me.lblFarbe4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe4.Location = New System.Drawing.Point(216, 112)
        Me.lblFarbe4.Name = "lblFarbe4"
        Me.lblFarbe4.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe4.TabIndex = 3
        Me.lblFarbe4.Visible = False
        '
        'lblFarbe5
        '
        Me.lblFarbe5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe5.Location = New System.Drawing.Point(216, 144)
        Me.lblFarbe5.Name = "lblFarbe5"
        Me.lblFarbe5.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe5.TabIndex = 4
        Me.lblFarbe5.Visible = False
        '
        'lblFarbe6
        '
        Me.lblFarbe6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe6.Location = New System.Drawing.Point(216, 176)
        Me.lblFarbe6.Name = "lblFarbe6"
        Me.lblFarbe6.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe6.TabIndex = 5
        Me.lblFarbe6.Visible = False
        '
        'lblFarbe7
        '
        Me.lblFarbe7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe7.Location = New System.Drawing.Point(216, 208)
        Me.lblFarbe7.Name = "lblFarbe7"
        Me.lblFarbe7.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe7.TabIndex = 6
        Me.lblFarbe7.Visible = False
        '
        'lblFarbe8
        '
        Me.lblFarbe8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe8.Location = New System.Drawing.Point(216, 240)
        Me.lblFarbe8.Name = "lblFarbe8"
        Me.lblFarbe8.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe8.TabIndex = 7
        Me.lblFarbe8.Visible = False
        '
        'lblFarbe9
        '
        Me.lblFarbe9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe9.Location = New System.Drawing.Point(216, 272)
        Me.lblFarbe9.Name = "lblFarbe9"
        Me.lblFarbe9.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe9.TabIndex = 8
        Me.lblFarbe9.Visible = False
        '
        'lblFarbe10
        '
        Me.lblFarbe10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFarbe10.Location = New System.Drawing.Point(216, 304)
        Me.lblFarbe10.Name = "lblFarbe10"
        Me.lblFarbe10.Size = New System.Drawing.Size(32, 16)
        Me.lblFarbe10.TabIndex = 9
        Me.lblFarbe10.Visible = False
        '
        'cmdFarbe1
        '
        Me.cmdFarbe1.Location = New System.Drawing.Point(272, 13)
        Me.cmdFarbe1.Name = "cmdFarbe1"
        Me.cmdFarbe1.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe1.TabIndex = 10
        Me.cmdFarbe1.Text = "..."
        Me.cmdFarbe1.Visible = False
        '
        'cmdFarbe2
        '
        Me.cmdFarbe2.Location = New System.Drawing.Point(272, 45)
        Me.cmdFarbe2.Name = "cmdFarbe2"
        Me.cmdFarbe2.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe2.TabIndex = 11
        Me.cmdFarbe2.Text = "..."
        Me.cmdFarbe2.Visible = False
        '
        'cmdFarbe3
        '
        Me.cmdFarbe3.Location = New System.Drawing.Point(272, 77)
        Me.cmdFarbe3.Name = "cmdFarbe3"
        Me.cmdFarbe3.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe3.TabIndex = 12
        Me.cmdFarbe3.Text = "..."
        Me.cmdFarbe3.Visible = False
        '
        'cmdFarbe4
        '
        Me.cmdFarbe4.Location = New System.Drawing.Point(272, 109)
        Me.cmdFarbe4.Name = "cmdFarbe4"
        Me.cmdFarbe4.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe4.TabIndex = 13
        Me.cmdFarbe4.Text = "..."
        Me.cmdFarbe4.Visible = False
        '
        'cmdFarbe5
        '
        Me.cmdFarbe5.Location = New System.Drawing.Point(272, 141)
        Me.cmdFarbe5.Name = "cmdFarbe5"
        Me.cmdFarbe5.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe5.TabIndex = 14
        Me.cmdFarbe5.Text = "..."
        Me.cmdFarbe5.Visible = False
        '
        'cmdFarbe6
        '
        Me.cmdFarbe6.Location = New System.Drawing.Point(272, 173)
        Me.cmdFarbe6.Name = "cmdFarbe6"
        Me.cmdFarbe6.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe6.TabIndex = 15
        Me.cmdFarbe6.Text = "..."
        Me.cmdFarbe6.Visible = False
        '
        'cmdFarbe7
        '
        Me.cmdFarbe7.Location = New System.Drawing.Point(272, 205)
        Me.cmdFarbe7.Name = "cmdFarbe7"
        Me.cmdFarbe7.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe7.TabIndex = 16
        Me.cmdFarbe7.Text = "..."
        Me.cmdFarbe7.Visible = False
        '
        'cmdFarbe8
        '
        Me.cmdFarbe8.Location = New System.Drawing.Point(272, 237)
        Me.cmdFarbe8.Name = "cmdFarbe8"
        Me.cmdFarbe8.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe8.TabIndex = 17
        Me.cmdFarbe8.Text = "..."
        Me.cmdFarbe8.Visible = False
        '
        'cmdFarbe9
        '
        Me.cmdFarbe9.Location = New System.Drawing.Point(272, 269)
        Me.cmdFarbe9.Name = "cmdFarbe9"
        Me.cmdFarbe9.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe9.TabIndex = 18
        Me.cmdFarbe9.Text = "..."
        Me.cmdFarbe9.Visible = False
        '
        'cmdFarbe10
        '
        Me.cmdFarbe10.Location = New System.Drawing.Point(272, 301)
        Me.cmdFarbe10.Name = "cmdFarbe10"
        Me.cmdFarbe10.Size = New System.Drawing.Size(28, 20)
        Me.cmdFarbe10.TabIndex = 19
        Me.cmdFarbe10.Text = "..."
        Me.cmdFarbe10.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(220, 391)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 24)
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "OK"
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(128, 392)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(75, 23)
        Me.cmdAbbrechen.TabIndex = 21
        Me.cmdAbbrechen.Text = "Abbrechen"
        '
        'lblKat1
        '
        Me.lblKat1.Location = New System.Drawing.Point(8, 17)
        Me.lblKat1.Name = "lblKat1"
        Me.lblKat1.Size = New System.Drawing.Size(200, 16)
        Me.lblKat1.TabIndex = 22
        Me.lblKat1.Text = "Kat1"
        Me.lblKat1.Visible = False
        '
        'lblKat2
        '
        Me.lblKat2.Location = New System.Drawing.Point(8, 49)
        Me.lblKat2.Name = "lblKat2"
        Me.lblKat2.Size = New System.Drawing.Size(200, 16)
        Me.lblKat2.TabIndex = 23
        Me.lblKat2.Text = "Kat2"
        Me.lblKat2.Visible = False
        '
        'lblKat3
        '
        Me.lblKat3.Location = New System.Drawing.Point(8, 81)
        Me.lblKat3.Name = "lblKat3"
        Me.lblKat3.Size = New System.Drawing.Size(200, 16)
        Me.lblKat3.TabIndex = 24
        Me.lblKat3.Text = "Kat3"
        Me.lblKat3.Visible = False
        '
        'lblKat4
        '
        Me.lblKat4.Location = New System.Drawing.Point(8, 113)
        Me.lblKat4.Name = "lblKat4"
        Me.lblKat4.Size = New System.Drawing.Size(200, 16)
        Me.lblKat4.TabIndex = 25
        Me.lblKat4.Text = "Kat4"
        Me.lblKat4.Visible = False
        '
        'lblKat5
        '
        Me.lblKat5.Location = New System.Drawing.Point(8, 145)
        Me.lblKat5.Name = "lblKat5"
        Me.lblKat5.Size = New System.Drawing.Size(200, 16)
        Me.lblKat5.TabIndex = 26
        Me.lblKat5.Text = "Kat5"
        Me.lblKat5.Visible = False
        '
        'lblKat6
        '
        Me.lblKat6.Location = New System.Drawing.Point(8, 177)
        Me.lblKat6.Name = "lblKat6"
        Me.lblKat6.Size = New System.Drawing.Size(200, 16)
        Me.lblKat6.TabIndex = 27
        Me.lblKat6.Text = "Kat6"
        Me.lblKat6.Visible = False
        '
        'lblKat7
        '
        Me.lblKat7.Location = New System.Drawing.Point(8, 209)
        Me.lblKat7.Name = "lblKat7"
        Me.lblKat7.Size = New System.Drawing.Size(200, 16)
        Me.lblKat7.TabIndex = 28
        Me.lblKat7.Text = "Kat7"
        Me.lblKat7.Visible = False
        '
        'lblKat8
        '
        Me.lblKat8.Location = New System.Drawing.Point(8, 241)
        Me.lblKat8.Name = "lblKat8"
        Me.lblKat8.Size = New System.Drawing.Size(200, 16)
        Me.lblKat8.TabIndex = 29
        Me.lblKat8.Text = "Kat8"
        Me.lblKat8.Visible = False
        '
        'lblKat9
        '
        Me.lblKat9.Location = New System.Drawing.Point(8, 273)
        Me.lblKat9.Name = "lblKat9"
        Me.lblKat9.Size = New System.Drawing.Size(200, 16)
        Me.lblKat9.TabIndex = 30
        Me.lblKat9.Text = "Kat9"
        Me.lblKat9.Visible = False
        '
        'lblKat10
        '
        Me.lblKat10.Location = New System.Drawing.Point(8, 305)
        Me.lblKat10.Name = "lblKat10"
        Me.lblKat10.Size = New System.Drawing.Size(200, 16)
        Me.lblKat10.TabIndex = 31
        Me.lblKat10.Text = "Kat10"
        Me.lblKat10.Visible = False
        '
        'lblHinweis
        '
        Me.lblHinweis.Location = New System.Drawing.Point(8, 336)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(288, 48)
        Me.lblHinweis.TabIndex = 32
        Me.lblHinweis.Text = "...Nur für die zehn ersten (wichtigsten) Kategorien können die Farben gewählt werden. Danach beginnt die Farbreihe automatisch wieder von vorn..."
        Me.lblHinweis.Visible = False
        '
        'frmGrafikOptFarben
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 424)
        Me.Controls.Add(Me.lblHinweis)
        Me.Controls.Add(Me.lblKat10)
        Me.Controls.Add(Me.lblKat9)
        Me.Controls.Add(Me.lblKat8)
        Me.Controls.Add(Me.lblKat7)
        Me.Controls.Add(Me.lblKat6)
        Me.Controls.Add(Me.lblKat5)
        Me.Controls.Add(Me.lblKat4)
        Me.Controls.Add(Me.lblKat3)
        Me.Controls.Add(Me.lblKat2)
        Me.Controls.Add(Me.lblKat1)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdFarbe10)
        Me.Controls.Add(Me.cmdFarbe9)
        Me.Controls.Add(Me.cmdFarbe8)
        Me.Controls.Add(Me.cmdFarbe7)
        Me.Controls.Add(Me.cmdFarbe6)
        Me.Controls.Add(Me.cmdFarbe5)
        Me.Controls.Add(Me.cmdFarbe4)
        Me.Controls.Add(Me.cmdFarbe3)
        Me.Controls.Add(Me.cmdFarbe2)
        Me.Controls.Add(Me.cmdFarbe1)
        Me.Controls.Add(Me.lblFarbe10)
        Me.Controls.Add(Me.lblFarbe9)
        Me.Controls.Add(Me.lblFarbe8)
        Me.Controls.Add(Me.lblFarbe7)
        Me.Controls.Add(Me.lblFarbe6)
        Me.Controls.Add(Me.lblFarbe5)
        Me.Controls.Add(Me.lblFarbe4)
        Me.Controls.Add(Me.lblFarbe3)
        Me.Controls.Add(Me.lblFarbe2)
        Me.Controls.Add(Me.lblFarbe1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGrafikOptFarben"
        Me.Text = "Farben..."
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblFarbe1 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe2 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe3 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe4 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe5 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe6 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe7 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe8 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe9 As System.Windows.Forms.Label
    Friend WithEvents lblFarbe10 As System.Windows.Forms.Label
    Friend WithEvents cmdFarbe1 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe2 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe3 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe4 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe5 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe6 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe7 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe8 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe9 As System.Windows.Forms.Button
    Friend WithEvents cmdFarbe10 As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents lblKat1 As System.Windows.Forms.Label
    Friend WithEvents lblKat2 As System.Windows.Forms.Label
    Friend WithEvents lblKat3 As System.Windows.Forms.Label
    Friend WithEvents lblKat4 As System.Windows.Forms.Label
    Friend WithEvents lblKat5 As System.Windows.Forms.Label
    Friend WithEvents lblKat6 As System.Windows.Forms.Label
    Friend WithEvents lblKat7 As System.Windows.Forms.Label
    Friend WithEvents lblKat8 As System.Windows.Forms.Label
    Friend WithEvents lblKat9 As System.Windows.Forms.Label
    Friend WithEvents lblKat10 As System.Windows.Forms.Label
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
    Friend WithEvents dlgAusgFarben As System.Windows.Forms.ColorDialog
End Class
