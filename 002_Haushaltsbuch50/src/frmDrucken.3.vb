' Draws the summary box of the printout onto a Graphics surface: a frame, then income, total
' expenses, fixed and variable expenses, a grey divider, and a final surplus or shortfall row.
' Every row has three parts: a label on the left, an amount whose right edge sits at 80% of the
' frame width, and the currency name starting at 85%. The routine moves the shared X_Start and
' Y_Start fields down the box one row at a time. It reads the sums DruckSummeEinnahmen,
' DruckSummeAusgabenFix and DruckSummeAusgabenVar, and it needs these, the frame rectangle, the
' fonts, the pens and the brushes to be set before it is called. The labels depend on the language
' setting, and any setting it does not recognise falls back to the German text.
Partial Public Class frmDrucken
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Graph is the print page's drawing surface; the method only draws on it and never replaces
    ''' it, so passing it ByRef changes nothing for the caller.
    ''' </summary>
    Private Sub Drucken_Uebersicht(ByRef Graph As Drawing.Graphics)

        ' The frame is drawn first so that the text rows placed inside it, using its Left, Width
        ' and Right, line up with the visible border.
        Graph.DrawRectangle(Pen_Schwarz, Rahmen_Zusammenfassung)

        ' The left inset is based on Breite, not on the frame width, so label indentation follows
        ' Breite while the amount and currency columns follow the frame's own width.
        X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
        ' The first row starts half a bold line spacing below the top edge of the frame, so the
        ' text does not touch the border.
        Y_Start = Rahmen_Zusammenfassung.Top + ZeilenAbstMittel_Fett * 0.5

        ' Only the exact values "Deutsch" and "English" select a branch, and every other value,
        ' including an unset one, goes to Case Else. All three branches use the same geometry, so
        ' a layout change has to be copied into each of them.
        Select Case mdlDateiInOut.StandardEinstellungen.Sprache
            Case "Deutsch"
                'Einnahmen
                Graph.DrawString("Summe Einnahmen:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                ' Right-aligns the amount by subtracting its measured width from the 80% mark. For
                ' example, with Left 100, Width 500 and a string 60 units wide, X = 100 + 400 - 60
                ' = 440, so the text ends exactly at 500. Format with "0.00" always gives two
                ' decimals, and the decimal separator follows the current culture.
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(DruckSummeEinnahmen, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                ' The currency name starts at a fixed 85% of the width, here 100 + 425 = 525. This
                ' leaves a gap after the right-aligned amounts no matter how long they are.
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                'Ausgaben
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                ' Each new row moves Y_Start down by one bold medium line spacing. The small-font
                ' rows below use the same step, so every row is spaced evenly.
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("Summe Ausgaben:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                ' The total expenses shown are the fixed sum plus the variable sum, so this row
                ' always equals the two detail rows below it.
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenFix + DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(DruckSummeAusgabenFix + DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                'fix
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("davon fixe Ausgaben:", DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenFix, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(DruckSummeAusgabenFix, "0.00"), DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                'var
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("davon variable Ausgaben:", DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenVar, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(DruckSummeAusgabenVar, "0.00"), DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                'Überschuss bzw. Fehlbetrag
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Y_Start += ZeilenAbstMittel_Fett
                ' The divider takes up one row step of its own and spans from the left inset to
                ' the same inset from the frame's right edge. It is converted to Single to match
                ' the float overload of DrawLine.
                Graph.DrawLine(Pen_Grau, X_Start, Y_Start, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                ' The result row sits one more step below the divider, so it ends up five row
                ' steps below the income row.
                Y_Start += ZeilenAbstMittel_Fett
                ' A difference of exactly zero counts as a surplus. For example, income 1000 with
                ' fixed 600 and variable 500 gives -100, so this case takes the shortfall branch.
                If DruckSummeEinnahmen - (DruckSummeAusgabenFix + DruckSummeAusgabenVar) >= 0 Then
                    Graph.DrawString("Überschuss:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                    X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                Else
                    Graph.DrawString("Fehlbetrag:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                    X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                    ' A shortfall is printed with the red brush, and the value keeps its minus
                    ' sign from Format, so -100 appears as "-100.00". Only the amount is red,
                    ' while the label and the currency stay black.
                    Graph.DrawString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Rot, X_Start, Y_Start)
                End If
                ' The currency column is set after the If block so that both outcomes share the
                ' same currency placement.
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

            ' Same layout and calculations as the German branch, with only the label texts
            ' changed.
            Case "English"
                'Einnahmen
                Graph.DrawString("Total income:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(DruckSummeEinnahmen, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                'Ausgaben
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("Total expenses:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenFix + DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(DruckSummeAusgabenFix + DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                'fix
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("Fix expenses thereof:", DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenFix, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(DruckSummeAusgabenFix, "0.00"), DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                'var
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("Variable expenses thereof:", DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenVar, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(DruckSummeAusgabenVar, "0.00"), DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                'Überschuss bzw. Fehlbetrag
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawLine(Pen_Grau, X_Start, Y_Start, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Y_Start += ZeilenAbstMittel_Fett
                ' Same rule as above: zero or more gives "Profit:", and a negative value gives
                ' "Loss:" with the amount in red.
                If DruckSummeEinnahmen - (DruckSummeAusgabenFix + DruckSummeAusgabenVar) >= 0 Then
                    Graph.DrawString("Profit:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                    X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                Else
                    Graph.DrawString("Loss:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                    X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                    ' The amount is measured from the same formatted string that is drawn, so the
                    ' minus sign is included in the right alignment.
                    Graph.DrawString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Rot, X_Start, Y_Start)
                End If
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

            ' Fallback for any language value not matched above. It repeats the German labels, so
            ' a new language needs its own Case, otherwise it prints German.
            Case Else
                'Einnahmen
                Graph.DrawString("Summe Einnahmen:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(DruckSummeEinnahmen, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                'Ausgaben
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("Summe Ausgaben:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenFix + DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                Graph.DrawString(Format(DruckSummeAusgabenFix + DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                'fix
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("davon fixe Ausgaben:", DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenFix, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(DruckSummeAusgabenFix, "0.00"), DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                'var
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.04
                Y_Start += ZeilenAbstMittel_Fett
                Graph.DrawString("davon variable Ausgaben:", DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeAusgabenVar, "0.00"), DruckFontKlein).Width
                Graph.DrawString(Format(DruckSummeAusgabenVar, "0.00"), DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontKlein, Brush_Schwarz, X_Start, Y_Start)
                'Überschuss bzw. Fehlbetrag
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Y_Start += ZeilenAbstMittel_Fett
                ' Here too the divider uses one row step before the result row, which keeps all
                ' three branches at the same height.
                Graph.DrawLine(Pen_Grau, X_Start, Y_Start, CSng(Rahmen_Zusammenfassung.Right - Breite * 0.02), Y_Start)
                X_Start = Rahmen_Zusammenfassung.Left + Breite * 0.02
                Y_Start += ZeilenAbstMittel_Fett
                ' The comparison is the same as in the other branches: income minus the sum of
                ' fixed and variable expenses, with zero treated as a surplus.
                If DruckSummeEinnahmen - (DruckSummeAusgabenFix + DruckSummeAusgabenVar) >= 0 Then
                    Graph.DrawString("Überschuss:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                    X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                    Graph.DrawString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                Else
                    Graph.DrawString("Fehlbetrag:", DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)
                    X_Start = Rahmen_Zusammenfassung.Left + 0.8 * Rahmen_Zusammenfassung.Width - Graph.MeasureString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett).Width
                    ' Red marks a negative result here just as in the other branches.
                    Graph.DrawString(Format(DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar, "0.00"), DruckFontMittel_Fett, Brush_Rot, X_Start, Y_Start)
                End If
                X_Start = Rahmen_Zusammenfassung.Left + 0.85 * Rahmen_Zusammenfassung.Width
                ' After this last row Y_Start is left at the result row's position. Any code that
                ' draws after this routine and reads Y_Start starts from there.
                Graph.DrawString(StandardEinstellungen.StWaehrung.Name, DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

        End Select

    End Sub
End Class
