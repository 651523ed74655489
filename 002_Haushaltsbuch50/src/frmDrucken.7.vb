' Draws two bar charts for the printed report: expenses grouped by category, first the fixed and
' then the variable expenses. Each chart fills half of a page's table area and has a legend of
' percentage shares at its right. Drucken_GraphAusgSaeule shares Y_Start, X_Start, fonts, pens and
' page frames with the other printing members of the partial class, and advances Y_Start past what
' it draws. The field b remembers across calls that the fixed-expense chart is already printed.
' The ByRef flag Fertig reports whether both charts are done (True) or a further page is needed
' and the method must run again (False).
Imports Haushaltsbuch_5._0.mdlBerechnung
Imports Haushaltsbuch_5._0.mdlGlobaleVariablen
Imports Haushaltsbuch_5._0.mdlDateiInOut
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class frmDrucken
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------
    'Für Graphen                  
    '----------------------------------------------------------------
    'für einfache Gesamtübersicht
    '------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------
    Private b As Boolean


    ''' <summary>
    ''' Works in up to two steps: the fixed-expense chart is drawn only while b is False and the
    ''' variable-expense chart only once b is True. Each step first checks that Y_Start still lies
    ''' in the upper half of the table area, because a header bar plus chart takes exactly half of
    ''' Rahmen_Tabelle_SeiteX.
    ''' </summary>
    Private Sub Drucken_GraphAusgSaeule(ByRef Graph As Graphics, ByRef Fertig As Boolean)
        'Erstelle Graphen für die Jahresübersicht mit den Ausgaben in jedem Monat
        'WICHTIG: Fertig true: = erster Durchlauf abgeschlossen - Eigentlich den Druckvorgang abschließen
        'Fertig False --> Seite voll --> Druckvorgang angfänglich neu starten

        'rahmen um graph zeichnen
        Dim AusgabenarrayInhalt(0) As Single
        Dim AusgabenstringInhalt(0) As String
        ' Ten bar colors from the graphic settings; bars cycle through them, so the eleventh group
        ' reuses the first color.
        Dim FarbenStandard(9) As Color
        Dim Brush As SolidBrush
        Dim Text(2) As String
        Dim Textwert(2) As String
        ' Set once the legend has run out of room and the overflow line has been printed, so that
        ' line appears only once per chart.
        Dim Zeilenumbruch As Boolean
        ' Color index, not reset between the two charts: when both are drawn in one call, the
        ' variable chart continues the cycle. After 12 fixed groups it starts at color 2.
        Dim Zaehler As Integer
        Zeilenumbruch = False
        Brush = New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        FarbenStandard(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
        FarbenStandard(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
        FarbenStandard(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
        FarbenStandard(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
        FarbenStandard(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
        FarbenStandard(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
        FarbenStandard(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
        FarbenStandard(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
        FarbenStandard(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
        FarbenStandard(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
        Dim Seitengrenze As Single
        Dim Y_Legende As Single

        ' Header texts and the legend overflow text; any language other than English falls back to
        ' German.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Text(0) = "Übersicht fixe Ausgaben"
                Text(1) = "Übersicht variable Ausgaben"
                Text(2) = "...und weitere..."
            Case "English"
                Text(0) = "Fix expenses"
                Text(1) = "Variable expenses"
                Text(2) = "...and more..."
            Case Else 'Deutsch
                Text(0) = "Übersicht fixe Ausgaben"
                Text(1) = "Übersicht variable Ausgaben"
                Text(2) = "...und weitere..."
        End Select


        ' When no table or monthly output is selected and this chart has not started yet, the
        ' chart starts at the table top of page 1. Otherwise it follows the previous content after
        ' one bold line spacing. After a page break Y_Start was left one spacing above
        ' Rahmen_Tabelle_SeiteX.Top, so adding it here lands exactly on the next page's table top.
        If chkDruckenTabUebers.Checked = False And chkDruckenTabGesamt.Checked = False And chkDruckenMonat.Checked = False And b = False Then  'markierung für Monatsgraph... ruft Checkbox
            Y_Start = Rahmen_Tabelle_Seite1.Top
        Else
            Y_Start += ZeilenAbstMittel_Fett

        End If
        ' Half-page limit: a header plus chart needs half of the table area, so a Y_Start beyond
        ' Top + Height/2 means the chart no longer fits on this page.
        Seitengrenze = Rahmen_Tabelle_SeiteX.Top + Rahmen_Tabelle_SeiteX.Height / 2
        If Y_Start > Seitengrenze Then 'Seite ist voll --> Abbruchbedingung für Drucken
            ' Puts Y_Start one bold line spacing above the table top so that the increment at the
            ' start of the next call restores the table top exactly.
            Y_Start = Rahmen_Tabelle_SeiteX.Top - ZeilenAbstMittel_Fett 'hochzählen:umso höhere seiten kommen dann+umso weniger platz für sonstige tabellen
            Fertig = False
        Else
            If b = False Then 'zuerst einmal anzahl ermitteln... 
                ' Grey header bar with the chart title, RelKopfHoehe bold lines high.
                Graph.FillRectangle(Brush_Grau, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe) 'Rechteck mit grau zeichnen
                Graph.DrawRectangle(Pen_Schwarz, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe) 'Rahmen mit schwarz zeichenen 
                ' Centers the title vertically by moving half a bar height down and half a text
                ' height up.
                Y_Start = Y_Start + ZeilenAbstMittel_Fett * RelKopfHoehe / 2 - Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2 'Y= Location des Textes (0,0 oberer rechter Punkt)
                Graph.DrawString(Text(0), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_Tabelle_Seite1.Left, Y_Start) 'Text schreiben
                'Kopfzeilen Datenraster zeichenen:
                Y_Start = Y_Start - ZeilenAbstMittel_Fett * RelKopfHoehe / 2 + Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2 + ZeilenAbstMittel_Fett * RelKopfHoehe 'y return auf alten wert stellen
                ' Frame height is half the table area minus the header bar and one bold spacing.
                ' Header, frame and the spacing added after the chart therefore take exactly half
                ' of Rahmen_Tabelle_SeiteX.
                Dim Rahmen As New Rectangle(Rahmen_Tabelle_SeiteX.Left, Y_Start, Rahmen_Tabelle_SeiteX.Width, Rahmen_Tabelle_SeiteX.Height / 2 - ZeilenAbstMittel_Fett * RelKopfHoehe - ZeilenAbstMittel_Fett)
                Graph.DrawRectangle(Pen_Schwarz, Rahmen)
                ' X axis sits 10% above the frame bottom and spans 5% to 65% of the width; the
                ' right 35% holds the legend.
                Graph.DrawLine(Pen_Schwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Bottom - Rahmen.Height * 0.1), CSng(Rahmen.Left + Rahmen.Width * 0.65), CSng(Rahmen.Bottom - Rahmen.Height * 0.1))
                ' Both arrays shrink to one element before Gruppiere_Ausgaben_Prozent fills them
                ' from DruckenTabelleAusgabenFix. Afterwards they are read as group labels and
                ' group amounts, matched by index.
                ReDim AusgabenstringInhalt(0)
                ReDim AusgabenarrayInhalt(0)
                Gruppiere_Ausgaben_Prozent(DruckenTabelleAusgabenFix, AusgabenstringInhalt, AusgabenarrayInhalt, False)
                'AusgabenarrayInhalt: Hiernach die relativen größen der einzelnen Säulen
                'X_Start: Y-Position um korrekt Y-Position nach oben auszurichten
                Dim Platzbuedarf As Single = (Rahmen_Tabelle_SeiteX.Width * 0.6) / ((UBound(AusgabenstringInhalt) * 1.5 + 2))
                ' Bars and legend are drawn only when the fixed-expense total is positive;
                ' otherwise only the empty frame and axis print.
                If DruckSummeAusgabenFix > 0 Then
                    Y_Legende = Rahmen.Top + ZeilenAbstMittel
                    ' Largest group amount; each bar is scaled against it so the largest reaches
                    ' 75% of the frame height.
                    Dim Monatsgraphhoehe As Single = AusgabenarrayInhalt(0)
                    For I = 0 To UBound(AusgabenarrayInhalt) 'Monatscharts
                        If AusgabenarrayInhalt(I) > Monatsgraphhoehe Then Monatsgraphhoehe = AusgabenarrayInhalt(I)
                    Next
                    For I = 0 To UBound(AusgabenstringInhalt)
                        If Zaehler > 9 Then Zaehler = 0
                        Brush.Color = FarbenStandard(Zaehler)
                        X_Start = Rahmen.Left + Rahmen.Width * 0.05 + 0.5 * Platzbuedarf + I * 1.5 * Platzbuedarf
                        ' Bar top is the axis minus the scaled height. With frame height 400,
                        ' largest amount 200 and amount 100, the height is 0.5 * 300 = 150 and the
                        ' top is Bottom - 40 - 150. The top 15% of the frame stays free for value
                        ' labels.
                        Y_Start = Rahmen.Bottom - Rahmen.Height * 0.1 - (AusgabenarrayInhalt(I) / Monatsgraphhoehe) * Rahmen.Height * 0.75
                        Graph.FillRectangle(Brush, X_Start, Y_Start, Platzbuedarf, CSng((AusgabenarrayInhalt(I) / Monatsgraphhoehe) * Rahmen.Height * 0.75))
                        Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, Platzbuedarf, CSng((AusgabenarrayInhalt(I) / Monatsgraphhoehe) * Rahmen.Height * 0.75))

                        If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                            ' Amount with two decimals, printed one text line above the bar top.
                            Graph.DrawString(Format(AusgabenarrayInhalt(I), "0.00"), DruckFontMittel, Brush_Schwarz, X_Start, Y_Start - Graph.MeasureString("X", DruckFontMittel).Height)
                        End If
                        'Prozentangabe anzeigen:
                        If Y_Legende < Rahmen.Bottom - (2 * Rahmen.Height) * 0.08 Then
                            ' Legend rows are 8% of the frame height apart and are drawn only
                            ' while at least two such steps remain above the frame bottom. The
                            ' colored square still uses this bar's color.
                            Graph.FillRectangle(Brush, CSng(Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.01), Y_Legende, CSng(Rahmen.Width * 0.04), CSng(Rahmen.Height * 0.03))
                            Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.01), Y_Legende, CSng(Rahmen.Width * 0.04), CSng(Rahmen.Height * 0.03))

                            Textwert(0) = AusgabenstringInhalt(I) & ": "
                            ' Share of this group in the fixed total with one decimal; 50 of 400
                            ' gives 12.5%.
                            Textwert(1) = Format((AusgabenarrayInhalt(I) / DruckSummeAusgabenFix) * 100, "0.0") & "%"
                            Graph.DrawString(Textwert(0), DruckFontMittel, Brush_Schwarz, Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.05 + Rahmen.Width * 0.03, Y_Legende)
                            ' A white box under the percentage covers any long label running into
                            ' the right 8% of the frame. The brush gets its bar color back at the
                            ' start of the next iteration.
                            Brush.Color = Color.White
                            Graph.FillRectangle(Brush, CSng(Rahmen.Right - Rahmen.Width * 0.08), Y_Legende, CSng(Rahmen.Width * 0.075), Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Textwert(1), DruckFontMittel, Brush_Schwarz, Rahmen.Right - Rahmen.Width * 0.08, Y_Legende)
                            Y_Legende = Y_Legende + Rahmen.Height * 0.08
                        Else
                            ' Once the legend is full, the remaining groups still get bars, but
                            ' only one overflow line is printed.
                            If Zeilenumbruch = False Then
                                Graph.DrawString(Text(2), DruckFontMittel, Brush_Schwarz, Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.05 + Rahmen.Width * 0.03, Y_Legende)
                                Zeilenumbruch = True
                            End If
                        End If
                        Zaehler += 1
                    Next
                End If
                ' Marks the fixed chart as printed, so a call after a page break skips it and goes
                ' straight to the variable chart.
                b = True
                Y_Start = Rahmen.Bottom + ZeilenAbstMittel_Fett
            End If

            ' Second half-page check: if the fixed chart used the upper half, the variable chart
            ' moves to a new page with the same Y_Start adjustment as above.
            If Y_Start > Seitengrenze Then 'Seite ist voll --> Abbruchbedingung für Drucken
                Y_Start = Rahmen_Tabelle_SeiteX.Top - ZeilenAbstMittel_Fett 'hochzählen:umso höhere seiten kommen dann+umso weniger platz für sonstige tabellen
                Fertig = False
            Else
                'kopfdaten einfügen
                If b = True Then
                    ' Variable-expense chart: same layout and scaling as the fixed chart, fed from
                    ' DruckenTabelleAusgabenVariabel with percentages based on
                    ' DruckSummeAusgabenVar.
                    Graph.FillRectangle(Brush_Grau, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe) 'Rechteck mit grau zeichnen
                    Graph.DrawRectangle(Pen_Schwarz, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe) 'Rahmen mit schwarz zeichenen 
                    Y_Start = Y_Start + ZeilenAbstMittel_Fett * RelKopfHoehe / 2 - Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2 'Y= Location des Textes (0,0 oberer rechter Punkt)
                    Graph.DrawString(Text(1), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_Tabelle_Seite1.Left, Y_Start) 'Text schreiben
                    'Kopfzeilen Datenraster zeichenen:
                    Y_Start = Y_Start - ZeilenAbstMittel_Fett * RelKopfHoehe / 2 + Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2 + ZeilenAbstMittel_Fett * RelKopfHoehe 'y return auf alten wert stellen
                    Dim Rahmen As New Rectangle(Rahmen_Tabelle_SeiteX.Left, Y_Start, Rahmen_Tabelle_SeiteX.Width, Rahmen_Tabelle_SeiteX.Height / 2 - ZeilenAbstMittel_Fett * RelKopfHoehe - ZeilenAbstMittel_Fett)
                    Graph.DrawRectangle(Pen_Schwarz, Rahmen)
                    Graph.DrawLine(Pen_Schwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Bottom - Rahmen.Height * 0.1), CSng(Rahmen.Left + Rahmen.Width * 0.65), CSng(Rahmen.Bottom - Rahmen.Height * 0.1))
                    ReDim AusgabenstringInhalt(0)
                    ReDim AusgabenarrayInhalt(0)
                    Gruppiere_Ausgaben_Prozent(DruckenTabelleAusgabenVariabel, AusgabenstringInhalt, AusgabenarrayInhalt, False)
                    'AusgabenarrayInhalt: Hiernach die relativen größen der einzelnen Säulen
                    'X_Start: Y-Position um korrekt Y-Position nach oben auszurichten
                    Dim Platzbuedarf As Single = (Rahmen_Tabelle_SeiteX.Width * 0.6) / ((UBound(AusgabenstringInhalt) * 1.5 + 2))
                    If DruckSummeAusgabenVar > 0 Then
                        ' Reset, because the fixed chart may already have printed its overflow
                        ' line in this same call.
                        Zeilenumbruch = False
                        Y_Legende = Rahmen.Top + ZeilenAbstMittel
                        Dim Monatsgraphhoehe As Single = AusgabenarrayInhalt(0)
                        For I = 0 To UBound(AusgabenarrayInhalt) 'Monatscharts
                            If AusgabenarrayInhalt(I) > Monatsgraphhoehe Then Monatsgraphhoehe = AusgabenarrayInhalt(I)
                        Next
                        For I = 0 To UBound(AusgabenstringInhalt)
                            If Zaehler > 9 Then Zaehler = 0
                            Brush.Color = FarbenStandard(Zaehler)
                            X_Start = Rahmen.Left + Rahmen.Width * 0.05 + 0.5 * Platzbuedarf + I * 1.5 * Platzbuedarf
                            Y_Start = Rahmen.Bottom - Rahmen.Height * 0.1 - (AusgabenarrayInhalt(I) / Monatsgraphhoehe) * Rahmen.Height * 0.75
                            Graph.FillRectangle(Brush, X_Start, Y_Start, Platzbuedarf, CSng((AusgabenarrayInhalt(I) / Monatsgraphhoehe) * Rahmen.Height * 0.75))
                            Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, Platzbuedarf, CSng((AusgabenarrayInhalt(I) / Monatsgraphhoehe) * Rahmen.Height * 0.75))

                            If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                                Graph.DrawString(Format(AusgabenarrayInhalt(I), "0.00"), DruckFontMittel, Brush_Schwarz, X_Start, Y_Start - Graph.MeasureString("X", DruckFontMittel).Height)
                            End If
                            'Prozentangabe anzeigen:
                            If Y_Legende < Rahmen.Bottom - (2 * Rahmen.Height) * 0.08 Then
                                Graph.FillRectangle(Brush, CSng(Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.01), Y_Legende, CSng(Rahmen.Width * 0.04), CSng(Rahmen.Height * 0.03))
                                Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.01), Y_Legende, CSng(Rahmen.Width * 0.04), CSng(Rahmen.Height * 0.03))

                                Textwert(0) = AusgabenstringInhalt(I) & ": "
                                Textwert(1) = Format((AusgabenarrayInhalt(I) / DruckSummeAusgabenVar) * 100, "0.0") & "%"
                                Graph.DrawString(Textwert(0), DruckFontMittel, Brush_Schwarz, Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.05 + Rahmen.Width * 0.03, Y_Legende)
                                Brush.Color = Color.White
                                Graph.FillRectangle(Brush, CSng(Rahmen.Right - Rahmen.Width * 0.08), Y_Legende, CSng(Rahmen.Width * 0.075), Graph.MeasureString("X", DruckFontMittel).Height)
                                Graph.DrawString(Textwert(1), DruckFontMittel, Brush_Schwarz, Rahmen.Right - Rahmen.Width * 0.08, Y_Legende)
                                Y_Legende = Y_Legende + Rahmen.Height * 0.08
                            Else
                                If Zeilenumbruch = False Then
                                    Graph.DrawString(Text(2), DruckFontMittel, Brush_Schwarz, Rahmen.Left + Rahmen.Width * 0.65 + Rahmen.Width * 0.05 + Rahmen.Width * 0.03, Y_Legende)
                                    Zeilenumbruch = True
                                End If
                            End If
                            Zaehler += 1
                        Next
                    End If
                    ' Reached only after the variable chart is drawn, so True means both charts
                    ' are on paper.
                    Fertig = True
                End If
            End If
        End If
        ' Only the local brush is disposed here; the grey and black brushes and the pen are not
        ' disposed by this method.
        Brush.Dispose()

    End Sub


End Class
