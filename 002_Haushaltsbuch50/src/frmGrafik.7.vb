' Prints the short overview page of a budget: a grey header band with the form's caption, a framed
' summary of income, total, fixed and variable expenses and the resulting surplus or deficit, and
' a small four-column bar chart of the same figures. The single method takes its frame rectangles,
' fonts, pens, brushes and spacing from members of the form that this partial class shares, and
' the language and currency name from StandardEinstellungen. Control runs top to bottom: header,
' then summary text, then the chart, which is skipped when all three sums are zero. The chart uses
' one of two scales: a zero line in the frame's lower tenth when no value is negative, or a raised
' zero line when the balance or a sum is below zero. Four column brushes built from
' GrafikStandardEinstellungen colours are created at the start and passed to
' GrafikObjekteFreigeben on both exit paths.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Total expenses are always GrafSummeAusFix + GrafSummeAusVar, and the balance is GrafSummeEin
    ''' minus that total. The balance is recomputed at each use rather than stored, so any change to
    ''' how it is derived must be made in every formula below. Graph is only drawn on and never
    ''' reassigned, so passing it ByRef does not change anything for the caller.
    ''' </summary>
    Private Sub Drucken_Grafik_UebersichtKurz(ByRef Graph As Graphics, ByVal GrafSummeEin As Single, ByVal GrafSummeAusFix As Single, ByVal GrafSummeAusVar As Single)
        '* ------------------------------------------------------------------------ *
        '*                      Grafik für Übersicht (kurz) drucken                 *
        '* ------------------------------------------------------------------------ *
        Dim GrafStrings(4) As String                 'Strings für Grafik
        ' One brush per chart column, in column order. Every path out of this method must hand all
        ' four to GrafikObjekteFreigeben, which is why the early exit below repeats that call.
        Dim GrafSaeuBrush_1 As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_1)
        Dim GrafSaeuBrush_2 As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_2)
        Dim GrafSaeuBrush_3 As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_3)
        Dim GrafSaeuBrush_4 As New SolidBrush(GrafikStandardEinstellungen.UebersSaeulenFarbe_4)

        '*** Kopfzeile zeichnen ***
        Graph.FillRectangle(Brush_Grau, Rahmen_Kopf)                                                               'Hintergrund Grau
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)                                                              'Rahmen zeichnen
        ' Centres the form's Text property in the header band. x is RandLinks plus half the band
        ' width minus half the measured text width, so it assumes the band starts at RandLinks.
        ' For example, with RandLinks 50, band width 600 and text width 200, x = 50 + 300 - 100 =
        ' 250. y likewise subtracts half the text height from the band's vertical middle.
        Graph.DrawString(Text, DruckFontGross_Fett, Brush_Schwarz, RandLinks + Rahmen_Kopf.Width / 2 - Graph.MeasureString(Text, DruckFontGross_Fett).Width / 2, Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (Graph.MeasureString(Text, DruckFontGross_Fett).Height / 2))

        '*** Zusammenfassung ***
        Dim Screen_x, Screen_y As Single 'Position des Textes

        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Zusammenfassung)                                                   'Rahmen zeichnen
        'Beginn des Texts
        Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
        Screen_y = Rahmen_Zusammenfassung.Top + ZeilenAbstMittel_Fett * 0.5
        ' Sprache is compared as an exact string. Only "English" gives English text; "Deutsch" and
        ' any other value print German. The three branches differ only in label text, so a layout
        ' change has to be copied into all three.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                'Summen pro Jahr
                Graph.DrawString("Summe Einnahmen:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                ' Right-aligns the amount on a mark at 80% of the box width by subtracting the
                ' measured width of the formatted text, so the decimal places line up row under
                ' row. The currency name then always starts at the 85% mark. Example: box left 50,
                ' width 500, amount text width 60 gives x = 50 + 400 - 60 = 390, so the text ends
                ' at 450 and the currency starts at 475.
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(GrafSummeEin, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)              'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Währung

                ' Each row resets x to the label margin and moves y down by one
                ' ZeilenAbstMittel_Fett.
                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("Summe Ausgaben:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusFix + GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(GrafSummeAusFix + GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)     'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)          'Währung

                ' The fixed and variable sub-rows are indented to 4% of Breite and use the small
                ' font, but they still advance by the bold medium line spacing, so the rows stay
                ' evenly spaced.
                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("davon fixe Ausgaben:", DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusFix, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(GrafSummeAusFix, "0.00"), DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)                    'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)               'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("davon variable Ausgaben:", DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusVar, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(GrafSummeAusVar, "0.00"), DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)                    'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)             'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                ' The grey separator uses the same 2% margin on both sides of the box and takes up
                ' a full row of its own; the result row follows one more line spacing below it.
                Graph.DrawLine(Pen_Grau, Screen_x, Screen_y, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), Screen_y)       'Linie ziehen

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                ' A balance of exactly zero counts as a surplus. A negative balance gets the
                ' deficit label, and its amount is drawn with the red brush; Format keeps the
                ' minus sign, so the printed deficit is negative.
                If GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar) >= 0 Then
                    Graph.DrawString("Überschuss:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                    Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Else
                    Graph.DrawString("Fehlbetrag:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                    Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Rot, Screen_x, Screen_y)     'Betrag
                End If
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)     'Währung
            ' Same rows, positions and colour rule as the German branch, with English labels.
            Case "English"
                'Summen pro Jahr
                Graph.DrawString("Total income:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(GrafSummeEin, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)              'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("Total expenses:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusFix + GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(GrafSummeAusFix + GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)     'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)          'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("Fix expenses thereof:", DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusFix, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(GrafSummeAusFix, "0.00"), DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)                    'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)               'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("Variable expenses thereof:", DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusVar, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(GrafSummeAusVar, "0.00"), DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)                    'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)             'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawLine(Pen_Grau, Screen_x, Screen_y, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), Screen_y)       'Linie ziehen

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                If GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar) >= 0 Then
                    Graph.DrawString("Profit:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                    Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Else
                    Graph.DrawString("Loss:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                    Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Rot, Screen_x, Screen_y)     'Betrag
                End If
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)     'Währung
            ' Fallback for any unrecognised language value; it duplicates the German branch line
            ' for line.
            Case Else
                'Summen pro Jahr In DEUTSCH
                Graph.DrawString("Summe Einnahmen:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(GrafSummeEin, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)              'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("Summe Ausgaben:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusFix + GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(GrafSummeAusFix + GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)     'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)          'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("davon fixe Ausgaben:", DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusFix, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(GrafSummeAusFix, "0.00"), DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)                    'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)               'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawString("davon variable Ausgaben:", DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)
                Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeAusVar, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(GrafSummeAusVar, "0.00"), DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)                    'Betrag
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, Screen_x, Screen_y)             'Währung

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                Graph.DrawLine(Pen_Grau, Screen_x, Screen_y, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), Screen_y)       'Linie ziehen

                Screen_x = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Screen_y = Screen_y + ZeilenAbstMittel_Fett
                If GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar) >= 0 Then
                    Graph.DrawString("Überschuss:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                    Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                Else
                    Graph.DrawString("Fehlbetrag:", DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)
                    Screen_x = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(GrafSummeEin - GrafSummeAusFix - GrafSummeAusVar, "0.00"), DruckFontMittel_Fett, Brush_Rot, Screen_x, Screen_y)     'Betrag
                End If
                Screen_x = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)     'Währung
        End Select


        '* --------------------------- Diagramm --------------------------------- *
        '*                                GESAMT                                 *
        '* ---------------------------------------------------------------------- *
        Dim GrafMaxWert, GrafMinWert As Single           'Max Wert und Min Wert für Grafik
        ' GrafSaeuAb is the distance from the frame's left edge to the centre of the first column;
        ' GrafSaeuBreit is the width of every column.
        Dim GrafSaeuBreit, GrafSaeuAb As Single          'Breite und Abstand der Säulen

        ' The chart frame is drawn before the empty-data check, so a period with no figures still
        ' prints an empty frame.
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_DiagrKlein)                                       'Rahmen zeichnen
        'Strings festlegen
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                GrafStrings(0) = "Einnahmen"
                GrafStrings(1) = "fixe Ausg."
                GrafStrings(2) = "variable Ausg."
                GrafStrings(3) = "Fehlbetrag"
                GrafStrings(4) = "Überschuss"
            Case "English"
                GrafStrings(0) = "Income"
                GrafStrings(1) = "Fix Exp."
                GrafStrings(2) = "Variable Exp."
                GrafStrings(3) = "Loss"
                GrafStrings(4) = "Profit"
            Case Else
                GrafStrings(0) = "Einnahmen"
                GrafStrings(1) = "fixe Ausg."
                GrafStrings(2) = "variable Ausg."
                GrafStrings(3) = "Fehlbetrag"
                GrafStrings(4) = "Überschuss"
        End Select

        ' Without this exit, the non-negative branch would divide by GrafMaxWert, which is 0 when
        ' all three sums are zero.
        If (GrafSummeEin = 0) And (GrafSummeAusFix = 0) And (GrafSummeAusVar = 0) Then     'Keine statistischen Daten
            GrafikObjekteFreigeben(GrafSaeuBrush_1, GrafSaeuBrush_2, GrafSaeuBrush_3, GrafSaeuBrush_4)
            Exit Sub
        End If

        'Wertebereich festlegen
        GrafMaxWert = Math.Max(GrafSummeEin, GrafSummeAusFix)
        GrafMaxWert = Math.Max(GrafMaxWert, GrafSummeAusVar)
        ' The balance is part of the range, so a surplus larger than every single sum still fits
        ' inside the frame.
        GrafMaxWert = Math.Max(GrafMaxWert, GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar))
        ' GrafMinWert goes below zero when the balance is negative (expenses above income) or when
        ' a sum itself is negative; that decides which of the two scales below is used.
        GrafMinWert = Math.Min(GrafSummeEin, GrafSummeAusFix)
        GrafMinWert = Math.Min(GrafMinWert, GrafSummeAusVar)
        GrafMinWert = Math.Min(GrafMinWert, GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar))

        ' Left end of the zero line, 2% inside the frame; the line's right end mirrors this
        ' margin.
        Screen_x = Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.02       'Position der Säule 
        ' Column positions: the first column's centre is at 17% of the width and each later one
        ' moves by (W - 2 * 0.17W) / 3 = 0.22W. That puts the centres at 17%, 39%, 61% and 83%,
        ' and since each column is 12% wide, the left edges fall at 11%, 33%, 55% and 77%.
        GrafSaeuAb = Rahmen_DiagrKlein.Width * 0.17                         'Platz für den Text
        GrafSaeuBreit = Rahmen_DiagrKlein.Width * 0.12                      '12% für Säulen

        ' Negative case: the vertical range spans from GrafMinWert up to GrafMaxWert, so the zero
        ' line is lifted off the frame's bottom margin.
        If GrafMinWert < 0 Then                                    'Evtl. Minuswerte berücksichtigen
            ' The zero line sits 10% of the height above the bottom, plus the share |min| / (|min|
            ' + max) of the 80% drawing band. Example: income 1000, fixed 600, variable 600 gives
            ' a balance of -200, max 1000, min -200 and range 1200. The zero line is then 0.1H +
            ' 200/1200 * 0.8H = 0.2333H above the bottom.
            Screen_y = Rahmen_DiagrKlein.Bottom - (0.1 * Rahmen_DiagrKlein.Height + Math.Abs(GrafMinWert) / (Math.Abs(GrafMinWert) + GrafMaxWert) * 0.8 * Rahmen_DiagrKlein.Height)                 'Nullinie zeichnen
            Graph.DrawLine(Pen_Schwarz, Screen_x, Screen_y, CSng(Rahmen_DiagrKlein.Right - 0.02 * Rahmen_DiagrKlein.Width), Screen_y)

            '*** 1. Säule ***
            Screen_x = Rahmen_DiagrKlein.Left + GrafSaeuAb - GrafSaeuBreit / 2      'Position der Säule berechnen
            ' The column top is offset by (value + |min|) / range of the band, and its height by
            ' value / range, so the bottom edge lands exactly on the zero line. In the example,
            ' income's top is 0.9H above the bottom and its height is 1000/1200 * 0.8H = 0.6667H,
            ' so it ends at 0.2333H, the zero line.
            Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeEin + Math.Abs(GrafMinWert)) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8      'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_1, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeEin / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeEin / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))          'Rahmen zeichnen
            ' Labels for the three positive columns sit 2% of the height below the zero line, in
            ' the space between the line and the negative column's range.
            Screen_y = (0.02 * Rahmen_DiagrKlein.Height) + (Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - Math.Abs(GrafMinWert) / (Math.Abs(GrafMinWert) + GrafMaxWert) * 0.8 * Rahmen_DiagrKlein.Height)
            Graph.DrawString(GrafStrings(0), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Text

            '*** 2. Säule ***
            Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
            ' Same placement rule as the first column, applied to the fixed expenses.
            Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeAusFix + Math.Abs(GrafMinWert)) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8      'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_2, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusFix / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusFix / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))          'Rahmen zeichnen
            Screen_y = (0.02 * Rahmen_DiagrKlein.Height) + (Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - Math.Abs(GrafMinWert) / (Math.Abs(GrafMinWert) + GrafMaxWert) * 0.8 * Rahmen_DiagrKlein.Height)
            Graph.DrawString(GrafStrings(1), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Text

            '*** 3. Säule ***
            Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
            ' Same placement rule, applied to the variable expenses.
            Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeAusVar + Math.Abs(GrafMinWert)) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8      'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_3, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusVar / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusVar / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))          'Rahmen zeichnen
            Screen_y = (0.02 * Rahmen_DiagrKlein.Height) + (Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height - Math.Abs(GrafMinWert) / (Math.Abs(GrafMinWert) + GrafMaxWert) * 0.8 * Rahmen_DiagrKlein.Height)
            Graph.DrawString(GrafStrings(2), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Text

            '*** 4. Säule ***
            Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3         'Position der Säule berechnen
            ' The deficit column starts at the zero line and hangs downward. Its height is the
            ' magnitude of GrafMinWert, not the balance itself, as a share of the range. In the
            ' example that is 200/1200 * 0.8H = 0.1333H, ending at the 10% bottom margin.
            Screen_y = Rahmen_DiagrKlein.Bottom - (0.1 * Rahmen_DiagrKlein.Height + Math.Abs(GrafMinWert) / (Math.Abs(GrafMinWert) + GrafMaxWert) * 0.8 * Rahmen_DiagrKlein.Height)      'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_4, Screen_x, Screen_y, GrafSaeuBreit, CSng(Math.Abs(GrafMinWert) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng(Math.Abs(GrafMinWert) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8))          'Rahmen zeichnen
            ' The deficit label goes above the zero line rather than below it: the zero line's y,
            ' minus 2% of the height, minus the height of an "X" in the bold font. That way it
            ' does not collide with the downward column.
            Screen_y = Rahmen_DiagrKlein.Bottom - (0.1 * Rahmen_DiagrKlein.Height + Math.Abs(GrafMinWert) / (Math.Abs(GrafMinWert) + GrafMaxWert) * 0.8 * Rahmen_DiagrKlein.Height) - (0.02 * Rahmen_DiagrKlein.Height) - Graph.MeasureString("X", DruckFontMittel_Fett).Height
            Graph.DrawString(GrafStrings(3), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)     'Text

            ' Optional value captions over the columns, in the regular medium font and with the
            ' currency name appended.
            If GrafikStandardEinstellungen.UebersWerteAnzeigen = True Then  'Werte anzeigen
                '*** 1. Wert Einnahmen drucken ***
                Screen_x = Rahmen_DiagrKlein.Left + GrafSaeuAb - GrafSaeuBreit / 2      'Position der Säule berechnen
                ' Each caption ends 2% of the height above its column's top: the top y minus that
                ' gap minus the height of an "X" in the caption font.
                Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeEin + Math.Abs(GrafMinWert)) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8 - Rahmen_DiagrKlein.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height
                Graph.DrawString(Format(GrafSummeEin, "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)

                '*** 2. Wert fixe Ausgaben drucken ***
                Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
                Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeAusFix + Math.Abs(GrafMinWert)) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8 - Rahmen_DiagrKlein.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height
                Graph.DrawString(Format(GrafSummeAusFix, "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)

                '*** 3. Wert variable Ausgaben drucken ***
                Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
                Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeAusVar + Math.Abs(GrafMinWert)) / (GrafMaxWert + Math.Abs(GrafMinWert)) * Rahmen_DiagrKlein.Height * 0.8 - Rahmen_DiagrKlein.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height
                Graph.DrawString(Format(GrafSummeAusVar, "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)

                '*** 4. Wert überschusss ***
                Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3
                ' The balance caption goes at 92% of the frame height, which is below the deficit
                ' column; that column reaches down only to the 90% line.
                Screen_y = Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.92
                Graph.DrawString(Format(GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar), "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)
            End If
        Else                                               'Kein Minuswert
            ' Non-negative case: the zero line is fixed at the 10% bottom margin, and GrafMaxWert
            ' alone scales the 80% drawing band. GrafMaxWert is positive here, because every value
            ' is at least zero and not all of them are zero.
            Screen_y = Rahmen_DiagrKlein.Bottom - 0.1 * Rahmen_DiagrKlein.Height      'Nullinie zeichnen
            Graph.DrawLine(Pen_Schwarz, Screen_x, Screen_y, CSng(Rahmen_DiagrKlein.Right - 0.02 * Rahmen_DiagrKlein.Width), Screen_y)

            '*** 1. Säule ***
            Screen_x = Rahmen_DiagrKlein.Left + GrafSaeuAb - GrafSaeuBreit / 2      'Position der Säule berechnen
            ' Column height is value / max of the band, drawn upward from the zero line. Example:
            ' income 1000, fixed 300, variable 200 gives balance 500 and max 1000. The columns are
            ' then 0.8H, 0.24H, 0.16H and 0.4H tall.
            Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - GrafSummeEin / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height      'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_1, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeEin / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeEin / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))          'Rahmen zeichnen
            ' In this case all four labels share one baseline at 92% of the frame height, inside
            ' the bottom margin under the zero line.
            Screen_y = Rahmen_DiagrKlein.Top + 0.92 * Rahmen_DiagrKlein.Height
            Graph.DrawString(GrafStrings(0), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Text

            '*** 2. Säule ***
            Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
            Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - GrafSummeAusFix / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height      'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_2, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusFix / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusFix / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))          'Rahmen zeichnen
            Screen_y = Rahmen_DiagrKlein.Top + 0.92 * Rahmen_DiagrKlein.Height
            Graph.DrawString(GrafStrings(1), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Text

            '*** 3. Säule ***
            Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
            Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - GrafSummeAusVar / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height      'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_3, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusVar / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng(GrafSummeAusVar / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))          'Rahmen zeichnen
            Screen_y = Rahmen_DiagrKlein.Top + 0.92 * Rahmen_DiagrKlein.Height
            Graph.DrawString(GrafStrings(2), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)   'Text

            '*** 4. Säule ***
            Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3             'Position der Säule berechnen
            ' The fourth column shows the balance, which is at least zero in this branch, so it
            ' grows upward like the others.
            Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeEin - GrafSummeAusVar - GrafSummeAusFix) / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height       'Säule zeichnen
            Graph.FillRectangle(GrafSaeuBrush_4, Screen_x, Screen_y, GrafSaeuBreit, CSng((GrafSummeEin - GrafSummeAusVar - GrafSummeAusFix) / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))
            Graph.DrawRectangle(Pen_Schwarz, Screen_x, Screen_y, GrafSaeuBreit, CSng((GrafSummeEin - GrafSummeAusVar - GrafSummeAusFix) / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height))          'Rahmen zeichnen
            Screen_y = Rahmen_DiagrKlein.Top + 0.92 * Rahmen_DiagrKlein.Height
            ' Only the surplus label is used here; the deficit label appears only in the negative
            ' branch.
            Graph.DrawString(GrafStrings(4), DruckFontMittel_Fett, Brush_Schwarz, Screen_x, Screen_y)    'Text

            If GrafikStandardEinstellungen.UebersWerteAnzeigen = True Then  'Werte anzeigen
                '*** 1. Wert Einnahmen drucken ***
                Screen_x = Rahmen_DiagrKlein.Left + GrafSaeuAb - GrafSaeuBreit / 2      'Position der Säule berechnen
                ' Captions sit 2% of the height plus one text line above each column's top, as in
                ' the negative branch but using the simpler max-only scale.
                Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - GrafSummeEin / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height - Rahmen_DiagrKlein.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height
                Graph.DrawString(Format(GrafSummeEin, "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)

                '*** 2. Wert fixe Ausgaben drucken ***
                Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
                Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - GrafSummeAusFix / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height - Rahmen_DiagrKlein.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height
                Graph.DrawString(Format(GrafSummeAusFix, "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)

                '*** 3. Wert variable Ausgaben drucken ***
                Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3      'Position der Säule berechnen
                Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - GrafSummeAusVar / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height - Rahmen_DiagrKlein.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height
                Graph.DrawString(Format(GrafSummeAusVar, "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)

                '*** 4. Wert überschusssdrucken ***
                Screen_x = Screen_x + (Rahmen_DiagrKlein.Width - 2 * GrafSaeuAb) / 3         'Position der Säule berechnen
                ' The balance caption follows its column's top here, unlike the negative branch,
                ' where it is pinned near the frame bottom.
                Screen_y = Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.1 - (GrafSummeEin - GrafSummeAusVar - GrafSummeAusFix) / GrafMaxWert * 0.8 * Rahmen_DiagrKlein.Height - Rahmen_DiagrKlein.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height
                Graph.DrawString(Format(GrafSummeEin - (GrafSummeAusFix + GrafSummeAusVar), "0.00") + " " + StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, Screen_x, Screen_y)
            End If
        End If
        ' Normal exit: the four column brushes are handed over once the chart is finished,
        ' matching the early exit above.
        GrafikObjekteFreigeben(GrafSaeuBrush_1, GrafSaeuBrush_2, GrafSaeuBrush_3, GrafSaeuBrush_4)
    End Sub
End Class
