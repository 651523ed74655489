' Prints the income breakdown onto a page as either a pie chart or a bar chart, and rebuilds the
' category checklist for the development view. Both print routines follow one path: pick ten
' palette colours by overview type, draw the grey header with the form caption, outline the chart
' frame, let Gruppiere_Ausgaben_Prozent fill the parallel category and amount arrays and
' GesamtSumme compute the total, then draw one shape and one legend row per category. They draw
' with shared form fields for layout rectangles, margins, fonts, pens and brushes, so those must
' be set before either routine runs. The checklist routine reads the radio buttons to choose which
' category set of each Entw to list and restores check marks from the matching saved Boolean
' array.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

#Region "Drucken"

    ''' <summary>
    ''' Prints the pie chart into Rahmen_DiagrKleinOben, with a legend to its right. Uebersicht
    ''' equal to "Monat" selects the monthly palette and any other value the yearly one. Only
    ''' BrushEin is created here; the header and frame pens, brushes and fonts are shared fields
    ''' used as they are.
    ''' </summary>
    Private Sub Drucken_Grafik_Einnahmen_Torte(ByRef Graph As Graphics, ByVal Uebersicht As String, ByVal TabelleEin As DataTable)
        '------------------------------------------------------------------------------------------
        'Druckt die Prozenz¸bersicht der Einnahmen als Kreisdiagramm f¸r die Ausgabe auf Papier
        '------------------------------------------------------------------------------------------
        Dim Faktor() As Single = New Single(0) {}
        Dim Kateg() As String = New String(0) {}
        Dim Werte(2) As String
        Dim I As Integer
        Dim J As Integer = 0
        ' Set once the overflow note has been drawn, so the note appears only once however many
        ' categories do not fit.
        Dim Weitere As Boolean = False
        ' Running angles in degrees; each slice starts where the previous one ended.
        Dim WinkelAnfang As Single
        Dim WinkelEnde As Single

        Dim Farbe(9) As Color
        ' One brush is recoloured for every slice, legend box and white mask; its starting colour
        ' is overwritten before first use.
        Dim BrushEin As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        If Uebersicht = "Monat" Then
            Farbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
            Farbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
            Farbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
            Farbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
            Farbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
            Farbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
            Farbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
            Farbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
            Farbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
            Farbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
        Else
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
        End If

        'Kopfzeile
        Graph.FillRectangle(Brush_Grau, Rahmen_Kopf)
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)
        ' The caption is centred by measuring its rendered size: x is half the header width past
        ' RandLinks minus half the text width, y is the header's vertical middle minus half the
        ' text height.
        Graph.DrawString(Me.Text, DruckFontGross_Fett, Brush_Schwarz, CSng(RandLinks + (Rahmen_Kopf.Width / 2) - (Graph.MeasureString(Me.Text, DruckFontGross_Fett).Width / 2)), CSng(Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (Graph.MeasureString(Me.Text, DruckFontGross_Fett).Height / 2)))

        Graph.DrawRectangle(Pen_Schwarz, Rahmen_DiagrKleinOben)
        ' Fills Kateg and Faktor; the loop reads Faktor at the same index as Kateg, so the two
        ' must stay parallel, with Faktor at least as long as Kateg.
        Gruppiere_Ausgaben_Prozent(TabelleEin, Kateg, Faktor, False)
        'Hˆhe der Einnahmen ermitteln
        Dim Gesamt As Single = 0
        ' Gesamt is the divisor for every angle and percentage below; the test on it keeps a zero
        ' total from being divided by, and then only the header and empty frame are printed.
        GesamtSumme(TabelleEin, Gesamt)

        'Diagramm nur drucken, wenn auch eine Einnahme existiert
        If Gesamt > 0 Then
            WinkelAnfang = 0
            ' Legend rows start one medium line spacing below the frame top.
            Dim HoeheMomentan As Single = Rahmen_DiagrKleinOben.Top + ZeilenAbstMittel
            For I = 0 To UBound(Kateg)
                ' For the eleventh category (I = 10) J has reached 10 and is reset to 0, so it
                ' reuses Farbe(0).
                If J > 9 Then J = 0
                ' The sweep is the category's share of 360 degrees: with Gesamt = 200 and
                ' Faktor(I) = 50 it is 90 degrees. The slices close the circle exactly when the
                ' Faktor values add up to Gesamt.
                WinkelEnde = WinkelAnfang + (Faktor(I) / Gesamt * 360)
                ' Must be set at the top of every pass, because the legend code below turns the
                ' brush white.
                BrushEin.Color = Farbe(J)
                ' The pie sits in a square of side 0.8 of the frame height, 7% of the frame width
                ' in from the left and 10% of the height down; GDI+ measures angles clockwise from
                ' the positive x-axis, so the first slice starts at three o'clock.
                Graph.FillPie(BrushEin, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07)), _
                                        CSng(Rahmen_DiagrKleinOben.Top + (Rahmen_DiagrKleinOben.Height * 0.1)), _
                                        CSng(Rahmen_DiagrKleinOben.Height * 0.8), _
                                        CSng(Rahmen_DiagrKleinOben.Height * 0.8), _
                                        WinkelAnfang, _
                                        WinkelEnde - WinkelAnfang)
                ' Outlines the slice with the same bounds and angles, so neighbouring slices are
                ' parted by a black line.
                Graph.DrawPie(Pen_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07)), _
                                           CSng(Rahmen_DiagrKleinOben.Top + (Rahmen_DiagrKleinOben.Height * 0.1)), _
                                           CSng(Rahmen_DiagrKleinOben.Height * 0.8), _
                                           CSng(Rahmen_DiagrKleinOben.Height * 0.8), _
                                           WinkelAnfang, _
                                           WinkelEnde - WinkelAnfang)

                'Liste der Kategorien
                If HoeheMomentan < Rahmen_DiagrKleinOben.Bottom - (2 * ZeilenAbstMittel) Then
                    'Das K‰stchen des Balkens
                    Graph.FillRectangle(BrushEin, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07) + (Rahmen_DiagrKleinOben.Height * 0.8) + (Rahmen_DiagrKleinOben.Width * 0.05)), _
                                        HoeheMomentan, _
                                        CSng(Rahmen_DiagrKleinOben.Width * 0.04), _
                                        CSng(Rahmen_DiagrKleinOben.Height * 0.03))
                    ' The legend box still uses the slice colour: it sits 5% of the width past the
                    ' pie's right edge (left margin plus the 0.8-height diameter) and is 4% of the
                    ' width wide and 3% of the height tall.
                    Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07) + (Rahmen_DiagrKleinOben.Height * 0.8) + (Rahmen_DiagrKleinOben.Width * 0.05)), _
                                        HoeheMomentan, _
                                        CSng(Rahmen_DiagrKleinOben.Width * 0.04), _
                                        CSng(Rahmen_DiagrKleinOben.Height * 0.03))

                    'Den Begriff und den Anteil ausgeben
                    Werte(0) = Kateg(I) & ": "
                    ' With values shown a row reads category, amount with currency name, and
                    ' bracketed percent; otherwise category and percent only.
                    If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                        'Beides anzeigen
                        Werte(1) = Format(Faktor(I), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        ' Percent of the total to one decimal: 50 of 200 gives "25.0%".
                        Werte(2) = Format((Faktor(I) / Gesamt * 100), "0.0") & "%"
                        ' The label starts 12% of the width past the pie's right edge, just after
                        ' the legend box, and may be long.
                        Graph.DrawString(Werte(0), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07) + (Rahmen_DiagrKleinOben.Height * 0.8) + (Rahmen_DiagrKleinOben.Width * 0.09) + (Rahmen_DiagrKleinOben.Width * 0.03)), HoeheMomentan)

                        ' The white rectangle covers any part of a long label that ran into the
                        ' value column, so amount and percent stay readable; it spans from 24% of
                        ' the width before the right edge almost to the edge, one text line high.
                        BrushEin.Color = Color.White
                        Graph.FillRectangle(BrushEin, CSng(Rahmen_DiagrKleinOben.Right - (Rahmen_DiagrKleinOben.Width * 0.24)), _
                                                      CSng(HoeheMomentan), _
                                                      CSng(Rahmen_DiagrKleinOben.Width * 0.235), _
                                                      Graph.MeasureString("X", DruckFontMittel).Height)

                        ' The amount is right-aligned to end 12% of the frame width before the
                        ' right edge.
                        Graph.DrawString(Werte(1), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Right - (Rahmen_DiagrKleinOben.Width * 0.12) - Graph.MeasureString(Werte(1), DruckFontMittel).Width), HoeheMomentan)
                        ' The bracketed percent starts 10% of the width before the right edge,
                        ' just after the amount.
                        Graph.DrawString("(" & Werte(2) & ")", DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Right - (Rahmen_DiagrKleinOben.Width * 0.1)), HoeheMomentan)
                    Else
                        'nur die Werte anzeigen
                        Werte(1) = Format((Faktor(I) / Gesamt * 100), "0.0") & "%"
                        Graph.DrawString(Werte(0), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07) + (Rahmen_DiagrKleinOben.Height * 0.8) + (Rahmen_DiagrKleinOben.Width * 0.09) + (Rahmen_DiagrKleinOben.Width * 0.03)), HoeheMomentan)

                        ' Same masking as above, but only the narrower percent column from 15% of
                        ' the width before the right edge is cleared.
                        BrushEin.Color = Color.White
                        Graph.FillRectangle(BrushEin, CSng(Rahmen_DiagrKleinOben.Right - (Rahmen_DiagrKleinOben.Width * 0.15)), _
                                              CSng(HoeheMomentan), _
                                              CSng(Rahmen_DiagrKleinOben.Width * 0.145), _
                                              Graph.MeasureString("X", DruckFontMittel).Height)

                        ' The percent is left-aligned at the start of the masked column.
                        Graph.DrawString(Werte(1), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Right - (Rahmen_DiagrKleinOben.Width * 0.15)), HoeheMomentan)
                    End If
                    ' The row step is 8% of the frame height, independent of the font size.
                    HoeheMomentan = CSng(HoeheMomentan + (Rahmen_DiagrKleinOben.Height * 0.08))
                Else
                    ' Reached once the next row would start within two line spacings of the frame
                    ' bottom; slices are still drawn for the remaining categories, only their
                    ' legend rows are dropped.
                    If Weitere = False Then
                        'Falls die Platz in der Tabelle nicht mehr ausreicht: "Weitere..." ausgeben
                        Select Case StandardEinstellungen.Sprache
                            ' Any language other than "English", including an unrecognised one,
                            ' gets the German note.
                            Case "Deutsch"
                                Graph.DrawString("...und weitere...", DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07) + (Rahmen_DiagrKleinOben.Height * 0.8) + (Rahmen_DiagrKleinOben.Width * 0.045) + (Rahmen_DiagrKleinOben.Width * 0.015)), HoeheMomentan)
                            Case "English"
                                Graph.DrawString("...and more...", DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07) + (Rahmen_DiagrKleinOben.Height * 0.8) + (Rahmen_DiagrKleinOben.Width * 0.045) + (Rahmen_DiagrKleinOben.Width * 0.015)), HoeheMomentan)
                            Case Else
                                Graph.DrawString("...und weitere...", DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.07) + (Rahmen_DiagrKleinOben.Height * 0.8) + (Rahmen_DiagrKleinOben.Width * 0.045) + (Rahmen_DiagrKleinOben.Width * 0.015)), HoeheMomentan)
                        End Select
                        Weitere = True
                    End If
                End If

                ' Done for every category, listed or not, so the pie covers all of them.
                WinkelAnfang = WinkelEnde
                J += 1
            Next
        End If
        ' Only the brush created here is released; the shared pens, brushes and fonts are left
        ' untouched.
        BrushEin.Dispose()

    End Sub
    ''' <summary>
    ''' Prints the income breakdown as bars in the left 65% of Rahmen_DiagrKleinOben, heights scaled
    ''' to the largest amount, with a percent legend to the right. Palette choice, header and frame
    ''' are drawn as in the pie routine.
    ''' </summary>
    Private Sub Drucken_Grafik_Einnahmen_Saeule(ByRef Graph As Graphics, ByVal Uebersicht As String, ByVal TabelleEin As DataTable)
        '------------------------------------------------------------------------------------------
        'Druckt die Prozenz¸bersicht der Einnahmen als SÑulendiagramm f¸r die Ausgabe auf Papier
        '------------------------------------------------------------------------------------------
        Dim Faktor() As Single = New Single(0) {}
        Dim Kateg() As String = New String(0) {}
        Dim Werte(2) As String
        ' WerteVar holds the legend label and percent; this legend always shows the percent only,
        ' whatever AusgWerteAnzeigen says.
        Dim WerteVar(2) As String
        Dim I, J As Integer
        Dim Weitere As Boolean = False
        ' HoeheEnde receives each bar's left x and HoeheAnfang its top y.
        Dim HoeheEnde As Single
        Dim HoeheAnfang As Single
        Dim HoeheMomentan As Single
        Dim Balkenbreite As Single

        Dim Farbe(9) As Color
        Dim BrushEin As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        If Uebersicht = "Monat" Then
            Farbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
            Farbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
            Farbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
            Farbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
            Farbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
            Farbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
            Farbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
            Farbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
            Farbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
            Farbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
        Else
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
        End If

        'Kopfzeile
        Graph.FillRectangle(Brush_Grau, Rahmen_Kopf)
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)
        Graph.DrawString(Me.Text, DruckFontGross_Fett, Brush_Schwarz, CSng(RandLinks + (Rahmen_Kopf.Width / 2) - (Graph.MeasureString(Me.Text, DruckFontGross_Fett).Width / 2)), CSng(Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (Graph.MeasureString(Me.Text, DruckFontGross_Fett).Height / 2)))

        Graph.DrawRectangle(Pen_Schwarz, Rahmen_DiagrKleinOben)
        ' Fills the parallel Kateg and Faktor arrays as for the pie.
        Gruppiere_Ausgaben_Prozent(TabelleEin, Kateg, Faktor, False)
        'Hˆhe der maximalsten Einnahme herausfinden
        Dim HoeheMax As Single
        'Hˆhe der Einnahmen ermitteln
        Dim Gesamt As Single = 0
        ' Gesamt only feeds the legend percentages; bar heights are scaled to HoeheMax instead.
        GesamtSumme(TabelleEin, Gesamt)

        'Balkenbreite
        Balkenbreite = CSng(Rahmen_DiagrKleinOben.Width * 0.6 / (UBound(Kateg) * 1.5 + 2))
        ' Balkenbreite, computed just above, gives n bars at a pitch of 1.5 widths: 0.6 W divided
        ' by (n−1)·1.5 + 2. With 4 categories and W = 1000 it is 600/6.5 ≈ 92.3, the last bar ends
        ' about 603.8 past the frame's left edge, and this baseline from 5% to 65% of the width
        ' ends half a bar later. The baseline lies 5% of the height above the frame bottom and is
        ' drawn even when the total is zero.
        Graph.DrawLine(Pen_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.05)), _
                                    CSng(Rahmen_DiagrKleinOben.Bottom - (Rahmen_DiagrKleinOben.Height * 0.05)), _
                                    CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.65)), _
                                    CSng(Rahmen_DiagrKleinOben.Bottom - (Rahmen_DiagrKleinOben.Height * 0.05)))

        'Balken nur drucken, wenn auch eine Einnahme existiert
        If Gesamt > 0 Then
            ' Palette index, overflow flag and the first legend row are reset before the bars are
            ' drawn.
            J = 0
            Weitere = False
            HoeheMomentan = Rahmen_DiagrKleinOben.Top + ZeilenAbstMittel
            ' HoeheMax starts at the first amount and is raised to the largest, so the tallest bar
            ' is exactly 80% of the frame height.
            HoeheMax = Faktor(0)
            For I = 0 To UBound(Faktor)
                If Faktor(I) > HoeheMax Then
                    HoeheMax = Faktor(I)
                End If
            Next
            For I = 0 To UBound(Kateg)
                ' Colours repeat every ten bars, as in the pie.
                If J > 9 Then J = 0
                ' Set every pass because the legend mask below leaves the brush white.
                BrushEin.Color = Farbe(J)
                'Balken zeichnen
                HoeheEnde = CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.05) + (0.5 * Balkenbreite) + (I * 1.5 * Balkenbreite))
                HoeheAnfang = CSng(Rahmen_DiagrKleinOben.Bottom - (Rahmen_DiagrKleinOben.Height * 0.05) - (Faktor(I) / HoeheMax * Rahmen_DiagrKleinOben.Height * 0.8))

                ' Fill and outline use the same height expression as the top, so each bar's bottom
                ' rests on the baseline.
                Graph.FillRectangle(BrushEin, HoeheEnde, HoeheAnfang, Balkenbreite, CSng(Faktor(I) / HoeheMax * Rahmen_DiagrKleinOben.Height * 0.8))
                Graph.DrawRectangle(Pen_Schwarz, HoeheEnde, HoeheAnfang, Balkenbreite, CSng(Faktor(I) / HoeheMax * Rahmen_DiagrKleinOben.Height * 0.8))
                If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                    ' The amount is printed one text line above the bar's top, starting at its
                    ' left edge.
                    Graph.DrawString(Format(Faktor(I), "0.00"), DruckFontMittel, Brush_Schwarz, HoeheEnde, HoeheAnfang - Graph.MeasureString("X", DruckFontMittel).Height)
                End If

                'Liste der Kategorien
                If HoeheMomentan < Rahmen_DiagrKleinOben.Bottom - (2 * ZeilenAbstMittel) Then
                    'Das K‰stchen des Balkens
                    Graph.FillRectangle(BrushEin, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.65) + (Rahmen_DiagrKleinOben.Width * 0.01)), _
                                        HoeheMomentan, _
                                        CSng(Rahmen_DiagrKleinOben.Width * 0.04), _
                                        CSng(Rahmen_DiagrKleinOben.Height * 0.03))
                    ' The legend box sits at 66% of the frame width, just past the end of the
                    ' baseline.
                    Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.65) + (Rahmen_DiagrKleinOben.Width * 0.01)), _
                                        HoeheMomentan, _
                                        CSng(Rahmen_DiagrKleinOben.Width * 0.04), _
                                        CSng(Rahmen_DiagrKleinOben.Height * 0.03))

                    'Den Begriff und den Anteil ausgeben
                    WerteVar(0) = Kateg(I) & ": "
                    ' Percent of the total, not of HoeheMax, so legend percentages refer to the
                    ' sum while bar heights refer to the largest amount.
                    WerteVar(1) = Format((Faktor(I) / Gesamt * 100), "0.0") & "%"
                    ' The label starts at 73% of the frame width, after the legend box.
                    Graph.DrawString(WerteVar(0), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.65) + (Rahmen_DiagrKleinOben.Width * 0.05) + (Rahmen_DiagrKleinOben.Width * 0.03)), HoeheMomentan)

                    BrushEin.Color = Color.White
                    ' The white mask clears the last 8% of the width, so a long label cannot run
                    ' under the percent.
                    Graph.FillRectangle(BrushEin, CSng(Rahmen_DiagrKleinOben.Right - (Rahmen_DiagrKleinOben.Width * 0.08)), _
                                                  CSng(HoeheMomentan), _
                                                  CSng(Rahmen_DiagrKleinOben.Width * 0.075), _
                                                  Graph.MeasureString("X", DruckFontMittel).Height)

                    Graph.DrawString(WerteVar(1), DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Right - (Rahmen_DiagrKleinOben.Width * 0.08)), HoeheMomentan)

                    ' The row step is 8% of the frame height, as in the pie legend.
                    HoeheMomentan = CSng(HoeheMomentan + (Rahmen_DiagrKleinOben.Height * 0.08))
                Else
                    ' Once the legend is full the note is printed once; bars are still drawn for
                    ' every category.
                    If Weitere = False Then
                        'Falls diie Platz in der Tabelle nicht mehr ausreicht: "Weitere..." ausgeben
                        Select Case StandardEinstellungen.Sprache
                            ' Any language other than "English" gets the German note.
                            Case "Deutsch"
                                Graph.DrawString("...und weitere...", DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.65) + (Rahmen_DiagrKleinOben.Width * 0.08)), HoeheMomentan)
                            Case "English"
                                Graph.DrawString("...and more...", DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.65) + (Rahmen_DiagrKleinOben.Width * 0.08)), HoeheMomentan)
                            Case Else
                                Graph.DrawString("...und weitere...", DruckFontMittel, Brush_Schwarz, CSng(Rahmen_DiagrKleinOben.Left + (Rahmen_DiagrKleinOben.Width * 0.65) + (Rahmen_DiagrKleinOben.Width * 0.08)), HoeheMomentan)
                        End Select
                        Weitere = True
                    End If
                End If

                J += 1
            Next
        End If
        ' Only the brush created here is released.
        BrushEin.Dispose()

    End Sub

#End Region

#Region "Entwicklung"

    ''' <summary>
    ''' Rebuilds lstKateg with each distinct non-empty category name across all Entw entries, in
    ''' order of first appearance, taking KategorieEin, KategorieAusFix or KategorieAusVar by the
    ''' checked radio button; when neither rdbEinnahmen nor rdbAusgFix is checked the
    ''' KategorieAusVar names are used. Each new item's check mark is copied from that set's saved
    ''' Boolean array.
    ''' </summary>
    Private Sub Befuelle_EntwicklungsListe(ByVal Entwicklung() As Entw)
        ' Cleared first, so with Entwicklung Nothing the list ends up empty.
        lstKateg.Items.Clear()
        'Falls Entwicklung noch nicht erstellt wurde
        If IsNothing(Entwicklung) = False Then
            Dim I, J, K As Integer
            Dim Pruefung As Boolean
            For I = 0 To UBound(Entwicklung)
                If rdbEinnahmen.Checked = True Then
                    'Falls die Kategorie schon aufgelistet wurde in der Liste nicht erneut einf¸gen
                    For J = 0 To UBound(Entwicklung(I).KategorieEin)
                        ' Empty names are skipped and take no list position.
                        If Entwicklung(I).KategorieEin(J) <> "" Then
                            Pruefung = False
                            ' Linear scan over the items already added, so a name seen in an
                            ' earlier entry or earlier in the same array is listed only once.
                            For K = 0 To lstKateg.Items.Count - 1
                                If Entwicklung(I).KategorieEin(J) = lstKateg.Items(K) Then
                                    'Die Kategorie wurde schon in die Liste aufgenommen
                                    Pruefung = True
                                    Exit For
                                End If
                            Next
                            'Falls die Kategorie noch nicht hinzugef¸gt wurde: Aufnehmen in die Liste
                            If Pruefung = False Then
                                ' Items are added only while the saved array exists; with
                                ' CheckedListeEntwEin Nothing no category of this set is listed.
                                If IsNothing(CheckedListeEntwEin) = False Then
                                    'Checked/Unchecked wiederherstellen
                                    If CheckedListeEntwEin(lstKateg.Items.Count) = True Then
                                        lstKateg.Items.Add(Entwicklung(I).KategorieEin(J), True)
                                    Else
                                        lstKateg.Items.Add(Entwicklung(I).KategorieEin(J), False)
                                    End If
                                End If
                            End If
                        End If
                    Next
                ElseIf rdbAusgFix.Checked = True Then
                    'Falls die Kategorie schon aufgelistet wurde in der Liste nicht erneut einf¸gen
                    For J = 0 To UBound(Entwicklung(I).KategorieAusFix)
                        ' Same de-duplication and restore as above, using the KategorieAusFix
                        ' names and CheckedListeEntwAusFix.
                        If Entwicklung(I).KategorieAusFix(J) <> "" Then
                            Pruefung = False
                            For K = 0 To lstKateg.Items.Count - 1
                                If Entwicklung(I).KategorieAusFix(J) = lstKateg.Items(K) Then
                                    'Die Kategorie wurde schon in die Liste aufgenommen
                                    Pruefung = True
                                    Exit For
                                End If
                            Next
                            'Falls die Kategorie noch nicht hinzugef¸gt wurde: Aufnehmen in die Liste
                            If Pruefung = False Then
                                ' With CheckedListeEntwAusFix Nothing none of these names are
                                ' listed.
                                If IsNothing(CheckedListeEntwAusFix) = False Then
                                    'Checked/Unchecked wiederherstellen
                                    If CheckedListeEntwAusFix(lstKateg.Items.Count) = True Then
                                        ' The mark is read at the new item's future index, as for
                                        ' the other sets.
                                        lstKateg.Items.Add(Entwicklung(I).KategorieAusFix(J), True)
                                    Else
                                        lstKateg.Items.Add(Entwicklung(I).KategorieAusFix(J), False)
                                    End If
                                End If
                            End If
                        End If
                    Next
                Else
                    'Falls die Kategorie schon aufgelistet wurde in der Liste nicht erneut einf¸gen
                    For J = 0 To UBound(Entwicklung(I).KategorieAusVar)
                        ' Same steps with the KategorieAusVar names and CheckedListeEntwAusVar.
                        If Entwicklung(I).KategorieAusVar(J) <> "" Then
                            Pruefung = False
                            For K = 0 To lstKateg.Items.Count - 1
                                If Entwicklung(I).KategorieAusVar(J) = lstKateg.Items(K) Then
                                    'Die Kategorie wurde schon in die Liste aufgenommen
                                    Pruefung = True
                                    Exit For
                                End If
                            Next
                            'Falls die Kategorie noch nicht hinzugef¸gt wurde: Aufnehmen in die Liste
                            If Pruefung = False Then
                                ' With CheckedListeEntwAusVar Nothing none of these names are
                                ' listed.
                                If IsNothing(CheckedListeEntwAusVar) = False Then
                                    'Checked/Unchecked wiederherstellen
                                    If CheckedListeEntwAusVar(lstKateg.Items.Count) = True Then
                                        ' The mark is read at the new item's future index, as for
                                        ' the other sets.
                                        lstKateg.Items.Add(Entwicklung(I).KategorieAusVar(J), True)
                                    Else
                                        lstKateg.Items.Add(Entwicklung(I).KategorieAusVar(J), False)
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End If
    End Sub

#End Region

End Class
