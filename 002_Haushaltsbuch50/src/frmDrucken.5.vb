' Draws the overview bar chart onto a print page: a grey header bar with a centred title naming
' the selected period, then a framed chart with columns for income, fixed expenses, variable
' expenses and the balance. Vertical placement flows through the form-level Y_Start, which enters
' just below whatever was printed before and, on a full draw, leaves at the chart's bottom edge
' for later content. X_Start is form-level too and is overwritten here for every column. Fertig
' tells the caller whether the chart was placed or must wait for a following page. The column
' scale depends on whether any plotted value is negative, which adds a zero line inside the chart
' and a downward deficit column.
Partial Public Class frmDrucken
    Inherits Form

#Region "Methoden"

    ''' <summary>
    ''' Graph is only drawn on, never reassigned. Fertig is the result: False means nothing was
    ''' drawn because the page lacks room, True means the chart (possibly empty) was finished.
    ''' </summary>
    Private Sub Drucken_GraphMonat(ByRef Graph As Graphics, ByRef Fertig As Boolean)

        'Initialisierung-------------------------------------------------------------------

            Dim Artikel(4) As String
            ' The four column colours come from the overview graphic settings; these brushes are
            ' created per call and released in the Finally block, whichever exit path is taken.
            Dim BrushEin As New SolidBrush(mdlDateiInOut.GrafikStandardEinstellungen.UebersSaeulenFarbe_1)
            Dim BrushAusV_fix As New SolidBrush(mdlDateiInOut.GrafikStandardEinstellungen.UebersSaeulenFarbe_2)
            Dim BrushAusV_var As New SolidBrush(mdlDateiInOut.GrafikStandardEinstellungen.UebersSaeulenFarbe_3)
            Dim BrushAusN As New SolidBrush(mdlDateiInOut.GrafikStandardEinstellungen.UebersSaeulenFarbe_4)
            ' Max and Min span the four plotted values (three sums and the balance) and fix the
            ' vertical scale of the columns.
            Dim Max, Min As Single
            ' Holds the chart frame; every coordinate below is a fraction of its width or height.
            Dim MonthGrafikRect As Rectangle
            ' WidthSaeule (17% of the chart width) only sets the column spacing, WidthSaeule_Minus
            ' (12%) is the drawn column width, and GrafikBedeutungX serves only as the free-space
            ' threshold.
            Dim WidthSaeule, WidthSaeule_Minus, GrafikBedeutungX As Single

        ' Try/Finally guarantees brush disposal even on the early Exit Sub returns.
        Try

        'Überschriften bestimmen--------------------------------------------------------------

                If Not chkDruckenTabUebers.Checked And Not chkDruckenTabGesamt.Checked Then
                    ' With neither preceding table selected the chart starts at the top of the
                    ' first page's table frame; otherwise it starts one bold row below the
                    ' previous output.
                    Y_Start = Rahmen_Tabelle_Seite1.Top
                Else
                    Y_Start += ZeilenAbstMittel_Fett
                End If

            'überprüfen, ob noch genügend Platz ist
                GrafikBedeutungX = CSng(Rahmen_Tabelle_SeiteX.Top + Rahmen_Tabelle_SeiteX.Height / 2)
                ' The chart frame is half the height of a following page's table frame, so once
                ' Y_Start passes that frame's vertical midpoint the chart is not drawn on this
                ' page.
                If Y_Start > GrafikBedeutungX Then
                    ' Parks Y_Start one bold row above the table frame's top, so the one-row
                    ' advance taken when a table was printed brings a later call back exactly to
                    ' that top.
                    Y_Start = Rahmen_Tabelle_SeiteX.Top - ZeilenAbstMittel_Fett
                    Fertig = False
                    ' Leaves before anything is drawn; the Finally block still disposes the
                    ' brushes.
                    Exit Sub
                End If

            'Überschriften beschallen
                Select Case StandardEinstellungen.Sprache
                    ' Artikel holds the five column captions: 0 income, 1 fixed, 2 variable, 3
                    ' deficit, 4 surplus. Only one of 3 and 4 is printed, depending on the scale
                    ' branch; unknown languages get the German captions.
                    Case "Deutsch"
                        Artikel(0) = "Einnahmen"
                        Artikel(1) = "fixe Ausg."
                        Artikel(2) = "variable Ausg."
                        Artikel(3) = "Fehlbetrag"
                        Artikel(4) = "Überschuss"
                    Case "English"
                        Artikel(0) = "Income"
                        Artikel(1) = "Fix Exp."
                        Artikel(2) = "Variable Exp."
                        Artikel(3) = "Loss"
                        Artikel(4) = "Profit"
                    Case Else
                        Artikel(0) = "Einnahmen"
                        Artikel(1) = "fixe Ausg."
                        Artikel(2) = "variable Ausg."
                        Artikel(3) = "Fehlbetrag"
                        Artikel(4) = "Überschuss"
                End Select

            'Überschriften zeichnen                

                'Grauer Balken
                    Graph.FillRectangle(Brush_Grau, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe)
                    ' The header bar spans Rahmen_Kopf's width from the left margin and is
                    ' RelKopfHoehe bold rows tall.
                    Graph.DrawRectangle(Pen_Schwarz, RandLinks, Y_Start, Rahmen_Kopf.Width, ZeilenAbstMittel_Fett * RelKopfHoehe)

                'Tabellenüberschrift
                    Y_Start += (ZeilenAbstMittel_Fett * RelKopfHoehe) / 2 - Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2

                'Monat, Jahr, Zeitraum benennen
                    Select Case StandardEinstellungen.Sprache

                        ' Each title is centred over Rahmen_Kopf by starting half its measured
                        ' width left of the frame's centre. Period index 0 names Datum's month and
                        ' year, index 1 its year, otherwise the all-data flag or the dtpStart to
                        ' dtpEnde range decides.
                        Case "Deutsch"
                            If cmbZeitraum.SelectedIndex = 0 Then

                                'Month
                                    Graph.DrawString("Übersicht " & DateAndTime.MonthName(Datum.Month, False) & " " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht " & DateAndTime.MonthName(Datum.Month, False) & " " & Datum.Year, DruckFontGross_Fett).Width / 2), Y_Start)

                            ElseIf cmbZeitraum.SelectedIndex = 1 Then

                                'Year
                                    Graph.DrawString("Übersicht " & CStr(Datum.Year), DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht " & CStr(Datum.Year), DruckFontGross_Fett).Width / 2), Y_Start)

                            ElseIf chkAlleDaten.Checked Then

                                'alle Tage
                                    Graph.DrawString("Übersicht aller Daten", DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht aller Daten", DruckFontGross_Fett).Width / 2), Y_Start)

                            Else

                                'Period
                                    Graph.DrawString("Übersicht " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett).Width / 2), Y_Start)
                            End If
                        ' English titles use the same period choices; the month name still comes
                        ' from DateAndTime.MonthName.
                        Case "English"
                            If cmbZeitraum.SelectedIndex = 0 Then

                                'Month
                                    Graph.DrawString("Overview " & DateAndTime.MonthName(Datum.Month, False) & " " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Overview " & DateAndTime.MonthName(Datum.Month, False) & " " & Datum.Year, DruckFontGross_Fett).Width / 2), Y_Start)

                            ElseIf cmbZeitraum.SelectedIndex = 1 Then

                                'Year
                                    Graph.DrawString("Overview " & CStr(Datum.Year), DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Overview " & CStr(Datum.Year), DruckFontGross_Fett).Width / 2), Y_Start)

                            ElseIf chkAlleDaten.Checked Then

                                'alle Tage
                                    Graph.DrawString("Overview of all data", DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Overview of all data", DruckFontGross_Fett).Width / 2), Y_Start)

                            Else

                                'Period
                                    Graph.DrawString("Overview " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " until " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Overview " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " until " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett).Width / 2), Y_Start)
                            End If
                        ' Any other language setting prints the German titles.
                        Case Else
                            If cmbZeitraum.SelectedIndex = 0 Then

                                'Month
                                    Graph.DrawString("Übersicht " & DateAndTime.MonthName(Datum.Month, False) & " " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht " & DateAndTime.MonthName(Datum.Month, False) & " " & Datum.Year, DruckFontGross_Fett).Width / 2), Y_Start)

                            ElseIf cmbZeitraum.SelectedIndex = 1 Then

                                'Year
                                    Graph.DrawString("Übersicht " & CStr(Datum.Year), DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht " & CStr(Datum.Year), DruckFontGross_Fett).Width / 2), Y_Start)

                            ElseIf chkAlleDaten.Checked Then

                                'alle Tage
                                    Graph.DrawString("Übersicht aller Daten", DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht aller Daten", DruckFontGross_Fett).Width / 2), Y_Start)

                            Else

                                'Period
                                    Graph.DrawString("Übersicht " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett, Brush_Schwarz, CSng(Rahmen_Kopf.Left + Rahmen_Kopf.Width / 2 - Graph.MeasureString("Übersicht " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett).Width / 2), Y_Start)
                            End If
                    End Select

                    ' Undoes the centring offset added before the title and lands on the bar's
                    ' bottom edge. Example: bar top 100, bar height 30, text height 10 gives 110
                    ' for the title, then 110 - 15 + 5 + 30 = 130 = 100 + 30.
                    Y_Start = Y_Start - ZeilenAbstMittel_Fett * RelKopfHoehe / 2 + Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2 + (ZeilenAbstMittel_Fett * RelKopfHoehe)

            'Rechteck norieren
                MonthGrafikRect = New Rectangle(Rahmen_Tabelle_SeiteX.Left, CInt(Y_Start), Rahmen_Tabelle_SeiteX.Width, CInt(CSng(Rahmen_Tabelle_SeiteX.Height / 2 - ZeilenAbstMittel_Fett * RelKopfHoehe - ZeilenAbstMittel_Fett)))

                'Rahmen und Hintergrund der Grafik zeichnen
                    Graph.DrawRectangle(Pen_Schwarz, MonthGrafikRect)

        'Leere Grafik beenden
            If DruckSummeEinnahmen = 0 And DruckSummeAusgabenFix = 0 And DruckSummeAusgabenVar = 0 Then
                ' All three sums zero leaves only the empty frame. It also keeps the scale below
                ' from dividing by a zero Max. Y_Start stays at the frame's top edge in this case.
                Fertig = True
                Exit Sub
            End If

        'Max und min bestimmen
            Max = Math.Max(DruckSummeEinnahmen, DruckSummeAusgabenFix)
            ' The balance (income minus both expense sums) takes part in Max and Min, so a loss
            ' larger than every sum sets the downward range.
            Max = Math.Max(Max, DruckSummeAusgabenVar)
            Max = Math.Max(Max, DruckSummeEinnahmen - (DruckSummeAusgabenFix + DruckSummeAusgabenVar))
            ' Example: income 1000, fixed 600, variable 700 gives balance -300, so Max is 1000 and
            ' Min is -300, which selects the branch with a zero line.
            Min = Math.Min(DruckSummeEinnahmen, DruckSummeAusgabenFix)
            Min = Math.Min(Min, DruckSummeAusgabenVar)
            Min = Math.Min(Min, DruckSummeEinnahmen - (DruckSummeAusgabenFix + DruckSummeAusgabenVar))

        'Bestimmung der ersten x-Koordinate
            X_Start = CSng(MonthGrafikRect.Left + MonthGrafikRect.Width * 0.02)
            ' X_Start first holds the zero line's left end (2% in). Column n starts at 0.11 +
            ' 0.22·n of the width, because each step adds (W - 2·0.17W)/3 = 0.22W, so the fourth
            ' column ends at 0.89W.
            WidthSaeule = CSng(MonthGrafikRect.Width * 0.17)
            WidthSaeule_Minus = CSng(MonthGrafikRect.Width * 0.12)

        ' Einnahmen zeichnen------------------------------------------------------------------

            If Min < 0 Then

                'Initialisierungen
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - (Math.Abs(Min) / (Math.Abs(Min) + Max)) * 0.8 * MonthGrafikRect.Height)

                'Null-Linie zeichnen
                    Graph.DrawLine(Pen_Schwarz, X_Start, Y_Start, CSng(MonthGrafikRect.Right - MonthGrafikRect.Width * 0.02), Y_Start)

                'neue Startpositionen bestimmen
                    X_Start = CSng(MonthGrafikRect.Left + WidthSaeule - WidthSaeule_Minus / 2)
                    ' The range Min..Max maps onto 80% of the height, from Bottom - 10% up to Top
                    ' + 10%. Example: height 400, bottom 900, Max 1000, Min -300 puts the zero
                    ' line at 860 - 300/1300·320 ≈ 786 and the income top at 860 - 320 = 540.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((DruckSummeEinnahmen + Math.Abs(Min)) / (Max + Math.Abs(Min))) * MonthGrafikRect.Height * 0.8)

                'Säule Einnahmen
                    Graph.FillRectangle(BrushEin, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeEinnahmen / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))
                    ' The column's height is its value's share of Max + |Min|, so its lower edge
                    ' meets the zero line (540 + 246 ≈ 786 in the example).
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeEinnahmen / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))

                'Beschriftung Einnahmen an der x-Achse 
                    Y_Start = CSng(0.02 * MonthGrafikRect.Height + (MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((Math.Abs(Min)) / (Math.Abs(Min) + Max)) * 0.8 * MonthGrafikRect.Height))
                    ' The captions of the first three columns sit 2% of the height below the zero
                    ' line.
                    Graph.DrawString(Artikel(0), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                'Säule Ausgaben fix
                    X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                    ' Same mapping as for income, shifted one column step (22% of the width) to
                    ' the right.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((DruckSummeAusgabenFix + Math.Abs(Min)) / (Max + Math.Abs(Min))) * MonthGrafikRect.Height * 0.8)
                    Graph.FillRectangle(BrushAusV_fix, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenFix / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenFix / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))

                'Beschriftung  Ausgaben fix an der x-Achse 
                    Y_Start = CSng(0.02 * MonthGrafikRect.Height + (MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((Math.Abs(Min)) / (Math.Abs(Min) + Max)) * 0.8 * MonthGrafikRect.Height))
                    ' Caption placed like the income caption, below the zero line.
                    Graph.DrawString(Artikel(1), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                'Säule Ausgaben variable
                    X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                    ' Third column, variable expenses, again one step further right.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((DruckSummeAusgabenVar + Math.Abs(Min)) / (Max + Math.Abs(Min))) * MonthGrafikRect.Height * 0.8)
                    Graph.FillRectangle(BrushAusV_var, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenVar / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenVar / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))

                'Beschriftung  Ausgaben variable an der x-Achse 
                    Y_Start = CSng(0.02 * MonthGrafikRect.Height + (MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((Math.Abs(Min)) / (Math.Abs(Min) + Max)) * 0.8 * MonthGrafikRect.Height))
                    ' Caption below the zero line like the two before.
                    Graph.DrawString(Artikel(2), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                'Säule Saldo negativ
                    X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                    ' The deficit column hangs from the zero line downward by |Min|'s share,
                    ' ending at the bottom of the 80% band.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - (Math.Abs(Min)) / (Math.Abs(Min) + Max) * 0.8 * MonthGrafikRect.Height)
                    Graph.FillRectangle(BrushAusN, X_Start, Y_Start, WidthSaeule_Minus, CSng(Math.Abs(Min) / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng(Math.Abs(Min) / (Max + Math.Abs(Min)) * MonthGrafikRect.Height * 0.8))

                'Beschriftung  Saldo negativ an der x-Achse
                    Y_Start = CSng(CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - (Math.Abs(Min)) / (Math.Abs(Min) + Max) * 0.8 * MonthGrafikRect.Height) - 0.02 * MonthGrafikRect.Height - Graph.MeasureString("X", DruckFontMittel_Fett).Height)
                    ' Since this column extends downward, its caption goes above the zero line, 2%
                    ' of the height plus one text line higher.
                    Graph.DrawString(Artikel(3), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                    ' Value labels are printed only when the overview settings ask for them;
                    ' X_Start restarts at the first column.
                    If GrafikStandardEinstellungen.UebersWerteAnzeigen Then

                        'Wert Einnahmen positiv
                            X_Start = CSng(MonthGrafikRect.Left + WidthSaeule - WidthSaeule_Minus / 2)
                            ' Each positive value sits 2% of the height plus one text line above
                            ' its column's top.
                            Y_Start = CSng((MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((DruckSummeEinnahmen + Math.Abs(Min)) / (Max + Math.Abs(Min))) * MonthGrafikRect.Height * 0.8) - MonthGrafikRect.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height)
                            ' Amounts print with two decimals followed by the currency name from
                            ' the standard settings.
                            Graph.DrawString(Format(DruckSummeEinnahmen, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)

                        'Wert Ausgaben fix
                            X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                            ' Fixed-expense value above the second column, same offset.
                            Y_Start = CSng((MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((DruckSummeAusgabenFix + Math.Abs(Min)) / (Max + Math.Abs(Min))) * MonthGrafikRect.Height * 0.8) - MonthGrafikRect.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Format(DruckSummeAusgabenFix, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)

                        'Wert Ausgaben variable
                            X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                            ' Variable-expense value above the third column.
                            Y_Start = CSng((MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - ((DruckSummeAusgabenVar + Math.Abs(Min)) / (Max + Math.Abs(Min))) * MonthGrafikRect.Height * 0.8) - MonthGrafikRect.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Format(DruckSummeAusgabenVar, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)

                        'Wert Saldo negativ
                            X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                            ' The balance value goes to 92% of the frame height, just below the
                            ' deficit column, which ends at 90%.
                            Y_Start = CSng(MonthGrafikRect.Top + MonthGrafikRect.Height * 0.92)
                            ' Prints the signed balance, so a loss shows with a minus sign.
                            Graph.DrawString(Format(DruckSummeEinnahmen - (DruckSummeAusgabenFix + DruckSummeAusgabenVar), "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)

                    End If

            Else

                'Null-Linie zeichnen
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1)
                    ' With no negative value the zero line is the bottom of the 80% band (Top +
                    ' 90% of the height); X_Start is still the 2% offset set before the branch.
                    Graph.DrawLine(Pen_Schwarz, X_Start, Y_Start, CSng(MonthGrafikRect.Right - MonthGrafikRect.Width * 0.02), Y_Start)

                'Säule Einnahmen
                    X_Start = CSng(MonthGrafikRect.Left + WidthSaeule - WidthSaeule_Minus / 2)
                    ' Columns scale by value/Max. Max is positive here because all four values are
                    ' non-negative and not all sums are zero. Example: height 400, Max 1000,
                    ' income 1000 gives a column 320 tall reaching Top + 40.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - DruckSummeEinnahmen / Max * 0.8 * MonthGrafikRect.Height)
                    ' Each column stands on the zero line: top + height = Bottom - 10% of the
                    ' height.
                    Graph.FillRectangle(BrushEin, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeEinnahmen / Max * 0.8 * MonthGrafikRect.Height))
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeEinnahmen / Max * 0.8 * MonthGrafikRect.Height))

                'Beschriftung Einnahmen an der x-Achse 
                    Y_Start = CSng(MonthGrafikRect.Top + 0.92 * MonthGrafikRect.Height)
                    ' Captions in this branch all sit at 92% of the frame height, just under the
                    ' zero line.
                    Graph.DrawString(Artikel(0), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                'Säule Ausgaben fix
                    X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                    ' Second column, fixed expenses, one 22% step to the right.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - DruckSummeAusgabenFix / Max * 0.8 * MonthGrafikRect.Height)
                    Graph.FillRectangle(BrushAusV_fix, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenFix / Max * 0.8 * MonthGrafikRect.Height))
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenFix / Max * 0.8 * MonthGrafikRect.Height))

                'Beschriftung  Ausgaben fix an der x-Achse 
                    Y_Start = CSng(MonthGrafikRect.Top + 0.92 * MonthGrafikRect.Height)
                    ' Fixed-expense caption below the axis.
                    Graph.DrawString(Artikel(1), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                'Säule Ausgaben variable
                    X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                    ' Third column, variable expenses.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - DruckSummeAusgabenVar / Max * 0.8 * MonthGrafikRect.Height)
                    Graph.FillRectangle(BrushAusV_var, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenVar / Max * 0.8 * MonthGrafikRect.Height))
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng(DruckSummeAusgabenVar / Max * 0.8 * MonthGrafikRect.Height))

                'Beschriftung  Ausgaben variable an der x-Achse 
                    Y_Start = CSng(MonthGrafikRect.Top + 0.92 * MonthGrafikRect.Height)
                    ' Variable-expense caption below the axis.
                    Graph.DrawString(Artikel(2), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                'Säule Saldo positiv
                    X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                    ' The surplus column plots income minus both expense sums. Example: 1000 - 300
                    ' - 200 = 500 with Max 1000 and height 400 gives 160.
                    Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - (DruckSummeEinnahmen - DruckSummeAusgabenVar - DruckSummeAusgabenFix) / Max * 0.8 * MonthGrafikRect.Height)
                    Graph.FillRectangle(BrushAusN, X_Start, Y_Start, WidthSaeule_Minus, CSng((DruckSummeEinnahmen - DruckSummeAusgabenVar - DruckSummeAusgabenFix) / Max * 0.8 * MonthGrafikRect.Height))
                    Graph.DrawRectangle(Pen_Schwarz, X_Start, Y_Start, WidthSaeule_Minus, CSng((DruckSummeEinnahmen - DruckSummeAusgabenVar - DruckSummeAusgabenFix) / Max * 0.8 * MonthGrafikRect.Height))

                'Beschriftung  Saldo positiv an der x-Achse
                    Y_Start = CSng(MonthGrafikRect.Top + 0.92 * MonthGrafikRect.Height)
                    ' Caption index 4 (surplus) here instead of index 3.
                    Graph.DrawString(Artikel(4), DruckFontMittel_Fett, Brush_Schwarz, X_Start, Y_Start)

                    ' Same optional value labels as in the negative branch.
                    If GrafikStandardEinstellungen.UebersWerteAnzeigen Then

                        'Wert Einnahmen positiv
                            X_Start = CSng(MonthGrafikRect.Left + WidthSaeule - WidthSaeule_Minus / 2)
                            ' Value text 2% of the height plus one text line above the income
                            ' column.
                            Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - DruckSummeEinnahmen / Max * 0.8 * MonthGrafikRect.Height - MonthGrafikRect.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Format(DruckSummeEinnahmen, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)

                        'Wert Ausgaben fix
                            X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                            ' Fixed-expense value above the second column.
                            Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - DruckSummeAusgabenFix / Max * 0.8 * MonthGrafikRect.Height - MonthGrafikRect.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Format(DruckSummeAusgabenFix, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)

                        'Wert Ausgaben variable
                            X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                            ' Variable-expense value above the third column.
                            Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - DruckSummeAusgabenVar / Max * 0.8 * MonthGrafikRect.Height - MonthGrafikRect.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Format(DruckSummeAusgabenVar, "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)

                        'Wert Saldo positiv
                            X_Start = CSng(X_Start + (MonthGrafikRect.Width - (2 * WidthSaeule)) / 3)
                            ' Surplus value above the fourth column, using the same balance as its
                            ' bar.
                            Y_Start = CSng(MonthGrafikRect.Bottom - MonthGrafikRect.Height * 0.1 - (DruckSummeEinnahmen - DruckSummeAusgabenFix - DruckSummeAusgabenVar) / Max * 0.8 * MonthGrafikRect.Height - MonthGrafikRect.Height * 0.02 - Graph.MeasureString("X", DruckFontMittel).Height)
                            Graph.DrawString(Format(DruckSummeEinnahmen - (DruckSummeAusgabenFix + DruckSummeAusgabenVar), "0.00") & " " & StandardEinstellungen.StWaehrung.Name, DruckFontMittel, Brush_Schwarz, X_Start, Y_Start)
                    End If
            End If

            ' Hands the position below the chart frame on to whatever is printed next.
            Y_Start = MonthGrafikRect.Bottom
            ' Reports the chart as placed on this page.
            Fertig = True

        Finally
            ' Only the four brushes created in this method are released here; Pen_Schwarz,
            ' Brush_Grau and Brush_Schwarz are used but not disposed.
            BrushEin.Dispose()
            BrushAusV_fix.Dispose()
            BrushAusV_var.Dispose()
            BrushAusN.Dispose()
        End Try

    End Sub

#End Region

End Class
