' Part of the chart form that answers menu, radio button, list and button events and paints
' overview bar charts into the picture box picGrafik. The event handlers record the user's choice
' in form state (AktuelleGrafikKateg, the three CheckedListeEntw flag arrays, the select-all
' button caption) and then call a refill and redraw routine, so that state must be set before the
' redraw runs. Each drawing routine first clears the box, picks labels by
' StandardEinstellungen.Sprache, and returns early when there is nothing to chart. Otherwise it
' draws through CreateGraphics in a logical area of 160 by 100 units and releases its pens,
' brushes, font and graphics through GrafikObjekteFreigeben. Zeichne_Ausgaben sets a fixed window
' and box size and passes the two expense tables to a pie or column routine, chosen by a setting.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    'Variablen_________________________________________________________________________________

    '###################################################################################################################
    '##################################### Einträge Entwicklung ########################################################
    '###################################################################################################################

#Region " Klicken Menueleiste Einnahmen"
    ''' <summary>
    ''' The income menu items 05 to 12 all follow one pattern: they store the category kind and a
    ''' zero-based index equal to the item's number minus one (05 gives 4, 12 gives 11), then let
    ''' Aufrufen_GrafikKateg act on AktuelleGrafikKateg. Both fields must be set before that call.
    ''' </summary>
    Private Sub mnuEin_05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_05.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 4
        Aufrufen_GrafikKateg()
    End Sub
    Private Sub mnuEin_06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_06.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 5
        Aufrufen_GrafikKateg()
    End Sub
    Private Sub mnuEin_07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_07.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 6
        Aufrufen_GrafikKateg()
    End Sub
    Private Sub mnuEin_08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_08.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 7
        Aufrufen_GrafikKateg()
    End Sub
    Private Sub mnuEin_09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_09.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 8
        Aufrufen_GrafikKateg()
    End Sub
    Private Sub mnuEin_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_10.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 9
        Aufrufen_GrafikKateg()
    End Sub
    Private Sub mnuEin_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_11.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 10
        Aufrufen_GrafikKateg()
    End Sub
    Private Sub mnuEin_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_12.Click
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 11
        Aufrufen_GrafikKateg()
    End Sub
#End Region

#Region " Verwenden"
    '______________________________________________________________________________
    'Fungiert als Neuberechnung
    'Durch Klick auf den RadioButton "Einnahmen"
    '______________________________________________________________________________
    Private Sub rdbEinnahmen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEinnahmen.CheckedChanged
        ' Only the development view and the user-defined view with GrafikBenutzTyp 4 refill the
        ' list, each from its own source. Any other mode just redraws. Because the button being
        ' cleared also raises CheckedChanged, a switch between two radio buttons runs this logic
        ' once for each button, and the last run sees the final selection.
        If mnuEntwicklung.Checked = True Then
            Befuelle_EntwicklungsListe(JahresEntwicklung)
        ElseIf (mnuBenutzerDef.Checked = True And GrafikBenutzTyp = 4) Then
            Befuelle_EntwicklungsListe(GrafikBenutzEntwicklung)
        End If
        Zeichne_Entwicklung()
    End Sub

    '______________________________________________________________________________
    'Fungiert als Neuberechnung
    'Durch Klick auf den RadioButton "Fixe Ausgaben"
    '______________________________________________________________________________
    Private Sub rdbAusgFix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusgFix.CheckedChanged
        ' Same refill-then-redraw rule as the income button. Zeichne_Entwicklung reads the radio
        ' state itself, so the handler passes it nothing.
        If mnuEntwicklung.Checked = True Then
            Befuelle_EntwicklungsListe(JahresEntwicklung)
        ElseIf (mnuBenutzerDef.Checked = True And GrafikBenutzTyp = 4) Then
            Befuelle_EntwicklungsListe(GrafikBenutzEntwicklung)
        End If
        Zeichne_Entwicklung()
    End Sub

    '______________________________________________________________________________
    'Fungiert als Neuberechnung
    'Durch Klick auf den RadioButton "Variable Ausgaben"
    '______________________________________________________________________________
    Private Sub rdbAusgVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusgVar.CheckedChanged
        ' Same refill-then-redraw rule as the other two radio buttons. The variable-expense case
        ' is never tested directly here; it is whatever is left once neither other button is
        ' checked.
        If mnuEntwicklung.Checked = True Then
            Befuelle_EntwicklungsListe(JahresEntwicklung)
        ElseIf (mnuBenutzerDef.Checked = True And GrafikBenutzTyp = 4) Then
            Befuelle_EntwicklungsListe(GrafikBenutzEntwicklung)
        End If
        Zeichne_Entwicklung()
    End Sub

    '______________________________________________________________________________
    'Verwendung als Ereignis um die Auswahl der Haken-CheckBox für die Entwicklungs-
    'anzeige festzulegen
    '______________________________________________________________________________
    Private Sub lstKateg_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstKateg.MouseUp
        ' Copies the checked state of every list row into the flag array of the category kind
        ' shown now, then redraws. The array chosen depends only on the radio buttons, so the
        ' three kinds keep separate selections.
        Dim I As Integer

        ' Each array is indexed by list position, so it must have at least lstKateg.Items.Count
        ' elements. Rows past the list end keep their old flags.
        If rdbEinnahmen.Checked = True Then
            If lstKateg.Items.Count > 0 Then
                For I = 0 To lstKateg.Items.Count - 1
                    ' Contains compares item values. If two rows hold equal items, checking one of
                    ' them marks both rows as checked here.
                    If lstKateg.CheckedItems.Contains(lstKateg.Items.Item(I)) Then
                        CheckedListeEntwEin(I) = True
                    Else
                        CheckedListeEntwEin(I) = False
                    End If
                Next
            End If
        ElseIf rdbAusgFix.Checked = True Then
            If lstKateg.Items.Count > 0 Then
                For I = 0 To lstKateg.Items.Count - 1
                    If lstKateg.CheckedItems.Contains(lstKateg.Items.Item(I)) Then
                        CheckedListeEntwAusFix(I) = True
                    Else
                        CheckedListeEntwAusFix(I) = False
                    End If
                Next
            End If
        Else
            If lstKateg.Items.Count > 0 Then
                For I = 0 To lstKateg.Items.Count - 1
                    If lstKateg.CheckedItems.Contains(lstKateg.Items.Item(I)) Then
                        CheckedListeEntwAusVar(I) = True
                    Else
                        CheckedListeEntwAusVar(I) = False
                    End If
                Next
            End If
        End If

        ' Redraws only. The list is not refilled, because the category rows did not change, only
        ' which of them are ticked.
        Zeichne_Entwicklung()
    End Sub

    '______________________________________________________________________________
    'Verwendung um die Haken-CheckBox je nach Anforderung zu setzen oder zu
    'löschen.
    '______________________________________________________________________________
    Private Sub cmdSelekt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelekt.Click
        ' Toggles between ticking and clearing every row, based on the button's current caption.
        ' Either language's "deselect" text clears; any other caption, including an unknown one,
        ' ticks all rows.
        Dim I As Integer

        If cmdSelekt.Text = "Alle deselektieren" Or cmdSelekt.Text = "Deselect all" Then
            If lstKateg.Items.Count > 0 Then
                For I = 0 To lstKateg.Items.Count - 1
                    ' The list box and the flag array for the active category kind are updated
                    ' together, so both agree before the redraw without waiting for a MouseUp.
                    lstKateg.SetItemChecked(I, False)
                    If rdbEinnahmen.Checked = True Then
                        CheckedListeEntwEin(I) = False
                    ElseIf rdbAusgFix.Checked = True Then
                        CheckedListeEntwAusFix(I) = False
                    Else
                        CheckedListeEntwAusVar(I) = False
                    End If
                Next
            End If
            ' After clearing, the caption flips to the select wording, so the next click ticks
            ' everything. Any language other than English gets the German caption.
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    cmdSelekt.Text = "Alle selektieren"
                Case "English"
                    cmdSelekt.Text = "Select all"
                Case Else
                    cmdSelekt.Text = "Alle selektieren"
            End Select
        Else
            If lstKateg.Items.Count > 0 Then
                For I = 0 To lstKateg.Items.Count - 1
                    lstKateg.SetItemChecked(I, True)
                    If rdbEinnahmen.Checked = True Then
                        CheckedListeEntwEin(I) = True
                    ElseIf rdbAusgFix.Checked = True Then
                        CheckedListeEntwAusFix(I) = True
                    Else
                        CheckedListeEntwAusVar(I) = True
                    End If
                Next
            End If
            ' After ticking all rows, the caption flips to the deselect wording, which the test
            ' above recognises in either language.
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    cmdSelekt.Text = "Alle deselektieren"
                Case "English"
                    cmdSelekt.Text = "Deselect all"
                Case Else
                    cmdSelekt.Text = "Alle deselektieren"
            End Select
        End If
        ' Redraw from the updated flag arrays. The list contents are unchanged, so no refill is
        ' needed.
        Zeichne_Entwicklung()
    End Sub
#End Region

    '###################################################################################################################
    '####################################### Übersicht #################################################################
    '###################################################################################################################

#Region "Unterprogramme"
    '______________________________________________________________________________
    'Erzeugt die Einnahmen/Ausgaben Übersicht als Säulendiagramm in einer 
    'PictureBox
    '______________________________________________________________________________
    Private Sub Zeichne_UebersichtKurz(ByVal GrafSummeEin As Single, ByVal GrafSummeAusFix As Single, ByVal GrafSummeAusVar As Single)
        ' Draws four bars: income, fixed expenses, variable expenses, and the balance of income
        ' minus both expenses. When the lowest value is negative, the zero line is raised so a
        ' deficit bar can hang below it. Labels use indices 0 to 2 for the bars and 3 or 4 for
        ' deficit or surplus.
        Dim AusgabeText(4) As String
        Dim PenLinie As New Pen(Color.Black)
        Dim GrafEinBrush As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_1) 'Brush zum Ausfüllen der Balken
        Dim GrafAusFixBrush As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_2) 'Brush zum Ausfüllen der Balken
        Dim GrafAusVarBrush As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_3) 'Brush zum Ausfüllen der Balken
        Dim GrafUeberBrush As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_4) 'Brush zum Ausfüllen der Balken
        ' The font size is given in the logical units set by ScaleTransform below, so text grows
        ' and shrinks with the picture box.
        Dim FontText As New Font("Microsoft Sans Serif", 3)
        Dim BrushText As New SolidBrush(Color.Black)
        Dim Grafik As Graphics                              'Grafikobjekt
        Dim Maximum As Single                               'Berechnung, die dazu dient, den größten Balken zu bestimmen.
        Dim Minimum As Single                               'Berechnung, die dazu dient, den kleinsten Balken zu bestimmen (negativ).

        'Löschen aller alten Daten in der PictureBox
        picGrafik.BackColor = GrafikStandardEinstellungen.UebersHintergrundFarbe
        ' Anything drawn through CreateGraphics is not kept by the control. Refresh repaints the
        ' box at once with the new background, erasing the previous chart before the new one is
        ' drawn.
        picGrafik.Refresh()

        'Initialisieren der farbigen Textfelder (in der PictureBox)
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                AusgabeText(0) = "Einnahmen"
                AusgabeText(1) = "fixe Ausg."
                AusgabeText(2) = "variable Ausg."
                AusgabeText(3) = "Fehlbetrag"
                AusgabeText(4) = "Überschuss"
            Case "English"
                AusgabeText(0) = "Income"
                AusgabeText(1) = "fix Exp."
                AusgabeText(2) = "variable Exp."
                AusgabeText(3) = "Loss"
                AusgabeText(4) = "Profit"
            Case Else
                AusgabeText(0) = "Einnahmen"
                AusgabeText(1) = "fixe Ausg."
                AusgabeText(2) = "variable Ausg."
                AusgabeText(3) = "Fehlbetrag"
                AusgabeText(4) = "Überschuss"
        End Select

        ' A value of -1 in any of the three sums means there is nothing to chart. The box is then
        ' left empty after the refresh above.
        ' All three sums at zero would make Maximum zero and every bar height a division by zero.
        If (GrafSummeEin = -1 Or GrafSummeAusFix = -1 Or GrafSummeAusVar = -1) Or (GrafSummeEin = 0 And GrafSummeAusFix = 0 And GrafSummeAusVar = 0) Then        'Ende: Kontrolle Einnahmen/Ausgaben
            ' No Graphics object exists yet on this path, so only the pens, brushes and font are
            ' released.
            GrafikObjekteFreigeben(PenLinie, FontText, BrushText, GrafEinBrush, GrafAusFixBrush, GrafAusVarBrush, GrafUeberBrush)
            Return
        End If

        ' The transform maps a logical area 160 wide and 100 high onto the box. All coordinates
        ' below use that space: the base line is at y 90, bars are at most 80 high, and bars start
        ' at x 15, 50, 85 and 120 with width 25.
        Grafik = picGrafik.CreateGraphics
        Grafik.ScaleTransform(picGrafik.Width / 160, picGrafik.Height / 100)
        PenLinie.Width = 0.1


        'Bestimmung von max. und min. Balken
        Maximum = Math.Max(GrafSummeEin, GrafSummeAusFix)
        Maximum = Math.Max(Maximum, GrafSummeAusVar)
        Maximum = Math.Max(Maximum, GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar))
        Minimum = Math.Min(GrafSummeEin, GrafSummeAusFix)
        Minimum = Math.Min(Minimum, GrafSummeAusVar)
        Minimum = Math.Min(Minimum, GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar))

        ' Here the 80 units of height cover the range Maximum + |Minimum|, and the zero line sits
        ' |Minimum| above y 90. With income 500, fixed 400 and variable 300, the balance is -200,
        ' the range is 700, and the zero line is at 90 - 200/700*80 ≈ 67.1.
        If Minimum < 0 Then                                 'Es sind negative Bilanzen vorhanden

            '1. Darstellung der negativen Achse
            Grafik.DrawLine(PenLinie, 8, 90 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80), 152, 90 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80))

            '2. Darstellung der Einnahmen
            Grafik.FillRectangle(GrafEinBrush, 15, 90 - ((GrafSummeEin + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80), 25, GrafSummeEin / (Maximum + Math.Abs(Minimum)) * 80)
            ' Each bar's top is its value plus |Minimum| scaled into the range, and its height is
            ' its value alone, so its bottom lands on the raised zero line. In the example, the
            ' income bar runs from y 10 down to about 67.1.
            Grafik.DrawRectangle(PenLinie, 15, 90 - ((GrafSummeEin + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80), 25, GrafSummeEin / (Maximum + Math.Abs(Minimum)) * 80)
            ' Category labels sit 2 units under the raised zero line instead of at the fixed y 92.
            Grafik.DrawString(AusgabeText(0), FontText, BrushText, 15, 92 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80))

            '3. Darstellung der fixen Ausgaben
            Grafik.FillRectangle(GrafAusFixBrush, 50, 90 - ((GrafSummeAusFix + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80), 25, GrafSummeAusFix / (Maximum + Math.Abs(Minimum)) * 80)
            Grafik.DrawRectangle(PenLinie, 50, 90 - ((GrafSummeAusFix + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80), 25, GrafSummeAusFix / (Maximum + Math.Abs(Minimum)) * 80)
            Grafik.DrawString(AusgabeText(1), FontText, BrushText, 50, 92 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80))

            '4. Darstellung der variablen Ausgaben
            Grafik.FillRectangle(GrafAusVarBrush, 85, 90 - ((GrafSummeAusVar + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80), 25, GrafSummeAusVar / (Maximum + Math.Abs(Minimum)) * 80)
            Grafik.DrawRectangle(PenLinie, 85, 90 - ((GrafSummeAusVar + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80), 25, GrafSummeAusVar / (Maximum + Math.Abs(Minimum)) * 80)
            Grafik.DrawString(AusgabeText(2), FontText, BrushText, 85, 92 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80))

            '5. Darstellung der Fehlbetragsgrafik
            Grafik.FillRectangle(GrafUeberBrush, 120, 90 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80), 25, Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80)
            ' The deficit bar starts at the zero line and extends |Minimum| downward, ending
            ' exactly at y 90. In the example it is about 22.9 units tall.
            Grafik.DrawRectangle(PenLinie, 120, 90 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80), 25, Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80)
            ' The label is placed 7 units above the zero line, so it stays clear of the deficit
            ' bar below it.
            Grafik.DrawString(AusgabeText(3), FontText, BrushText, 120, 83 - (Math.Abs(Minimum) / (Maximum + Math.Abs(Minimum)) * 80))

            If GrafikStandardEinstellungen.UebersWerteAnzeigen = True Then
                ' Value texts sit 7 units above each bar top and carry the default currency name.
                ' The balance text goes at the fixed y 93, under the deficit bar.
                Grafik.DrawString(Format(GrafSummeEin, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 15, 83 - ((GrafSummeEin + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80))                           'Ausgabe Einnahme
                Grafik.DrawString(Format(GrafSummeAusFix, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 50, 83 - ((GrafSummeAusFix + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80))                    'Ausgabe fixe Ausg.
                Grafik.DrawString(Format(GrafSummeAusVar, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 85, 83 - ((GrafSummeAusVar + Math.Abs(Minimum)) / (Maximum + Math.Abs(Minimum)) * 80))                    'Ausgabe variable Ausg.
                Grafik.DrawString(Format((GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)), "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 120, 93)
            End If
        Else                                                'Es sind keine negativen Bilanzen vorhanden

            '1. Darstellung der Einnahmen
            Grafik.DrawLine(PenLinie, 8, 90, 152, 90)
            ' In this branch Maximum is at least as large as every value, so heights are value /
            ' Maximum * 80. In the example, income fills the full 80 units (top at y 10), fixed
            ' expenses are 48 high, variable expenses 24, and the surplus 8 (top at y 82).
            Grafik.FillRectangle(GrafEinBrush, 15, 90 - (GrafSummeEin / Maximum * 80), 25, GrafSummeEin / Maximum * 80)
            Grafik.DrawRectangle(PenLinie, 15, 90 - (GrafSummeEin / Maximum * 80), 25, GrafSummeEin / Maximum * 80)
            Grafik.DrawString(AusgabeText(0), FontText, BrushText, 15, 92)

            '2. Darstellung der fixen Ausgaben
            Grafik.FillRectangle(GrafAusFixBrush, 50, 90 - (GrafSummeAusFix / Maximum * 80), 25, GrafSummeAusFix / Maximum * 80)
            Grafik.DrawRectangle(PenLinie, 50, 90 - (GrafSummeAusFix / Maximum * 80), 25, GrafSummeAusFix / Maximum * 80)
            Grafik.DrawString(AusgabeText(1), FontText, BrushText, 50, 92)

            '3. Darstellung der variablen Ausgaben
            Grafik.FillRectangle(GrafAusVarBrush, 85, 90 - (GrafSummeAusVar / Maximum * 80), 25, GrafSummeAusVar / Maximum * 80)
            Grafik.DrawRectangle(PenLinie, 85, 90 - (GrafSummeAusVar / Maximum * 80), 25, GrafSummeAusVar / Maximum * 80)
            Grafik.DrawString(AusgabeText(2), FontText, BrushText, 85, 92)

            Dim Rect As Rectangle = New Rectangle(120, 90 - ((GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)) / Maximum * 80), 25, (GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)) / Maximum * 80)

            '4. Darstellung der Überschussgrafik
            Grafik.FillRectangle(GrafUeberBrush, 120, 90 - ((GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)) / Maximum * 80), 25, (GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)) / Maximum * 80)
            Grafik.DrawRectangle(PenLinie, 120, 90 - ((GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)) / Maximum * 80), 25, (GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)) / Maximum * 80)
            Grafik.DrawString(AusgabeText(4), FontText, BrushText, 120, 92)

            If GrafikStandardEinstellungen.UebersWerteAnzeigen = True Then
                Grafik.DrawString(Format(GrafSummeEin, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 15, 83 - (GrafSummeEin / Maximum * 80))                           'Ausgabe Einnahme
                Grafik.DrawString(Format(GrafSummeAusFix, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 50, 83 - (GrafSummeAusFix / Maximum * 80))                    'Ausgabe fixe Ausg.
                Grafik.DrawString(Format(GrafSummeAusVar, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 85, 83 - (GrafSummeAusVar / Maximum * 80))                    'Ausgabe variable Ausg.
                ' The surplus value text follows the surplus bar top, unlike the deficit case,
                ' which uses a fixed position.
                Grafik.DrawString(Format((GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)), "0.00") & " " & StandardEinstellungen.StWaehrung.Name, FontText, BrushText, 120,
                                  83 - ((GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar)) / Maximum * 80))
            End If
        End If
        ' This path created a Graphics object, so it is released along with the drawing tools.
        GrafikObjekteFreigeben(Grafik, PenLinie, FontText, BrushText, GrafEinBrush, GrafAusFixBrush, GrafAusVarBrush, GrafUeberBrush)
    End Sub

    '______________________________________________________________________________
    'Erzeugt die Einnahmen/Ausgaben Übersicht als Säulendiagramm in einer 
    'PictureBox
    '______________________________________________________________________________
    Private Sub Zeichne_UebersichtLang(ByVal Uebersicht() As Uebers, ByVal StartMonat As Integer, ByVal StartJahr As Integer)
        ' Draws one group of bars per entry in Uebersicht, one group per month. Each group has an
        ' income bar and, next to it, a stacked expense bar with the fixed part at the bottom and
        ' the variable part on top. All amounts are converted into the default currency before
        ' scaling.
        Dim AusgabeText(11) As String                       'Monatsnamen
        Dim AusgabeTextFarbe(2) As String                   'Ein-/Ausgabenstatistik Text
        Dim PenLinie As New Pen(Color.Black)                'Farbe für die Umrandung
        Dim GrafEinBrush As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_1) 'Brush zum Ausfüllen der Balken
        Dim GrafAusFixBrush As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_2) 'Brush zum Ausfüllen der Balken
        Dim GrafAusVarBrush As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_3) 'Brush zum Ausfüllen der Balken
        Dim FontText As New Font("Microsoft Sans Serif", 3)  'Legt die Schriftart fest
        Dim BrushText As New SolidBrush(Color.Black)        'Farbe schreiben
        Dim Grafik As Graphics                              'Zeichenobjekt
        Dim ZaehlerA As Integer                             'Zählervariable
        Dim ZaehlerW As Integer                             'Zählervariable (für Waehrungsvariable)
        Dim Faktor As Single                                'Umrechnungsfaktor
        Dim Maximum As Single
        Dim StandardBreite As Single
        Dim MaximalBreite As Single
        Dim Sizee As SizeF                                  'Übernahme der Breite eines Textes für die automatische Ausrichtung (Mitte)
        Dim Monat As Integer

        'Löschen aller alten Daten in der PictureBox
        picGrafik.BackColor = GrafikStandardEinstellungen.UebersHintergrundFarbe
        picGrafik.Refresh()

        'Initialisieren der farbigen Textfelder (in der PictureBox)
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                ' With more than 17 entries, single-letter month labels are used so they fit the
                ' narrower groups. The same rule applies in every language branch.
                If UBound(Uebersicht) > 16 Then
                    AusgabeText(0) = "J"
                    AusgabeText(1) = "F"
                    AusgabeText(2) = "M"
                    AusgabeText(3) = "A"
                    AusgabeText(4) = "M"
                    AusgabeText(5) = "J"
                    AusgabeText(6) = "J"
                    AusgabeText(7) = "A"
                    AusgabeText(8) = "S"
                    AusgabeText(9) = "O"
                    AusgabeText(10) = "N"
                    AusgabeText(11) = "D"
                Else
                    AusgabeText(0) = "Jan."
                    AusgabeText(1) = "Feb."
                    AusgabeText(2) = "März"
                    AusgabeText(3) = "Apr."
                    AusgabeText(4) = "Mai"
                    AusgabeText(5) = "Jun."
                    AusgabeText(6) = "Jul."
                    AusgabeText(7) = "Aug."
                    AusgabeText(8) = "Sept."
                    AusgabeText(9) = "Okt."
                    AusgabeText(10) = "Nov."
                    AusgabeText(11) = "Dez."
                End If
                AusgabeTextFarbe(0) = "Einnahmen"
                AusgabeTextFarbe(1) = "Fixe Ausg."
                AusgabeTextFarbe(2) = "Var. Ausg."
            Case "English"
                If UBound(Uebersicht) > 16 Then
                    AusgabeText(0) = "J"
                    AusgabeText(1) = "F"
                    AusgabeText(2) = "M"
                    AusgabeText(3) = "A"
                    AusgabeText(4) = "M"
                    AusgabeText(5) = "J"
                    AusgabeText(6) = "J"
                    AusgabeText(7) = "A"
                    AusgabeText(8) = "S"
                    AusgabeText(9) = "O"
                    AusgabeText(10) = "N"
                    AusgabeText(11) = "D"
                Else
                    AusgabeText(0) = "Jan."
                    AusgabeText(1) = "Feb."
                    AusgabeText(2) = "Mar."
                    AusgabeText(3) = "Apr."
                    AusgabeText(4) = "May"
                    AusgabeText(5) = "Jun."
                    AusgabeText(6) = "Jul."
                    AusgabeText(7) = "Aug."
                    AusgabeText(8) = "Sept."
                    AusgabeText(9) = "Oct."
                    AusgabeText(10) = "Nov."
                    AusgabeText(11) = "Dec."
                End If
                AusgabeTextFarbe(0) = "Income"
                AusgabeTextFarbe(1) = "Fix exp."
                AusgabeTextFarbe(2) = "Var. exp."
            Case Else
                If UBound(Uebersicht) > 16 Then
                    AusgabeText(0) = "J"
                    AusgabeText(1) = "F"
                    AusgabeText(2) = "M"
                    AusgabeText(3) = "A"
                    AusgabeText(4) = "M"
                    AusgabeText(5) = "J"
                    AusgabeText(6) = "J"
                    AusgabeText(7) = "A"
                    AusgabeText(8) = "S"
                    AusgabeText(9) = "O"
                    AusgabeText(10) = "N"
                    AusgabeText(11) = "D"
                Else
                    AusgabeText(0) = "Jan."
                    AusgabeText(1) = "Feb."
                    AusgabeText(2) = "März"
                    AusgabeText(3) = "Apr."
                    AusgabeText(4) = "Mai"
                    AusgabeText(5) = "Jun."
                    AusgabeText(6) = "Jul."
                    AusgabeText(7) = "Aug."
                    AusgabeText(8) = "Sept."
                    AusgabeText(9) = "Okt."
                    AusgabeText(10) = "Nov."
                    AusgabeText(11) = "Dez."
                End If
                AusgabeTextFarbe(0) = "Einnahmen"
                AusgabeTextFarbe(1) = "Fixe Ausg."
                AusgabeTextFarbe(2) = "Var. Ausg."
        End Select

        'Bestimmung des maximal-Wertes der größten Säule
        Maximum = 0
        ' Faktor is the entry's currency factor divided by the default currency's factor. When
        ' several currencies share the name, the last match wins. An entry whose currency matches
        ' none keeps Faktor 0, adds nothing to Maximum and is not drawn below.
        For ZaehlerA = 0 To UBound(Uebersicht)
            Faktor = 0
            For ZaehlerW = 0 To UBound(Waehrung)
                If Uebersicht(ZaehlerA).Waehrung = Waehrung(ZaehlerW).Name Then Faktor = CType(Waehrung(ZaehlerW).Faktor / StandardEinstellungen.StWaehrung.Faktor, Single)
            Next
            If Faktor > 0 Then
                Maximum = Math.Max(Maximum, Uebersicht(ZaehlerA).SummeEin * Faktor)
                ' Expenses are measured as fixed plus variable, because they are drawn stacked in
                ' one bar, so the stacked height is what must fit.
                Maximum = Math.Max(Maximum, (Uebersicht(ZaehlerA).SummeAusFix + Uebersicht(ZaehlerA).SummeAusVar) * Faktor)
            End If
        Next

        ' Zero or negative Maximum means there is nothing positive to chart. The box stays blank,
        ' and no Graphics object needs releasing.
        If Maximum <= 0 Then                                'Ende: Kontrolle Einnahmen/Ausgaben
            GrafikObjekteFreigeben(PenLinie, FontText, BrushText, GrafEinBrush, GrafAusFixBrush, GrafAusVarBrush)
            Return
        End If

        Grafik = picGrafik.CreateGraphics
        Grafik.ScaleTransform(picGrafik.Width / 160, picGrafik.Height / 100)
        PenLinie.Width = 0.1

        '1. Diagram Legende
        '1.1 Legende
        Grafik.DrawRectangle(PenLinie, 20, 5, 120, 10)      'Legende
        '1.2 Farbige Textfelder
        Grafik.FillRectangle(GrafEinBrush, 25, 8, 15, 4)
        Grafik.DrawRectangle(PenLinie, 25, 8, 15, 4)        'Einnahmen
        Grafik.DrawString(AusgabeTextFarbe(0), FontText, BrushText, 42, 7.5)

        Grafik.FillRectangle(GrafAusFixBrush, 65, 8, 15, 4)
        Grafik.DrawRectangle(PenLinie, 65, 8, 15, 4)        'Fixe Ausgaben
        Grafik.DrawString(AusgabeTextFarbe(1), FontText, BrushText, 82, 7.5)

        Grafik.FillRectangle(GrafAusVarBrush, 105, 8, 15, 4)
        Grafik.DrawRectangle(PenLinie, 105, 8, 15, 4)        'Variable Ausgaben
        Grafik.DrawString(AusgabeTextFarbe(2), FontText, BrushText, 122, 7.5)

        '2. Allgemeines in der Grafik
        Grafik.DrawLine(PenLinie, 8, 90, 152, 90)           'Base-Line for Bar
        ' The 140 units of width are split into one slot per entry, and each slot into three
        ' widths: income bar, expense bar and a gap. With 12 entries, StandardBreite is 140/12/3 ≈
        ' 3.89.
        StandardBreite = CType(140 / (UBound(Uebersicht) + 1) / 3, Single)
        ' Month labels are centred at 10 + 1.5 widths, the boundary between a group's two bars.
        ' Bars start at 10 + 0.5 widths, so with 12 entries the group spans 11.94 to 19.72 and its
        ' label centre is 15.83.
        MaximalBreite = CType(10 + StandardBreite * 1.5, Single)
        Monat = StartMonat
        'X-Achse generieren mit Monatsnamen
        For ZaehlerA = 0 To UBound(Uebersicht)
            ' Months wrap from 12 back to 1, so a range can cross the year end. StartMonat must be
            ' between 1 and 12, because it is used as an index minus one.
            If Monat = 13 Then Monat = 1
            ' MeasureString gives the label width in the scaled units, and half of it is
            ' subtracted so each month name is centred under its group.
            Sizee = Grafik.MeasureString(AusgabeText(Monat - 1), FontText)
            Grafik.DrawString(AusgabeText(Monat - 1), FontText, BrushText, MaximalBreite - (Sizee.Width / 2), 92)          'X-Achse beschreiben mit den Monat
            Monat = Monat + 1
            MaximalBreite = MaximalBreite + StandardBreite * 3
        Next

        '3. Übersicht generieren
        MaximalBreite = CType(10 + StandardBreite / 2, Single)
        For ZaehlerA = 0 To UBound(Uebersicht)

            'Berechnung des Faktors für die jeweilige Waehrung
            Faktor = 0
            For ZaehlerW = 0 To UBound(Waehrung)
                If Uebersicht(ZaehlerA).Waehrung = Waehrung(ZaehlerW).Name Then Faktor = CType(Waehrung(ZaehlerW).Faktor / StandardEinstellungen.StWaehrung.Faktor, Single)
            Next

            'Diagramm aufbauen
            If (Faktor > 0 And Uebersicht(ZaehlerA).SummeEin > -1 And Uebersicht(ZaehlerA).SummeAusFix > -1 And Uebersicht(ZaehlerA).SummeAusVar > -1) Then
                '3.1 Einnahmen Säule
                Grafik.FillRectangle(GrafEinBrush, MaximalBreite, 90 - ((Uebersicht(ZaehlerA).SummeEin * Faktor) / Maximum * 70), StandardBreite, ((Uebersicht(ZaehlerA).SummeEin * Faktor) / Maximum * 70))   'Rechteck Zeichnen (Füllung)
                Grafik.DrawRectangle(PenLinie, MaximalBreite, 90 - ((Uebersicht(ZaehlerA).SummeEin * Faktor) / Maximum * 70), StandardBreite, ((Uebersicht(ZaehlerA).SummeEin * Faktor) / Maximum * 70))         'Rechteck Zeichnen (Umrandung)

                '3.2 Ausgaben fix Säule
                Grafik.FillRectangle(GrafAusFixBrush, MaximalBreite + StandardBreite, 90 - ((Uebersicht(ZaehlerA).SummeAusFix * Faktor) / Maximum * 70), StandardBreite, ((Uebersicht(ZaehlerA).SummeAusFix * Faktor) / Maximum * 70)) 'Rechteck Zeichnen (Füllung)
                Grafik.DrawRectangle(PenLinie, MaximalBreite + StandardBreite, 90 - ((Uebersicht(ZaehlerA).SummeAusFix * Faktor) / Maximum * 70), StandardBreite, ((Uebersicht(ZaehlerA).SummeAusFix * Faktor) / Maximum * 70))      'Rechteck Zeichnen (Umrandung)

                '3.3 Ausgaben var Säule
                Grafik.FillRectangle(GrafAusVarBrush, MaximalBreite + StandardBreite, 90 - (((Uebersicht(ZaehlerA).SummeAusFix + Uebersicht(ZaehlerA).SummeAusVar) * Faktor) / Maximum * 70), StandardBreite, ((Uebersicht(ZaehlerA).SummeAusVar * Faktor) / Maximum * 70)) 'Rechteck Zeichnen (Füllung)
                Grafik.DrawRectangle(PenLinie, MaximalBreite + StandardBreite, 90 - (((Uebersicht(ZaehlerA).SummeAusFix + Uebersicht(ZaehlerA).SummeAusVar) * Faktor) / Maximum * 70), StandardBreite, ((Uebersicht(ZaehlerA).SummeAusVar * Faktor) / Maximum * 70)) 'Rechteck Zeichnen (Umrandung)
            End If
            ' Steps by three widths (two bars and a gap) to the next group, matching the label
            ' loop above.
            MaximalBreite = MaximalBreite + (StandardBreite * 3)
        Next
        GrafikObjekteFreigeben(Grafik, PenLinie, FontText, BrushText, GrafEinBrush, GrafAusFixBrush, GrafAusVarBrush)

    End Sub

    '______________________________________________________________________________
    'Erzeugt eine Pie Grafik für die Ausgaben in Category auflistung
    '______________________________________________________________________________
    Private Sub Zeichne_Ausgaben(ByVal TabelleFix As DataTable, ByVal TabelleVar As DataTable)
        ' The window and picture box get fixed sizes before drawing, so the expense chart always
        ' has the same area, whatever size the user gave the form earlier.
        Me.Height = 620
        Me.Width = 836
        picGrafik.Left = 8
        picGrafik.Top = 34
        picGrafik.Width = 813
        picGrafik.Height = 556

        ' AusgDiagrammTyp True selects the pie chart, False the column chart. Both receive the
        ' fixed and variable expense tables unchanged.
        If GrafikStandardEinstellungen.AusgDiagrammTyp = True Then          'Tortengrafik
            Zeichne_Ausgaben_Torte(TabelleFix, TabelleVar)
        Else                                                                'Säulengrafik
            Zeichne_Ausgaben_Saeule(TabelleFix, TabelleVar)
        End If
    End Sub
#End Region

End Class
