' Prints the yearly overview page for frmGrafik onto the Graphics it is given: a grey title bar, a
' box of yearly totals, and a column chart of the twelve months. The totals are parsed from the
' texts of lblEin, lblAusFix, lblAusVar and lblUebersch, so those labels must already hold numeric
' text. The chart reads entries 0 to 11 of JahresUebersicht and converts each month into the
' default currency through the Waehrung table. All positions come from the form's shared frames
' Rahmen_Kopf, Rahmen_Zusammenfassung and Rahmen_DiagrKlein and from Breite, RandLinks and
' ZeilenAbstMittel_Fett. StandardEinstellungen.Sprache picks English texts for "English" and
' German texts for every other value.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws in a fixed order: header, summary box, chart frame, and then legend and bars only if
    ''' some month has a positive converted value. Every coordinate is a fraction of one of the
    ''' three layout frames, so the page scales with their sizes.
    ''' </summary>
    Private Sub Drucken_Grafik_JahresUebersicht(ByRef Graph As Graphics)
        ' Short month labels, where index 0 to 11 matches the JahresUebersicht index printed under
        ' each income column.
        Dim Monate(11) As String
        ' Legend captions in the order income, fixed expenses, variable expenses, matching brushes
        ' 1, 2 and 3 below.
        Dim Elemente(2) As String
        Dim ElemeBreite As Single
        Dim aktKurs As Single
        Dim i As Integer
        Dim j As Integer
        ' Largest converted monthly income or total expense; every bar height is divided by it, so
        ' the tallest bar reaches exactly 70% of the chart height.
        Dim SaeulenMax As Single
        ' Width of one column slot; each month takes three slots (gap, income, expenses).
        Dim SaeulenBreite As Single
        Dim Titel As String
        Dim xPosition As Single
        Dim yPosition As Single
        Dim SizeF As SizeF
        ' The three column colours come from GrafikStandardEinstellungen and are made here so the
        ' legend swatches and the bars share the same brushes.
        Dim UebersSaeulenPinselNormal1 As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_1)
        Dim UebersSaeulenPinselNormal2 As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_2)
        Dim UebersSaeulenPinselNormal3 As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_3)

        ' Only "English" gives English labels; "Deutsch" and any other or unset value give the
        ' same German labels.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Monate(0) = "Jan."
                Monate(1) = "Feb."
                Monate(2) = "März"
                Monate(3) = "Apr."
                Monate(4) = "Mai"
                Monate(5) = "Jun."
                Monate(6) = "Jul."
                Monate(7) = "Aug."
                Monate(8) = "Sept."
                Monate(9) = "Okt."
                Monate(10) = "Nov."
                Monate(11) = "Dez."
                Elemente(0) = "Einnahmen"
                Elemente(1) = "Fixe Ausg."
                Elemente(2) = "Var. Ausg."
            Case "English"
                Monate(0) = "Jan."
                Monate(1) = "Feb."
                Monate(2) = "Mar."
                Monate(3) = "Apr."
                Monate(4) = "May"
                Monate(5) = "Jun."
                Monate(6) = "Jul."
                Monate(7) = "Aug."
                Monate(8) = "Sept."
                Monate(9) = "Oct."
                Monate(10) = "Nov."
                Monate(11) = "Dec."
                Elemente(0) = "Income"
                Elemente(1) = "Fix exp."
                Elemente(2) = "Var. exp."
            ' Same texts as the "Deutsch" branch, so an unknown language setting falls back to
            ' German.
            Case Else
                Monate(0) = "Jan."
                Monate(1) = "Feb."
                Monate(2) = "März"
                Monate(3) = "Apr."
                Monate(4) = "Mai"
                Monate(5) = "Jun."
                Monate(6) = "Jul."
                Monate(7) = "Aug."
                Monate(8) = "Sept."
                Monate(9) = "Okt."
                Monate(10) = "Nov."
                Monate(11) = "Dez."
                Elemente(0) = "Einnahmen"
                Elemente(1) = "Fixe Ausg."
                Elemente(2) = "Var. Ausg."
        End Select

        ' The header frame is filled grey first and outlined afterwards, so the black border is
        ' not covered by the fill.
        Graph.FillRectangle(Brush_Grau, Rahmen_Kopf)
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Titel = "Gesamtübersicht für " & Datum.Year
            Case "English"
                Titel = "Overview of " & Datum.Year
            Case Else
                Titel = "Gesamtübersicht für " & Datum.Year
        End Select
        ' Centring is measured from RandLinks plus half the header width, not from
        ' Rahmen_Kopf.Left. For example, with RandLinks 50, width 700 and a title 200 wide, x = 50
        ' + 350 − 100 = 300, and y is centred in the same way inside the frame height.
        Graph.DrawString(Titel, DruckFontGross_Fett, Brush_Schwarz, CSng(RandLinks + Rahmen_Kopf.Width / 2 - Graph.MeasureString(Titel, DruckFontGross_Fett).Width / 2), CSng(Rahmen_Kopf.Top + Rahmen_Kopf.Height / 2 - Graph.MeasureString(Titel, DruckFontGross_Fett).Height / 2))

        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Zusammenfassung)

        ' Every summary row uses three columns: the caption at 2% of Breite from the box's left
        ' edge, the amount right-aligned at 80% of the box width, and the currency name starting
        ' at 85%.
        xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
        yPosition = CSng(Rahmen_Zusammenfassung.Top + ZeilenAbstMittel_Fett * 0.5)
        'Zusammenfassung

        Select Case StandardEinstellungen.Sprache
            ' German summary. The English and fallback branches draw the identical layout and
            ' differ only in caption text.
            Case "Deutsch"
                Graph.DrawString("Summe Einnahmen:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                ' Right alignment works by subtracting the measured text width. With the box at
                ' Left 50 and width 600, a value 60 wide starts at 50 + 480 − 60 = 470, so all
                ' amounts end at x = 530.
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblEin.Text, DruckFontMittel_Fett).Width)
                Graph.DrawString(lblEin.Text, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                ' The currency name of the default currency follows each amount. The amounts shown
                ' are already the label texts, and no conversion is done here.
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("Summe Ausgaben:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                ' Total expenses are not stored in a label. They are rebuilt by parsing the fixed
                ' and variable label texts with CSng, which needs numeric text in the current
                ' culture, and then reformatted to two decimals. For example, "1200,50" + "300,25"
                ' gives 1500.75, printed as "1500,75" under a German culture.
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(CSng(lblAusFix.Text) + CSng(lblAusVar.Text), "0.00"), DruckFontMittel_Fett).Width)
                Graph.DrawString(Format(CSng(lblAusFix.Text) + CSng(lblAusVar.Text), "0.00"), DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                ' The two "thereof" rows are indented to 4% of Breite and use the small font, to
                ' mark them as parts of the total above.
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.04)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("davon fixe Ausgaben:", DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblAusFix.Text, DruckFontKlein).Width)
                Graph.DrawString(lblAusFix.Text, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.04)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("davon variable Ausgaben:", DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblAusVar.Text, DruckFontKlein).Width)
                Graph.DrawString(lblAusVar.Text, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                ' A grey rule one line below the last item separates the parts from the yearly
                ' result, which is drawn one further line down.
                Graph.DrawLine(Pen_Grau, xPosition, yPosition, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                ' The result's sign picks the caption. Zero counts as a surplus; a negative value
                ' gets the deficit caption and is drawn in red.
                If CSng(lblUebersch.Text) >= 0 Then
                    Graph.DrawString("Jahresüberschuss:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                    xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblUebersch.Text, DruckFontMittel_Fett).Width)
                    Graph.DrawString(lblUebersch.Text, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                Else
                    Graph.DrawString("Jahresfehlbetrag:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                    xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblUebersch.Text, DruckFontMittel_Fett).Width)
                    ' Only the amount is red; the caption and the currency name stay black.
                    Graph.DrawString(lblUebersch.Text, DruckFontMittel_Fett, Brush_Rot, xPosition, yPosition)
                End If
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
            ' English captions with the same positions, fonts and red handling for a negative
            ' result as the German branch.
            Case "English"
                Graph.DrawString("Total income:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblEin.Text, DruckFontMittel_Fett).Width)
                Graph.DrawString(lblEin.Text, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("Total expenses:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(CSng(lblAusFix.Text) + CSng(lblAusVar.Text), "0.00"), DruckFontMittel_Fett).Width)
                Graph.DrawString(Format(CSng(lblAusFix.Text) + CSng(lblAusVar.Text), "0.00"), DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.04)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("Fix expenses thereof:", DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblAusFix.Text, DruckFontKlein).Width)
                Graph.DrawString(lblAusFix.Text, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.04)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("Variable expenses thereof:", DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblAusVar.Text, DruckFontKlein).Width)
                Graph.DrawString(lblAusVar.Text, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawLine(Pen_Grau, xPosition, yPosition, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                If CSng(lblUebersch.Text) >= 0 Then
                    Graph.DrawString("Yearly profit:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                    xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblUebersch.Text, DruckFontMittel_Fett).Width)
                    Graph.DrawString(lblUebersch.Text, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                Else
                    Graph.DrawString("Yearly loss:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                    xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblUebersch.Text, DruckFontMittel_Fett).Width)
                    Graph.DrawString(lblUebersch.Text, DruckFontMittel_Fett, Brush_Rot, xPosition, yPosition)
                End If
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
            ' Fallback for any language other than "Deutsch" and "English"; it is a copy of the
            ' German branch.
            Case Else
                Graph.DrawString("Summe Einnahmen:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblEin.Text, DruckFontMittel_Fett).Width)
                Graph.DrawString(lblEin.Text, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("Summe Ausgaben:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(CSng(lblAusFix.Text) + CSng(lblAusVar.Text), "0.00"), DruckFontMittel_Fett).Width)
                Graph.DrawString(Format(CSng(lblAusFix.Text) + CSng(lblAusVar.Text), "0.00"), DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.04)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("davon fixe Ausgaben:", DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblAusFix.Text, DruckFontKlein).Width)
                Graph.DrawString(lblAusFix.Text, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.04)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawString("davon variable Ausgaben:", DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblAusVar.Text, DruckFontKlein).Width)
                Graph.DrawString(lblAusVar.Text, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, xPosition, yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                Graph.DrawLine(Pen_Grau, xPosition, yPosition, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), yPosition)
                xPosition = CSng(Rahmen_Zusammenfassung.Left + Breite * 0.02)
                yPosition += ZeilenAbstMittel_Fett
                If CSng(lblUebersch.Text) >= 0 Then
                    Graph.DrawString("Jahresüberschuss:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                    xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblUebersch.Text, DruckFontMittel_Fett).Width)
                    Graph.DrawString(lblUebersch.Text, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                Else
                    Graph.DrawString("Jahresfehlbetrag:", DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)
                    xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(lblUebersch.Text, DruckFontMittel_Fett).Width)
                    Graph.DrawString(lblUebersch.Text, DruckFontMittel_Fett, Brush_Rot, xPosition, yPosition)
                End If
                xPosition = CSng(Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width)
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, xPosition, yPosition)

        End Select

        ' The chart frame is drawn before the maximum is known, so a year without usable data
        ' still prints an empty frame.
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_DiagrKlein)

        ' First pass over the months only finds the scale. Bars are drawn in a second pass that
        ' needs SaeulenMax to be final.
        SaeulenMax = 0
        For i = 0 To 11
            aktKurs = 0
            ' Looks up the month's currency by name in Waehrung. The loop does not stop at a
            ' match, so with duplicate names the last entry wins. The rate is that entry's Faktor
            ' divided by the default currency's Faktor, e.g. 2 / 1 = 2, which doubles the month's
            ' sums.
            For j = 0 To UBound(Waehrung)
                If JahresUebersicht(i).Waehrung = Waehrung(j).Name Then aktKurs = Waehrung(j).Faktor / StandardEinstellungen.StWaehrung.Faktor
            Next

            ' A month whose currency is not found keeps aktKurs 0 and adds nothing to the scale.
            ' Expenses count as fixed plus variable, because they are drawn as one stacked column.
            If aktKurs > 0 Then
                SaeulenMax = Math.Max(SaeulenMax, JahresUebersicht(i).SummeEin * aktKurs)
                SaeulenMax = Math.Max(SaeulenMax, (JahresUebersicht(i).SummeAusFix + JahresUebersicht(i).SummeAusVar) * aktKurs)
            End If
        Next

        ' With no positive value, all bar heights would divide by zero or less. The brushes are
        ' released and the legend, axis and bars are skipped.
        If SaeulenMax <= 0 Then
            GrafikObjekteFreigeben(UebersSaeulenPinselNormal1, UebersSaeulenPinselNormal2, UebersSaeulenPinselNormal3)
            Exit Sub
        End If

        ' Columns start 2% of the frame width inside its left edge, the same inset used for the
        ' axis line.
        xPosition = CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.02)
        ' Slot width is 2.7% of the frame width minus its 4% margins, i.e. 0.02592 × width.
        ' Thirty-six slots use 0.933 × width, so the last column ends at 95.3%, inside the axis
        ' end at 98%.
        SaeulenBreite = CSng((Rahmen_DiagrKlein.Width - 0.04 * Rahmen_DiagrKlein.Width) * 0.027)
        ' Baseline sits 10% of the frame height above its bottom, leaving room for the month names
        ' below it.
        yPosition = CSng(Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height)
        Graph.DrawLine(Pen_Schwarz, xPosition, yPosition, CSng(Rahmen_DiagrKlein.Right - 0.02 * Rahmen_DiagrKlein.Width), yPosition)
        ' Legend frame from 12.5% to 87.5% of the width and 5% to 15% of the height. Bars reach at
        ' most the baseline minus 70%, i.e. 20% from the top, so they never overlap it.
        Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.125), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.05), CSng(Rahmen_DiagrKlein.Width * 0.75), CSng(Rahmen_DiagrKlein.Height * 0.1))
        ' Each swatch is 9.375% wide and 4% high; the three start at 15.625%, 40.625% and 65.625%,
        ' which is 25% apart.
        Graph.FillRectangle(UebersSaeulenPinselNormal1, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.15625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.05), CSng(Rahmen_DiagrKlein.Width * 0.09375), CSng(Rahmen_DiagrKlein.Height * 0.04))
        Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.15625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.05), CSng(Rahmen_DiagrKlein.Width * 0.09375), CSng(Rahmen_DiagrKlein.Height * 0.04))
        ' Each caption starts 10.625% of the width after its swatch's left edge, which is 1.25%
        ' past the swatch's right edge, at 7.5% of the height.
        Graph.DrawString(Elemente(0), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.2625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.075))
        Graph.FillRectangle(UebersSaeulenPinselNormal2, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.40625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.05), CSng(Rahmen_DiagrKlein.Width * 0.09375), CSng(Rahmen_DiagrKlein.Height * 0.04))
        Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.40625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.05), CSng(Rahmen_DiagrKlein.Width * 0.09375), CSng(Rahmen_DiagrKlein.Height * 0.04))
        Graph.DrawString(Elemente(1), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.5125), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.075))
        Graph.FillRectangle(UebersSaeulenPinselNormal3, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.65625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.05), CSng(Rahmen_DiagrKlein.Width * 0.09375), CSng(Rahmen_DiagrKlein.Height * 0.04))
        Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.65625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.05), CSng(Rahmen_DiagrKlein.Width * 0.09375), CSng(Rahmen_DiagrKlein.Height * 0.04))
        Graph.DrawString(Elemente(2), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.7625), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.075))
        ' Second pass: per month, one slot of gap, the income column, and the stacked expense
        ' column, each one slot wide.
        For i = 0 To 11
            ' Leading gap that separates this month from the previous one.
            xPosition += SaeulenBreite
            aktKurs = 0
            For j = 0 To UBound(Waehrung)
                If JahresUebersicht(i).Waehrung = Waehrung(j).Name Then aktKurs = Waehrung(j).Faktor / StandardEinstellungen.StWaehrung.Faktor
            Next
            ' The rate is looked up again because this is a separate pass. A month is drawn only
            ' with a known currency and all three sums above −1; otherwise its slots stay blank.
            If aktKurs > 0 And JahresUebersicht(i).SummeEin > -1 And JahresUebersicht(i).SummeAusFix > -1 And JahresUebersicht(i).SummeAusVar > -1 Then
                ' Height = sum × rate / SaeulenMax × 70% of the frame height, drawn upward from
                ' the baseline. For example, with income 800, rate 1, SaeulenMax 1000 and height
                ' 400, the bar is 224 high and its top sits 224 above the baseline.
                Graph.FillRectangle(UebersSaeulenPinselNormal1, xPosition, CSng(Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - JahresUebersicht(i).SummeEin * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7), SaeulenBreite, CSng(JahresUebersicht(i).SummeEin * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7))
                Graph.DrawRectangle(Pen_Schwarz, xPosition, CSng(Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - JahresUebersicht(i).SummeEin * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7), SaeulenBreite, CSng(JahresUebersicht(i).SummeEin * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7))
                ' The month name is placed under the income column's left edge, just below the
                ' baseline at 9% of the height from the bottom.
                Graph.DrawString(Monate(i), DruckFontMittel, Brush_Schwarz, xPosition, CSng(Rahmen_DiagrKlein.Bottom - 0.09 * Rahmen_DiagrKlein.Height))
                xPosition += SaeulenBreite
                ' Fixed expenses form the bottom part of the expense column, in the second slot.
                Graph.FillRectangle(UebersSaeulenPinselNormal2, xPosition, CSng(Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - JahresUebersicht(i).SummeAusFix * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7), SaeulenBreite, CSng(JahresUebersicht(i).SummeAusFix * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7))
                Graph.DrawRectangle(Pen_Schwarz, xPosition, CSng(Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - JahresUebersicht(i).SummeAusFix * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7), SaeulenBreite, CSng(JahresUebersicht(i).SummeAusFix * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7))

                ' The variable part sits on top of the fixed part: its top is the baseline minus
                ' the scaled fix + var, and its height is only the scaled variable sum. With fix
                ' 300, var 200, SaeulenMax 1000 and height 400, the fixed part is 84 high and the
                ' variable part is 56 high, spanning 84 to 140 above the baseline.
                Graph.FillRectangle(UebersSaeulenPinselNormal3, xPosition, CSng(Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - (JahresUebersicht(i).SummeAusFix + JahresUebersicht(i).SummeAusVar) * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7), SaeulenBreite, CSng(JahresUebersicht(i).SummeAusVar * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7))
                Graph.DrawRectangle(Pen_Schwarz, xPosition, CSng(Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - (JahresUebersicht(i).SummeAusFix + JahresUebersicht(i).SummeAusVar) * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7), SaeulenBreite, CSng(JahresUebersicht(i).SummeAusVar * aktKurs / SaeulenMax * Rahmen_DiagrKlein.Height * 0.7))
            Else
                ' A skipped month still consumes its income slot here and its expense slot below,
                ' so later months keep their positions under a fixed twelve-month spacing.
                xPosition += SaeulenBreite
            End If
            ' Advances past the expense slot; together with the gap and the income slot, each
            ' month moves x by exactly three slot widths.
            xPosition += SaeulenBreite
        Next

        ' Hands the three brushes made at the start to GrafikObjekteFreigeben, as the early exit
        ' above does too.
        GrafikObjekteFreigeben(UebersSaeulenPinselNormal1, UebersSaeulenPinselNormal2, UebersSaeulenPinselNormal3)

    End Sub

End Class
