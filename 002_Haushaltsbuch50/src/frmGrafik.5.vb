Option Explicit On 
Imports System.Globalization.CultureInfo

Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the form and picture box to fixed sizes, then draws one development chart. The
    ''' Einnahmen, AusgabenFix or AusgabenVar table is chosen by whichever radio button is checked,
    ''' and the last branch catches every other state. The month series and its start month come
    ''' either from JahresEntwicklung (with the start month fixed to January) or from the
    ''' user-defined GrafikBenutzEntwicklung.
    ''' </summary>
    Private Sub Zeichne_Entwicklung()
        'Hauptprozedur zum Zeichnen des Entwicklungsdiagramms:


        Me.Width = 1000
        Me.Height = 395
        ' These sizes give a scale of 748/224 ≈ 3.34 horizontally and 334/100 = 3.34 vertically in
        ' Zeichne_Entwicklung_Linie. Because the two scales are nearly equal, dots stay round and
        ' text is not distorted.
        picGrafik.Left = 240
        picGrafik.Top = 34
        picGrafik.Width = 748
        picGrafik.Height = 334


        ' With mnuEntwicklung checked, the whole-year series is drawn starting at month 1, so its
        ' first label is the first entry of MonatsLabel.
        If mnuEntwicklung.Checked = True Then

            If rdbEinnahmen.Checked = True Then
                Zeichne_Entwicklung_Linie("Einnahmen", JahresEntwicklung, 1)

            ElseIf rdbAusgFix.Checked = True Then
                Zeichne_Entwicklung_Linie("AusgabenFix", JahresEntwicklung, 1)

            Else
                Zeichne_Entwicklung_Linie("AusgabenVar", JahresEntwicklung, 1)

            End If

        Else
            ' Clears the earlier drawing first. Without this, a stale chart would stay visible
            ' when GrafikBenutzEntwicklung is Nothing, because nothing is drawn in that case.
            picGrafik.Refresh()

            ' GrafikBenutzEntwicklStartMonat must lie between 1 and 12, because
            ' Zeichne_Entwicklung_Linie uses it minus one as an index into its twelve month
            ' labels.
            If IsNothing(GrafikBenutzEntwicklung) = False Then

                If rdbEinnahmen.Checked = True Then
                    Zeichne_Entwicklung_Linie("Einnahmen", GrafikBenutzEntwicklung, GrafikBenutzEntwicklStartMonat)

                ElseIf rdbAusgFix.Checked = True Then
                    Zeichne_Entwicklung_Linie("AusgabenFix", GrafikBenutzEntwicklung, GrafikBenutzEntwicklStartMonat)

                Else
                    Zeichne_Entwicklung_Linie("AusgabenVar", GrafikBenutzEntwicklung, GrafikBenutzEntwicklStartMonat)

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the axes, month labels, one dot per checked category per period, connecting lines
    ''' between consecutive periods, and a legend. Everything is drawn in a logical 224 × 100 space:
    ''' the x axis runs from 20 to 175 at y = 90, and the y axis runs from y = 90 up to y = 10.
    ''' TabName selects which parallel Betrag/Kategorie arrays of each Entw are read. Any value
    ''' other than "Einnahmen" or "AusgabenFix" reads the AusgabenVar arrays.
    ''' </summary>
    Private Sub Zeichne_Entwicklung_Linie(ByVal TabName As String, ByVal Entwicklung() As Entw, _
                                          ByVal StartMonat As Integer)

        'Im grafikTasche werden die wählbaren Farben für die Grafiken gespeichert.
        Dim grafikTasche(9) As Color
        ' The font size and the pen widths below are given in the logical units of the later
        ' ScaleTransform, so they appear about 3.34 times larger on screen.
        Dim AchsenFont As New Font("Microsoft Sans Serif", 3)
        Dim AchsenFarbe As New SolidBrush(Color.Black)
        Dim g As Graphics
        Dim i, m, j, z As Integer
        ' TempBrush and TempPen are recoloured for each category before use, so their starting
        ' colours only matter if nothing recolours them.
        Dim TempBrush As New SolidBrush(GrafikStandardEinstellungen.EntwFarbe_1)
        Dim TempPen As New Pen(Color.Black)
        Dim MaxY, SpeicheXY, y As Single
        Dim MonatsLabel(11) As String
        Dim AchsenPen As New Pen(Color.Black)
        AchsenPen.Width = 0.1
        TempPen.Width = 0.6

        'Grafik Farben festlegen:
        grafikTasche(0) = GrafikStandardEinstellungen.EntwFarbe_1
        grafikTasche(1) = GrafikStandardEinstellungen.EntwFarbe_2
        grafikTasche(2) = GrafikStandardEinstellungen.EntwFarbe_3
        grafikTasche(3) = GrafikStandardEinstellungen.EntwFarbe_4
        grafikTasche(4) = GrafikStandardEinstellungen.EntwFarbe_5
        grafikTasche(5) = GrafikStandardEinstellungen.EntwFarbe_6
        grafikTasche(6) = GrafikStandardEinstellungen.EntwFarbe_7
        grafikTasche(7) = GrafikStandardEinstellungen.EntwFarbe_8
        grafikTasche(8) = GrafikStandardEinstellungen.EntwFarbe_9
        grafikTasche(9) = GrafikStandardEinstellungen.EntwFarbe_10

        ' Any language other than "English" gets the German month names, the same as "Deutsch".
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                ' More than 16 periods (UBound above 15) get one-letter labels so the labels fit.
                ' With 24 months, UBound is 23 and the labels become J, F, M and so on. With 12
                ' months the abbreviations are used.
                If UBound(Entwicklung) > 15 Then
                    MonatsLabel(0) = "J"
                    MonatsLabel(1) = "F"
                    MonatsLabel(2) = "M"
                    MonatsLabel(3) = "A"
                    MonatsLabel(4) = "M"
                    MonatsLabel(5) = "J"
                    MonatsLabel(6) = "J"
                    MonatsLabel(7) = "A"
                    MonatsLabel(8) = "S"
                    MonatsLabel(9) = "O"
                    MonatsLabel(10) = "N"
                    MonatsLabel(11) = "D"
                Else
                    MonatsLabel(0) = "Jan."
                    MonatsLabel(1) = "Feb."
                    MonatsLabel(2) = "März"
                    MonatsLabel(3) = "Apr."
                    MonatsLabel(4) = "Mai"
                    MonatsLabel(5) = "Jun."
                    MonatsLabel(6) = "Jul."
                    MonatsLabel(7) = "Aug."
                    MonatsLabel(8) = "Sept."
                    MonatsLabel(9) = "Okt."
                    MonatsLabel(10) = "Nov."
                    MonatsLabel(11) = "Dez."
                End If

            Case "English"
                If UBound(Entwicklung) > 15 Then
                    MonatsLabel(0) = "J"
                    MonatsLabel(1) = "F"
                    MonatsLabel(2) = "M"
                    MonatsLabel(3) = "A"
                    MonatsLabel(4) = "M"
                    MonatsLabel(5) = "J"
                    MonatsLabel(6) = "J"
                    MonatsLabel(7) = "A"
                    MonatsLabel(8) = "S"
                    MonatsLabel(9) = "O"
                    MonatsLabel(10) = "N"
                    MonatsLabel(11) = "D"
                Else
                    MonatsLabel(0) = "Jan."
                    MonatsLabel(1) = "Feb."
                    MonatsLabel(2) = "Mar."
                    MonatsLabel(3) = "Apr."
                    MonatsLabel(4) = "May"
                    MonatsLabel(5) = "Jun."
                    MonatsLabel(6) = "Jul."
                    MonatsLabel(7) = "Aug."
                    MonatsLabel(8) = "Sept."
                    MonatsLabel(9) = "Oct."
                    MonatsLabel(10) = "Nov."
                    MonatsLabel(11) = "Dec."
                End If

            Case Else
                If UBound(Entwicklung) > 15 Then
                    MonatsLabel(0) = "J"
                    MonatsLabel(1) = "F"
                    MonatsLabel(2) = "M"
                    MonatsLabel(3) = "A"
                    MonatsLabel(4) = "M"
                    MonatsLabel(5) = "J"
                    MonatsLabel(6) = "J"
                    MonatsLabel(7) = "A"
                    MonatsLabel(8) = "S"
                    MonatsLabel(9) = "O"
                    MonatsLabel(10) = "N"
                    MonatsLabel(11) = "D"
                Else
                    MonatsLabel(0) = "Jan."
                    MonatsLabel(1) = "Feb."
                    MonatsLabel(2) = "März"
                    MonatsLabel(3) = "Apr."
                    MonatsLabel(4) = "Mai"
                    MonatsLabel(5) = "Jun."
                    MonatsLabel(6) = "Jul."
                    MonatsLabel(7) = "Aug."
                    MonatsLabel(8) = "Sept."
                    MonatsLabel(9) = "Okt."
                    MonatsLabel(10) = "Nov."
                    MonatsLabel(11) = "Dez."
                End If

        End Select

        picGrafik.BackColor = GrafikStandardEinstellungen.EntwHintergrundfarbe
        ' The refresh repaints the background colour just set before drawing. Drawing from
        ' CreateGraphics is not kept by the control, so any later Refresh or repaint erases the
        ' chart.
        picGrafik.Refresh()
        g = picGrafik.CreateGraphics
        Try
        ' Maps the logical 224 × 100 space onto the picture box. All later coordinates are in that
        ' space, not in pixels.
        g.ScaleTransform(picGrafik.Width / 224, picGrafik.Height / 100)
        'Achsen zeichnen:
        g.DrawLine(AchsenPen, 20, 90, 175, 90)
        g.DrawLine(AchsenPen, 20, 90, 20, 10)
        ' Writes the currency name in parentheses at the top left, above the y axis.
        g.DrawString("(" & StandardEinstellungen.StWaehrung.Name & ")", AchsenFont, AchsenFarbe, 2, 2)

        'Labels der X-Achse hinzufügen:
        SpeicheXY = 20
        ' Labels and points share this horizontal spacing, so the last period always lands at x =
        ' 170. For 12 periods, UBound is 11, the spacing is 150/11 ≈ 13.64, and the last x is 20 +
        ' 11 × 13.64 ≈ 170.
        y = 150 / UBound(Entwicklung)
        ' m is the zero-based month of the first period and wraps from 11 back to 0. A start month
        ' of 11 over 12 periods therefore gives the labels N, D, J, F, … when single letters are
        ' used.
        m = StartMonat - 1
        For i = 0 To UBound(Entwicklung)
            g.DrawString(MonatsLabel(m), AchsenFont, AchsenFarbe, SpeicheXY, 92)
            SpeicheXY = SpeicheXY + y

            If m >= 11 Then
                m = 0
            Else
                m = m + 1
            End If
        Next i

        'Grösten Wert herausfinden:
        MaxY = 0
        ' MaxY becomes the largest amount among checked categories in the selected table, across
        ' all periods. Periods whose amount array is Nothing are skipped. If nothing positive is
        ' found, MaxY stays 0 and the early exit leaves only the axes and labels; the Finally
        ' block still runs.
        For i = 0 To UBound(Entwicklung)

            If TabName = "Einnahmen" Then
                If IsNothing(Entwicklung(i).BetragEin) = False Then
                    For m = 0 To UBound(Entwicklung(i).BetragEin)

                        If Entwicklung(i).BetragEin(m) > MaxY Then
                            ' Kategorie and Betrag arrays are read with the same index m, so they
                            ' must be parallel and at least as long as each other. Unchecked
                            ' categories never raise MaxY.
                            If lstKateg.CheckedItems.Contains(Entwicklung(i).KategorieEin(m)) = True Then
                                MaxY = Entwicklung(i).BetragEin(m)
                            End If
                        End If
                    Next m
                End If


            ElseIf TabName = "AusgabenFix" Then

                If IsNothing(Entwicklung(i).BetragAusFix) = False Then
                    For m = 0 To UBound(Entwicklung(i).BetragAusFix)

                        If Entwicklung(i).BetragAusFix(m) > MaxY Then
                            If lstKateg.CheckedItems.Contains(Entwicklung(i).KategorieAusFix(m)) = True Then
                                MaxY = Entwicklung(i).BetragAusFix(m)
                            End If
                        End If
                    Next m
                End If

            Else
                If IsNothing(Entwicklung(i).BetragAusVar) = False Then
                    For m = 0 To UBound(Entwicklung(i).BetragAusVar)

                        If Entwicklung(i).BetragAusVar(m) > MaxY Then
                            If lstKateg.CheckedItems.Contains(Entwicklung(i).KategorieAusVar(m)) = True Then
                                MaxY = Entwicklung(i).BetragAusVar(m)
                            End If
                        End If
                    Next m
                End If

            End If
        Next i

        'Achse skalieren:
        If MaxY = 0 Then Exit Sub
        ' Rounds MaxY up to the next step of a fixed ladder, and the rounded value is passed on to
        ' Skaliere_Diagramm_Y. The lower bounds are inclusive: exactly 1 falls into the 5 band,
        ' and exactly 1000 falls into the 1500 band. In every pair the ceiling divides evenly by
        ' the third argument, for example 75 in 3 steps of 25.
        If MaxY < 1 Then
            MaxY = 1
            Skaliere_Diagramm_Y(g, 1, 5)
        ElseIf MaxY >= 1 And MaxY < 5 Then
            MaxY = 5
            Skaliere_Diagramm_Y(g, 5, 5)
        ElseIf MaxY >= 5 And MaxY < 10 Then
            MaxY = 10
            Skaliere_Diagramm_Y(g, 10, 5)
        ElseIf MaxY >= 10 And MaxY < 15 Then
            MaxY = 15
            Skaliere_Diagramm_Y(g, 15, 6)
        ElseIf MaxY >= 15 And MaxY < 25 Then
            MaxY = 25
            Skaliere_Diagramm_Y(g, 25, 5)
        ElseIf MaxY >= 25 And MaxY < 50 Then
            MaxY = 50
            Skaliere_Diagramm_Y(g, 50, 5)
        ElseIf MaxY >= 50 And MaxY < 75 Then
            MaxY = 75
            Skaliere_Diagramm_Y(g, 75, 3)
        ElseIf MaxY >= 75 And MaxY < 100 Then
            MaxY = 100
            Skaliere_Diagramm_Y(g, 100, 5)
        ElseIf MaxY >= 100 And MaxY < 150 Then
            MaxY = 150
            Skaliere_Diagramm_Y(g, 150, 3)
        ElseIf MaxY >= 150 And MaxY < 250 Then
            MaxY = 250
            Skaliere_Diagramm_Y(g, 250, 5)
        ElseIf MaxY >= 250 And MaxY < 500 Then
            MaxY = 500
            Skaliere_Diagramm_Y(g, 500, 5)
        ElseIf MaxY >= 500 And MaxY < 750 Then
            MaxY = 750
            Skaliere_Diagramm_Y(g, 750, 3)
        ElseIf MaxY >= 750 And MaxY < 1000 Then
            MaxY = 1000
            Skaliere_Diagramm_Y(g, 1000, 5)
        ElseIf MaxY >= 1000 And MaxY < 1500 Then
            ' Worked example: a largest amount of 1234 rounds to 1500 with 3 as the third
            ' argument. A point of 750 is then drawn at y = 90 − 80/1500 × 750 = 50, halfway up
            ' the axis.
            MaxY = 1500
            Skaliere_Diagramm_Y(g, 1500, 3)
        ElseIf MaxY >= 1500 And MaxY < 2000 Then
            MaxY = 2000
            Skaliere_Diagramm_Y(g, 2000, 4)
        ElseIf MaxY >= 2000 And MaxY < 2500 Then
            MaxY = 2500
            Skaliere_Diagramm_Y(g, 2500, 5)
        ElseIf MaxY >= 2500 And MaxY < 3000 Then
            MaxY = 3000
            Skaliere_Diagramm_Y(g, 3000, 6)
        ElseIf MaxY >= 3000 And MaxY < 4000 Then
            MaxY = 4000
            Skaliere_Diagramm_Y(g, 4000, 4)
        ElseIf MaxY >= 4000 And MaxY < 5000 Then
            MaxY = 5000
            Skaliere_Diagramm_Y(g, 5000, 5)
        ElseIf MaxY >= 5000 And MaxY < 7500 Then
            MaxY = 7500
            Skaliere_Diagramm_Y(g, 7500, 3)
        ElseIf MaxY >= 7500 And MaxY < 10000 Then
            MaxY = 10000
            Skaliere_Diagramm_Y(g, 10000, 5)
        Else
            ' From 10000 upward no rounding is applied, so the largest point touches the top of
            ' the axis at y = 10.
            Skaliere_Diagramm_Y(g, MaxY, 5)
        End If

        'Solange noch Linien, bzw. Punkte gezeichnet werden müssen:
        SpeicheXY = 20
        ' The x position of period i is 20 + i × spacing, advanced at the top of each pass after
        ' the first. This keeps the points in line with the labels drawn above.
        For i = 0 To UBound(Entwicklung)

            If i > 0 Then SpeicheXY = SpeicheXY + y

            If TabName = "Einnahmen" Then
                If IsNothing(Entwicklung(i).BetragEin) = False Then
                    For m = 0 To UBound(Entwicklung(i).BetragEin)

                        ' Only positive amounts of checked categories get a dot. A zero or
                        ' negative amount in this period draws neither a dot nor an incoming line.
                        If Entwicklung(i).BetragEin(m) > 0 And lstKateg.CheckedItems.Contains(Entwicklung(i).KategorieEin(m)) = True Then
                            'Den aktuellen Brush und den Pen färben:

                            z = 0
                            j = 0
                            Do
                                ' Finds the category's position in lstKateg.Items, counted modulo
                                ' 10, to pick one of the ten colours. The last item is never
                                ' compared: the loop stops when it gets there, leaving z at (Count
                                ' − 1) mod 10. That value is right for the last item, but a
                                ' category missing from the list also gets it. With one item, z
                                ' stays 0. This indexing matches the legend, which also counts
                                ' every item, checked or not.
                                If j >= lstKateg.Items.Count - 1 Or lstKateg.Items.Count = 0 Then Exit Do
                                If Entwicklung(i).KategorieEin(m) = lstKateg.Items(j) Then
                                    Exit Do
                                Else
                                    z = z + 1
                                    If z > 9 Then z = 0
                                End If
                                j = j + 1
                            Loop
                            ' The y position is 90 − 80/MaxY × amount, so an amount equal to MaxY
                            ' sits at y = 10 and the 2 × 2 dot is centred on its position by
                            ' subtracting 1 on each axis.
                            TempBrush.Color = grafikTasche(z)
                            TempPen.Color = grafikTasche(z)

                            'Den aktuellen Punkt zeichnen:
                            g.FillEllipse(TempBrush, SpeicheXY - 1, 90 - 80 / MaxY * Entwicklung(i).BetragEin(m) - 1, 2, 2)

                            'Falls schon ein Punkt vorher existierte, so sind diese zu verbinden:
                            If i > 0 Then

                                ' Lines connect only to the directly preceding period. If a
                                ' category is missing in period i − 1, no line bridges the gap
                                ' from i − 2. If the category appears twice in the previous
                                ' period, a line is drawn to each occurrence.
                                If IsNothing(Entwicklung(i - 1).KategorieEin) = False Then
                                    For j = 0 To UBound(Entwicklung(i - 1).KategorieEin)

                                        If Entwicklung(i).KategorieEin(m) = Entwicklung(i - 1).KategorieEin(j) Then

                                            ' A previous amount of 0 still gets a line down to the
                                            ' x axis, even though no dot was drawn there. Only
                                            ' negative previous amounts are left unconnected.
                                            If Entwicklung(i - 1).BetragEin(j) >= 0 Then
                                                'Falls Zahlen gegeben sind, so sind diese zu ersetzen:
                                                g.DrawLine(TempPen, SpeicheXY - y, 90 - 80 / MaxY * Entwicklung(i - 1).BetragEin(j), SpeicheXY, 90 - 80 / MaxY * Entwicklung(i).BetragEin(m))
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                        End If
                    Next m
                End If
            ElseIf TabName = "AusgabenFix" Then
                If IsNothing(Entwicklung(i).BetragAusFix) = False Then
                    For m = 0 To UBound(Entwicklung(i).BetragAusFix)

                        ' Same drawing logic as for Einnahmen, applied to the fixed-expense
                        ' arrays.
                        If Entwicklung(i).BetragAusFix(m) > 0 And lstKateg.CheckedItems.Contains(Entwicklung(i).KategorieAusFix(m)) = True Then
                            'Den aktuellen Brush und den Pen färben:

                            z = 0
                            j = 0
                            Do
                                If j >= lstKateg.Items.Count - 1 Or lstKateg.Items.Count = 0 Then Exit Do
                                If Entwicklung(i).KategorieAusFix(m) = lstKateg.Items(j) Then
                                    Exit Do
                                Else
                                    z = z + 1
                                    If z > 9 Then z = 0
                                End If
                                j = j + 1
                            Loop
                            TempBrush.Color = grafikTasche(z)
                            TempPen.Color = grafikTasche(z)

                            'Den aktuellen Punkt zeichnen:
                            g.FillEllipse(TempBrush, SpeicheXY - 1, 90 - 80 / MaxY * Entwicklung(i).BetragAusFix(m) - 1, 2, 2)

                            'Falls schon ein Punkt vorher existierte, so sind diese zu verbinden:
                            If i > 0 Then

                                If IsNothing(Entwicklung(i - 1).KategorieAusFix) = False Then
                                    For j = 0 To UBound(Entwicklung(i - 1).KategorieAusFix)

                                        If Entwicklung(i).KategorieAusFix(m) = Entwicklung(i - 1).KategorieAusFix(j) Then

                                            If Entwicklung(i - 1).BetragAusFix(j) >= 0 Then
                                                'Falls Zahlen gegeben sind, so sind diese zu ersetzen:
                                                g.DrawLine(TempPen, SpeicheXY - y, 90 - 80 / MaxY * Entwicklung(i - 1).BetragAusFix(j), SpeicheXY, 90 - 80 / MaxY * Entwicklung(i).BetragAusFix(m))
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next m
                End If
            Else
                If IsNothing(Entwicklung(i).BetragAusVar) = False Then
                    For m = 0 To UBound(Entwicklung(i).BetragAusVar)

                        ' Same drawing logic again, applied to the variable-expense arrays.
                        If Entwicklung(i).BetragAusVar(m) > 0 And lstKateg.CheckedItems.Contains(Entwicklung(i).KategorieAusVar(m)) = True Then
                            'Den aktuellen Brush färben
                            z = 0
                            j = 0
                            Do
                                If j >= lstKateg.Items.Count - 1 Or lstKateg.Items.Count = 0 Then Exit Do
                                If Entwicklung(i).KategorieAusVar(m) = lstKateg.Items(j) Then
                                    Exit Do
                                Else
                                    z = z + 1
                                    If z > 9 Then z = 0
                                End If
                                j = j + 1
                            Loop
                            TempBrush.Color = grafikTasche(z)
                            TempPen.Color = grafikTasche(z)

                            'Den aktuellen Punkt zeichnen:
                            g.FillEllipse(TempBrush, SpeicheXY - 1, 90 - 80 / MaxY * Entwicklung(i).BetragAusVar(m) - 1, 2, 2)

                            'Falls schon ein Punkt davor existierte, so sind diese zu verbinden:
                            If i > 0 Then

                                If IsNothing(Entwicklung(i - 1).KategorieAusVar) = False Then
                                    For j = 0 To UBound(Entwicklung(i - 1).KategorieAusVar)

                                        If Entwicklung(i).KategorieAusVar(m) = Entwicklung(i - 1).KategorieAusVar(j) Then

                                            If Entwicklung(i - 1).BetragAusVar(j) >= 0 Then
                                                'Falls Zahlen gegeben sind, so sind diese zu ersetzen:
                                                g.DrawLine(TempPen, SpeicheXY - y, 90 - 80 / MaxY * Entwicklung(i - 1).BetragAusVar(j), SpeicheXY, 90 - 80 / MaxY * Entwicklung(i).BetragAusVar(m))
                                            End If
                                        End If
                                    Next j
                                End If
                            End If
                        End If
                    Next m
                End If
            End If
        Next i

        'Die Legende hinzufügen:
        SpeicheXY = 175
        ' MaxY is reused here as the vertical position of the next legend row. Rows start at y =
        ' 10, 7 units apart, to the right of the plot at x = 175.
        MaxY = 10
        j = 0
        If lstKateg.CheckedItems.Count > 0 Then

            ' Every item is visited, but only checked items get a legend row.
            For i = 0 To lstKateg.Items.Count - 1

                If lstKateg.CheckedItems.Contains(lstKateg.Items(i)) = True Then
                    ' Rows are placed at 10, 17, …, 80, so at most 11 categories are listed. The
                    ' 12th checked category would fall at 87, so the overflow text is written
                    ' instead and the loop ends.
                    If MaxY >= 84 Then
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                g.DrawString("...und weitere", AchsenFont, AchsenFarbe, SpeicheXY + 12, MaxY - g.MeasureString("X", AchsenFont).Height / 2)
                            Case "English"
                                g.DrawString("...and more", AchsenFont, AchsenFarbe, SpeicheXY + 12, MaxY - g.MeasureString("X", AchsenFont).Height / 2)
                            Case Else
                                g.DrawString("...und weitere", AchsenFont, AchsenFarbe, SpeicheXY + 12, MaxY - g.MeasureString("X", AchsenFont).Height / 2)
                        End Select
                        Exit For
                    Else
                        ' j is the item's index modulo 10, matching the colour search used for the
                        ' dots, so each legend colour equals its dots' colour.
                        TempPen.Color = grafikTasche(j)
                        TempBrush.Color = grafikTasche(j)
                        g.DrawLine(TempPen, SpeicheXY, MaxY, SpeicheXY + 10, MaxY)
                        ' Subtracting half the height of "X" centres the text vertically on the
                        ' sample line.
                        g.DrawString(lstKateg.Items(i), AchsenFont, AchsenFarbe, SpeicheXY + 12, MaxY - g.MeasureString("X", AchsenFont).Height / 2)
                        MaxY = MaxY + 7
                    End If
                End If

                ' j advances for unchecked items too, so a category keeps the same colour
                ' whichever other categories are checked.
                j = j + 1
                If j > 9 Then j = 0
            Next i
        End If

        Finally
            ' Runs on every exit from the Try block, including the early Exit Sub when MaxY is 0
            ' and any exception. It hands over the Graphics and all five font, brush and pen
            ' objects created in this method.
            GrafikObjekteFreigeben(g, AchsenFont, AchsenFarbe, TempBrush, TempPen, AchsenPen)
        End Try

    End Sub
End Class
