' Prints a page with two pie charts of expenses: fixed expenses in the upper half of the diagram
' frame and variable expenses in the lower half, under a grey title box that holds the form's
' caption. Each table is grouped into parallel arrays of category names and sums by
' Gruppiere_Ausgaben_Prozent, and its total comes from GesamtSumme. Slices are then laid end to
' end clockwise, each spanning its share of 360 degrees. Beside each pie, a legend lists a colour
' square, the name, and either the amount plus percentage or the percentage alone until that half
' is full; after that a single overflow line is printed. Frames, fonts, pens and the shared
' brushes are declared outside this method and must be set up before it runs.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Font

Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    'Druckvariablen

    Private Sub Drucken_Grafik_Ausgaben_Torte(ByRef Graph As Graphics, ByVal Uebersicht As String, ByVal TabelleAusFix As DataTable, ByVal TabelleAusVar As DataTable)
        ' Grafik drucken
        Dim Gruppen(0) As String

        ' Summen(i) holds the amount for Gruppen(i), and the loops index Summen by the bounds of
        ' Gruppen, so both arrays must come back from the grouping call with the same length.
        Dim Summen(0) As Single

        Dim laufzahl As Integer 'Indexzahl für die Arrays

        Dim Kategorie(2) As String 'Zeiger auf die Kategorie (0...Bezeichnung, 1...Betrag, 2...Prozentualer Anteil)

        Dim Sprache(2) As String
        ' Makes sure the overflow line is printed at most once per chart; the fixed chart relies
        ' on the default False of a local Boolean, and the variable chart resets it.
        Dim Schluessel As Boolean

        ' Ten slice colours from the monthly or yearly settings; slices use them in turn, so an
        ' eleventh category repeats the first colour.
        Dim Farbe(9) As Color

        ' One brush serves slices, legend squares and the white cover boxes, so its colour is
        ' reassigned before every use.
        Dim Brush As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        ' Start and end angles of the current slice in degrees; each end angle becomes the next
        ' start, so the slices of one chart close at 360 when the group sums add up to the total.
        Dim Winkelvorher As Single
        Dim WinkelNachher As Single
        Dim Winkelfarbe As Integer
        Dim aktZeile As Single

        'Ausgabearten:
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
        Else : Farbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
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

        ' Any language setting other than English falls back to the German headings.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Sprache(0) = "Übersicht fixe Ausgaben"
                Sprache(1) = "Übersicht variable Ausgaben"
                Sprache(2) = "...und weitere..."
            Case "English"
                Sprache(0) = "Fix expenses"
                Sprache(1) = "Variable expenses"
                Sprache(2) = "...and more..."
            Case Else
                Sprache(0) = "Übersicht fixe Ausgaben"
                Sprache(1) = "Übersicht variable Ausgaben"
                Sprache(2) = "...und weitere..."
        End Select

        'Titel drucken rechteckiger Rand
        Graph.FillRectangle(Brush_Grau, Rahmen_Kopf)
        ' The caption is centred by taking RandLinks plus half the frame width and subtracting
        ' half the measured text width; vertically it is placed at the frame's middle minus half
        ' the text height.
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)
        'Text im Rechteck ausrichteten
        Graph.DrawString(Text, DruckFontGross_Fett, Brush_Schwarz, _
                            RandLinks + Rahmen_Kopf.Width / 2 - Graph.MeasureString(Text, DruckFontGross_Fett).Width / 2, _
                            Rahmen_Kopf.Top + Rahmen_Kopf.Height / 2 - Graph.MeasureString(Text, DruckFontGross_Fett).Height / 2)

        ' The outer frame holds both charts; its upper half is laid out for fixed expenses and its
        ' lower half for variable ones.
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_DiagrGross)

        Call Gruppiere_Ausgaben_Prozent(TabelleAusFix, Gruppen, Summen, False)

        Dim SummeFix As Single = 0
        'Tortenstückchen zeichnen

        'Feste Ausgaben zeichnen:
        Call GesamtSumme(TabelleAusFix, SummeFix)
        ' The heading is drawn even when the total is zero, so an empty table still shows its
        ' title without a pie.
        Graph.DrawString(Sprache(0), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.05, Rahmen_DiagrGross.Top + ZeilenAbstMittel)

        ' A zero or negative total skips the pie and the legend, which also avoids dividing by
        ' zero in the angle and percentage formulas.
        If SummeFix > 0 Then

            'Daten der Tortenstückchen
            Winkelvorher = 0 ' Winkel der Tortenstückchen ist im Uhrzeigersinn

            ' The legend starts at the same height as the heading, but to the right of the pie.
            aktZeile = Rahmen_DiagrGross.Top + ZeilenAbstMittel ' Position der Prozentbetragstexte

            ' Example: Summen {30, 10} and SummeFix 40 give slice 0 from 0 to 270 degrees and
            ' slice 1 from 270 to 360. GDI+ measures angles clockwise from the positive x-axis, so
            ' the first slice starts at three o'clock.
            For laufzahl = 0 To UBound(Gruppen)

                'Wenn größer 9 -> weiterführen bei 0
                If Winkelfarbe > 9 Then Winkelfarbe = 0

                ' Stückchen drucken
                WinkelNachher = Winkelvorher + Summen(laufzahl) / SummeFix * 360

                'Tortenstück zeichnen
                Brush.Color = Farbe(Winkelfarbe)

                ' The bounding square sits 7% of the frame width from the left and 10% of the
                ' frame height from the top, with a side of 32.5% of the frame height, so the pie
                ' stays circular whatever the frame's proportions. The brush colour was set just
                ' above; this is needed on every pass because the legend branch leaves the brush
                ' white.
                Graph.FillPie(Brush, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07), CSng(Rahmen_DiagrGross.Top + Rahmen_DiagrGross.Height * 0.1), CSng(Rahmen_DiagrGross.Height * 0.325), CSng(Rahmen_DiagrGross.Height * 0.325), Winkelvorher, WinkelNachher - Winkelvorher)
                Graph.DrawPie(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07), CSng(Rahmen_DiagrGross.Top + Rahmen_DiagrGross.Height * 0.1), CSng(Rahmen_DiagrGross.Height * 0.325), CSng(Rahmen_DiagrGross.Height * 0.325), Winkelvorher, WinkelNachher - Winkelvorher)

                ' Berechnung der Kategorie

                If aktZeile < Rahmen_DiagrGross.Top + Rahmen_DiagrGross.Height / 2 - 2 * ZeilenAbstMittel Then
                    'Farbquadrat drucken
                    Graph.FillRectangle(Brush, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.05), aktZeile, CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))
                    ' Legend rows are drawn only while aktZeile is more than two line spacings
                    ' above the frame's middle, which keeps the fixed legend out of the variable
                    ' half. The square starts 5% of the frame width right of the pie's edge, which
                    ' is the pie's left plus its diameter.
                    Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.05), aktZeile, CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))

                    Kategorie(0) = Gruppen(laufzahl) + ": "
                    'Werte anzeigen mit Prozent:
                    If GrafikStandardEinstellungen.AusgWerteAnzeigen Then
                        ' Example: 30 of 40 gives "30.00" followed by the currency name and
                        ' "75.0%". Format uses the current culture's decimal separator.
                        Kategorie(1) = Format(Summen(laufzahl), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        Kategorie(2) = Format(Summen(laufzahl) / SummeFix * 100, "0.0") & "%"

                        ' The category name starts a further 12% of the frame width right of the
                        ' pie's edge, beyond the colour square.
                        Graph.DrawString(Kategorie(0), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.09 + Rahmen_DiagrGross.Width * 0.03, aktZeile)

                        ' Kasten so ausrichteten, dass Betrag und Einheit ganz rechts sind!
                        Brush.Color = Color.White
                        ' The white box covers the value column (from 24% of the width before the
                        ' right edge, one text line tall) so that a long category name running
                        ' into it is blanked before the amount and percentage are drawn.
                        Graph.FillRectangle(Brush, CSng(Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.24), aktZeile, _
                                                     CSng(Rahmen_DiagrGross.Width * 0.235), Graph.MeasureString("X", DruckFontMittel).Height)

                        '... PRozent am Ende, Werte davor!
                        Graph.DrawString(Kategorie(1), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.12 - Graph.MeasureString(Kategorie(1), DruckFontMittel).Width, aktZeile)
                        ' The amount is right-aligned to end 12% of the width before the right
                        ' edge by subtracting its measured width; the bracketed percentage starts
                        ' at 10%, leaving a small gap between them.
                        Graph.DrawString("(" & Kategorie(2) & ")", DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.1, aktZeile)
                    Else : Kategorie(1) = Format(Summen(laufzahl) / SummeFix * 100, "0.0") & "%"

                        Graph.DrawString(Kategorie(0), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.09 + Rahmen_DiagrGross.Width * 0.03, aktZeile)

                        ' Kasten so ausrichteten, dass Betrag und Einheit ganz rechts sind!
                        Brush.Color = Color.White
                        ' Without amounts, a narrower cover box starting 15% before the right edge
                        ' is enough, and the percentage is left-aligned at that position.
                        Graph.FillRectangle(Brush, CSng(Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.15), aktZeile, _
                                                     CSng(Rahmen_DiagrGross.Width * 0.145), Graph.MeasureString("X", DruckFontMittel).Height)

                        Graph.DrawString(Kategorie(1), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.15, aktZeile)
                    End If

                    ' Rows advance by a fixed 4% of the frame height, independent of the font
                    ' height.
                    aktZeile = aktZeile + Rahmen_DiagrGross.Height * 0.04

                Else : If Schluessel = False Then ' Erste Textzeile mit Schlüssel: Wenn Schlüssel False Sonst Schlüssel True
                        ' Once the legend space is used up, slices are still drawn but get no
                        ' legend row. aktZeile no longer advances, so the single overflow line
                        ' lands just below the last row.
                        Graph.DrawString(Sprache(2), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.045 + Rahmen_DiagrGross.Width * 0.015, aktZeile)
                        Schluessel = True
                    End If
                End If

                ' Chain the next slice to this one and step to the next colour; the colour index
                ' wraps to 0 after 9 at the top of the loop.
                Winkelvorher = WinkelNachher
                Winkelfarbe = Winkelfarbe + 1
            Next laufzahl
        End If

        ' ReDim without Preserve discards the fixed-expense groups, so the variable table is
        ' grouped into fresh single-element arrays.
        ReDim Gruppen(0)

        ReDim Summen(0)

        'Jetzt diese Funktion für die Variablen-Tabelle
        Call Gruppiere_Ausgaben_Prozent(TabelleAusVar, Gruppen, Summen, False)

        Dim SummeVar As Single = 0
        Call GesamtSumme(TabelleAusVar, SummeVar)
        ' The variable heading sits one medium line spacing below the frame's vertical middle,
        ' which mirrors the fixed heading in the upper half.
        Graph.DrawString(Sprache(1), DruckFontMittel_Fett, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.05, Rahmen_DiagrGross.Top + Rahmen_DiagrGross.Height / 2 + ZeilenAbstMittel)

        If SummeVar > 0 Then
            'Daten der Tortenstückchen
            Winkelvorher = 0 ' Winkel der Tortenstückchen ist im Uhrzeigersinn
            ' Restarts the colour sequence and re-enables the overflow line, so the variable chart
            ' does not continue where the fixed chart stopped.
            Winkelfarbe = 0
            Schluessel = False 'Steuert das "...und weitere..."

            ' The variable legend starts level with its heading in the lower half.
            aktZeile = Rahmen_DiagrGross.Top + Rahmen_DiagrGross.Height / 2 + ZeilenAbstMittel

            For laufzahl = 0 To UBound(Gruppen)
                If Winkelfarbe > 9 Then Winkelfarbe = 0
                WinkelNachher = Winkelvorher + Summen(laufzahl) / SummeVar * 360

                'Textfarbe...
                Brush.Color = Farbe(Winkelfarbe)

                ' The geometry matches the fixed pie, shifted down by half the frame height.
                Graph.FillPie(Brush, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07), CSng(Rahmen_DiagrGross.Top + Rahmen_DiagrGross.Height / 2 + Rahmen_DiagrGross.Height * 0.1), CSng(Rahmen_DiagrGross.Height * 0.325), CSng(Rahmen_DiagrGross.Height * 0.325), Winkelvorher, WinkelNachher - Winkelvorher)
                Graph.DrawPie(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07), CSng(Rahmen_DiagrGross.Top + Rahmen_DiagrGross.Height / 2 + Rahmen_DiagrGross.Height * 0.1), CSng(Rahmen_DiagrGross.Height * 0.325), CSng(Rahmen_DiagrGross.Height * 0.325), Winkelvorher, WinkelNachher - Winkelvorher)

                ' Berechnung der Kategorie
                If aktZeile < Rahmen_DiagrGross.Bottom - 2 * ZeilenAbstMittel Then
                    'Farbquadrat drucken
                    Graph.FillRectangle(Brush, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.05), aktZeile, CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))
                    ' The lower legend may run until it is two line spacings above the frame's
                    ' bottom edge.
                    Graph.DrawRectangle(Pen_Schwarz, CSng(Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.05), aktZeile, CSng(Rahmen_DiagrGross.Width * 0.04), CSng(Rahmen_DiagrGross.Height * 0.015))

                    ' Amounts and percentages here are relative to SummeVar, so each chart's
                    ' percentages add up within its own table.
                    Kategorie(0) = Gruppen(laufzahl) & ": "
                    If GrafikStandardEinstellungen.AusgWerteAnzeigen Then
                        Kategorie(1) = Format(Summen(laufzahl), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        Kategorie(2) = Format(Summen(laufzahl) / SummeVar * 100, "0.0") & "%"

                        Graph.DrawString(Kategorie(0), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.09 + Rahmen_DiagrGross.Width * 0.03, aktZeile)

                        ' Kasten so ausrichteten, dass Betrag und Einheit ganz rechts sind!
                        Brush.Color = Color.White
                        Graph.FillRectangle(Brush, CSng(Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.24), aktZeile, _
                                                     CSng(Rahmen_DiagrGross.Width * 0.235), Graph.MeasureString("X", DruckFontMittel).Height)

                        '... PRozent am Ende, Werte davor!
                        Graph.DrawString(Kategorie(1), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.12 - Graph.MeasureString(Kategorie(1), DruckFontMittel).Width, aktZeile)
                        Graph.DrawString("(" & Kategorie(2) & ")", DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.1, aktZeile)
                    Else : Kategorie(1) = Format(Summen(laufzahl) / SummeVar * 100, "0.0") & "%"

                        Graph.DrawString(Kategorie(0), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.09 + Rahmen_DiagrGross.Width * 0.03, aktZeile)

                        ' Kasten so ausrichteten, dass Betrag und Einheit ganz rechts sind!
                        Brush.Color = Color.White
                        Graph.FillRectangle(Brush, CSng(Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.15), aktZeile, _
                                                     CSng(Rahmen_DiagrGross.Width * 0.145), Graph.MeasureString("X", DruckFontMittel).Height)

                        Graph.DrawString(Kategorie(1), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Right - Rahmen_DiagrGross.Width * 0.15, aktZeile)
                    End If

                    aktZeile = aktZeile + Rahmen_DiagrGross.Height * 0.04
                Else
                    If Schluessel = False Then
                        Graph.DrawString(Sprache(2), DruckFontMittel, Brush_Schwarz, Rahmen_DiagrGross.Left + Rahmen_DiagrGross.Width * 0.07 + Rahmen_DiagrGross.Height * 0.325 + Rahmen_DiagrGross.Width * 0.045 + Rahmen_DiagrGross.Width * 0.015, aktZeile)
                        Schluessel = True
                    End If
                End If

                Winkelvorher = WinkelNachher
                Winkelfarbe = Winkelfarbe + 1
            Next laufzahl
        End If
        ' Only the locally created brush is disposed; the shared pens, brushes and fonts stay
        ' alive for further printing.
        Brush.Dispose()
    End Sub

End Class
