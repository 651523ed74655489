''' <summary>
''' A dialog for editing the ten colours of one of three chart colour sets, chosen by
''' AktuelleFarbenAuswahl: "AusgabenMonat" gives the AusgMonSaeulenFarbe fields, "AusgabenJahr" the
''' AusgJahrSaeulenFarbe fields, and any other value the EntwFarbe fields. On load the colour fields
''' of GrafikStandardEinstellungen are copied into the working copy TempGrfkStdEinst, and
''' Anzeige_Fenster lays out rows, each made of a colour swatch, a category name and a button. Every
''' button click goes through Waehle_Farbe, which changes only the working copy and the swatch. OK
''' copies the working copy back into GrafikStandardEinstellungen, while Cancel closes without
''' copying, which discards every edit. Anzeige_Fenster must run before any click, because it fills
''' the control arrays that Waehle_Farbe uses.
''' </summary>
Public Class frmGrafikOptFarben

    ''' <summary>
    ''' Working copy of the colours. Edits made in this dialog stay here until OK copies them back
    ''' to GrafikStandardEinstellungen.
    ''' </summary>
    Dim TempGrfkStdEinst As GrfkStEinst

    ''' <summary>
    ''' Colour swatch labels. Index 0 to 9 equals the button number minus 1, and Anzeige_Fenster
    ''' fills the array.
    ''' </summary>
    Dim LabelArr(9) As Label
    ''' <summary>
    ''' Labels that show the category names. They use the same indexes as LabelArr.
    ''' </summary>
    Dim LabelBezArr(9) As Label
    ''' <summary>
    ''' Colour buttons, using the same indexes as LabelArr. Anzeige_Fenster uses them only to make
    ''' rows visible.
    ''' </summary>
    Dim CmdArr(9) As Button

    ''' <summary>
    ''' The order of these calls matters: Anzeige_Fenster colours the swatches from
    ''' TempGrfkStdEinst, so the working copy has to be filled before the display step.
    ''' </summary>
    Private Sub frmGrafikOptFarben_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Einstellen_Sprache_GrfkOptFarben()
        Swap_Colors(GrafikStandardEinstellungen, TempGrfkStdEinst)
        Anzeige_Fenster()
    End Sub

    ''' <summary>
    ''' Each of the ten handlers passes its own 1-based number, and Waehle_Farbe subtracts one. For
    ''' example, cmdFarbe3 passes 3, which gives ColArr(2), which is AusgMonSaeulenFarbe_3 when the
    ''' monthly set is active.
    ''' </summary>
    Private Sub cmdFarbe1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe1.Click
        Call Waehle_Farbe(1)
    End Sub

    Private Sub cmdFarbe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe2.Click
        Call Waehle_Farbe(2)
    End Sub

    Private Sub cmdFarbe3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe3.Click
        Call Waehle_Farbe(3)
    End Sub

    Private Sub cmdFarbe4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe4.Click
        Call Waehle_Farbe(4)
    End Sub

    Private Sub cmdFarbe5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe5.Click
        Call Waehle_Farbe(5)
    End Sub

    Private Sub cmdFarbe6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe6.Click
        Call Waehle_Farbe(6)
    End Sub

    Private Sub cmdFarbe7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe7.Click
        Call Waehle_Farbe(7)
    End Sub

    Private Sub cmdFarbe8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe8.Click
        Call Waehle_Farbe(8)
    End Sub

    Private Sub cmdFarbe9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe9.Click
        Call Waehle_Farbe(9)
    End Sub

    Private Sub cmdFarbe10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFarbe10.Click
        Call Waehle_Farbe(10)
    End Sub

    ''' <summary>
    ''' Closes without writing back, so GrafikStandardEinstellungen keeps the values it had before
    ''' the dialog opened.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Copies all thirty fields back, including the two sets that were not shown. Those sets
        ' come back unchanged because this dialog never edits them.
        Swap_Colors(TempGrfkStdEinst, GrafikStandardEinstellungen)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the window title, the Cancel text and the hint text from StandardEinstellungen.Sprache.
    ''' Any value other than "English" gets the German texts, the same as "Deutsch". The text of
    ''' cmdOK is not changed here.
    ''' </summary>
    Private Sub Einstellen_Sprache_GrfkOptFarben()

        Select Case StandardEinstellungen.Sprache

            Case "Deutsch"

                Me.Text = "Farben..."
                cmdAbbrechen.Text = "Abbrechen"
                lblHinweis.Text = "...Nur für die zehn ersten (wichtigsten) Kategorien können die Farben gewählt werden. Danach beginnt die Farbreihe automatisch wieder von vorn..."

            Case "English"

                Me.Text = "Colors..."
                cmdAbbrechen.Text = "Cancel"
                lblHinweis.Text = "...The colors can be chosen only for the first ten (most important) categories. After that the color-row start over from the beginning..."

            Case Else

                Me.Text = "Farben..."
                cmdAbbrechen.Text = "Abbrechen"
                lblHinweis.Text = "...Nur für die zehn ersten (wichtigsten) Kategorien können die Farben gewählt werden. Danach beginnt die Farbreihe automatisch wieder von vorn..."

        End Select

    End Sub

    ''' <summary>
    ''' Copies in one direction only, from the first argument to the second, field by field for all
    ''' three sets of ten colours. The target is passed ByRef so the caller's variable receives the
    ''' assignments.
    ''' </summary>
    Private Sub Swap_Colors(ByVal StdEinst_1 As GrfkStEinst, ByRef StdEinst_2 As GrfkStEinst)

        StdEinst_2.AusgMonSaeulenFarbe_1 = StdEinst_1.AusgMonSaeulenFarbe_1
        StdEinst_2.AusgMonSaeulenFarbe_2 = StdEinst_1.AusgMonSaeulenFarbe_2
        StdEinst_2.AusgMonSaeulenFarbe_3 = StdEinst_1.AusgMonSaeulenFarbe_3
        StdEinst_2.AusgMonSaeulenFarbe_4 = StdEinst_1.AusgMonSaeulenFarbe_4
        StdEinst_2.AusgMonSaeulenFarbe_5 = StdEinst_1.AusgMonSaeulenFarbe_5
        StdEinst_2.AusgMonSaeulenFarbe_6 = StdEinst_1.AusgMonSaeulenFarbe_6
        StdEinst_2.AusgMonSaeulenFarbe_7 = StdEinst_1.AusgMonSaeulenFarbe_7
        StdEinst_2.AusgMonSaeulenFarbe_8 = StdEinst_1.AusgMonSaeulenFarbe_8
        StdEinst_2.AusgMonSaeulenFarbe_9 = StdEinst_1.AusgMonSaeulenFarbe_9
        StdEinst_2.AusgMonSaeulenFarbe_10 = StdEinst_1.AusgMonSaeulenFarbe_10

        StdEinst_2.AusgJahrSaeulenFarbe_1 = StdEinst_1.AusgJahrSaeulenFarbe_1
        StdEinst_2.AusgJahrSaeulenFarbe_2 = StdEinst_1.AusgJahrSaeulenFarbe_2
        StdEinst_2.AusgJahrSaeulenFarbe_3 = StdEinst_1.AusgJahrSaeulenFarbe_3
        StdEinst_2.AusgJahrSaeulenFarbe_4 = StdEinst_1.AusgJahrSaeulenFarbe_4
        StdEinst_2.AusgJahrSaeulenFarbe_5 = StdEinst_1.AusgJahrSaeulenFarbe_5
        StdEinst_2.AusgJahrSaeulenFarbe_6 = StdEinst_1.AusgJahrSaeulenFarbe_6
        StdEinst_2.AusgJahrSaeulenFarbe_7 = StdEinst_1.AusgJahrSaeulenFarbe_7
        StdEinst_2.AusgJahrSaeulenFarbe_8 = StdEinst_1.AusgJahrSaeulenFarbe_8
        StdEinst_2.AusgJahrSaeulenFarbe_9 = StdEinst_1.AusgJahrSaeulenFarbe_9
        StdEinst_2.AusgJahrSaeulenFarbe_10 = StdEinst_1.AusgJahrSaeulenFarbe_10

        StdEinst_2.EntwFarbe_1 = StdEinst_1.EntwFarbe_1
        StdEinst_2.EntwFarbe_2 = StdEinst_1.EntwFarbe_2
        StdEinst_2.EntwFarbe_3 = StdEinst_1.EntwFarbe_3
        StdEinst_2.EntwFarbe_4 = StdEinst_1.EntwFarbe_4
        StdEinst_2.EntwFarbe_5 = StdEinst_1.EntwFarbe_5
        StdEinst_2.EntwFarbe_6 = StdEinst_1.EntwFarbe_6
        StdEinst_2.EntwFarbe_7 = StdEinst_1.EntwFarbe_7
        StdEinst_2.EntwFarbe_8 = StdEinst_1.EntwFarbe_8
        StdEinst_2.EntwFarbe_9 = StdEinst_1.EntwFarbe_9
        StdEinst_2.EntwFarbe_10 = StdEinst_1.EntwFarbe_10

    End Sub

    ''' <summary>
    ''' Collects the ten colours of the active set into ColArr, opens the colour dialog on the
    ''' chosen entry, and then writes all ten back into the working copy. Index must be between 1
    ''' and 10, because Index - 1 is used on ten-element arrays.
    ''' </summary>
    Private Sub Waehle_Farbe(ByVal Index As Integer)

        Dim ColArr(9) As Color

        ' This three-way choice of set has to match the one in Anzeige_Fenster. Otherwise the
        ' swatches would show one set while the clicks edit another.
        If AktuelleFarbenAuswahl = "AusgabenMonat" Then
            ColArr(0) = TempGrfkStdEinst.AusgMonSaeulenFarbe_1
            ColArr(1) = TempGrfkStdEinst.AusgMonSaeulenFarbe_2
            ColArr(2) = TempGrfkStdEinst.AusgMonSaeulenFarbe_3
            ColArr(3) = TempGrfkStdEinst.AusgMonSaeulenFarbe_4
            ColArr(4) = TempGrfkStdEinst.AusgMonSaeulenFarbe_5
            ColArr(5) = TempGrfkStdEinst.AusgMonSaeulenFarbe_6
            ColArr(6) = TempGrfkStdEinst.AusgMonSaeulenFarbe_7
            ColArr(7) = TempGrfkStdEinst.AusgMonSaeulenFarbe_8
            ColArr(8) = TempGrfkStdEinst.AusgMonSaeulenFarbe_9
            ColArr(9) = TempGrfkStdEinst.AusgMonSaeulenFarbe_10
        ElseIf AktuelleFarbenAuswahl = "AusgabenJahr" Then
            ColArr(0) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_1
            ColArr(1) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_2
            ColArr(2) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_3
            ColArr(3) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_4
            ColArr(4) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_5
            ColArr(5) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_6
            ColArr(6) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_7
            ColArr(7) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_8
            ColArr(8) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_9
            ColArr(9) = TempGrfkStdEinst.AusgJahrSaeulenFarbe_10
        Else
            ColArr(0) = TempGrfkStdEinst.EntwFarbe_1
            ColArr(1) = TempGrfkStdEinst.EntwFarbe_2
            ColArr(2) = TempGrfkStdEinst.EntwFarbe_3
            ColArr(3) = TempGrfkStdEinst.EntwFarbe_4
            ColArr(4) = TempGrfkStdEinst.EntwFarbe_5
            ColArr(5) = TempGrfkStdEinst.EntwFarbe_6
            ColArr(6) = TempGrfkStdEinst.EntwFarbe_7
            ColArr(7) = TempGrfkStdEinst.EntwFarbe_8
            ColArr(8) = TempGrfkStdEinst.EntwFarbe_9
            ColArr(9) = TempGrfkStdEinst.EntwFarbe_10
        End If

        ' Preselects the current colour so the dialog opens on it.
        dlgAusgFarben.Color = ColArr(Index - 1)

        ' Only an OK result changes the array entry and recolours the swatch. LabelArr must
        ' already be filled by Anzeige_Fenster.
        If dlgAusgFarben.ShowDialog = Windows.Forms.DialogResult.OK Then
            ColArr(Index - 1) = dlgAusgFarben.Color
            LabelArr(Index - 1).BackColor = dlgAusgFarben.Color
        End If

        ' The write-back runs whatever the dialog result was. After a cancelled dialog it stores
        ' the same ten values again, so the working copy is unchanged.
        If AktuelleFarbenAuswahl = "AusgabenMonat" Then
            TempGrfkStdEinst.AusgMonSaeulenFarbe_1 = ColArr(0)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_2 = ColArr(1)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_3 = ColArr(2)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_4 = ColArr(3)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_5 = ColArr(4)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_6 = ColArr(5)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_7 = ColArr(6)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_8 = ColArr(7)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_9 = ColArr(8)
            TempGrfkStdEinst.AusgMonSaeulenFarbe_10 = ColArr(9)
        ElseIf AktuelleFarbenAuswahl = "AusgabenJahr" Then
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_1 = ColArr(0)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_2 = ColArr(1)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_3 = ColArr(2)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_4 = ColArr(3)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_5 = ColArr(4)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_6 = ColArr(5)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_7 = ColArr(6)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_8 = ColArr(7)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_9 = ColArr(8)
            TempGrfkStdEinst.AusgJahrSaeulenFarbe_10 = ColArr(9)
        Else
            TempGrfkStdEinst.EntwFarbe_1 = ColArr(0)
            TempGrfkStdEinst.EntwFarbe_2 = ColArr(1)
            TempGrfkStdEinst.EntwFarbe_3 = ColArr(2)
            TempGrfkStdEinst.EntwFarbe_4 = ColArr(3)
            TempGrfkStdEinst.EntwFarbe_5 = ColArr(4)
            TempGrfkStdEinst.EntwFarbe_6 = ColArr(5)
            TempGrfkStdEinst.EntwFarbe_7 = ColArr(6)
            TempGrfkStdEinst.EntwFarbe_8 = ColArr(7)
            TempGrfkStdEinst.EntwFarbe_9 = ColArr(8)
            TempGrfkStdEinst.EntwFarbe_10 = ColArr(9)
        End If

    End Sub

    ''' <summary>
    ''' Connects the designer controls to the arrays, colours the swatches from the working copy,
    ''' chooses how many rows to show and names them, and then moves the buttons and resizes the
    ''' form to fit.
    ''' </summary>
    Private Sub Anzeige_Fenster()

        Dim LoopSteuer As Integer
        Dim LoopSteuer_2 As Integer
        Dim MaxElement As Integer
        ' One-element arrays passed to Gruppiere_Ausgaben_Prozent. Their upper bounds are read
        ' afterwards to count the category names, StrArr for the fixed table and StrArr_2 for the
        ' variable table.
        Dim StrArr(0) As String
        Dim StrArr_2(0) As String
        Dim ValArr(0) As Single
        Dim ValArr_2(0) As Single

        ' The arrays are filled in designer order, so index i holds the controls of row i + 1.
        LabelArr(0) = lblFarbe1
        LabelArr(1) = lblFarbe2
        LabelArr(2) = lblFarbe3
        LabelArr(3) = lblFarbe4
        LabelArr(4) = lblFarbe5
        LabelArr(5) = lblFarbe6
        LabelArr(6) = lblFarbe7
        LabelArr(7) = lblFarbe8
        LabelArr(8) = lblFarbe9
        LabelArr(9) = lblFarbe10

        LabelBezArr(0) = lblKat1
        LabelBezArr(1) = lblKat2
        LabelBezArr(2) = lblKat3
        LabelBezArr(3) = lblKat4
        LabelBezArr(4) = lblKat5
        LabelBezArr(5) = lblKat6
        LabelBezArr(6) = lblKat7
        LabelBezArr(7) = lblKat8
        LabelBezArr(8) = lblKat9
        LabelBezArr(9) = lblKat10

        CmdArr(0) = cmdFarbe1
        CmdArr(1) = cmdFarbe2
        CmdArr(2) = cmdFarbe3
        CmdArr(3) = cmdFarbe4
        CmdArr(4) = cmdFarbe5
        CmdArr(5) = cmdFarbe6
        CmdArr(6) = cmdFarbe7
        CmdArr(7) = cmdFarbe8
        CmdArr(8) = cmdFarbe9
        CmdArr(9) = cmdFarbe10

        If AktuelleFarbenAuswahl = "AusgabenMonat" Then
            LabelArr(0).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_1
            LabelArr(1).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_2
            LabelArr(2).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_3
            LabelArr(3).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_4
            LabelArr(4).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_5
            LabelArr(5).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_6
            LabelArr(6).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_7
            LabelArr(7).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_8
            LabelArr(8).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_9
            LabelArr(9).BackColor = TempGrfkStdEinst.AusgMonSaeulenFarbe_10
            ' For the monthly set, the names come from grouping the monthly fixed and variable
            ' expense tables.
            Call Gruppiere_Ausgaben_Prozent(TabelleAusgabenFix, StrArr, ValArr, False)
            Call Gruppiere_Ausgaben_Prozent(TabelleAusgabenVar, StrArr_2, ValArr_2, False)
        ElseIf AktuelleFarbenAuswahl = "AusgabenJahr" Then
            LabelArr(0).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_1
            LabelArr(1).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_2
            LabelArr(2).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_3
            LabelArr(3).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_4
            LabelArr(4).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_5
            LabelArr(5).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_6
            LabelArr(6).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_7
            LabelArr(7).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_8
            LabelArr(8).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_9
            LabelArr(9).BackColor = TempGrfkStdEinst.AusgJahrSaeulenFarbe_10
            ' For the yearly set, the names come from the Gesamt tables.
            Call Gruppiere_Ausgaben_Prozent(TabelleAusgabenFixGesamt, StrArr, ValArr, False)
            Call Gruppiere_Ausgaben_Prozent(TabelleAusgabenVarGesamt, StrArr_2, ValArr_2, False)
        Else
            ' For this set, the names are taken later from FormGrafik.lstKateg.
            LabelArr(0).BackColor = TempGrfkStdEinst.EntwFarbe_1
            LabelArr(1).BackColor = TempGrfkStdEinst.EntwFarbe_2
            LabelArr(2).BackColor = TempGrfkStdEinst.EntwFarbe_3
            LabelArr(3).BackColor = TempGrfkStdEinst.EntwFarbe_4
            LabelArr(4).BackColor = TempGrfkStdEinst.EntwFarbe_5
            LabelArr(5).BackColor = TempGrfkStdEinst.EntwFarbe_6
            LabelArr(6).BackColor = TempGrfkStdEinst.EntwFarbe_7
            LabelArr(7).BackColor = TempGrfkStdEinst.EntwFarbe_8
            LabelArr(8).BackColor = TempGrfkStdEinst.EntwFarbe_9
            LabelArr(9).BackColor = TempGrfkStdEinst.EntwFarbe_10
        End If

        ' The row count is the larger of the two upper bounds, capped at 9, so at most ten rows
        ' appear. For example, upper bounds of 4 and 12 give 12, which is capped to 9: ten rows
        ' are shown along with the hint.
        If AktuelleFarbenAuswahl = "AusgabenMonat" Or AktuelleFarbenAuswahl = "AusgabenJahr" Then
            MaxElement = UBound(StrArr)
            If UBound(StrArr_2) > MaxElement Then
                MaxElement = UBound(StrArr_2)
            End If
            If MaxElement > 9 Then MaxElement = 9
            ' Only rows 0 to MaxElement are made visible, and the other rows are not touched here.
            ' The buttons are moved on every pass, but only the last pass counts. With fewer than
            ' ten rows they sit 15 below the last visible swatch; with ten rows the hint label is
            ' shown and they sit 15 below it.
            For LoopSteuer = 0 To MaxElement
                LabelArr(LoopSteuer).Visible = True
                LabelBezArr(LoopSteuer).Visible = True
                CmdArr(LoopSteuer).Visible = True
                If MaxElement < 9 Then
                    cmdAbbrechen.Top = LabelArr(LoopSteuer).Top + LabelArr(LoopSteuer).Height + 15
                    cmdOK.Top = cmdAbbrechen.Top
                Else
                    lblHinweis.Visible = True
                    cmdAbbrechen.Top = lblHinweis.Top + lblHinweis.Height + 15
                    cmdOK.Top = cmdAbbrechen.Top
                End If
                ' The form height is set from the new button position: 20 plus cmdOK.Top plus
                ' cmdOK.Height plus 15.
                Me.Height = 20 + cmdOK.Top + cmdOK.Height + 15
            Next
            ' The longer list is named first. A row shows "longer / shorter" while both lists have
            ' an entry at that index, and after that the longer list's name alone. For example,
            ' with StrArr bound 2 and StrArr_2 bound 4, rows 0 to 2 read "variable / fixed" and
            ' rows 3 and 4 show only the variable name.
            For LoopSteuer = 0 To MaxElement
                If UBound(StrArr) >= UBound(StrArr_2) Then
                    If LoopSteuer <= UBound(StrArr_2) Then
                        LabelBezArr(LoopSteuer).Text = StrArr(LoopSteuer) + " / " + StrArr_2(LoopSteuer)
                    Else
                        LabelBezArr(LoopSteuer).Text = StrArr(LoopSteuer)
                    End If
                Else
                    If LoopSteuer <= UBound(StrArr) Then
                        LabelBezArr(LoopSteuer).Text = StrArr_2(LoopSteuer) + " / " + StrArr(LoopSteuer)
                    Else
                        LabelBezArr(LoopSteuer).Text = StrArr_2(LoopSteuer)
                    End If
                End If
            Next
        Else
            ' With an empty list no rows are shown, and the buttons keep their designer position.
            ' With 14 items, MaxElement becomes 13 and is then capped to 9, so ten rows are shown
            ' along with the hint.
            If FormGrafik.lstKateg.Items.Count > 0 Then
                MaxElement = FormGrafik.lstKateg.Items.Count - 1
                If MaxElement > 9 Then MaxElement = 9
                For LoopSteuer = 0 To MaxElement
                    LabelArr(LoopSteuer).Visible = True
                    LabelBezArr(LoopSteuer).Visible = True
                    CmdArr(LoopSteuer).Visible = True
                    If MaxElement < 9 Then
                        cmdAbbrechen.Top = LabelArr(LoopSteuer).Top + LabelArr(LoopSteuer).Height + 15
                        cmdOK.Top = cmdAbbrechen.Top
                    Else
                        lblHinweis.Visible = True
                        cmdAbbrechen.Top = lblHinweis.Top + lblHinweis.Height + 15
                        cmdOK.Top = cmdAbbrechen.Top
                    End If
                    Me.Height = 20 + cmdOK.Top + cmdOK.Height + 15
                    ' Each row takes its name from the list item at the same index, converted with
                    ' CStr.
                    LabelBezArr(LoopSteuer).Text = CStr(FormGrafik.lstKateg.Items(LoopSteuer))
                Next
            End If
        End If

    End Sub

End Class
