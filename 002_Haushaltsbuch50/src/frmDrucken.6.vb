' Draws the expense page of the printout as two pie charts, one for fixed and one for variable
' expenses, each in a framed box with a grey title bar and a colour legend. The caller passes in
' the page Graphics, and the method reads and advances the shared vertical cursor Y_Start. Through
' Fertig it reports whether both charts are done. When the next box would start below the middle
' of the page frame, it sets Fertig to False and parks Y_Start one spacing above the frame top, so
' the next call's step lands on the top edge. EinTabelle_Auf_Seite remembers across calls that the
' fixed-expense chart is already printed, so a resumed call draws only the variable one.
Imports Haushaltsbuch_5._0.mdlDateiInOut
Imports Haushaltsbuch_5._0.mdlBerechnung

Partial Public Class frmDrucken
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Becomes True once the fixed-expense chart has been drawn. It decides whether the first chart
    ''' is skipped and, with the other print options, whether drawing starts at the page-1 frame
    ''' top. This method never sets it back to False.
    ''' </summary>
    Private EinTabelle_Auf_Seite As Boolean

#Region "Drucken - Ausgängliste"

    ''' <summary>
    ''' Every path sets Fertig: False on either space check, True after the variable chart. The
    ''' brush is disposed before each return.
    ''' </summary>
    Private Sub Drucken_GraphAusgTorte(ByRef Graph As Graphics, ByRef Fertig As Boolean)
        ' Gruppiere_Ausgaben_Prozent fills these two arrays with group names and their expense
        ' amounts, since the values are printed as currency and divided by the sum. Both charts
        ' reuse the arrays.
        Dim Prozente_Einnahme(0) As Single
        Dim Gruppe_Einnahme(0) As String

        ' Indexes 0 and 1 are the two chart titles. Index 2 is the legend line printed when the
        ' legend runs out of room.
        Dim HoleUeberschrift(2) As String
        Dim Ausgabe_Prozent(2) As String

        Dim i, j As Integer
        ' Keeps the overflow line to at most one per chart.
        Dim TextAusgabe As Boolean = False

        ' Ten legend colours chosen through counter j, which wraps after 9, so the eleventh group
        ' reuses the first colour.
        Dim ArrFarbe(9) As Color
        Dim brushFarbe As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        ArrFarbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
        ArrFarbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
        ArrFarbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
        ArrFarbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
        ArrFarbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
        ArrFarbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
        ArrFarbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
        ArrFarbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
        ArrFarbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
        ArrFarbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10

        ' Start and end angle in degrees of the current slice. The sweep handed to FillPie and
        ' DrawPie is their difference.
        Dim WinkelAlt, WinkelNeu As Single

        ' Any language other than English falls back to the German texts.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                HoleUeberschrift(0) = "Übersicht fixe Ausgaben"
                HoleUeberschrift(1) = "Übersicht variable Ausgaben"
                HoleUeberschrift(2) = "...und weitere..."

            Case "English"
                HoleUeberschrift(0) = "Fix expenses"
                HoleUeberschrift(1) = "Variable expenses"
                HoleUeberschrift(2) = "...and more..."
            Case Else
                HoleUeberschrift(0) = "Übersicht fixe Ausgaben"
                HoleUeberschrift(1) = "Übersicht variable Ausgaben"
                HoleUeberschrift(2) = "...und weitere..."
        End Select

        ' Drawing starts at the page-1 frame top only when nothing else is printed and no chart
        ' has been drawn yet. Otherwise the cursor moves one bold line down: below earlier
        ' content, or from the parked position onto the frame top.
        If chkDruckenTabUebers.Checked = False And chkDruckenTabGesamt.Checked = False And chkDruckenMonat.Checked = False And EinTabelle_Auf_Seite = False Then
            '--------------------------------------------------------------------------------------
            ' Setzen der Y-Position für S1
            '--------------------------------------------------------------------------------------
            Y_Start = Rahmen_Tabelle_Seite1.Top
        Else
            '--------------------------------------------------------------------------------------
            ' Setzen der Y-Position für SX
            '--------------------------------------------------------------------------------------
            Y_Start += ZeilenAbstMittel_Fett
        End If

        ' A chart takes about half a frame, so it only fits if it starts in the upper half.
        ' Parking Y_Start one spacing above the top makes the next call's step land exactly on
        ' Rahmen_Tabelle_SeiteX.Top.
        If Y_Start > Rahmen_Tabelle_SeiteX.Top + Rahmen_Tabelle_SeiteX.Height / 2 Then
            '--------------------------------------------------------------------------------------
            ' Ist wohl nichtmehr genügend Platz
            '--------------------------------------------------------------------------------------
            Y_Start = Rahmen_Tabelle_SeiteX.Top - ZeilenAbstMittel_Fett
            Fertig = False
            brushFarbe.Dispose()
            Exit Sub
        End If

        If EinTabelle_Auf_Seite = False Then
            ' Grey title bar, as wide as the header frame and RelKopfHoehe bold lines tall.
            Graph.FillRectangle(Brush_Grau, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe)
            Graph.DrawRectangle(Pen_Schwarz, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe)
            ' Centres the title in the bar; the matching subtraction below removes this offset and
            ' adds the bar height. With spacing 20, RelKopfHoehe 1.5 and text height 14, Y moves
            ' 100 → 108 → 130, just below the bar.
            Y_Start += ZeilenAbstMittel_Fett * RelKopfHoehe / 2 - Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2
            Graph.DrawString(HoleUeberschrift(0), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_Tabelle_Seite1.Left, Y_Start)
            Y_Start -= ZeilenAbstMittel_Fett * RelKopfHoehe / 2 - Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2 - ZeilenAbstMittel_Fett * RelKopfHoehe

            ' The box height is half the frame minus the title bar and one spacing, so title, box
            ' and gap together fill half the frame.
            Dim r_OverTable As New Rectangle(Rahmen_Tabelle_SeiteX.Left, Y_Start, Rahmen_Tabelle_SeiteX.Width, CSng(Rahmen_Tabelle_SeiteX.Height / 2 - ZeilenAbstMittel_Fett * RelKopfHoehe - ZeilenAbstMittel_Fett))
            Graph.DrawRectangle(Pen_Schwarz, r_OverTable)

            Call Gruppiere_Ausgaben_Prozent(DruckenTabelleAusgabenFix, Gruppe_Einnahme, Prozente_Einnahme, False)

            ' A zero sum would divide by zero in the angle and percentage maths, so the box is
            ' left empty then.
            If DruckSummeAusgabenFix > 0 Then
                WinkelAlt = 0
                ' Vertical cursor for the legend rows, one line below the box top.
                Dim y1 As Single = r_OverTable.Top + ZeilenAbstMittel
                For i = 0 To UBound(Gruppe_Einnahme)
                    If j > 9 Then j = 0

                    ' With a sum of 500, a group of 125 gets a 90° sweep. The slices reach 360°
                    ' when the amounts add up to the sum.
                    WinkelNeu = WinkelAlt + Prozente_Einnahme(i) / DruckSummeAusgabenFix * 360
                    brushFarbe.Color = ArrFarbe(j)
                    ' The pie is a square 65% of the box height wide, set 7% of the width from the
                    ' left and 10% of the height from the top. Every slice is drawn even when its
                    ' legend row is not.
                    Graph.FillPie(brushFarbe, CSng(r_OverTable.Left + r_OverTable.Width * 0.07), CSng(r_OverTable.Top + r_OverTable.Height * 0.1), CSng(r_OverTable.Height * 0.65), CSng(r_OverTable.Height * 0.65), WinkelAlt, WinkelNeu - WinkelAlt)
                    Graph.DrawPie(Pen_Schwarz, CSng(r_OverTable.Left + r_OverTable.Width * 0.07), CSng(r_OverTable.Top + r_OverTable.Height * 0.1), CSng(r_OverTable.Height * 0.65), CSng(r_OverTable.Height * 0.65), WinkelAlt, WinkelNeu - WinkelAlt)
                    ' Legend rows are 8% of the box height apart and stop two rows short of the
                    ' bottom. The remaining groups share one overflow line.
                    If y1 < r_OverTable.Bottom - 2 * r_OverTable.Height * 0.08 Then
                        ' Colour swatch placed right of the pie after a gap of 5% of the width.
                        Graph.FillRectangle(brushFarbe, CSng(r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.05), y1, CSng(r_OverTable.Width * 0.04), CSng(r_OverTable.Height * 0.03))
                        Graph.DrawRectangle(Pen_Schwarz, CSng(r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.05), y1, CSng(r_OverTable.Width * 0.04), CSng(r_OverTable.Height * 0.03))

                        Ausgabe_Prozent(0) = Gruppe_Einnahme(i) + ": "
                        If GrafikStandardEinstellungen.AusgWerteAnzeigen Then
                            ' Amount with two decimals and the currency name, plus its share to
                            ' one decimal. For example, 125 of 500 gives 125.00 and (25.0%).
                            Ausgabe_Prozent(1) = Format(Prozente_Einnahme(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                            Ausgabe_Prozent(2) = Format(Prozente_Einnahme(i) / DruckSummeAusgabenFix * 100, "0.0") & "%"
                            Graph.DrawString(Ausgabe_Prozent(0), DruckFontMittel, Brush_Schwarz, r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.09 + r_OverTable.Width * 0.03, y1)
                            ' The white box blanks the right part of the row, so a long group
                            ' label does not run under the figures.
                            brushFarbe.Color = Color.White
                            Graph.FillRectangle(brushFarbe, CSng(r_OverTable.Right - r_OverTable.Width * 0.24), y1, CSng(r_OverTable.Width * 0.235), Graph.MeasureString("X", DruckFontMittel).Height)
                            ' The amount is right-aligned to 10% of the width from the right edge.
                            ' The bracketed percentage starts 9% from the right.
                            Graph.DrawString(Ausgabe_Prozent(1), DruckFontMittel, Brush_Schwarz, r_OverTable.Right - r_OverTable.Width * 0.1 - Graph.MeasureString(Ausgabe_Prozent(1), DruckFontMittel).Width, y1)
                            Graph.DrawString("(" + Ausgabe_Prozent(2) + ")", DruckFontMittel, Brush_Schwarz, r_OverTable.Right - r_OverTable.Width * 0.09, y1)
                        Else
                            ' Without amounts only the percentage is printed, in a narrower
                            ' blanked column starting 15% from the right edge.
                            Ausgabe_Prozent(1) = Format(Prozente_Einnahme(i) / DruckSummeAusgabenFix * 100, "0.0") & "%"
                            Graph.DrawString(Ausgabe_Prozent(0), DruckFontMittel, Brush_Schwarz, r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.09 + r_OverTable.Width * 0.03, y1)
                            brushFarbe.Color = Color.White
                            Graph.FillRectangle(brushFarbe, CSng(r_OverTable.Right - r_OverTable.Width * 0.15), y1, CSng(r_OverTable.Width * 0.145), Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Ausgabe_Prozent(1), DruckFontMittel, Brush_Schwarz, r_OverTable.Right - r_OverTable.Width * 0.15, y1)
                        End If
                        y1 += r_OverTable.Height * 0.08
                    Else
                        ' Slices past the legend's room are still drawn, but get only this one
                        ' shared line.
                        If TextAusgabe = False Then
                            Graph.DrawString(HoleUeberschrift(2), DruckFontMittel, Brush_Schwarz, r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.09 + r_OverTable.Width * 0.03, y1)
                            TextAusgabe = True
                        End If
                    End If
                    ' The next slice starts where this one ended, so the slices close without
                    ' gaps.
                    WinkelAlt = WinkelNeu
                    j += 1
                Next
            End If
            ' Marks the fixed chart as done and moves the cursor one spacing below its box.
            EinTabelle_Auf_Seite = True
            Y_Start = r_OverTable.Bottom + ZeilenAbstMittel_Fett
        End If

        ' Checked again because the fixed chart may have filled the upper half. The variable chart
        ' then moves to the next page, where the flag skips straight to it.
        If Y_Start > Rahmen_Tabelle_SeiteX.Top + Rahmen_Tabelle_SeiteX.Height / 2 Then
            '--------------------------------------------------------------------------------------
            ' Ist wohl nichtmehr genügend Platz
            '--------------------------------------------------------------------------------------
            Y_Start = Rahmen_Tabelle_SeiteX.Top - ZeilenAbstMittel_Fett
            Fertig = False
            brushFarbe.Dispose()
            Exit Sub
        End If

        ' Always True at this point, since it was either True on entry or was set above.
        If EinTabelle_Auf_Seite = True Then
            Graph.FillRectangle(Brush_Grau, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe)
            Graph.DrawRectangle(Pen_Schwarz, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe)
            Y_Start += ZeilenAbstMittel_Fett * RelKopfHoehe / 2 - Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2
            Graph.DrawString(HoleUeberschrift(1), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_Tabelle_Seite1.Left, Y_Start)
            Y_Start -= ZeilenAbstMittel_Fett * RelKopfHoehe / 2 - Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2 - ZeilenAbstMittel_Fett * RelKopfHoehe

            Dim r_OverTable As New Rectangle(Rahmen_Tabelle_SeiteX.Left, Y_Start, Rahmen_Tabelle_SeiteX.Width, CSng(Rahmen_Tabelle_SeiteX.Height / 2 - ZeilenAbstMittel_Fett * RelKopfHoehe - ZeilenAbstMittel_Fett))
            Graph.DrawRectangle(Pen_Schwarz, r_OverTable)

            ' Clears the arrays left over from the fixed chart before the variable groups are
            ' fetched.
            ReDim Gruppe_Einnahme(0)
            ReDim Prozente_Einnahme(0)

            Call Gruppiere_Ausgaben_Prozent(DruckenTabelleAusgabenVariabel, Gruppe_Einnahme, Prozente_Einnahme, False)

            ' Same zero-sum guard, scaled by DruckSummeAusgabenVar. The colour counter and
            ' overflow flag are reset so this chart starts with the first colour.
            If DruckSummeAusgabenVar > 0 Then
                WinkelAlt = 0
                j = 0
                TextAusgabe = False

                Dim y1 As Single = r_OverTable.Top + ZeilenAbstMittel
                ' Same slice and legend layout as the fixed chart, inside this second box.
                For i = 0 To UBound(Gruppe_Einnahme)
                    If j > 9 Then j = 0

                    WinkelNeu = WinkelAlt + Prozente_Einnahme(i) / DruckSummeAusgabenVar * 360
                    brushFarbe.Color = ArrFarbe(j)
                    Graph.FillPie(brushFarbe, CSng(r_OverTable.Left + r_OverTable.Width * 0.07), CSng(r_OverTable.Top + r_OverTable.Height * 0.1), CSng(r_OverTable.Height * 0.65), CSng(r_OverTable.Height * 0.65), WinkelAlt, WinkelNeu - WinkelAlt)
                    Graph.DrawPie(Pen_Schwarz, CSng(r_OverTable.Left + r_OverTable.Width * 0.07), CSng(r_OverTable.Top + r_OverTable.Height * 0.1), CSng(r_OverTable.Height * 0.65), CSng(r_OverTable.Height * 0.65), WinkelAlt, WinkelNeu - WinkelAlt)
                    If y1 < r_OverTable.Bottom - 2 * r_OverTable.Height * 0.08 Then
                        Graph.FillRectangle(brushFarbe, CSng(r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.05), y1, CSng(r_OverTable.Width * 0.04), CSng(r_OverTable.Height * 0.03))
                        Graph.DrawRectangle(Pen_Schwarz, CSng(r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.05), y1, CSng(r_OverTable.Width * 0.04), CSng(r_OverTable.Height * 0.03))

                        Ausgabe_Prozent(0) = Gruppe_Einnahme(i) + ": "
                        If GrafikStandardEinstellungen.AusgWerteAnzeigen Then
                            Ausgabe_Prozent(1) = Format(Prozente_Einnahme(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                            Ausgabe_Prozent(2) = Format(Prozente_Einnahme(i) / DruckSummeAusgabenVar * 100, "0.0") & "%"
                            Graph.DrawString(Ausgabe_Prozent(0), DruckFontMittel, Brush_Schwarz, r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.09 + r_OverTable.Width * 0.03, y1)
                            brushFarbe.Color = Color.White
                            Graph.FillRectangle(brushFarbe, CSng(r_OverTable.Right - r_OverTable.Width * 0.24), y1, CSng(r_OverTable.Width * 0.235), Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Ausgabe_Prozent(1), DruckFontMittel, Brush_Schwarz, r_OverTable.Right - r_OverTable.Width * 0.1 - Graph.MeasureString(Ausgabe_Prozent(1), DruckFontMittel).Width, y1)
                            Graph.DrawString("(" + Ausgabe_Prozent(2) + ")", DruckFontMittel, Brush_Schwarz, r_OverTable.Right - r_OverTable.Width * 0.09, y1)
                        Else
                            Ausgabe_Prozent(1) = Format(Prozente_Einnahme(i) / DruckSummeAusgabenVar * 100, "0.0") & "%"
                            Graph.DrawString(Ausgabe_Prozent(0), DruckFontMittel, Brush_Schwarz, r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.09 + r_OverTable.Width * 0.03, y1)
                            brushFarbe.Color = Color.White
                            Graph.FillRectangle(brushFarbe, CSng(r_OverTable.Right - r_OverTable.Width * 0.15), y1, CSng(r_OverTable.Width * 0.145), Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Ausgabe_Prozent(1), DruckFontMittel, Brush_Schwarz, r_OverTable.Right - r_OverTable.Width * 0.15, y1)
                        End If
                        y1 += r_OverTable.Height * 0.08
                    Else
                        If TextAusgabe = False Then
                            Graph.DrawString(HoleUeberschrift(2), DruckFontMittel, Brush_Schwarz, r_OverTable.Left + r_OverTable.Width * 0.07 + r_OverTable.Height * 0.65 + r_OverTable.Width * 0.09 + r_OverTable.Width * 0.03, y1)
                            TextAusgabe = True
                        End If
                    End If
                    WinkelAlt = WinkelNeu
                    j += 1
                Next
            End If
            ' Both charts are complete. EinTabelle_Auf_Seite is left True.
            Fertig = True
        End If
        ' Releases the brush on the normal exit path.
        brushFarbe.Dispose()
    End Sub

#End Region

End Class
