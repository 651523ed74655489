' Prints the household-book summary one page per PrintPage event, as a multi-page print job. Each
' call first works out the page layout from the printer's default page settings and fills the
' layout fields. It then draws the header title, chosen by language and by the selected period,
' and the page number. After that it hands the page's Graphics to the section printers in a fixed
' order. The shared counter Seite and the TeilDruckFertig_ flags carry progress from one page to
' the next and decide when HasMorePages ends the job.
Partial Public Class frmDrucken
    Inherits System.Windows.Forms.Form


#Region "Hier wird das Dokument gedruckt."

    ''' <summary>
    ''' Runs once per printed page. Seite is the zero-based page index: the summary block is drawn
    ''' only on page 0, and Seite is reset to 0 when the last section is finished, so the next job
    ''' starts on page 0 again.
    ''' </summary>
    Private Sub prtDocHaupt_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocHaupt.PrintPage

        'Hier werden die Licht-, Hoch- und Randangaben festgelegt.
        Breite = prtDocHaupt.DefaultPageSettings.PaperSize.Width
        ' PaperSize is given in hundredths of an inch, so all layout values below use that unit.
        ' For example, A4 is about 827 by 1169.
        Hoehe = prtDocHaupt.DefaultPageSettings.PaperSize.Height

        'Die Breite und die Höhe muss bei Landscape getauscht werden. Diesen Fehler behebt die folgende Anweisung.
        If prtDocHaupt.DefaultPageSettings.Landscape = True Then
            ' Without this swap, landscape pages would be laid out with portrait width and height.
            ' Example: A4 portrait 827 x 1169 becomes Breite 1169, Hoehe 827.
            Dim x As Integer
            x = Breite
            Breite = Hoehe
            Hoehe = x
        End If

        ' Margins use the same hundredths-of-an-inch unit as the paper size. They are read per
        ' page, so a changed page setup takes effect on the next page.
        RandLinks = prtDocHaupt.DefaultPageSettings.Margins.Left
        RandRechts = prtDocHaupt.DefaultPageSettings.Margins.Right
        RandOben = prtDocHaupt.DefaultPageSettings.Margins.Top
        RandUnten = prtDocHaupt.DefaultPageSettings.Margins.Bottom


        'Hier wird der Zeilenabstand für eine mittelgroße Schrift festgestellt.
        ZeilenAbstMittel_Fett = (1.2 * e.Graphics.MeasureString("X", DruckFontMittel_Fett).Height())
        ' A line step of 1.2 times the height of "X" leaves 20 percent of extra space between
        ' rows. Both the bold and the regular medium fonts get their own step.
        ZeilenAbstMittel = (1.2 * e.Graphics.MeasureString("X", DruckFontMittel).Height())


        'Hier wird der Kopf festgelegt.
        Rahmen_Kopf.X = RandLinks
        ' The header spans the printable width. Example: width 827 with margins of 100 on each
        ' side gives 627. Its height is the large bold font height times RelKopfHoehe.
        Rahmen_Kopf.Y = RandOben
        Rahmen_Kopf.Width = Breite - RandLinks - RandRechts
        Rahmen_Kopf.Height = (e.Graphics.MeasureString("X", DruckFontGross_Fett).Height() * RelKopfHoehe)

        'Hier wird der Rahmen für die kurze Zusammenfassung festgelegt.
        Rahmen_Zusammenfassung.X = RandLinks
        Rahmen_Zusammenfassung.Y = Rahmen_Kopf.Bottom
        Rahmen_Zusammenfassung.Width = Rahmen_Kopf.Width
        ' The summary box sits directly under the header and is seven bold medium lines tall.
        Rahmen_Zusammenfassung.Height = ZeilenAbstMittel_Fett * 7

        'Hier wird der Rahmen für die Tabelle der ersten Seite festgelegt.
        Rahmen_Tabelle_Seite1.X = RandLinks
        ' A gap of 2 percent of the page height separates the summary from the table. A further 5
        ' percent above the bottom margin is kept free for the page number.
        Rahmen_Tabelle_Seite1.Y = Rahmen_Zusammenfassung.Bottom + Hoehe * 0.02
        Rahmen_Tabelle_Seite1.Width = Rahmen_Kopf.Width
        Rahmen_Tabelle_Seite1.Height = Hoehe - Rahmen_Zusammenfassung.Bottom - Hoehe * 0.02 - RandUnten - Hoehe * 0.05

        'Hier wird der Rahmen für die Tabellen der folgenden Seiten festgelegt.
        Rahmen_Tabelle_SeiteX.X = RandLinks
        ' Later pages have no summary box, so their table starts 2 percent of the page height
        ' under the header. Its bottom works out to Hoehe - RandUnten - 0.05 * Hoehe, the same
        ' bottom edge as the first-page table. For 1169 and 100 that is about 1010.55.
        Rahmen_Tabelle_SeiteX.Y = Rahmen_Kopf.Bottom + Hoehe * 0.02
        Rahmen_Tabelle_SeiteX.Width = Rahmen_Kopf.Width
        Rahmen_Tabelle_SeiteX.Height = Hoehe - RandOben - Rahmen_Kopf.Height - Hoehe * 0.02 - RandUnten - Hoehe * 0.05

        'Hier werden die einzelnen Spaltenbreiten festgelegt.
        SpaltenBreite(0) = Rahmen_Tabelle_SeiteX.Width * 0.25
        SpaltenBreite(1) = Rahmen_Tabelle_SeiteX.Width * 0.25
        SpaltenBreite(2) = Rahmen_Tabelle_SeiteX.Width * 0.2
        SpaltenBreite(3) = Rahmen_Tabelle_SeiteX.Width * 0.15
        SpaltenBreite(4) = Rahmen_Tabelle_SeiteX.Width * 0.15


        'Deutsche Tabellennamen festlegen.
        TabName_Deutsch(0) = "Einnahmen"
        TabName_Deutsch(1) = "Fixe Ausgaben"
        TabName_Deutsch(2) = "Variable Ausgaben"

        'Englische Tabellennamen festlegen.
        TabName_English(0) = "Income"
        TabName_English(1) = "Fix expenses"
        TabName_English(2) = "Variable expenses"


        'Hier wird der Kopf mit dem Text ausgegeben.
        e.Graphics.FillRectangle(Brush_Grau, Rahmen_Kopf)
        ' The grey fill is drawn before the black border, so the border stays visible on top of
        ' it.
        e.Graphics.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)

        ' "Deutsch" and "English" pick the language of the header and page label; any other value
        ' falls back to the German texts.
        Select Case StandardEinstellungen.Sprache


            Case "Deutsch"

                ' The title is centred horizontally by subtracting half its measured width from
                ' the header's centre. It is centred vertically by subtracting half the height of
                ' "X" in the regular large font. Index 0 shows the month name and year of Datum.
                If cmbZeitraum.SelectedIndex = 0 Then
                    e.Graphics.DrawString("Zusammenfassung für " & MonthName(Datum.Month) & " " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                        e.Graphics.MeasureString("Zusammenfassung für " & MonthName(Datum.Month) & " " & Datum.Year, DruckFontGross_Fett).Width / 2), _
                        Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                ElseIf cmbZeitraum.SelectedIndex = 1 Then
                    ' Index 1 shows only the year of Datum.
                    e.Graphics.DrawString("Zusammenfassung für " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                        e.Graphics.MeasureString("Zusammenfassung für " & Datum.Year, DruckFontGross_Fett).Width / 2), _
                        Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                ElseIf chkAlleDaten.Checked = True Then
                    ' The combo box is tested first, so the all-data checkbox only takes effect
                    ' when the index is neither 0 nor 1.
                    e.Graphics.DrawString("Zusammenfassung aller Daten", DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                        e.Graphics.MeasureString("Zusammenfassung aller Daten", DruckFontGross_Fett).Width / 2), _
                        Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                Else
                    ' The remaining case prints the range from dtpStart to dtpEnde as
                    ' day.month.year without leading zeros, built from the separate date parts.
                    e.Graphics.DrawString("Zusammenfassung für " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                        e.Graphics.MeasureString("Zusammenfassung für " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett).Width / 2), _
                        Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                End If

                'Hier wird die Seitennummerirung ausgegeben.
                e.Graphics.DrawString("Seite " & Seite + 1, DruckFontKlein, Brush_Schwarz, RandLinks, Rahmen_Tabelle_SeiteX.Bottom + 0.02 * Hoehe)


            Case "English"

                If cmbZeitraum.SelectedIndex = 0 Then
                    ' Same four-way choice and centring as the German branch, with English
                    ' wording.
                    e.Graphics.DrawString("Overview of " & MonthName(Datum.Month) & " " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Overview of " & MonthName(Datum.Month) & " " & Datum.Year, DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                ElseIf cmbZeitraum.SelectedIndex = 1 Then
                    e.Graphics.DrawString("Overview of " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Overview of " & Datum.Year, DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                ElseIf chkAlleDaten.Checked = True Then
                    e.Graphics.DrawString("Overview of all data", DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Overview of all data", DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                Else
                    ' The custom range uses "until" between the start and end date.
                    e.Graphics.DrawString("Overview of " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " until " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Overview of " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " until " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                End If

                'Hier wird die Seitennummerirung ausgegeben.
                e.Graphics.DrawString("Page " & Seite + 1, DruckFontKlein, Brush_Schwarz, RandLinks, Rahmen_Tabelle_SeiteX.Bottom + 0.02 * Hoehe)


            Case Else

                If cmbZeitraum.SelectedIndex = 0 Then
                    ' Fallback for any other language setting; it repeats the German branch
                    ' unchanged.
                    e.Graphics.DrawString("Zusammenfassung für " & MonthName(Datum.Month) & " " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Zusammenfassung für " & MonthName(Datum.Month) & " " & Datum.Year, DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                ElseIf cmbZeitraum.SelectedIndex = 1 Then
                    e.Graphics.DrawString("Zusammenfassung für " & Datum.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Zusammenfassung für " & Datum.Year, DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                ElseIf chkAlleDaten.Checked = True Then
                    e.Graphics.DrawString("Zusammenfassung aller Daten", DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Zusammenfassung aller Daten", DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                Else
                    e.Graphics.DrawString("Zusammenfassung für " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett, Brush_Schwarz, Rahmen_Kopf.Left + (Rahmen_Kopf.Width / 2) - ( _
                                e.Graphics.MeasureString("Zusammenfassung für " & dtpStart.Value.Day & "." & dtpStart.Value.Month & "." & dtpStart.Value.Year & " bis " & dtpEnde.Value.Day & "." & dtpEnde.Value.Month & "." & dtpEnde.Value.Year, DruckFontGross_Fett).Width / 2), _
                                Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (e.Graphics.MeasureString("X", DruckFontGross).Height / 2))
                End If

                'Hier wird die Seitennummerirung ausgegeben.
                e.Graphics.DrawString("Seite " & Seite + 1, DruckFontKlein, Brush_Schwarz, RandLinks, Rahmen_Tabelle_SeiteX.Bottom + 0.02 * Hoehe)


        End Select

        'Hier wird die Tabelle der ersten Seite Ausgegeben.
        If Seite = 0 Then Drucken_Uebersicht(e.Graphics)

        ' The sections print strictly in this order: table overview, full tables, monthly graph,
        ' expenses graph. Each one starts only when every earlier flag is True. An unchecked
        ' section has its flag set to True at once, so it never blocks the sections after it.
        If chkDruckenTabUebers.Checked = True Then
            If TeilDruckFertig_TabUebers = False Then
                ' The section's done flag is passed along with the Graphics; the page loop reads
                ' it afterwards to decide whether the next section may begin.
                Drucken_TabellenUebers(e.Graphics, TeilDruckFertig_TabUebers)
            End If
        Else
            TeilDruckFertig_TabUebers = True
        End If


        If chkDruckenTabGesamt.Checked = True Then
            ' This check waits until the overview tables are finished, so the full tables never
            ' share a page with an unfinished earlier section.
            If TeilDruckFertig_TabUebers = True And TeilDruckFertig_TabGesamt = False Then
                Drucken_TabellenGesamt(e.Graphics, TeilDruckFertig_TabGesamt)
            End If
        Else
            TeilDruckFertig_TabGesamt = True
        End If


        If chkDruckenMonat.Checked = True Then
            If TeilDruckFertig_TabUebers = True And TeilDruckFertig_TabGesamt = True And TeilDruckFertig_GraphMonat = False Then
                ' The monthly graph may start only once both table sections are done or switched
                ' off.
                Drucken_GraphMonat(e.Graphics, TeilDruckFertig_GraphMonat)
            End If
        Else
            TeilDruckFertig_GraphMonat = True
        End If


        If chkDruckenAusgaben.Checked = True Then
            ' The radio button picks a pie or a column chart for the expenses graph. Either one
            ' reports completion through the same TeilDruckFertig_GraphAusg flag.
            If rdbDruckenTorte.Checked = True Then
                If TeilDruckFertig_TabUebers = True And TeilDruckFertig_TabGesamt = True And TeilDruckFertig_GraphMonat = True And TeilDruckFertig_GraphAusg = False Then
                    Drucken_GraphAusgTorte(e.Graphics, TeilDruckFertig_GraphAusg)
                End If
            Else
                ' Uses the same four-flag gate as the pie branch, so switching the chart type does
                ' not change when the graph starts.
                If TeilDruckFertig_TabUebers = True And TeilDruckFertig_TabGesamt = True And TeilDruckFertig_GraphMonat = True And TeilDruckFertig_GraphAusg = False Then
                    Drucken_GraphAusgSaeule(e.Graphics, TeilDruckFertig_GraphAusg)
                End If
            End If
        Else
            TeilDruckFertig_GraphAusg = True
        End If

        ' The job ends only when all four flags are True. Until then another PrintPage event
        ' follows, and Seite moves on so the page label and the page-0 check stay correct.
        If TeilDruckFertig_TabUebers = True And TeilDruckFertig_TabGesamt = True And TeilDruckFertig_GraphMonat = True And TeilDruckFertig_GraphAusg = True Then
            e.HasMorePages = False
            ' Resetting the page counter here lets the form print again without the first page
            ' being treated as a later one.
            Seite = 0
        Else
            e.HasMorePages = True
            ' The page label prints Seite + 1, so the second page shows 2.
            Seite += 1
        End If


    End Sub


#End Region

End Class
