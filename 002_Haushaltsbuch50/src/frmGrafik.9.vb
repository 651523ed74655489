' Prints a two-part column chart of expenses onto a supplied Graphics surface: the top half of the
' diagram frame shows the fixed-expense table and the bottom half the variable-expense table. Each
' half draws a title and a baseline, then columns scaled against that half's largest value, with a
' legend on the right giving a colour square, a name and a percentage per entry. The method relies
' on shared drawing state of the form (frames, pens, brushes, fonts, spacing) and on the helpers
' that group rows and total a table. The fill brush is created once, recoloured for every column
' and legend entry, and disposed at the end.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    'Objektvariablen-----------------------------------------------------------

    '--------------------------------------------------------------------------

#Region "Graphik Saeulen Ausgaben"

    Private Sub Drucken_Grafik_Ausgaben_Saeule(ByRef Graph As Graphics, ByVal Uebersicht As String, ByVal TabelleAusFix As DataTable, ByVal TabelleAusVar As DataTable)


        ' Hoehe and ZeilenName are paired by index: entry i's value and name; both start with one
        ' element and are refilled by the grouping call for each table.
        Dim Hoehe(0) As Single, ZeilenName(0) As String, Groesse As String()
        Dim j As Integer, Nenner As String()
        ReDim Groesse(2), Nenner(2)
        Dim Punkt_links, Punkt_rechts, Punkt_oben, Saeulenbreite, Summe_Ausg_fix, Summe_Ausg_var As Single
        Dim Maximum As Single, WertString As String
        ' Set once the legend has run out of room, so the overflow text is written only once per
        ' half.
        Dim kleiner10Fix As Boolean = False
        ' The single brush is reused for every fill by changing its Color, so each loop sets the
        ' colour again before use.
        Dim SaeulenFarbe(9) As Color, Farbe_schraffiert As SolidBrush

        Farbe_schraffiert = New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)


        ' "Monat" selects the monthly palette; any other value falls through to the yearly
        ' palette.
        If Uebersicht = "Monat" Then

            SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
            SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
            SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
            SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
            SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
            SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
            SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
            SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
            SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
            SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10

        Else

            'Farben zuweisen
            SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
            SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
            SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
            SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
            SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
            SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
            SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
            SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
            SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
            SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10

        End If

        ' Any language other than English falls back to the German captions; index 2 is the
        ' overflow text for a full legend.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Groesse(0) = "Übersicht fixe Ausgaben"
                Groesse(1) = "Übersicht variable Ausgaben"
                Groesse(2) = "...und weitere..."
            Case "English"
                Groesse(0) = "Fix expenses"
                Groesse(1) = "Variable expenses"
                Groesse(2) = "...and more..."
            Case Else
                Groesse(0) = "Übersicht fixe Ausgaben"
                Groesse(1) = "Übersicht variable Ausgaben"
                Groesse(2) = "...und weitere..."
        End Select


        'Überschrift schreiben + Überschrift-Container ausfüllen-----------------------------------------------------------------

        Graph.FillRectangle(Brush_Grau, Rahmen_Kopf)
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)
        ' Centres the form's Text in the header frame by subtracting half the measured text width
        ' and height from the frame's midpoint.
        Graph.DrawString(Text, DruckFontGross_Fett, Brush_Schwarz, RandLinks + Rahmen_Kopf.Width / 2 - (Graph.MeasureString(Text, DruckFontGross_Fett).Width / 2), Rahmen_Kopf.Top + Rahmen_Kopf.Height / 2 - (Graph.MeasureString(Text, DruckFontGross_Fett).Height / 2))

        'Grafik Container zeichnen--------------------------------------------------------------------------------------
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_DiagrGross)
        'sonstige Variablen belegen
        Gruppiere_Ausgaben_Prozent(TabelleAusFix, ZeilenName, Hoehe, False)
        Summe_Ausg_fix = 0
        GesamtSumme(TabelleAusFix, Summe_Ausg_fix)

        ' The 60% drawing band is split so n columns with gaps of half a column fit, plus a
        ' margin. Example: 4 entries (UBound 3) over a 600-wide frame gives 360 / (3 * 1.5 + 2) ≈
        ' 55.4 per column.
        Saeulenbreite = Rahmen_DiagrGross.Width * 0.6 / ((UBound(ZeilenName) * 1.5) + 2)

        Graph.DrawString(Groesse(0), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.05), Rahmen_DiagrGross.Top + ZeilenAbstMittel)

        'Begrenzungslinie
        Graph.DrawLine(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.05)), CSng(Rahmen_DiagrGross.Bottom - (Rahmen_DiagrGross.Height / 2) - (Rahmen_DiagrGross.Height * 0.05)), CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65)), CSng(Rahmen_DiagrGross.Bottom - (Rahmen_DiagrGross.Height / 2) - (Rahmen_DiagrGross.Height * 0.05)))

        ' A zero or negative total skips columns and legend for this half, which also avoids
        ' dividing by the total in the percentage.
        If Summe_Ausg_fix > 0 Then

            ' Punkt_links is the running vertical position of the next legend line, starting just
            ' below the title.
            Punkt_links = Rahmen_DiagrGross.Top + ZeilenAbstMittel

            ' Columns are scaled against the largest grouped value, so the tallest column always
            ' fills the full column height.
            Maximum = Hoehe(0)
            For i As Integer = 0 To UBound(Hoehe)
                If Hoehe(i) > Maximum Then Maximum = Hoehe(i)
            Next

            For i As Integer = 0 To UBound(ZeilenName)
                ' Ten colours are available; j wraps back to the first after the tenth entry. j is
                ' 0 here because an unassigned Integer starts at 0.
                If j > 9 Then j = 0

                Farbe_schraffiert.Color = SaeulenFarbe(j)

                ' Punkt_rechts is actually the column's left x: start of the band plus half a
                ' column margin plus 1.5 column widths per preceding entry.
                Punkt_rechts = Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.05) + (0.5 * Saeulenbreite) + (i * 1.5 * Saeulenbreite)
                ' The baseline sits 5% of the frame height above the middle; the tallest column is
                ' 65% of a half-frame high. Example: height 800 gives the baseline 440 above
                ' Bottom and a full column 260 high.
                Punkt_oben = Rahmen_DiagrGross.Bottom - (Rahmen_DiagrGross.Height / 2) - (Rahmen_DiagrGross.Height * 0.05) - ((((Hoehe(i) / Maximum) * (Rahmen_DiagrGross.Height / 2)) * 0.65))

                Graph.FillRectangle(Farbe_schraffiert, Punkt_rechts, Punkt_oben, Saeulenbreite, CSng((((Hoehe(i) / Maximum) * (Rahmen_DiagrGross.Height / 2)) * 0.65)))
                Graph.DrawRectangle(Pen_Schwarz, Punkt_rechts, Punkt_oben, Saeulenbreite, CSng((((Hoehe(i) / Maximum) * (Rahmen_DiagrGross.Height / 2)) * 0.65)))


                If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                    WertString = Format(Hoehe(i), "0.00")
                    ' The value is printed one text-line height above the top of its column.
                    Graph.DrawString(WertString, DruckFontMittel, Brush_Schwarz, Punkt_rechts, Punkt_oben - Graph.MeasureString("X", DruckFontMittel).Height)
                End If

                ' Legend lines are written only while they stay at least two line spacings above
                ' the middle of the frame, so they do not run into the lower half.
                If Punkt_links < Rahmen_DiagrGross.Top + (Rahmen_DiagrGross.Height / 2) - 2 * ZeilenAbstMittel Then

                    Graph.FillRectangle(Farbe_schraffiert, CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + (Rahmen_DiagrGross.Width * 0.01)), CSng(Punkt_links), CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))

                    Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + (Rahmen_DiagrGross.Width * 0.01)), CSng(Punkt_links), CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))


                    Nenner(0) = ZeilenName(i) & ": "
                    ' Share of the half's total. Example: 150 of a 600 total prints as "25.0%".
                    Nenner(1) = Format(Hoehe(i) / Summe_Ausg_fix * 100, "0.0") & "%"

                    Graph.DrawString(Nenner(0), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + (Rahmen_DiagrGross.Width * 0.05) + (Rahmen_DiagrGross.Width * 0.03), Punkt_links)

                    ' The brush is turned white to clear a box behind the percentage; the colour
                    ' is restored at the start of the next iteration.
                    Farbe_schraffiert.Color = Color.White
                    Graph.FillRectangle(Farbe_schraffiert, CSng(Rahmen_DiagrGross.Right - (Rahmen_DiagrGross.Width * 0.08)), Punkt_links, CSng(Rahmen_DiagrGross.Width * 0.075), Graph.MeasureString("X", DruckFontMittel).Height)

                    Graph.DrawString(Nenner(1), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - (Rahmen_DiagrGross.Width * 0.08), Punkt_links)

                    ' Each legend line advances by 4% of the frame height, for example 32 units
                    ' when the height is 800.
                    Punkt_links = Punkt_links + Rahmen_DiagrGross.Height * 0.04
                Else
                    If kleiner10Fix = False Then
                        ' Overflow text goes at the current legend position, after the last entry
                        ' that fitted.
                        Graph.DrawString(Groesse(2), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + Rahmen_DiagrGross.Width * 0.08, Punkt_links)
                        kleiner10Fix = True
                    End If
                End If

                j += 1

            Next

        End If

        ' Both arrays are reset to one element so the variable-expense grouping does not start
        ' from the fixed-expense results.
        ReDim ZeilenName(0)
        ReDim Hoehe(0)

        Gruppiere_Ausgaben_Prozent(TabelleAusVar, ZeilenName, Hoehe, False)
        Summe_Ausg_var = 0
        GesamtSumme(TabelleAusVar, Summe_Ausg_var)

        ' Recomputed because the variable table can yield a different number of entries than the
        ' fixed table.
        Saeulenbreite = Rahmen_DiagrGross.Width * 0.6 / ((UBound(ZeilenName) * 1.5) + 2)

        ' The variable title is placed one line spacing below the middle of the frame, mirroring
        ' the top half.
        Graph.DrawString(Groesse(1), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.05), Rahmen_DiagrGross.Top + (Rahmen_DiagrGross.Height / 2) + ZeilenAbstMittel)

        'Begrenzungslinie
        Graph.DrawLine(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.05)), CSng(Rahmen_DiagrGross.Bottom - (Rahmen_DiagrGross.Height * 0.05)), CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65)), CSng(Rahmen_DiagrGross.Bottom - (Rahmen_DiagrGross.Height * 0.05)))

        ' Same layout as the fixed half, with every vertical position shifted down by half the
        ' frame height.
        If Summe_Ausg_var > 0 Then

            ' Colour index and overflow flag are reset so the lower legend starts with the first
            ' colour and can write its own overflow text.
            j = 0 : kleiner10Fix = False

            Punkt_links = Rahmen_DiagrGross.Top + (Rahmen_DiagrGross.Height / 2) + ZeilenAbstMittel

            Maximum = Hoehe(0)
            For i As Integer = 0 To UBound(Hoehe)
                If Hoehe(i) > Maximum Then Maximum = Hoehe(i)
            Next
            For i As Integer = 0 To UBound(ZeilenName)
                If j > 9 Then j = 0

                Farbe_schraffiert.Color = SaeulenFarbe(j)

                Punkt_rechts = Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.05) + (0.5 * Saeulenbreite) + (i * 1.5 * Saeulenbreite)
                ' The baseline for the lower half is 5% of the frame height above the frame's
                ' bottom edge.
                Punkt_oben = Rahmen_DiagrGross.Bottom - (Rahmen_DiagrGross.Height * 0.05) - ((((Hoehe(i) / Maximum) * (Rahmen_DiagrGross.Height / 2)) * 0.65))

                Graph.FillRectangle(Farbe_schraffiert, Punkt_rechts, Punkt_oben, Saeulenbreite, CSng((((Hoehe(i) / Maximum) * (Rahmen_DiagrGross.Height / 2)) * 0.65)))
                Graph.DrawRectangle(Pen_Schwarz, Punkt_rechts, Punkt_oben, Saeulenbreite, CSng((((Hoehe(i) / Maximum) * (Rahmen_DiagrGross.Height / 2)) * 0.65)))

                If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                    WertString = Format(Hoehe(i), "0.00")
                    Graph.DrawString(WertString, DruckFontMittel, Brush_Schwarz, Punkt_rechts, Punkt_oben - Graph.MeasureString("X", DruckFontMittel).Height)
                End If

                ' The lower legend stops two line spacings above the frame's bottom edge instead
                ' of above the middle.
                If Punkt_links < Rahmen_DiagrGross.Bottom - (2 * ZeilenAbstMittel) Then

                    Graph.FillRectangle(Farbe_schraffiert, CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + (Rahmen_DiagrGross.Width * 0.01)), CSng(Punkt_links), CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))

                    Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + (Rahmen_DiagrGross.Width * 0.01)), CSng(Punkt_links), CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))

                    Nenner(0) = ZeilenName(i) & ": "
                    ' Percentages are taken against the variable total, so each half adds up to
                    ' its own 100%.
                    Nenner(1) = Format(Hoehe(i) / Summe_Ausg_var * 100, "0.0") & "%"


                    Graph.DrawString(Nenner(0), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + (Rahmen_DiagrGross.Width * 0.05) + (Rahmen_DiagrGross.Width * 0.03), Punkt_links)


                    Farbe_schraffiert.Color = Color.White
                    Graph.FillRectangle(Farbe_schraffiert, CSng(Rahmen_DiagrGross.Right - (Rahmen_DiagrGross.Width * 0.08)), Punkt_links, CSng(Rahmen_DiagrGross.Width * 0.075), Graph.MeasureString("X", DruckFontMittel).Height)

                    Graph.DrawString(Nenner(1), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - (Rahmen_DiagrGross.Width * 0.08), Punkt_links)

                    Punkt_links = Punkt_links + Rahmen_DiagrGross.Height * 0.04
                Else
                    If kleiner10Fix = False Then
                        Graph.DrawString(Groesse(2), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + (Rahmen_DiagrGross.Width * 0.65) + Rahmen_DiagrGross.Width * 0.08, Punkt_links)
                        kleiner10Fix = True
                    End If
                End If

                j += 1

            Next

        End If

        ' Releases the single brush created at the start, after both halves have finished using
        ' it.
        Farbe_schraffiert.Dispose()
    End Sub


#End Region
End Class
