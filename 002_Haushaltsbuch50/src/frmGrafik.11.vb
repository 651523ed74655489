' Prints a line chart of how category amounts develop from period to period onto the given
' Graphics. It draws a grey title header, the chart frame with axes and currency unit, and month
' labels that start at StartMonat. TabName picks the amount and category arrays of each Entw
' element: income, fixed expenses, or otherwise variable expenses. Only categories checked in
' lstKateg are used. The method finds the largest such amount, rounds it up to a y-axis maximum
' that Skaliere_Drucken_Diagramm_Y labels, then plots a coloured dot per category and period
' linked to the previous period, and lists the checked categories as a legend in up to three
' columns. Frames, fonts, brushes and pens come from the form; the local brush and pen are handed
' to GrafikObjekteFreigeben at the end.
Partial Public Class frmGrafik
	Inherits Form

	'von der Bildeinteilung
	'Fonts
	'Brushes
	'Pens

	Private Sub Drucken_Grafik_Entwicklung(ByRef Graph As Graphics, ByVal TabName As String, _
	 ByVal Entwicklung() As Entw, ByVal StartMonat As Integer)
		' Despite its description, this is used as the x step from one period to the next, both
		' for month labels and for plotted points.
		Dim hSpaceStartEnde As Single	'der horizontale Abstand zwischen Diagramm- und Grafikstart sowie zwischen Diagramm- und Grafikende
		Dim Monate(11) As String	'Strings für die Monatsachsenmarkierungen
		' Ten series colours, reused cyclically: a category's colour index is its position in
		' lstKateg.Items modulo 10.
		Dim EntwFarben(9) As Color
		Dim ch, j, k, kMon As Integer	'Zählvariable Diagrammzeilen, Kategorien, Monate
		Dim FarbNr As Integer	'Index der Kategoriefarbe
		Dim SollBrush As New SolidBrush(GrafikStandardEinstellungen.EntwFarbe_1)
		Dim SollPen As New Pen(Color.Black)
		Dim PunktGr As Single	'Durchmesser der gefüllten Ellipse am Kurvenpunkt
		Dim ZeichenPos As Single	'x-Anfang des zu zeichnenden Beschriftungstextes
		Dim ZeilenPos As Single	'y-Anfang des zu zeichnenden Beschriftungstextes
		Dim GroesstesElement As Single	'Wert des größten Elementes des Diagramms
		Dim SkalierungsElement As Single	'Abgerundeter höchster Wert des Diagramms
		EntwFarben(0) = GrafikStandardEinstellungen.EntwFarbe_1
		EntwFarben(1) = GrafikStandardEinstellungen.EntwFarbe_2
		EntwFarben(2) = GrafikStandardEinstellungen.EntwFarbe_3
		EntwFarben(3) = GrafikStandardEinstellungen.EntwFarbe_4
		EntwFarben(4) = GrafikStandardEinstellungen.EntwFarbe_5
		EntwFarben(5) = GrafikStandardEinstellungen.EntwFarbe_6
		EntwFarben(6) = GrafikStandardEinstellungen.EntwFarbe_7
		EntwFarben(7) = GrafikStandardEinstellungen.EntwFarbe_8
		EntwFarben(8) = GrafikStandardEinstellungen.EntwFarbe_9
		EntwFarben(9) = GrafikStandardEinstellungen.EntwFarbe_10
		SollPen.Width = Pen_Schwarz.Width * 2
		' Spreads the periods over 86% of the frame width, so the first sits at 9% and the last at
		' 95%, where the x-axis ends. Example: width 500 and 13 periods (UBound 12) give 500 *
		' 0.86 / 12 ≈ 35.8 per step.
		hSpaceStartEnde = Rahmen_DiagrKlein.Width * 0.86 / UBound(Entwicklung)  'ein Neuner übrig lassen
		' With more than 16 periods (UBound > 15) the step is narrow, so one-letter month labels
		' are used; otherwise abbreviations are used.
		Select Case StandardEinstellungen.Sprache
			Case Is = "Deutsch"
				If UBound(Entwicklung) > 15 Then
					Monate(0) = "J"
					Monate(1) = "F"
					Monate(2) = "M"
					Monate(3) = "A"
					Monate(4) = "M"
					Monate(5) = "J"
					Monate(6) = "J"
					Monate(7) = "A"
					Monate(8) = "S"
					Monate(9) = "O"
					Monate(10) = "N"
					Monate(11) = "D"
				Else
					Monate(0) = "Jan."
					Monate(1) = "Feb."
					Monate(2) = "März"
					Monate(3) = "Apr."
					Monate(4) = "Mai"
					Monate(5) = "Jun."
					Monate(6) = "Jul."
					Monate(7) = "Aug."
					Monate(8) = "Sept."
					Monate(9) = "Okt."
					Monate(10) = "Nov."
					Monate(11) = "Dez."
				End If
			Case Is = "English"
				If UBound(Entwicklung) > 15 Then
					Monate(0) = "J"
					Monate(1) = "F"
					Monate(2) = "M"
					Monate(3) = "A"
					Monate(4) = "M"
					Monate(5) = "J"
					Monate(6) = "J"
					Monate(7) = "A"
					Monate(8) = "S"
					Monate(9) = "O"
					Monate(10) = "N"
					Monate(11) = "D"
				Else
					Monate(0) = "Jan."
					Monate(1) = "Feb."
					Monate(2) = "Mar."
					Monate(3) = "Apr."
					Monate(4) = "May"
					Monate(5) = "Jun."
					Monate(6) = "Jul."
					Monate(7) = "Aug."
					Monate(8) = "Sept."
					Monate(9) = "Oct."
					Monate(10) = "Nov."
					Monate(11) = "Dec."
				End If
			' Any language other than the two named ones gets the German labels.
			Case Else	'mon switch
				If UBound(Entwicklung) > 15 Then
					Monate(0) = "J"
					Monate(1) = "F"
					Monate(2) = "M"
					Monate(3) = "A"
					Monate(4) = "M"
					Monate(5) = "J"
					Monate(6) = "J"
					Monate(7) = "A"
					Monate(8) = "S"
					Monate(9) = "O"
					Monate(10) = "N"
					Monate(11) = "D"
				Else
					Monate(0) = "Jan."
					Monate(1) = "Feb."
					Monate(2) = "März"
					Monate(3) = "Apr."
					Monate(4) = "Mai"
					Monate(5) = "Jun."
					Monate(6) = "Jul."
					Monate(7) = "Aug."
					Monate(8) = "Sept."
					Monate(9) = "Okt."
					Monate(10) = "Nov."
					Monate(11) = "Dez."
				End If
		End Select
		' The header frame is filled grey and outlined, and the form title is centred on it,
		' horizontally from RandLinks plus half the frame width and vertically from the frame
		' middle, both offset by half the measured text size.
		Graph.FillRectangle(Brush_Grau, Rahmen_Kopf)
		Graph.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)
		Graph.DrawString(Me.Text, DruckFontGross_Fett, Brush_Schwarz, RandLinks + Rahmen_Kopf.Width / 2 - Graph.MeasureString(Me.Text, DruckFontGross_Fett).Width / 2, _
		 Rahmen_Kopf.Top + (Rahmen_Kopf.Height / 2) - (Graph.MeasureString(Me.Text, DruckFontGross_Fett).Height / 2))
		Graph.DrawRectangle(Pen_Schwarz, Rahmen_DiagrKlein)
		Graph.DrawRectangle(Pen_Schwarz, Rahmen_Zusammenfassung)
		'Achsen der Kalkulationstabelle zeichnen
		Graph.DrawLine(Pen_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.09), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9), _
		 CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.95), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9))
		' The y-axis runs at 9% of the width from 90% up to 10% of the height. Together with the
		' x-axis at 90%, this leaves 80% of the frame height for values, the factor used in every
		' point formula below.
		Graph.DrawLine(Pen_Schwarz, CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.09), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9), _
		 CSng(Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.09), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.1))
		' The currency name in parentheses, top left, serves as the unit of the y-axis.
		Graph.DrawString("(" & StandardEinstellungen.StWaehrung.Name & ")", DruckFontMittel, Brush_Schwarz, Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.02, _
		 Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.02)
		' Starting at 0 means zero or negative amounts never count. The largest amount is taken
		' only over categories checked in lstKateg, across all periods.
		GroesstesElement = 0
		For ch = 0 To UBound(Entwicklung)
			Select Case TabName
				Case Is = "Einnahmen"
					' Periods without an amount array are skipped. The category array is read with
					' the same index k, so both arrays must run in parallel.
					If Not IsNothing(Entwicklung(ch).BetragEin) Then
						For k = 0 To UBound(Entwicklung(ch).BetragEin)
							If Entwicklung(ch).BetragEin(k) > GroesstesElement Then
								If lstKateg.CheckedItems.Contains(Entwicklung(ch).KategorieEin(k)) = True Then
									GroesstesElement = Entwicklung(ch).BetragEin(k)
								End If
							End If
						Next
					End If
				Case Is = "AusgabenFix"
					If Not IsNothing(Entwicklung(ch).BetragAusFix) Then
						For k = 0 To UBound(Entwicklung(ch).BetragAusFix)
							If Entwicklung(ch).BetragAusFix(k) > GroesstesElement Then
								If lstKateg.CheckedItems.Contains(Entwicklung(ch).KategorieAusFix(k)) = True Then
									GroesstesElement = Entwicklung(ch).BetragAusFix(k)
								End If
							End If
						Next
					End If
				' Any TabName other than the two named ones reads the variable-expense arrays,
				' here and in the plotting loop.
				Case Else	'sel switch
					If Not IsNothing(Entwicklung(ch).BetragAusVar) Then
						For k = 0 To UBound(Entwicklung(ch).BetragAusVar)
							If Entwicklung(ch).BetragAusVar(k) > GroesstesElement Then
								If lstKateg.CheckedItems.Contains(Entwicklung(ch).KategorieAusVar(k)) = True Then
									GroesstesElement = Entwicklung(ch).BetragAusVar(k)
								End If
							End If
						Next
					End If
			End Select
		Next ch
		' One label per period, at the same x as its points. kMon turns the 1-based StartMonat
		' into an index and wraps from 11 to 0. Example: StartMonat 11 with four periods gives
		' Nov., Dec., Jan., Feb.
		ZeichenPos = Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.09
		kMon = StartMonat - 1	'da Monate von Index 0 aus bezeichnet sind
		For ch = 0 To UBound(Entwicklung)
			Graph.DrawString(Monate(kMon), DruckFontMittel, Brush_Schwarz, ZeichenPos, _
			 Rahmen_DiagrKlein.Bottom - Rahmen_DiagrKlein.Height * 0.08)
			ZeichenPos = ZeichenPos + hSpaceStartEnde
			If kMon >= 11 Then
				kMon = 0
			Else
				kMon += 1
			End If
		Next ch

		' With no positive amount in a checked category, only the frames, axes and month labels
		' are printed; there are no scale, points or legend.
		If GroesstesElement = 0 Then
			'zeichne leeres Diagr.
		Else
			' The maximum is rounded up to the next step, which becomes the top of the y-axis; a
			' second number goes with each step to Skaliere_Drucken_Diagramm_Y. Bounds are strict:
			' 1500 itself falls into the 2000 step, and 1234 gets 1500 with 3.
			If GroesstesElement < 1 Then 'PromilleSkalierung
				SkalierungsElement = 1
				Skaliere_Drucken_Diagramm_Y(Graph, 1, 5)
			ElseIf GroesstesElement >= 1 And GroesstesElement < 5 Then
				SkalierungsElement = 5
				Skaliere_Drucken_Diagramm_Y(Graph, 5, 5)
			ElseIf GroesstesElement >= 5 And GroesstesElement < 10 Then
				SkalierungsElement = 10
				Skaliere_Drucken_Diagramm_Y(Graph, 10, 5)
			ElseIf GroesstesElement >= 10 And GroesstesElement < 15 Then
				SkalierungsElement = 15
				Skaliere_Drucken_Diagramm_Y(Graph, 15, 6)
			ElseIf GroesstesElement >= 15 And GroesstesElement < 25 Then
				SkalierungsElement = 25
				Skaliere_Drucken_Diagramm_Y(Graph, 25, 5)
			ElseIf GroesstesElement >= 25 And GroesstesElement < 50 Then
				SkalierungsElement = 50
				Skaliere_Drucken_Diagramm_Y(Graph, 50, 5)
			ElseIf GroesstesElement >= 50 And GroesstesElement < 75 Then
				SkalierungsElement = 75
				Skaliere_Drucken_Diagramm_Y(Graph, 75, 3)
			ElseIf GroesstesElement >= 75 And GroesstesElement < 100 Then
				SkalierungsElement = 100
				Skaliere_Drucken_Diagramm_Y(Graph, 100, 5)
			ElseIf GroesstesElement >= 100 And GroesstesElement < 150 Then
				SkalierungsElement = 150
				Skaliere_Drucken_Diagramm_Y(Graph, 150, 3)
			ElseIf GroesstesElement >= 150 And GroesstesElement < 250 Then
				SkalierungsElement = 250
				Skaliere_Drucken_Diagramm_Y(Graph, 250, 5)
			ElseIf GroesstesElement >= 250 And GroesstesElement < 500 Then
				SkalierungsElement = 500
				Skaliere_Drucken_Diagramm_Y(Graph, 500, 5)
			ElseIf GroesstesElement >= 500 And GroesstesElement < 750 Then
				SkalierungsElement = 750
				Skaliere_Drucken_Diagramm_Y(Graph, 750, 3)
			ElseIf GroesstesElement >= 750 And GroesstesElement < 1000 Then
				SkalierungsElement = 1000
				Skaliere_Drucken_Diagramm_Y(Graph, 1000, 5)
			ElseIf GroesstesElement >= 1000 And GroesstesElement < 1500 Then
				SkalierungsElement = 1500
				Skaliere_Drucken_Diagramm_Y(Graph, 1500, 3)
			ElseIf GroesstesElement >= 1500 And GroesstesElement < 2000 Then
				SkalierungsElement = 2000
				Skaliere_Drucken_Diagramm_Y(Graph, 2000, 4)
			ElseIf GroesstesElement >= 2000 And GroesstesElement < 2500 Then
				SkalierungsElement = 2500
				Skaliere_Drucken_Diagramm_Y(Graph, 2500, 5)
			ElseIf GroesstesElement >= 2500 And GroesstesElement < 3000 Then
				SkalierungsElement = 3000
				Skaliere_Drucken_Diagramm_Y(Graph, 3000, 6)
			ElseIf GroesstesElement >= 3000 And GroesstesElement < 4000 Then
				SkalierungsElement = 4000
				Skaliere_Drucken_Diagramm_Y(Graph, 4000, 4)
			ElseIf GroesstesElement >= 4000 And GroesstesElement < 5000 Then
				SkalierungsElement = 5000
				Skaliere_Drucken_Diagramm_Y(Graph, 5000, 5)
			ElseIf GroesstesElement >= 5000 And GroesstesElement < 7500 Then
				SkalierungsElement = 7500
				Skaliere_Drucken_Diagramm_Y(Graph, 7500, 3)
			ElseIf GroesstesElement >= 7500 And GroesstesElement < 10000 Then
				SkalierungsElement = 10000
				Skaliere_Drucken_Diagramm_Y(Graph, 10000, 5)
			Else
				' From 10000 on, no rounding is done, so the highest point touches the top of the
				' axis.
				SkalierungsElement = GroesstesElement
				Skaliere_Drucken_Diagramm_Y(Graph, GroesstesElement, 5)
			End If


			' x restarts at the first period and advances by one step before every period after
			' the first.
			ZeichenPos = Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.09
			' The dot diameter is 2% of the frame height.
			PunktGr = Rahmen_DiagrKlein.Height * 0.02
			For ch = 0 To UBound(Entwicklung)
				If ch > 0 Then
					ZeichenPos = ZeichenPos + hSpaceStartEnde
				End If
				If TabName = "Einnahmen" Then
					If Not IsNothing(Entwicklung(ch).BetragEin) Then
						For k = 0 To UBound(Entwicklung(ch).BetragEin)
							' Only positive amounts of checked categories get a dot; zero or
							' negative values leave a gap at that period.
							If Entwicklung(ch).BetragEin(k) > 0 And lstKateg.CheckedItems.Contains(Entwicklung(ch).KategorieEin(k)) Then
								'Farbe des Zeichenobjektes wählen (nur 10 Farben in Grafiken)
								FarbNr = 0
								' Walks lstKateg.Items to find the category. It stops at a match
								' or when j reaches the last index, which is never compared, so
								' the last item and any unlisted category both get (Count - 1) mod
								' 10. Example: 12 items, category at position 11 gives colour 1.
								j = 0
								Do
									If j >= lstKateg.Items.Count - 1 Or lstKateg.Items.Count = 0 Then Exit Do
									If Entwicklung(ch).KategorieEin(k) = lstKateg.Items.Item(j) Then
										Exit Do
									End If
									FarbNr += 1
									If FarbNr > 9 Then FarbNr = 0
									j += 1
								Loop
								SollBrush.Color = EntwFarben(FarbNr)	'schreibe dann die gewünschte Farbe des Punktes in den Brush
								SollPen.Color = EntwFarben(FarbNr)
								' The centre y is the axis baseline at 90% height minus the amount
								' times 80% height divided by SkalierungsElement, moved up by half
								' a dot. Example: top 100, height 400, scale 1500, amount 750
								' gives 460 - 160 = 300.
								Graph.FillEllipse(SollBrush, CSng(ZeichenPos - PunktGr / 2), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - _
								 Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * Entwicklung(ch).BetragEin(k) - PunktGr / 2), PunktGr, PunktGr)
								' Connects the dot back to the same category's point one step to
								' the left. The previous value only needs to be >= 0, so a line
								' can start at the baseline where no dot was drawn. j is reused
								' here after the colour search.
								If ch > 0 Then
									If Not IsNothing(Entwicklung(ch - 1).KategorieEin) Then
										For j = 0 To UBound(Entwicklung(ch - 1).KategorieEin)
											If Entwicklung(ch).KategorieEin(k) = Entwicklung(ch - 1).KategorieEin(j) Then
												If Entwicklung(ch - 1).BetragEin(j) >= 0 Then
													Graph.DrawLine(SollPen, CSng(ZeichenPos - hSpaceStartEnde), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - _
													 Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * Entwicklung(ch - 1).BetragEin(j)), ZeichenPos, CSng(Rahmen_DiagrKlein.Top + _
													 Rahmen_DiagrKlein.Height * 0.9 - Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * Entwicklung(ch).BetragEin(k)))
												End If
											End If
										Next j
									End If
								End If
							End If
						Next k
					End If
				ElseIf TabName = "AusgabenFix" Then
					' The same steps as for income, using the fixed-expense arrays.
					If Not IsNothing(Entwicklung(ch).BetragAusFix) Then
						For k = 0 To UBound(Entwicklung(ch).BetragAusFix)
							If Entwicklung(ch).BetragAusFix(k) > 0 And lstKateg.CheckedItems.Contains(Entwicklung(ch).KategorieAusFix(k)) Then
								'Farbe des Zeichenobjektes wählen (nur 10 Farben in Grafiken)
								FarbNr = 0
								j = 0
								Do
									If j >= lstKateg.Items.Count - 1 Or lstKateg.Items.Count = 0 Then Exit Do
									If Entwicklung(ch).KategorieAusFix(k) = lstKateg.Items.Item(j) Then
										Exit Do
									End If
									FarbNr += 1
									If FarbNr > 9 Then FarbNr = 0
									j += 1
								Loop
								SollBrush.Color = EntwFarben(FarbNr)	'schreibe dann die gewünschte Farbe des Punktes in den Brush
								SollPen.Color = EntwFarben(FarbNr)
								Graph.FillEllipse(SollBrush, CSng(ZeichenPos - PunktGr / 2), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - _
								 Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * Entwicklung(ch).BetragAusFix(k) - PunktGr / 2), PunktGr, PunktGr)
								If ch > 0 Then
									If Not IsNothing(Entwicklung(ch - 1).KategorieAusFix) Then
										For j = 0 To UBound(Entwicklung(ch - 1).KategorieAusFix)
											If Entwicklung(ch).KategorieAusFix(k) = Entwicklung(ch - 1).KategorieAusFix(j) Then
												If Entwicklung(ch - 1).BetragAusFix(j) >= 0 Then
													Graph.DrawLine(SollPen, CSng(ZeichenPos - hSpaceStartEnde), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - _
													 Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * Entwicklung(ch - 1).BetragAusFix(j)), ZeichenPos, CSng( _
													 Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * _
													 Entwicklung(ch).BetragAusFix(k)))
												End If
											End If
										Next j
									End If
								End If
							End If
						Next k
					End If
				Else	'sel switch
					' The same steps again, for the variable-expense arrays.
					If Not IsNothing(Entwicklung(ch).BetragAusVar) Then
						For k = 0 To UBound(Entwicklung(ch).BetragAusVar)
							If Entwicklung(ch).BetragAusVar(k) > 0 And lstKateg.CheckedItems.Contains(Entwicklung(ch).KategorieAusVar(k)) Then
								'Farbe des Zeichenobjektes wählen (nur 10 Farben in Grafiken)
								FarbNr = 0
								j = 0
								Do
									If j >= lstKateg.Items.Count - 1 Or lstKateg.Items.Count = 0 Then Exit Do
									If Entwicklung(ch).KategorieAusVar(k) = lstKateg.Items.Item(j) Then
										Exit Do
									End If
									FarbNr += 1
									If FarbNr > 9 Then FarbNr = 0
									j += 1
								Loop
								SollBrush.Color = EntwFarben(FarbNr)	'schreibe dann die gewünschte Farbe des Punktes in den Brush
								SollPen.Color = EntwFarben(FarbNr)
								Graph.FillEllipse(SollBrush, CSng(ZeichenPos - PunktGr / 2), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - _
								 Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * Entwicklung(ch).BetragAusVar(k) - PunktGr / 2), PunktGr, PunktGr)
								If ch > 0 Then
									If Not IsNothing(Entwicklung(ch - 1).KategorieAusVar) Then
										For j = 0 To UBound(Entwicklung(ch - 1).KategorieAusVar)
											If Entwicklung(ch).KategorieAusVar(k) = Entwicklung(ch - 1).KategorieAusVar(j) Then
												If Entwicklung(ch - 1).BetragAusVar(j) >= 0 Then
													Graph.DrawLine(SollPen, CSng(ZeichenPos - hSpaceStartEnde), CSng(Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - _
													 Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * Entwicklung(ch - 1).BetragAusVar(j)), ZeichenPos, CSng( _
													 Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9 - Rahmen_DiagrKlein.Height * 0.8 / SkalierungsElement * _
													 Entwicklung(ch).BetragAusVar(k)))
												End If
											End If
										Next j
									End If
								End If
							End If
						Next k
					End If
				End If
			Next ch
			'Markierung der gewählten Kategorien in der Legende
			'Geschwaerzten Font auf weiße Flaeche schreiben
			ZeichenPos = Rahmen_Zusammenfassung.Left + Rahmen_Zusammenfassung.Width * 0.02
			' The legend starts 2% into the summary frame, with the first row one row spacing
			' below its top.
			ZeilenPos = Rahmen_Zusammenfassung.Top + ZeilenAbstMittel
			' k follows every item's position, checked or not, modulo 10, so a legend colour
			' matches the FarbNr the plot gave that category.
			k = 0	'als Variable zum Aufruf der Kategoriefarben
			' j counts how many times the legend has moved to a new column.
			j = 0
			If lstKateg.CheckedItems.Count > 0 Then
				ch = 0
				' ch advances only when an item is drawn or skipped. After a column switch, the
				' same item is tested again in the new column.
				Do Until ch > lstKateg.Items.Count - 1
					If lstKateg.CheckedItems.Contains(lstKateg.Items(ch)) = True Then
						' In the third column (j >= 2) the check is made two row spacings before
						' the bottom, so the text "and more" still fits before listing stops.
						If ZeilenPos >= Rahmen_Zusammenfassung.Bottom - 2 * ZeilenAbstMittel And j >= 2 Then	'nur 3 Spalten für Kategorien zulassen
							Select Case StandardEinstellungen.Sprache
								Case Is = "Deutsch"
									Graph.DrawString("...und weitere", DruckFontMittel, Brush_Schwarz, ZeichenPos + Rahmen_Zusammenfassung.Width * 0.07, _
									 ZeilenPos - Graph.MeasureString("X", DruckFontMittel).Height / 2)
								Case Is = "English"
									Graph.DrawString("...and more", DruckFontMittel, Brush_Schwarz, ZeichenPos + Rahmen_Zusammenfassung.Width * 0.07, _
									 ZeilenPos - Graph.MeasureString("X", DruckFontMittel).Height / 2)
								Case Else
									Graph.DrawString("...und weitere", DruckFontMittel, Brush_Schwarz, ZeichenPos + Rahmen_Zusammenfassung.Width * 0.07, _
									 ZeilenPos - Graph.MeasureString("X", DruckFontMittel).Height / 2)
							End Select
							Exit Do	'Kategorienausgabe beenden...
						ElseIf ZeilenPos >= Rahmen_Zusammenfassung.Bottom - ZeilenAbstMittel Then
							j += 1	'Zähler für die Anzahl der Spalten
							ZeichenPos = ZeichenPos + Rahmen_Zusammenfassung.Width * 0.333	'nach rechts springen
							ZeilenPos = Rahmen_Zusammenfassung.Top + ZeilenAbstMittel
							'übrige Liniemarkierung
							Graph.FillRectangle(Brush_Weiss, CSng(ZeichenPos - Rahmen_Zusammenfassung.Width * 0.01), CSng(Rahmen_Zusammenfassung.Top + _
							 Rahmen_Zusammenfassung.Height * 0.02), CSng(Rahmen_Zusammenfassung.Width * 0.31), CSng(Rahmen_Zusammenfassung.Height * 0.96))
						Else
							' Each entry is a short line in the series colour, 5% wide, with the
							' category name 7% to the right, vertically centred using the height
							' of "X".
							SollBrush.Color = EntwFarben(k)	'schreibe dann die gewünschte Farbe des Punktes in den Brush
							SollPen.Color = EntwFarben(k)
							Graph.DrawLine(SollPen, ZeichenPos, ZeilenPos, CSng(ZeichenPos + Rahmen_Zusammenfassung.Width * 0.05), ZeilenPos)
							Graph.DrawString(lstKateg.Items(ch), DruckFontMittel, Brush_Schwarz, ZeichenPos + Rahmen_Zusammenfassung.Width * 0.07, _
							 ZeilenPos - Graph.MeasureString("X", DruckFontMittel).Height / 2)
							ZeilenPos += ZeilenAbstMittel
							ch += 1
							k += 1
							' The colour index wraps after ten, just as FarbNr does in the plot.
							If k > 9 Then k = 0	'da EntwFarben 10 mögliche Farben hat
						End If
					Else
						ch += 1
						k += 1
						If k > 9 Then k = 0	'da EntwFarben 10 mögliche Farben hat
					End If
				Loop
			End If
		End If
		' Called after all drawing, also when the empty chart was printed, because the brush and
		' pen are used through the legend.
		GrafikObjekteFreigeben(SollBrush, SollPen)

	End Sub

End Class
