' Draws income breakdown charts, as a pie or as bars, straight onto the picGrafik picture box, and
' lays out and dispatches the printed page for whichever chart is selected. Both drawing routines
' get the total from GesamtSumme and the grouped labels and amounts from
' Gruppiere_Ausgaben_Prozent. They then scale a 267 by 100 logical space onto the box and draw the
' chart next to a legend column. The PrintPage handler first fills the form's shared frame
' rectangles and line spacings from the page settings. It then calls one Drucken_Grafik_* routine,
' chosen by the checked menu item, or by GrafikBenutzTyp when no menu item is checked.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

#Region "Hilfsprozeduren"
    ''' <summary>
    ''' Slices are laid out one after another from 0 degrees, each sweeping Wert(i)/Summe of a full
    ''' circle, so all slices together close the circle when the grouped values add up to Summe.
    ''' </summary>
    Private Sub Zeichne_Einnahmen_Torte(ByVal TabelleEin As DataTable)
        Dim GraphicsObj As Graphics
        Dim Pen As New Pen(Color.Black)
        Dim Bursh As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        Dim Farbe(9) As Color
        ' The tiny point size suits the scaled drawing space, because the ScaleTransform below
        ' enlarges text together with shapes.
        Dim Font As Font = New Font("Microsoft Sans Serif", 2.6)
        Dim Bursch As New SolidBrush(Color.Black)
        ' Set once the "and more" line has been drawn, so it appears only once however many
        ' entries overflow the legend.
        Dim Vorbereitet As Boolean = False
        Dim Summe As Single
        Dim i As Integer
        ' These single-element arrays are handed to Gruppiere_Ausgaben_Prozent, and the loop later
        ' takes its bounds from them after that call.
        Dim Bef(0) As String
        Dim Wert(0) As Single
        Dim Str(2) As String
        Dim Start As Single
        Dim Ende As Single
        Dim Limit As Single
        Dim j As Integer

        picGrafik.BackColor = GrafikStandardEinstellungen.AusgHintergrundfarbe
        ' Repaints the box in the new background colour so the previous chart is wiped before
        ' drawing on top.
        picGrafik.Refresh()
        ' Summe is filled by reference and later used as the divisor; -1 or 0 skips all drawing
        ' and leaves only the cleared background.
        GesamtSumme(TabelleEin, Summe) '################ Summe Berechnen #########
        If Summe = -1 Or Summe = 0 Then

        Else 'Wenn Summe richtig berechnet werden konnte.
            GraphicsObj = picGrafik.CreateGraphics()
            ' Maps the logical 267 by 100 space onto the box, e.g. a 534 by 200 box gives scale 2
            ' in both axes, so the pie at (10,10,80,80) covers pixels 20 to 180.
            GraphicsObj.ScaleTransform(CSng(picGrafik.Width / 267), CSng(picGrafik.Height / 100))

            ' The width is in logical units, so it scales with the box like everything else.
            Pen.Width = 0.1
            ' Ten colours are used in turn via index j, which wraps back to 0 after 9.
            Farbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
            Farbe(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
            Farbe(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
            Farbe(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
            Farbe(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
            Farbe(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
            Farbe(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
            Farbe(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
            Farbe(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
            Farbe(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10

            '*****Anzeigen*****
            Gruppiere_Ausgaben_Prozent(TabelleEin, Bef, Wert, False)
            ' Limit is the y of the current legend row, advancing by 8: rows sit at 7, 15 ... 79,
            ' so at most ten entries get a legend line while the pie still draws every slice.
            Limit = 7
            Start = 0
            For i = 0 To UBound(Bef) Step 1
                ' j starts at 0 by default, so the eleventh entry reuses the first colour.
                If j > 9 Then j = 0
                ' Ende is the cumulative angle, e.g. with Summe 200, values 50 then 100 give
                ' slices 0 to 90 and 90 to 270.
                Ende = Start + ((Wert(i) / Summe) * 360)

                Bursh.Color = Farbe(j)
                ' The sweep is Ende - Start, i.e. just this entry's share; fill first, then
                ' outline on top.
                GraphicsObj.FillPie(Bursh, 10, 10, 80, 80, Start, Ende - Start)
                GraphicsObj.DrawPie(Pen, 10, 10, 80, 80, Start, Ende - Start)

                If Limit < 80 Then
                    ' Legend swatch in the same colour as the slice, because Bursh still holds
                    ' Farbe(j) at this point.
                    GraphicsObj.FillRectangle(Bursh, 125, Limit, 10, 4)
                    GraphicsObj.DrawRectangle(Pen, 125, Limit, 10, 4)
                    Str(0) = Bef(i) & ": "
                    If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                        Str(1) = Format(Wert(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        Str(2) = Format(((Wert(i) / Summe) * 100), "0.0") & "%"
                        GraphicsObj.DrawString(Str(0), Font, Bursch, 140, Limit)
                        ' Bursh is reset to Farbe(j) at the top of each pass, so switching it to
                        ' the background here does not affect the next slice.
                        Bursh.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        ' Painting a background block over 165 to 200 hides any part of a long
                        ' label that runs into the amount column.
                        GraphicsObj.FillRectangle(Bursh, 165, Limit, 35, 4)
                        ' Right-aligns the amount at x 200 by subtracting its measured width.
                        GraphicsObj.DrawString(Str(1), Font, Bursch, 200 - GraphicsObj.MeasureString(Str(1), Font).Width, Limit)
                        GraphicsObj.FillRectangle(Bursh, 200, Limit, 20, 4)
                        ' Clears 200 to 220 and right-aligns the percentage at x 220, e.g. 50 of
                        ' 200 gives "25.0%".
                        GraphicsObj.DrawString(Str(2), Font, Bursch, 220 - GraphicsObj.MeasureString(Str(2), Font).Width, Limit)
                    Else
                        ' Without values only the percentage is shown, right-aligned at x 200 in
                        ' the amount column.
                        Str(1) = Format(((Wert(i) / Summe) * 100), "0.0") & "%"
                        GraphicsObj.DrawString(Str(0), Font, Bursch, 140, Limit)
                        Bursh.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        GraphicsObj.FillRectangle(Bursh, 165, Limit, 35, 4)
                        GraphicsObj.DrawString(Str(1), Font, Bursch, 200 - GraphicsObj.MeasureString(Str(1), Font).Width, Limit)
                    End If
                    Limit += 8
                Else 'Zu klein für die einzelanzeige
                    If Vorbereitet = False Then
                        ' Any language other than English falls back to the German text.
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                GraphicsObj.DrawString("und weitere...", Font, Bursch, 140, Limit)
                            Case "English"
                                GraphicsObj.DrawString("and more...", Font, Bursch, 140, Limit)
                            Case Else
                                GraphicsObj.DrawString("und weitere...", Font, Bursch, 140, Limit)
                        End Select
                        Vorbereitet = True
                    End If
                End If
                ' The next slice starts where this one ended.
                Start = Ende
                j += 1
            Next
            GraphicsObj.Dispose()
        End If
        ' Runs even when drawing was skipped, so the pen, both brushes and the font are handed
        ' over on every path.
        GrafikObjekteFreigeben(Pen, Bursh, Font, Bursch)
    End Sub
    ''' <summary>
    ''' Bars share a baseline at y 95 and are scaled so the largest value reaches 80 units high; the
    ''' legend logic matches the pie routine, shifted 15 units to the right.
    ''' </summary>
    Private Sub Zeichne_Einnahmen_Saeule(ByVal TabelleEin As DataTable)
        Dim GraphicsObj As Graphics
        Dim Pen As New Pen(Color.Black)
        Dim Bursh As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        Dim Farbe(9) As Color
        Dim Font As Font = New Font("Microsoft Sans Serif", 2.6)
        Dim Bursch As New SolidBrush(Color.Black)
        Dim Vorbereitet As Boolean = False
        Dim Summe As Single, i As Integer
        Dim Bef(0) As String, Wert(0) As Single
        Dim Str(2) As String
        Dim Start As Single, Breite As Single, Hoehe As Single, Limit As Single
        Dim j As Integer

        Dim Max As Single

        picGrafik.BackColor = GrafikStandardEinstellungen.AusgHintergrundfarbe
        picGrafik.Refresh()
        GesamtSumme(TabelleEin, Summe) '################ Summe Berechnen #########
        If Summe = -1 Or Summe = 0 Then

        Else 'Wenn Summe richtig berechnet werden konnte.
            GraphicsObj = picGrafik.CreateGraphics()
            GraphicsObj.ScaleTransform(CSng(picGrafik.Width / 267), CSng(picGrafik.Height / 100))

            Pen.Width = 0.1
            Farbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
            Farbe(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
            Farbe(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
            Farbe(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
            Farbe(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
            Farbe(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
            Farbe(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
            Farbe(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
            Farbe(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
            Farbe(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10

            '### Anzeigen ###
            GraphicsObj.DrawLine(Pen, 5, 95, 135, 95)
            Gruppiere_Ausgaben_Prozent(TabelleEin, Bef, Wert, False)
            ' Each bar is Breite wide with a half-bar gap between bars and at both ends, e.g. four
            ' entries (UBound 3) give 130 / 6.5 = 20, bars at x 15, 45, 75, 105, the last ending
            ' at 125.
            Breite = 130 / ((UBound(Bef) * 1.5) + 2)
            Limit = 7

            ' The largest value sets the vertical scale, so the tallest bar is exactly 80 units.
            Max = Wert(0)
            For i = 0 To UBound(Wert) Step 1
                If Wert(i) > Max Then Max = Wert(i)
            Next
            For i = 0 To UBound(Bef) Step 1
                If j > 9 Then j = 0
                Bursh.Color = Farbe(j)
                Start = 5 + (0.5 * Breite) + (i * 1.5 * Breite)
                ' Top edge of the bar, e.g. Wert 50 with Max 200 gives a 20-unit bar whose top is
                ' at 95 - 20 = 75.
                Hoehe = 95 - ((Wert(i) / Max) * 80)
                GraphicsObj.FillRectangle(Bursh, Start, Hoehe, Breite, (Wert(i) / Max) * 80)
                GraphicsObj.DrawRectangle(Pen, Start, Hoehe, Breite, (Wert(i) / Max) * 80)
                ' The amount is written 5 units above the bar top.
                If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then GraphicsObj.DrawString(Format(Wert(i), "0.00"), Font, Bursch, Start, Hoehe - 5)
                ' Same ten-row legend limit as the pie, with columns at 140, 155, 180 to 215 and
                ' 215 to 235.
                If Limit < 80 Then
                    GraphicsObj.FillRectangle(Bursh, 140, Limit, 10, 4)
                    GraphicsObj.DrawRectangle(Pen, 140, Limit, 10, 4)
                    Str(0) = Bef(i) & ": "
                    If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                        Str(1) = Format(Wert(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        Str(2) = Format(((Wert(i) / Summe) * 100), "0.0") & "%"
                        GraphicsObj.DrawString(Str(0), Font, Bursch, 155, Limit)
                        Bursh.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        GraphicsObj.FillRectangle(Bursh, 180, Limit, 35, 4)
                        GraphicsObj.DrawString(Str(1), Font, Bursch, 215 - GraphicsObj.MeasureString(Str(1), Font).Width, Limit)
                        GraphicsObj.FillRectangle(Bursh, 215, Limit, 20, 4)
                        GraphicsObj.DrawString(Str(2), Font, Bursch, 235 - GraphicsObj.MeasureString(Str(2), Font).Width, Limit)
                    Else
                        Str(1) = Format(((Wert(i) / Summe) * 100), "0.0") & "%"
                        GraphicsObj.DrawString(Str(0), Font, Bursch, 155, Limit)
                        Bursh.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        GraphicsObj.FillRectangle(Bursh, 180, Limit, 35, 4)
                        GraphicsObj.DrawString(Str(1), Font, Bursch, 215 - GraphicsObj.MeasureString(Str(1), Font).Width, Limit)
                    End If

                    Limit += 8
                Else 'Zu klein für die einzelanzeige
                    If Vorbereitet = False Then
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                ' Placed at x 165 here, whereas the pie routine uses x 140.
                                GraphicsObj.DrawString("und weitere...", Font, Bursch, 165, Limit)
                            Case "English"
                                GraphicsObj.DrawString("and more...", Font, Bursch, 165, Limit)
                            Case Else
                                GraphicsObj.DrawString("und weitere...", Font, Bursch, 165, Limit)
                        End Select
                        Vorbereitet = True
                    End If
                End If
                ' Unlike the pie, no running angle is kept: x depends only on i.
                j += 1
            Next
            GraphicsObj.Dispose()
        End If
        GrafikObjekteFreigeben(Pen, Bursh, Font, Bursch)
    End Sub
#End Region

#Region "Zum Drucker"
    ''' <summary>
    ''' Computes the page frames in page units, then prints the chart matching the current selection
    ''' on a single page.
    ''' </summary>
    Private Sub prtDocGrafik_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocGrafik.PrintPage
        Dim TempHoehe As Integer


        'Druckbereich ermitteln
        Breite = prtDocGrafik.DefaultPageSettings.PaperSize.Width
        Hoehe = prtDocGrafik.DefaultPageSettings.PaperSize.Height
        ' For landscape, Breite and Hoehe are exchanged before the frames are computed.
        If prtDocGrafik.DefaultPageSettings.Landscape Then
            TempHoehe = Breite
            Breite = Hoehe
            Hoehe = TempHoehe
        End If
        RandLinks = prtDocGrafik.DefaultPageSettings.Margins.Left
        RandRechts = prtDocGrafik.DefaultPageSettings.Margins.Right
        RandOben = prtDocGrafik.DefaultPageSettings.Margins.Top
        RandUnten = prtDocGrafik.DefaultPageSettings.Margins.Bottom

        ' Line spacing is 1.2 times the height of an "X" in each print font.
        ZeilenAbstMittel_Fett = 1.2 * e.Graphics.MeasureString("X", DruckFontMittel_Fett).Height
        ZeilenAbstMittel = 1.2 * e.Graphics.MeasureString("X", DruckFontMittel).Height

        'Rahmen_Kopf
        Rahmen_Kopf.X = RandLinks
        Rahmen_Kopf.Y = RandOben
        Rahmen_Kopf.Width = Breite - RandLinks - RandRechts
        ' Header height is one line of the large bold font multiplied by RelKopfHoehe.
        Rahmen_Kopf.Height = e.Graphics.MeasureString("X", DruckFontGross_Fett).Height * RelKopfHoehe

        'Rahmen Zusammenfassung
        Rahmen_Zusammenfassung.X = RandLinks
        ' Each frame below the header leaves a gap of 2% of the page height.
        Rahmen_Zusammenfassung.Y = Rahmen_Kopf.Bottom + (Hoehe * 0.02)
        Rahmen_Zusammenfassung.Width = Rahmen_Kopf.Width
        ' The summary frame holds seven bold lines.
        Rahmen_Zusammenfassung.Height = ZeilenAbstMittel_Fett * 7

        'Rahmen_DiagrGross
        Rahmen_DiagrGross.X = RandLinks
        Rahmen_DiagrGross.Y = Rahmen_Kopf.Bottom + (Hoehe * 0.02)
        Rahmen_DiagrGross.Width = Rahmen_Kopf.Width
        ' Runs from the header bottom to the bottom margin less a quarter of the page, e.g. Hoehe
        ' 1100, RandUnten 100, header bottom 200 gives 1100 - 100 - 200 - 275 = 525.
        Rahmen_DiagrGross.Height = Hoehe - RandUnten - Rahmen_Kopf.Bottom - (Hoehe * 0.25)

        'Rahmen_DiagrKlein
        Rahmen_DiagrKlein.X = RandLinks
        ' Sits below the summary frame and is 60% as tall as the large frame; the next frame
        ' instead sits directly under the header at 50% height.
        Rahmen_DiagrKlein.Y = Rahmen_Zusammenfassung.Bottom + (Hoehe * 0.02)
        Rahmen_DiagrKlein.Width = Rahmen_Kopf.Width
        Rahmen_DiagrKlein.Height = Rahmen_DiagrGross.Height * 0.6

        'Rahmen_DiagrKleinOben
        Rahmen_DiagrKleinOben.X = RandLinks
        Rahmen_DiagrKleinOben.Y = Rahmen_Kopf.Bottom + (Hoehe * 0.02)
        Rahmen_DiagrKleinOben.Width = Rahmen_Kopf.Width
        Rahmen_DiagrKleinOben.Height = Rahmen_DiagrGross.Height * 0.5

        ' Menu items are checked in order and the first checked one wins. AusgDiagrammTyp True
        ' selects the pie variants and False the bar variants.
        If mnuMonat.Checked Then
            Drucken_Grafik_UebersichtKurz(e.Graphics, SummeEinnahmen, SummeAusgabenFix, SummeAusgabenVar)
        ElseIf mnuAusgabenMon.Checked Then
            If GrafikStandardEinstellungen.AusgDiagrammTyp Then
                Drucken_Grafik_Ausgaben_Torte(e.Graphics, "Monat", TabelleAusgabenFix, TabelleAusgabenVar)
            Else
                Drucken_Grafik_Ausgaben_Saeule(e.Graphics, "Monat", TabelleAusgabenFix, TabelleAusgabenVar)
            End If

        ElseIf mnuJahr.Checked Then
            Drucken_Grafik_JahresUebersicht(e.Graphics)
        ElseIf mnuAusgabenJahr.Checked Then
            If GrafikStandardEinstellungen.AusgDiagrammTyp Then
                Drucken_Grafik_Ausgaben_Torte(e.Graphics, "Jahr", TabelleAusgabenFixGesamt, TabelleAusgabenVarGesamt)
            Else
                Drucken_Grafik_Ausgaben_Saeule(e.Graphics, "Jahr", TabelleAusgabenFixGesamt, TabelleAusgabenVarGesamt)
            End If

        ElseIf mnuEntwicklung.Checked Then
            ' The radio buttons pick the series; when neither income nor fixed expenses is
            ' checked, variable expenses are printed. Standard development starts at month 1.
            If rdbEinnahmen.Checked Then
                Drucken_Grafik_Entwicklung(e.Graphics, "Einnahmen", JahresEntwicklung, 1)
            ElseIf rdbAusgFix.Checked Then
                Drucken_Grafik_Entwicklung(e.Graphics, "AusgabenFix", JahresEntwicklung, 1)
            Else
                Drucken_Grafik_Entwicklung(e.Graphics, "AusgabenVar", JahresEntwicklung, 1)
            End If

        ElseIf GrafikBenutzTyp > 0 Then
            If GrafikBenutzTyp = 1 Then
                Drucken_Grafik_UebersichtKurz(e.Graphics, GrafikBenutzSummeEinnahmen, GrafikBenutzSummeAusgabenFix, GrafikBenutzSummeAusgabenVar)
            ElseIf GrafikBenutzTyp = 2 Then
                If GrafikStandardEinstellungen.AusgDiagrammTyp Then
                    Drucken_Grafik_Einnahmen_Torte(e.Graphics, "Benutzerdefiniert", GrafikBenutzTabelleEinnahmen)
                Else
                    Drucken_Grafik_Einnahmen_Saeule(e.Graphics, "Benutzerdefiniert", GrafikBenutzTabelleEinnahmen)
                End If

            ElseIf GrafikBenutzTyp = 3 Then
                If GrafikStandardEinstellungen.AusgDiagrammTyp Then
                    Drucken_Grafik_Ausgaben_Torte(e.Graphics, "Benutzerdefiniert", GrafikBenutzTabelleAusgabenFix, GrafikBenutzTabelleAusgabenVar)
                Else
                    Drucken_Grafik_Ausgaben_Saeule(e.Graphics, "Benutzerdefiniert", GrafikBenutzTabelleAusgabenFix, GrafikBenutzTabelleAusgabenVar)
                End If

            Else
                ' With no user-defined development data nothing is drawn, but the page still ends
                ' normally.
                If Not IsNothing(GrafikBenutzEntwicklung) Then
                    If rdbEinnahmen.Checked Then
                        Drucken_Grafik_Entwicklung(e.Graphics, "Einnahmen", GrafikBenutzEntwicklung, GrafikBenutzEntwicklStartMonat)
                    ElseIf rdbAusgFix.Checked Then
                        Drucken_Grafik_Entwicklung(e.Graphics, "AusgabenFix", GrafikBenutzEntwicklung, GrafikBenutzEntwicklStartMonat)
                    Else
                        Drucken_Grafik_Entwicklung(e.Graphics, "AusgabenVar", GrafikBenutzEntwicklung, GrafikBenutzEntwicklStartMonat)
                    End If
                End If
            End If
        End If


        ' The output always fits on one page.
        e.HasMorePages = False 'Seitenende

    End Sub
#End Region

End Class
