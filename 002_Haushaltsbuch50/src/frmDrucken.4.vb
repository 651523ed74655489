' Prints two table sections that can run over several pages: a per-category summary of the income,
' fixed-expense and variable-expense tables, and a full listing of every row of those three
' tables. Both procedures can be called again and again. The class-level fields Index_Tab (which
' of the three tables) and Index_Zeile (which row), together with the running Y_Start coordinate,
' record where drawing stopped. Fertig comes back False when a page filled up and True once all
' three tables are printed, and at that point both indexes are set back to 0. A table heading is
' drawn only while Index_Zeile is 0, so a resumed table goes straight on with its rows. The full
' listing reads chkDruckenTabUebers to decide whether it starts at the top of the first page frame
' or continues below the category summary.
Partial Public Class frmDrucken
    Inherits System.Windows.Forms.Form

    'Verschiedene Variablen
    'Die drei Tabellen, die als Tabelle ausgedruckt werden sollen
    'Verschiedene Einstellungen für den Druck

#Region "Prozedur: Drucken_TabellenUebers"

    ' Macht einen Tabellen-Druck der Kategorien
    Private Sub Drucken_TabellenUebers(ByRef Graph As Graphics,
                                       ByRef Fertig As Boolean)
        ' Kateg and Wert are used as parallel arrays: row Index_Zeile prints Kateg(Index_Zeile) on
        ' the left and Wert(Index_Zeile) with the currency on the right.
        Dim Kateg(0) As String
        Dim Wert(0) As Single
        Dim Hoehe As Single
        Dim SizeObjekt As SizeF
        Dim Sprache As String
        Dim Index_Ueber As Integer

        ' Überprüfen, ob eine neue Seite angefangen wird
        If Seite = 0 Then
            ' Seite = 0 is the first page, so the header band and title are drawn only there,
            ' inside Rahmen_Tabelle_Seite1. On later pages Y_Start keeps the value the previous
            ' call left behind, and the indexes keep their place.
            Y_Start = Rahmen_Tabelle_Seite1.Top
            ' A grey band with a black outline, ZeilenAbstMittel_Fett * RelKopfHoehe high and as
            ' wide as Rahmen_Kopf, forms the section header.
            Graph.FillRectangle(Brush_Grau,
                                RandLinks,
                                Y_Start,
                                Rahmen_Kopf.Width,
                                ZeilenAbstMittel_Fett * RelKopfHoehe)
            Graph.DrawRectangle(Pen_Schwarz,
                                RandLinks,
                                Y_Start,
                                Rahmen_Kopf.Width,
                                ZeilenAbstMittel_Fett * RelKopfHoehe)
            ' This centres the title in the band. With a band 30 high and a bold text height of
            ' 14, Y_Start becomes top + 15 - 7 = top + 8, which leaves 8 above and below the text.
            Y_Start = Y_Start + ((ZeilenAbstMittel_Fett * RelKopfHoehe) / 2) - (Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2)
            Sprache = StandardEinstellungen.Sprache
            ' Any language other than "English" falls back to the German title.
            Select Case Sprache
                Case "Deutsch"
                    Graph.DrawString("Übersicht der Kategorien",
                                     DruckFontMittel_Fett,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left,
                                     Y_Start)
                Case "English"
                    Graph.DrawString("Overview of categories",
                                     DruckFontMittel_Fett,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left,
                                     Y_Start)
                Case Else
                    Graph.DrawString("Übersicht der Kategorien",
                                     DruckFontMittel_Fett,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left,
                                     Y_Start)
            End Select

            ' Erste Zeile der Tabelle bestimmen
            Y_Start = Rahmen_Tabelle_Seite1.Top + (ZeilenAbstMittel_Fett * RelKopfHoehe) + 0.5 * ZeilenAbstMittel_Fett
            ' The first table starts half a bold line below the band, measured from the band top
            ' and not from the centred title. Resetting both indexes makes the first page always
            ' begin with table 0, row 0.
            Index_Zeile = 0
            Index_Tab = 0
        End If

        ' X-Start-Koordinate bestimmen
        X_Start = Rahmen_Tabelle_SeiteX.Left + (Breite * 0.02)

        ' Walks the tables 0 to 2, starting at whatever Index_Tab the previous call left behind.
        Do Until Index_Tab > 2
            ' Index_Zeile = 0 means the table has not started yet, so its name and rule are drawn.
            ' A table resumed on a new page skips this.
            If Index_Zeile = 0 Then
                If Index_Tab > 0 Then
                    ' Between tables there is one blank bold line, but none before the first
                    ' table.
                    Y_Start = Y_Start + ZeilenAbstMittel_Fett
                End If

                ' Überprüfen,ob noch zügig eine Tabelle gedruckt werden kann
                Hoehe = Rahmen_Tabelle_SeiteX.Bottom - (Graph.MeasureString("X", DruckFontMittel_Fett).Height + ZeilenAbstMittel_Fett + ZeilenAbstMittel_Fett * 0.25 + Graph.MeasureString("X", DruckFontMittel).Height)

                ' Hoehe is the lowest Y at which a heading, its rule and one data row still fit.
                ' With a bottom of 1000, bold height 16, ZeilenAbstMittel_Fett 20 and normal
                ' height 14, Hoehe = 1000 - (16 + 20 + 5 + 14) = 945. At Y_Start 950 the heading
                ' moves to the next page rather than standing alone.
                If Y_Start > Hoehe Then
                    ' Ende der Seite erreicht
                    Fertig = False
                    ' Index_Tab and Index_Zeile are unchanged, so the next call draws this table's
                    ' heading, starting half a bold line below the top of the following page
                    ' frame.
                    Y_Start = Rahmen_Tabelle_SeiteX.Top + 0.5 * ZeilenAbstMittel_Fett
                    Exit Sub
                Else
                    ' Tabellenname drucken
                    Sprache = StandardEinstellungen.Sprache
                    ' TabName_Deutsch and TabName_English are indexed by Index_Tab. Any unknown
                    ' language uses the German names.
                    Select Case Sprache
                        Case "Deutsch"
                            Graph.DrawString(TabName_Deutsch(Index_Tab),
                                             DruckFontMittel_Fett,
                                             Brush_Schwarz,
                                             X_Start,
                                             Y_Start)
                        Case "English"
                            Graph.DrawString(TabName_English(Index_Tab),
                                             DruckFontMittel_Fett,
                                             Brush_Schwarz,
                                             X_Start,
                                             Y_Start)
                        Case Else
                            Graph.DrawString(TabName_Deutsch(Index_Tab),
                                             DruckFontMittel_Fett,
                                             Brush_Schwarz,
                                             X_Start,
                                             Y_Start)
                    End Select
                    ' The grey rule runs one bold step below the name, from X_Start to 2% of
                    ' Breite short of the right edge of Rahmen_Zusammenfassung.
                    Y_Start = Y_Start + ZeilenAbstMittel_Fett

                    ' Linie machen
                    Graph.DrawLine(Pen_Grau,
                                   X_Start,
                                   Y_Start,
                                   CSng(Rahmen_Zusammenfassung.Right - (Breite * 0.02)),
                                   Y_Start)
                    ' A quarter bold step separates the rule from the first row.
                    Y_Start = Y_Start + (ZeilenAbstMittel_Fett * 0.25)
                End If
            End If

            ' Fresh one-element arrays are handed to Gruppiere_Ausgaben_Prozent for each table.
            ' The grouping is redone on every call, including resumed pages, so Index_Zeile only
            ' points at the same row while the source tables stay unchanged between pages.
            ReDim Kateg(0)
            ReDim Wert(0)

            ' Je nach Tabelle die Werte feststellen
            Select Case Index_Tab
                ' Index_Tab 0 uses DruckenTabelleEinnahmen, 1 uses DruckenTabelleAusgabenFix and 2
                ' uses DruckenTabelleAusgabenVariabel, the same order as the table names.
                Case 0
                    Gruppiere_Ausgaben_Prozent(DruckenTabelleEinnahmen,
                                               Kateg,
                                               Wert,
                                               False)
                Case 1
                    Gruppiere_Ausgaben_Prozent(DruckenTabelleAusgabenFix,
                                               Kateg,
                                               Wert,
                                               False)
                Case 2
                    Gruppiere_Ausgaben_Prozent(DruckenTabelleAusgabenVariabel,
                                               Kateg,
                                               Wert,
                                               False)
                Case Else
                    ' Reached only with Index_Tab outside 0 to 2, which the loop condition
                    ' prevents. Fertig is left as it came in.
                    Exit Sub
            End Select

            ' Möglicher Einträge drucken
            If Wert(0) > 0 Then
                ' On a resumed page Index_Zeile is above 0. If it already exceeds UBound(Kateg),
                ' because the last row ended exactly at the page bottom, the loop does nothing and
                ' the table is counted as finished.
                Do Until Index_Zeile > UBound(Kateg)
                    ' Kategorie drucken
                    Graph.DrawString(Kateg(Index_Zeile),
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     X_Start,
                                     Y_Start)
                    ' Wert drucken
                    Graph.FillRectangle(Brush_Weiss,
                                        CSng(Rahmen_Tabelle_Seite1.Right - (Rahmen_Tabelle_Seite1.Width / 2)),
                                        Y_Start,
                                        CSng(Rahmen_Tabelle_Seite1.Width / 2),
                                        Graph.MeasureString("X", DruckFontMittel).Height)
                    ' The white rectangle drawn just before this covers the right half of the
                    ' frame, one text row high, and hides any part of a long category name that
                    ' runs under the value. The value is right-aligned so that it ends at 80% of
                    ' the frame width. With Left 50, Width 600 and a text width of 40, x = 50 +
                    ' 480 - 40 = 490, so the text ends at 530; the currency then starts at 85%, at
                    ' 560.
                    Graph.DrawString(Format(Wert(Index_Zeile), "0.00"),
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left + 0.8 * Rahmen_Tabelle_Seite1.Width - Graph.MeasureString(Format(Wert(Index_Zeile), "0.00"), DruckFontMittel).Width,
                                     Y_Start)
                    ' Währung drucken
                    Graph.DrawString(StandardEinstellungen.StWaehrung.Name,
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left + 0.85 * Rahmen_Tabelle_Seite1.Width,
                                     Y_Start)
                    ' Y-Start-Koordinate erhöhen
                    Y_Start = Y_Start + ZeilenAbstMittel

                    ' Überprüfen, ob noch eine weitere Eintragung noch gedruckt werden kann
                    If Y_Start >= (Rahmen_Tabelle_SeiteX.Bottom - Graph.MeasureString("X", DruckFontMittel).Height) Then
                        ' Am Ende des Papieres angekommen
                        Index_Zeile += 1
                        ' The row that ended the page has been counted. Only for the last table
                        ' can this mean everything is printed, and then Fertig turns True and the
                        ' indexes are reset.
                        If Index_Tab = 2 Then
                            If Index_Zeile <= UBound(Kateg) Then
                                Fertig = False
                                Y_Start = Rahmen_Tabelle_SeiteX.Top + 0.5 * ZeilenAbstMittel_Fett
                            Else
                                Fertig = True
                                Index_Zeile = 0
                                Index_Tab = 0
                            End If
                        Else
                            ' For tables 0 and 1, Fertig is False even if this was the table's
                            ' last row. The next call then finds Index_Zeile past the end and
                            ' moves on to the next table.
                            Fertig = False
                            Y_Start = Rahmen_Tabelle_SeiteX.Top + 0.5 * ZeilenAbstMittel_Fett
                        End If
                        Exit Sub
                    Else
                        Index_Zeile += 1
                    End If
                Loop

                ' Nächste Tabelle
                Index_Tab += 1
                ' Index_Zeile goes back to 0 so that the next table gets its heading.
                Index_Zeile = 0
            Else
                ' Nächste Tabelle
                Index_Tab += 1
                Index_Zeile = 0
            End If
        Loop

        ' Alle Tabellen gedruckt
        Fertig = True
        ' The indexes are reset so that a later print run starts again at table 0, row 0.
        Index_Zeile = 0
        Index_Tab = 0
    End Sub

#End Region

#Region "Prozedur: Drucken_TabellenGesamt"

    ' Macht einen Tabellen-Druck der Gesamtauflistung
    Private Sub Drucken_TabellenGesamt(ByRef Graph As Graphics,
                                       ByRef Fertig As Boolean)
        Dim Datum As Date
        Dim Hoehe As Single
        ' Holds three views, index 0 to 2, matching the Index_Tab values.
        Dim ViewDrucken() As DataView = New DataView(2) {}
        Dim SizeObjekt As SizeF
        Dim Sprache As String

        ' The section title is drawn only when starting from scratch. A resumed call goes straight
        ' to the rows.
        If Index_Zeile = 0 And Index_Tab = 0 Then
            ' Überprüfen, ob du neue Seite angefangen wird
            If chkDruckenTabUebers.Checked = False Then
                ' When the category summary is not printed, the listing starts at the top of the
                ' first page frame. When it is printed, the listing continues one bold line below
                ' the Y_Start left by Drucken_TabellenUebers.
                Y_Start = Rahmen_Tabelle_Seite1.Top
            Else
                Y_Start = Y_Start + ZeilenAbstMittel_Fett
            End If

            ' Überprüfen,ob noch zügig eine Tabelle gedruckt werden kann
            Hoehe = Rahmen_Tabelle_SeiteX.Bottom - (Graph.MeasureString("X", DruckFontMittel).Height + ZeilenAbstMittel_Fett * 0.25 + ZeilenAbstMittel_Fett + Graph.MeasureString("X", DruckFontMittel_Fett).Height + ZeilenAbstMittel_Fett * 0.5 + ZeilenAbstMittel_Fett * RelKopfHoehe)

            ' This check also reserves the band height and a half step, so the title band, the
            ' first table heading and one row must all fit. If they do not, Y_Start is set one
            ' bold step above the next frame top, and the next call adds that step back (when the
            ' summary is printed) so the title starts exactly at the top.
            If Y_Start > Hoehe Then
                'Ende der Seite erreicht
                Fertig = False
                Y_Start = Rahmen_Tabelle_SeiteX.Top - ZeilenAbstMittel_Fett
                Exit Sub
            End If

            Graph.FillRectangle(Brush_Grau,
                                RandLinks,
                                Y_Start,
                                Rahmen_Kopf.Width,
                                ZeilenAbstMittel_Fett * RelKopfHoehe)
            Graph.DrawRectangle(Pen_Schwarz,
                                RandLinks,
                                Y_Start,
                                Rahmen_Kopf.Width,
                                ZeilenAbstMittel_Fett * RelKopfHoehe)
            ' Centres the title in the band, the same way as in the summary.
            Y_Start = Y_Start + ((ZeilenAbstMittel_Fett * RelKopfHoehe) / 2) - (Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2)
            'Title
            Sprache = StandardEinstellungen.Sprache
            ' Any language other than "English" falls back to the German title.
            Select Case Sprache
                Case "Deutsch"
                    Graph.DrawString("Gesamtauflistung der Einnahmen und Ausgaben",
                                     DruckFontMittel_Fett,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left,
                                     Y_Start)
                Case "English"
                    Graph.DrawString("Overallview of income and expenses",
                                     DruckFontMittel_Fett,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left,
                                     Y_Start)
                Case Else
                    Graph.DrawString("Gesamtauflistung der Einnahmen und Ausgaben",
                                     DruckFontMittel_Fett,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left,
                                     Y_Start)
            End Select
            ' Undoes the centring and moves below the band plus half a bold step. With a band of
            ' 30 and a text height of 14, the title is at top + 8, and top + 8 + 7 - 15 + 30 +
            ' half a step gives top + 30 + half a step.
            Y_Start = Y_Start + (Graph.MeasureString("X", DruckFontMittel_Fett).Height / 2) - (ZeilenAbstMittel_Fett * RelKopfHoehe / 2) + (ZeilenAbstMittel_Fett * RelKopfHoehe) + (ZeilenAbstMittel_Fett * 0.5)
        End If

        ' The three views are assigned in the Index_Tab order used for the table names.
        ViewDrucken(0) = ViewDruckenTabelleEinnahmen
        ViewDrucken(1) = ViewDruckenTabelleAusgabenFix
        ViewDrucken(2) = ViewDruckenTabelleAusgabenVariabel

        ' The print views take the sort expressions of the matching Anzeige views, so the rows
        ' come out in that order.
        ViewDrucken(0).Sort = ViewTabEinnahmenAnzeige.Sort
        ViewDrucken(1).Sort = ViewTabAusgabenFixAnzeige.Sort
        ViewDrucken(2).Sort = ViewTabAusgabenVarAnzeige.Sort

        ' The first column starts 2% of Breite inside the page frame, on every call.
        X_Start = Rahmen_Tabelle_SeiteX.Left + (Breite * 0.02)

        Do Until Index_Tab > 2
            If Index_Zeile = 0 Then
                If Index_Tab > 0 Then
                    Y_Start = Y_Start + ZeilenAbstMittel_Fett
                End If

                'Überprüfen,ob noch zügig eine Tabelle gedruckt werden kann
                Hoehe = Rahmen_Tabelle_SeiteX.Bottom - (Graph.MeasureString("X", DruckFontMittel).Height + ZeilenAbstMittel_Fett * 0.25 + ZeilenAbstMittel_Fett + Graph.MeasureString("X", DruckFontMittel_Fett).Height + ZeilenAbstMittel_Fett * 0.5)

                ' Same heading check as in the summary, plus half a bold step.
                If Y_Start > Hoehe Then
                    'Ende der Seite erreicht
                    Fertig = False
                    Y_Start = Rahmen_Tabelle_SeiteX.Top + 0.5 * ZeilenAbstMittel_Fett
                    Exit Sub
                Else
                    'Tabellenname drucken
                    Sprache = StandardEinstellungen.Sprache
                    Select Case Sprache
                        Case "Deutsch"
                            Graph.DrawString(TabName_Deutsch(Index_Tab),
                                             DruckFontMittel_Fett,
                                             Brush_Schwarz,
                                             X_Start,
                                             Y_Start)
                        Case "English"
                            Graph.DrawString(TabName_English(Index_Tab),
                                             DruckFontMittel_Fett,
                                             Brush_Schwarz,
                                             X_Start,
                                             Y_Start)
                        Case Else
                            Graph.DrawString(TabName_Deutsch(Index_Tab),
                                             DruckFontMittel_Fett,
                                             Brush_Schwarz,
                                             X_Start,
                                             Y_Start)
                    End Select
                    Y_Start = Y_Start + ZeilenAbstMittel_Fett

                    'Linie machen
                    Graph.DrawLine(Pen_Grau,
                                   X_Start,
                                   Y_Start,
                                   CSng(Rahmen_Zusammenfassung.Right - (Breite * 0.02)),
                                   Y_Start)
                    Y_Start = Y_Start + (ZeilenAbstMittel_Fett * 0.25)
                End If
            End If

            ' A table with no rows prints only its heading and the loop moves to the next table.
            If ViewDrucken(Index_Tab).Count >= 1 Then
                Do Until Index_Zeile > ViewDrucken(Index_Tab).Count - 1
                    ' Columns: Item(0) at X_Start, Item(1) after SpaltenBreite(0), Item(2) as a
                    ' date after SpaltenBreite(0) + SpaltenBreite(1), Item(3) right-aligned at 80%
                    ' of the width, and Item(4) at 85%.
                    Graph.DrawString(CStr(ViewDrucken(Index_Tab).Item(Index_Zeile).Item(0)),
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     X_Start,
                                     Y_Start)
                    'Kategorie
                    Graph.FillRectangle(Brush_Weiss,
                                     Rahmen_Tabelle_Seite1.Left + SpaltenBreite(0),
                                     Y_Start,
                                     SpaltenBreite(1),
                                     Graph.MeasureString("X", DruckFontMittel).Height)
                    ' The white cell drawn just before this is as wide as SpaltenBreite(1). It
                    ' hides any overflow of the first column before the second is written.
                    Graph.DrawString(CStr(ViewDrucken(Index_Tab).Item(Index_Zeile).Item(1)),
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left + SpaltenBreite(0),
                                     Y_Start)
                    ' Clears the date cell, which hides any overflow of the second column.
                    Graph.FillRectangle(Brush_Weiss,
                                         Rahmen_Tabelle_Seite1.Left + SpaltenBreite(0) + SpaltenBreite(1),
                                         Y_Start,
                                         SpaltenBreite(2),
                                         Graph.MeasureString("X", DruckFontMittel).Height)
                    ' CDate requires column 2 to convert to a date. CStr then formats it by the
                    ' current culture.
                    Datum = CDate(ViewDrucken(Index_Tab).Item(Index_Zeile).Item(2))
                    Graph.DrawString(CStr(Datum),
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left + SpaltenBreite(0) + SpaltenBreite(1),
                                     Y_Start)
                    'Betrag
                    Graph.DrawString(Format(CSng((ViewDrucken(Index_Tab).Item(Index_Zeile).Item(3))), "0.00"),
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left + 0.8 * Rahmen_Tabelle_Seite1.Width - Graph.MeasureString(Format(CSng((ViewDrucken(Index_Tab).Item(Index_Zeile).Item(3))), "0.00"), DruckFontMittel).Width,
                                     Y_Start)
                    'Währung
                    Graph.DrawString(CStr(ViewDrucken(Index_Tab).Item(Index_Zeile).Item(4)),
                                     DruckFontMittel,
                                     Brush_Schwarz,
                                     Rahmen_Tabelle_Seite1.Left + 0.85 * Rahmen_Tabelle_Seite1.Width,
                                     Y_Start)

                    Y_Start = Y_Start + ZeilenAbstMittel

                    ' Unlike the summary, the page only breaks once Y_Start is strictly past the
                    ' last row position.
                    If Y_Start > (Rahmen_Tabelle_SeiteX.Bottom - Graph.MeasureString("X", DruckFontMittel).Height) Then
                        ' Am Ende des Papieres angekommen
                        Index_Zeile += 1
                        ' Same end-of-page handling as the summary: Fertig is True only when the
                        ' last table has no rows left.
                        If Index_Tab = 2 Then
                            If Index_Zeile <= ViewDrucken(Index_Tab).Count - 1 Then
                                Fertig = False
                                Y_Start = Rahmen_Tabelle_SeiteX.Top + 0.5 * ZeilenAbstMittel_Fett
                            Else
                                Fertig = True
                                Index_Zeile = 0
                                Index_Tab = 0
                            End If
                        Else
                            Fertig = False
                            Y_Start = Rahmen_Tabelle_SeiteX.Top + 0.5 * ZeilenAbstMittel_Fett
                        End If
                        Exit Sub
                    Else
                        Index_Zeile += 1
                    End If
                Loop

                'Nächste Tabelle
                Index_Tab += 1
                Index_Zeile = 0
            Else
                Index_Tab += 1
            End If
        Loop

        'Alle Tabellen gedruckt
        Fertig = True
        ' The indexes are reset so that the next print run starts with the title again.
        Index_Zeile = 0
        Index_Tab = 0
    End Sub

#End Region

End Class
