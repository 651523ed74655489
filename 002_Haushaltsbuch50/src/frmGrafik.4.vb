' Draws income and expense charts onto picGrafik using GDI+ drawing calls. Zeichne_Einnahmen sizes
' the form and picture and then hands off to a pie or column routine, depending on
' AusgDiagrammTyp. The two expense routines share one sequence. They clear picGrafik to the
' background colour, total both tables with GesamtSumme, and group each table with
' Gruppiere_Ausgaben_Prozent. They then paint into a 146 by 100 logical grid that is scaled to the
' control, with fixed expenses in the upper half (y 0 to 45) and variable expenses in the lower
' half (y 52 to 95), each with its own legend. Every pen, brush, font and Graphics object is
' created per call and released through GrafikObjekteFreigeben, on both the early-exit paths and
' the normal exit.
Partial Public Class frmGrafik
	Inherits System.Windows.Forms.Form

#Region "Globale Variablen/frmGrafik"
#End Region

	''' <summary>
	''' Sets the window and picture to a fixed layout before drawing, because the drawing routines
	''' scale their 146 by 100 grid from picGrafik.Width and Height.
	''' </summary>
	Private Sub Zeichne_Einnahmen(ByVal TabelleEin As DataTable)
		Width = 836
		Height = 368

		'-------------------
		picGrafik.Left = 8
		picGrafik.Top = 34
		picGrafik.Width = 813
		picGrafik.Height = 304

		' True selects the pie chart and False the column chart; the expense setting
		' AusgDiagrammTyp is the one consulted here for income too.
		If GrafikStandardEinstellungen.AusgDiagrammTyp = True Then
			Zeichne_Einnahmen_Torte(TabelleEin)
		Else
			Zeichne_Einnahmen_Saeule(TabelleEin)
		End If


	End Sub

	''' <summary>
	''' Draws two pies, one for TabelleFix at y 7 and one for TabelleVar at y 57, each with a legend
	''' at x 95. Slice angles are each group's share of its own table total, so both pies close at
	''' 360 degrees independently.
	''' </summary>
	Private Sub Zeichne_Ausgaben_Torte(ByVal TabelleFix As DataTable, ByVal TabelleVar As DataTable)
		Dim StrTextZeileb(0) As String
		Dim SngWertZeile(0) As Single
		Dim StrTextZeile(2) As String
		Dim StrGrafikTextZeile(2) As String
		Dim SngZeilenabstand As Single
		Dim SngSummeb As Single
		Dim SngAusschnittGes As Single
		Dim SngAusschnitt As Single
		Dim SngAusschnittEnde As Single
		Dim BolSonstige As Boolean
		' bsh outlines slices and swatches. bs is reused: it is set to a palette colour for each
		' slice and swatch, then to the background colour to blank the legend value columns.
		Dim bsh As New Pen(Color.Black)
		Dim bs As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
		Dim fntAusgabetext As New Font("Microsoft Sans Serif", 1.6)
		Dim fntAusgabeGrafikText As New Font("Microsoft Sans Serif", 1.5)
		Dim fntUeberschrift As New Font("Microsoft Sans Serif", 1.6, FontStyle.Bold)
		Dim bsUeberschrift As New SolidBrush(Color.Black)
		Dim Farben(9) As Color
		Dim n As Integer

		BolSonstige = False

		ReDim StrTextZeileb(0)
		ReDim SngWertZeile(0)
		ReDim StrTextZeile(2)
		ReDim StrGrafikTextZeile(2)

		' Refresh repaints the control with the new background before drawing, which wipes any
		' chart drawn earlier through CreateGraphics.
		picGrafik.BackColor = GrafikStandardEinstellungen.AusgHintergrundfarbe
		picGrafik.Refresh()

		'*******************************
		'**  Sprache  **
		Select Case StandardEinstellungen.Sprache
			Case "Deutsch"
				StrTextZeile(0) = "Fixe Ausgaben"
				StrTextZeile(1) = "Variable Ausgaben"
				StrTextZeile(2) = "...und weitere..."
			Case "English"
				StrTextZeile(0) = "Fix expenses"
				StrTextZeile(1) = "Variable expenses"
				StrTextZeile(2) = "...and more..."
			' Any language other than English falls back to the German captions.
			Case Else
				StrTextZeile(0) = "Fixe Ausgaben"
				StrTextZeile(1) = "Variable Ausgaben"
				StrTextZeile(2) = "...und weitere..."

		End Select

		SngSummeb = 0
		' GesamtSumme writes each table's total into the passed variable; -1 is handled below as a
		' failure.
		GesamtSumme(TabelleFix, SngSummeb)

		SngAusschnittGes = 0
		GesamtSumme(TabelleVar, SngAusschnittGes)

		' Aborts if either total failed, or if both are zero, since nothing could be apportioned.
		' g has not been created yet, so only the pens, brushes and fonts are released; the
		' control is left showing just the background.
		If SngSummeb = -1 Or SngAusschnittGes = -1 Then
			GrafikObjekteFreigeben(bsh, bs, fntAusgabetext, fntAusgabeGrafikText, fntUeberschrift, bsUeberschrift)
			Exit Sub
		ElseIf SngSummeb = 0 And SngAusschnittGes = 0 Then
			GrafikObjekteFreigeben(bsh, bs, fntAusgabetext, fntAusgabeGrafikText, fntUeberschrift, bsUeberschrift)
			Exit Sub
		End If

		Dim g As Graphics = picGrafik.CreateGraphics

		' Maps a 146 by 100 logical grid onto the control. With the 813 by 304 picture set in
		' Zeichne_Einnahmen, one unit is about 5.57 px wide and 3.04 px high, so all coordinates
		' and font sizes below are in these units.
		g.ScaleTransform(picGrafik.Width / 146, picGrafik.Height / 100)

		' The pen width is in logical units too, so 0.1 gives an outline about half a pixel wide.
		bsh.Width = 0.1

		' Tables named AusgabenFix use the ten monthly colours; any other name uses the ten yearly
		' colours for both pies.
		If TabelleFix.TableName = "AusgabenFix" Then
			Farben(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
			Farben(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
			Farben(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
			Farben(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
			Farben(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
			Farben(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
			Farben(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
			Farben(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
			Farben(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
			Farben(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
		Else
			Farben(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
			Farben(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
			Farben(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
			Farben(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
			Farben(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
			Farben(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
			Farben(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
			Farben(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
			Farben(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
			Farben(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10
		End If

		g.DrawString(StrTextZeile(0), fntUeberschrift, bsUeberschrift, 5, 2)
		g.DrawString(StrTextZeile(1), fntUeberschrift, bsUeberschrift, 5, 52)

		' Fills the parallel arrays StrTextZeileb (group names) and SngWertZeile (group amounts)
		' for the fixed table; the slice and legend loops read them by the same index.
		Gruppiere_Ausgaben_Prozent(TabelleFix, StrTextZeileb, SngWertZeile, False)

		'Ermitteln, ob alle Elemente angezeigt werden können
		SngZeilenabstand = 7
		' SngAusschnitt is the running start angle. Each slice spans from it to SngAusschnittEnde,
		' which becomes the next start. For amounts 30 and 10 with total 40, the slices run 0 to
		' 270 and 270 to 360 degrees.
		SngAusschnitt = 0
		'Abstand übernehmen
		If SngSummeb > 0 Then
			' n is the palette index. It starts at 0 from its declaration and wraps after 9, so
			' the eleventh group reuses colour 0.
			For i = 0 To UBound(StrTextZeileb)
				If n > 9 Then n = 0
				SngAusschnittEnde = SngAusschnitt + SngWertZeile(i) / SngSummeb * 360
				bs.Color = Farben(n)

				g.FillPie(bs, 10, 7, 40, 40, SngAusschnitt, SngAusschnittEnde - SngAusschnitt)
				g.DrawPie(bsh, 10, 7, 40, 40, SngAusschnitt, SngAusschnittEnde - SngAusschnitt)

				' Legend rows start at y 7 and step by 4 while below 45, which allows 10 rows (7
				' to 43). Later groups still get slices but no legend row; the "and more" line is
				' written once instead.
				If SngZeilenabstand < 45 Then
					g.FillRectangle(bs, 95, SngZeilenabstand, 5, 2)
					g.DrawRectangle(bsh, 95, SngZeilenabstand, 5, 2)

					' The label starts at x 102. The background rectangle from x 121 is painted
					' afterwards, so an overlong name is cut off before the value column.
					StrGrafikTextZeile(0) = StrTextZeileb(i) & ": "
					If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
						StrGrafikTextZeile(1) = Format(SngWertZeile(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
						StrGrafikTextZeile(2) = Format(SngWertZeile(i) / SngSummeb * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						' Values are right-aligned by subtracting their measured width, so the
						' amount ends at x 135 and the percentage at x 143. For example, 30 of a
						' 40 total is shown as 75.0%.
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
						g.FillRectangle(bs, 141, SngZeilenabstand, 15, 4)
						g.DrawString(StrGrafikTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 143 - (g.MeasureString(StrGrafikTextZeile(2), fntAusgabeGrafikText).Width), SngZeilenabstand)
					Else
						StrGrafikTextZeile(1) = Format(SngWertZeile(i) / SngSummeb * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
					End If
					SngZeilenabstand += 4
				ElseIf Not BolSonstige Then
					g.DrawString(StrTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
					BolSonstige = True
				End If

				SngAusschnitt = SngAusschnittEnde
				n += 1
			Next
		End If

		' The variable pie is drawn only for a positive total, so a zero variable total leaves the
		' lower half with just its caption.
		If SngAusschnittGes > 0 Then
			n = 0
			' Lower legend rows start at 57 and stay below 90, which allows 9 rows (57 to 89).
			SngZeilenabstand = 57
			BolSonstige = False

			' The arrays are reset to one element before regrouping, so no entries from the fixed
			' table carry over.
			ReDim StrTextZeileb(0)
			ReDim SngWertZeile(0)

			bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
			g.FillRectangle(bs, 149, 10, 200, 90)

			Gruppiere_Ausgaben_Prozent(TabelleVar, StrTextZeileb, SngWertZeile, False)

			'Ermitteln, ob alle Elemente angezeigt werden können
			SngAusschnitt = 0

			'Abstand übernehmen

			For i = 0 To UBound(StrTextZeileb)
				If n > 9 Then n = 0
				SngAusschnittEnde = SngAusschnitt + SngWertZeile(i) / SngAusschnittGes * 360
				bs.Color = Farben(n)

				g.FillPie(bs, 10, 57, 40, 40, SngAusschnitt, SngAusschnittEnde - SngAusschnitt)
				g.DrawPie(bsh, 10, 57, 40, 40, SngAusschnitt, SngAusschnittEnde - SngAusschnitt)

				If SngZeilenabstand < 90 Then
					g.FillRectangle(bs, 95, SngZeilenabstand, 5, 2)
					g.DrawRectangle(bsh, 95, SngZeilenabstand, 5, 2)

					StrGrafikTextZeile(0) = StrTextZeileb(i) & ": "
					If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
						StrGrafikTextZeile(1) = Format(SngWertZeile(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
						StrGrafikTextZeile(2) = Format(SngWertZeile(i) / SngAusschnittGes * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
						g.FillRectangle(bs, 141, SngZeilenabstand, 15, 4)
						g.DrawString(StrGrafikTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 143 - (g.MeasureString(StrGrafikTextZeile(2), fntAusgabeGrafikText).Width), SngZeilenabstand)
					Else
						StrGrafikTextZeile(1) = Format(SngWertZeile(i) / SngAusschnittGes * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
					End If
					SngZeilenabstand += 4
				ElseIf Not BolSonstige Then
					g.DrawString(StrTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
					BolSonstige = True
				End If

				SngAusschnitt = SngAusschnittEnde
				n += 1
			Next
		End If
		' g is released here along with the other objects, because it exists only past the early
		' exits.
		GrafikObjekteFreigeben(g, bsh, bs, fntAusgabetext, fntAusgabeGrafikText, fntUeberschrift, bsUeberschrift)
	End Sub

	''' <summary>
	''' Draws two column charts, fixed expenses on a baseline at y 45 and variable expenses on a
	''' baseline at y 95, with the same legend layout as the pie version. The column width is shared
	''' by both charts, and heights are scaled to the largest group within each chart.
	''' </summary>
	Private Sub Zeichne_Ausgaben_Saeule(ByVal TabelleFix As DataTable, ByVal TabelleVar As DataTable)
		Dim StrTextZeileb(0) As String
		Dim SngWertZeile(0) As Single
		Dim StrTextZeile(2) As String
		Dim StrGrafikTextZeile(2) As String
		Dim SngZeilenabstand As Single
		Dim SngSaeulenbreite As Single
		Dim SngSummeb As Single
		Dim SngSaeulenhoehe As Single
		Dim SngSaeulenposx As Single
		Dim SngSaeulenposy As Single
		Dim SngAusschnittGes As Single
		Dim BolSonstige As Boolean
		Dim bsh As New Pen(Color.Black)
		Dim bs As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
		Dim fntAusgabetext As New Font("Microsoft Sans Serif", 1.6)
		Dim fntAusgabeGrafikText As New Font("Microsoft Sans Serif", 1.5)
		Dim fntUeberschrift As New Font("Microsoft Sans Serif", 1.6, FontStyle.Bold)
		Dim bsUeberschrift As New SolidBrush(Color.Black)
		Dim Farben(9) As Color
		Dim n As Integer

		BolSonstige = False

		ReDim StrTextZeileb(0)
		ReDim SngWertZeile(0)
		ReDim StrTextZeile(2)
		ReDim StrGrafikTextZeile(2)

		picGrafik.BackColor = GrafikStandardEinstellungen.AusgHintergrundfarbe
		picGrafik.Refresh()

		'*******************************
		'**  Sprache  **
		Select Case StandardEinstellungen.Sprache
			Case "Deutsch"
				StrTextZeile(0) = "Fixe Ausgaben"
				StrTextZeile(1) = "Variable Ausgaben"
				StrTextZeile(2) = "...und weitere..."
			Case "English"
				StrTextZeile(0) = "Fix expenses"
				StrTextZeile(1) = "Variable expenses"
				StrTextZeile(2) = "...and more..."
			Case Else
				StrTextZeile(0) = "Fixe Ausgaben"
				StrTextZeile(1) = "Variable Ausgaben"
				StrTextZeile(2) = "...und weitere..."

		End Select

		SngSummeb = 0
		GesamtSumme(TabelleFix, SngSummeb)

		SngAusschnittGes = 0
		GesamtSumme(TabelleVar, SngAusschnittGes)

		If SngSummeb = -1 Or SngAusschnittGes = -1 Then
			GrafikObjekteFreigeben(bsh, bs, fntAusgabetext, fntAusgabeGrafikText, fntUeberschrift, bsUeberschrift)
			Exit Sub
		ElseIf SngSummeb = 0 And SngAusschnittGes = 0 Then
			GrafikObjekteFreigeben(bsh, bs, fntAusgabetext, fntAusgabeGrafikText, fntUeberschrift, bsUeberschrift)
			Exit Sub
		End If

		Dim g As Graphics = picGrafik.CreateGraphics

		g.ScaleTransform(picGrafik.Width / 146, picGrafik.Height / 100)

		bsh.Width = 0.1

		If TabelleFix.TableName = "AusgabenFix" Then
			Farben(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
			Farben(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
			Farben(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
			Farben(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
			Farben(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
			Farben(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
			Farben(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
			Farben(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
			Farben(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
			Farben(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
		Else
			Farben(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
			Farben(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
			Farben(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
			Farben(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
			Farben(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
			Farben(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
			Farben(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
			Farben(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
			Farben(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
			Farben(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10
		End If

		' These lines are the two baselines that the columns stand on, spanning x 5 to 90.
		g.DrawLine(bsh, 5, 45, 90, 45)
		g.DrawLine(bsh, 5, 95, 90, 95)

		g.DrawString(StrTextZeile(0), fntUeberschrift, bsUeberschrift, 5, 2)
		g.DrawString(StrTextZeile(1), fntUeberschrift, bsUeberschrift, 5, 52)

		Gruppiere_Ausgaben_Prozent(TabelleFix, StrTextZeileb, SngWertZeile, False)
		'Ermitteln, ob alle Elemente angezeigt werden können
		SngSaeulenbreite = 85 / (UBound(StrTextZeileb) * 1.5 + 2)

		ReDim StrTextZeileb(0)
		ReDim SngWertZeile(0)

		Gruppiere_Ausgaben_Prozent(TabelleVar, StrTextZeileb, SngWertZeile, False)
		' Keeps the smaller width of the two tables, so both charts use identical column widths
		' and the table with more groups still fits.
		If SngSaeulenbreite > 85 / (UBound(StrTextZeileb) * 1.5 + 2) Then SngSaeulenbreite = 85 / (UBound(StrTextZeileb) * 1.5 + 2)

		ReDim StrTextZeileb(0)
		ReDim SngWertZeile(0)

		SngZeilenabstand = 7

		' The fixed table is grouped a third time, because the arrays were reset after each width
		' calculation.
		Gruppiere_Ausgaben_Prozent(TabelleFix, StrTextZeileb, SngWertZeile, False)
		If SngSummeb > 0 Then
			' SngSaeulenhoehe becomes the largest group amount, starting from element 0. The
			' tallest column is then 35 units high and the others are proportional to it.
			SngSaeulenhoehe = SngWertZeile(0)
			For i = 0 To UBound(SngWertZeile)
				If SngWertZeile(i) > SngSaeulenhoehe Then SngSaeulenhoehe = SngWertZeile(i)
			Next i

			For i = 0 To UBound(StrTextZeileb)
				If n > 9 Then n = 0
				bs.Color = Farben(n)
				' Column i starts at 5 + 0.5 w + 1.5 w × i, which leaves half a column of margin
				' on the left and half a column of gap between columns.
				SngSaeulenposx = 5 + 0.5 * SngSaeulenbreite + i * 1.5 * SngSaeulenbreite
				' The top edge is the baseline minus the scaled height. An amount at half the
				' maximum gives a height of 17.5, so its top is at 27.5.
				SngSaeulenposy = 45 - SngWertZeile(i) / SngSaeulenhoehe * 35

				g.FillRectangle(bs, SngSaeulenposx, SngSaeulenposy, SngSaeulenbreite, SngWertZeile(i) / SngSaeulenhoehe * 35)
				g.DrawRectangle(bsh, SngSaeulenposx, SngSaeulenposy, SngSaeulenbreite, SngWertZeile(i) / SngSaeulenhoehe * 35)
				' Amounts are printed 3 units above a column only when the setting is on and the
				' table is named AusgabenFix; yearly tables get no column labels.
				If GrafikStandardEinstellungen.AusgWerteAnzeigen = True And TabelleFix.TableName = "AusgabenFix" Then g.DrawString(Format(SngWertZeile(i), "0.00"), fntAusgabeGrafikText, bsUeberschrift, SngSaeulenposx, SngSaeulenposy - 3)

				' The legend follows the same 10-row limit (y 7 to 43) and masking order as the
				' pie version; percentages are taken against SngSummeb.
				If SngZeilenabstand < 45 Then
					g.FillRectangle(bs, 95, SngZeilenabstand, 5, 2)
					g.DrawRectangle(bsh, 95, SngZeilenabstand, 5, 2)

					StrGrafikTextZeile(0) = StrTextZeileb(i) & ": "
					If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
						StrGrafikTextZeile(1) = Format(SngWertZeile(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
						StrGrafikTextZeile(2) = Format(SngWertZeile(i) / SngSummeb * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
						g.FillRectangle(bs, 141, SngZeilenabstand, 15, 4)
						g.DrawString(StrGrafikTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 143 - (g.MeasureString(StrGrafikTextZeile(2), fntAusgabeGrafikText).Width), SngZeilenabstand)
					Else
						StrGrafikTextZeile(1) = Format(SngWertZeile(i) / SngSummeb * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
					End If
					SngZeilenabstand += 4
				ElseIf Not BolSonstige Then
					g.DrawString(StrTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
					BolSonstige = True
				End If
				n += 1
			Next
		End If

		SngZeilenabstand = 57
		BolSonstige = False

		ReDim StrTextZeileb(0)
		ReDim SngWertZeile(0)

		' The palette index restarts at 0, so the variable columns begin with the same colour
		' order as the fixed ones.
		n = 0

		' The variable table is grouped even when its total is zero; drawing below happens only
		' when the total is positive.
		Gruppiere_Ausgaben_Prozent(TabelleVar, StrTextZeileb, SngWertZeile, False)

		If SngAusschnittGes > 0 Then
			SngSaeulenhoehe = SngWertZeile(0)
			For i = 0 To UBound(SngWertZeile)
				If SngWertZeile(i) > SngSaeulenhoehe Then SngSaeulenhoehe = SngWertZeile(i)
			Next i

			'*** neu ***
			For i = 0 To UBound(StrTextZeileb)
				If n > 9 Then n = 0
				bs.Color = Farben(n)
				SngSaeulenposx = 5 + 0.5 * SngSaeulenbreite + i * 1.5 * SngSaeulenbreite
				' Variable columns use the lower baseline at 95, with the same 35-unit maximum
				' height.
				SngSaeulenposy = 95 - SngWertZeile(i) / SngSaeulenhoehe * 35

				g.FillRectangle(bs, SngSaeulenposx, SngSaeulenposy, SngSaeulenbreite, SngWertZeile(i) / SngSaeulenhoehe * 35)
				g.DrawRectangle(bsh, SngSaeulenposx, SngSaeulenposy, SngSaeulenbreite, SngWertZeile(i) / SngSaeulenhoehe * 35)
				' Column labels here depend on the table name AusgabenVar.
				If GrafikStandardEinstellungen.AusgWerteAnzeigen = True And TabelleVar.TableName = "AusgabenVar" Then g.DrawString(Format(SngWertZeile(i), "0.00"), fntAusgabeGrafikText, bsUeberschrift, SngSaeulenposx, SngSaeulenposy - 3)

				' Lower legend rows run from 57 to 89 (9 rows), and percentages are taken against
				' SngAusschnittGes.
				If SngZeilenabstand < 90 Then
					g.FillRectangle(bs, 95, SngZeilenabstand, 5, 2)
					g.DrawRectangle(bsh, 95, SngZeilenabstand, 5, 2)

					StrGrafikTextZeile(0) = StrTextZeileb(i) & ": "
					If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
						StrGrafikTextZeile(1) = Format(SngWertZeile(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
						StrGrafikTextZeile(2) = Format(SngWertZeile(i) / SngAusschnittGes * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
						g.FillRectangle(bs, 141, SngZeilenabstand, 15, 4)
						g.DrawString(StrGrafikTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 143 - (g.MeasureString(StrGrafikTextZeile(2), fntAusgabeGrafikText).Width), SngZeilenabstand)
					Else
						StrGrafikTextZeile(1) = Format(SngWertZeile(i) / SngAusschnittGes * 100, "0.0") & "%"
						g.DrawString(StrGrafikTextZeile(0), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
						bs.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
						g.FillRectangle(bs, 121, SngZeilenabstand, 25, 4)
						g.DrawString(StrGrafikTextZeile(1), fntAusgabeGrafikText, bsUeberschrift, 135 - (g.MeasureString(StrGrafikTextZeile(1), fntAusgabeGrafikText).Width), SngZeilenabstand)
					End If
					SngZeilenabstand += 4

				ElseIf Not BolSonstige Then
					g.DrawString(StrTextZeile(2), fntAusgabeGrafikText, bsUeberschrift, 102, SngZeilenabstand)
					BolSonstige = True
				End If
				n += 1
			Next
		End If
		' All drawing objects, including g, are released once both charts have been drawn.
		GrafikObjekteFreigeben(g, bsh, bs, fntAusgabetext, fntAusgabeGrafikText, fntUeberschrift, bsUeberschrift)
	End Sub

	''' <summary>
	''' Disposes each passed object in order and skips Nothing entries. The ParamArray lets callers
	''' pass a different set on each exit path, with or without g.
	''' </summary>
	Private Sub GrafikObjekteFreigeben(ByVal ParamArray Objekte() As IDisposable)
		For Each Objekt As IDisposable In Objekte
			If Objekt IsNot Nothing Then Objekt.Dispose()
		Next
	End Sub

End Class
