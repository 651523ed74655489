' Supporting routines of the chart form, which share its form-level state rather than passing
' results back. Initialisiere_CheckEntwListen fills the CheckedListeEntw* flag arrays, one flag
' per distinct category of the development data. The two Y-axis routines label a value axis: one
' in fixed screen coordinates, the other relative to the Rahmen_DiagrKlein frame for printing.
' Einstellen_Sprache_Grafik picks captions from StandardEinstellungen.Sprache and from whichever
' view menu item is checked, so it must run after the view choice to give a matching title. The
' remaining two set a fixed window layout and enable menu items by
' StandardEinstellungen.Vollversion.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the number and order of the check flags survive this call. The three local name arrays
    ''' serve just to detect duplicates and are dropped on exit. Example: KategorieEin {"Lohn",""}
    ''' in entry 0 and {"Lohn","Zins"} in entry 1 give the local list {"Lohn","Zins"} and
    ''' CheckedListeEntwEin {True,True}, one flag per distinct name in first-seen order.
    ''' </summary>
    Private Sub Initialisiere_CheckEntwListen(ByVal Entwicklung() As Entw)
        Dim KategorienEin(0), KategorienAusFix(0), KategorienAusVar(0) As String
        Dim i, j As Integer
        Dim Vorhanden As Boolean

        ' Clearing first lets each call rebuild the flags from scratch. It also means a list with
        ' no non-empty category stays Nothing rather than becoming an empty array.
        CheckedListeEntwEin = Nothing
        CheckedListeEntwAusFix = Nothing
        CheckedListeEntwAusVar = Nothing

        With Entwicklung
            If Not IsNothing(Entwicklung) Then
                ' Each entry's KategorieEin, KategorieAusFix and KategorieAusVar array must be
                ' dimensioned, because UBound on a Nothing array raises an exception.
                For j = 0 To UBound(Entwicklung)
                    'alle verwendeten Kategorien einlesen (Anzeige in der Auswahllistenansicht)
                    'Check-Variablen müssen auch für jede Kategorie vergeben werden
                    'erste Eintragung sorgt dafür, daß nicht nicht zugewiesen Kategorientexte reinkommen
                    For i = 0 To UBound(Entwicklung(j).KategorieEin)
                        ' Blank names are skipped. An unassigned element counts as blank too,
                        ' because VB compares Nothing equal to "".
                        If Not Entwicklung(j).KategorieEin(i) = "" Then
                            Vorhanden = False
                            ' A list whose only slot 0 is still blank is empty, so the search is
                            ' skipped. Once it grows beyond slot 0, it is always searched.
                            If Not KategorienEin(0) = "" Or UBound(KategorienEin) > 0 Then    'nur dann wenn schon ein Eintrag vorhanden oder eine obere Feldgrenze dimensioniert
                                For k As Integer = 0 To UBound(KategorienEin)
                                    If Entwicklung(j).KategorieEin(i) = KategorienEin(k) Then
                                        Vorhanden = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If Vorhanden = False Then
                                ' The local array starts with one slot, so the first name reuses
                                ' slot 0. Every later name grows the array by one and goes in the
                                ' new last slot.
                                If KategorienEin(0) = "" And UBound(KategorienEin) = 0 Then 'erste Eintragung direkt auf Feldstelle 0 bringen (ist schon dimensioniert)
                                    KategorienEin(0) = Entwicklung(j).KategorieEin(i)
                                Else
                                    ReDim Preserve KategorienEin(UBound(KategorienEin) + 1)
                                    KategorienEin(UBound(KategorienEin)) = Entwicklung(j).KategorieEin(i)
                                End If
                                ' One flag is added exactly when a new distinct name is added, so
                                ' index k of the flag array matches the k-th name in first-seen
                                ' order. The first flag creates the array from Nothing.
                                If IsNothing(CheckedListeEntwEin) Then
                                    ReDim CheckedListeEntwEin(0)
                                    CheckedListeEntwEin(0) = True           'Standart = alle Daten sind sichtbar
                                Else                                        'neue CheckDaten je nach Liste anfügen
                                    ReDim Preserve CheckedListeEntwEin(UBound(CheckedListeEntwEin) + 1)
                                    CheckedListeEntwEin(UBound(CheckedListeEntwEin)) = True
                                End If
                            End If
                        End If
                    Next
                    ' Fixed expenses follow the same pattern with their own local name array and
                    ' their own flag array. A name that also appears among income categories is
                    ' therefore counted again here.
                    For i = 0 To UBound(Entwicklung(j).KategorieAusFix)
                        If Not Entwicklung(j).KategorieAusFix(i) = "" Then
                            Vorhanden = False
                            If Not KategorienAusFix(0) = "" Or UBound(KategorienAusFix) > 0 Then
                                For k As Integer = 0 To UBound(KategorienAusFix)
                                    If Entwicklung(j).KategorieAusFix(i) = KategorienAusFix(k) Then
                                        Vorhanden = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If Vorhanden = False Then
                                If KategorienAusFix(0) = "" And UBound(KategorienAusFix) = 0 Then
                                    KategorienAusFix(0) = Entwicklung(j).KategorieAusFix(i)
                                Else
                                    ReDim Preserve KategorienAusFix(UBound(KategorienAusFix) + 1)
                                    KategorienAusFix(UBound(KategorienAusFix)) = Entwicklung(j).KategorieAusFix(i)
                                End If
                                If IsNothing(CheckedListeEntwAusFix) Then
                                    ReDim CheckedListeEntwAusFix(0)
                                    CheckedListeEntwAusFix(0) = True
                                Else
                                    ReDim Preserve CheckedListeEntwAusFix(UBound(CheckedListeEntwAusFix) + 1)
                                    CheckedListeEntwAusFix(UBound(CheckedListeEntwAusFix)) = True
                                End If
                            End If
                        End If
                    Next
                    ' Variable expenses repeat the pattern again, independent of the other two
                    ' lists.
                    For i = 0 To UBound(Entwicklung(j).KategorieAusVar)
                        If Not Entwicklung(j).KategorieAusVar(i) = "" Then
                            Vorhanden = False
                            If Not KategorienAusVar(0) = "" Or UBound(KategorienAusVar) > 0 Then
                                For k As Integer = 0 To UBound(KategorienAusVar)
                                    If Entwicklung(j).KategorieAusVar(i) = KategorienAusVar(k) Then
                                        Vorhanden = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If Vorhanden = False Then
                                If KategorienAusVar(0) = "" And UBound(KategorienAusVar) = 0 Then
                                    KategorienAusVar(0) = Entwicklung(j).KategorieAusVar(i)
                                Else
                                    ReDim Preserve KategorienAusVar(UBound(KategorienAusVar) + 1)
                                    KategorienAusVar(UBound(KategorienAusVar)) = Entwicklung(j).KategorieAusVar(i)
                                End If
                                If IsNothing(CheckedListeEntwAusVar) Then
                                    ReDim CheckedListeEntwAusVar(0)
                                    CheckedListeEntwAusVar(0) = True
                                Else
                                    ReDim Preserve CheckedListeEntwAusVar(UBound(CheckedListeEntwAusVar) + 1)
                                    CheckedListeEntwAusVar(UBound(CheckedListeEntwAusVar)) = True
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws the value labels and tick marks of the on-screen Y axis. The axis runs from 0 at y =
    ''' 90 up to Y_Max at y = 10 in the units of the Graphics passed in. Labels are right-aligned
    ''' against x = 20 and vertically centred on their tick. Ticks reach 2 units right of that edge.
    ''' </summary>
    Private Sub Skaliere_Diagramm_Y(ByRef Graph As System.Drawing.Graphics, ByVal Y_Max As Single, ByVal StepFakt As Integer)
        Dim i As Integer
        Dim Starth As Single
        Dim FontNumb As New Font("Microsoft Sans Serif", 3)
        Dim Step_Y, Taeller_Y As Single
        ' These fixed coordinates define the plot area in the Graphics' current units. Any bars or
        ' lines drawn elsewhere must use the same 20/90/10 frame to line up with these labels.
        Dim WidthLeft As Single = 20
        Dim BrushSchwarz As New SolidBrush(Color.Black)
        Dim PenSchwarz As New Pen(Color.Black)
        Dim HeightTop As Single = 90
        Dim HeightBottom As Single = 10

        PenSchwarz.Width = 0.1
        Taeller_Y = 0

        ' StepFakt sets the number of ticks above zero. With StepFakt 0 the division yields no
        ' usable step, but the loop does not run, so only the "0" label is drawn.
        Step_Y = Y_Max / StepFakt           'Anzahl Beschriftungspunkte festlegen am Y-Achse festlegen
        ' The zero label sits at the axis bottom, outside the loop, which starts at the first
        ' step.
        Graph.DrawString("0", FontNumb, BrushSchwarz, WidthLeft - Graph.MeasureString("0", FontNumb).Width, HeightTop - Graph.MeasureString("0", FontNumb).Height / 2)
        For i = 1 To StepFakt
            ' Tick i is placed i/StepFakt of the way from 90 to 10. With StepFakt 4 the ticks fall
            ' at y = 70, 50, 30 and 10.
            Starth = HeightTop - (HeightTop - HeightBottom) / StepFakt * i
            Graph.DrawLine(PenSchwarz, WidthLeft, Starth, WidthLeft + 2, Starth)
            ' Each label is rounded from the scale value Step_Y * i, so no rounding carries
            ' over. With Y_Max 1 and StepFakt 3 the labels read 0.3, 0.7 and 1. The text from Format is turned back into a Single, so a result
            ' like "5.0" is drawn as "5".
            If Step_Y * i - CInt(Step_Y * i) = 0 Then
                Taeller_Y = Format(Step_Y * i, "0")
            Else
                Taeller_Y = Format(Step_Y * i, "0.0")
            End If
            ' Text width and height are measured with the same font, so the label's right edge
            ' touches x = 20 and its middle lines up with the tick.
            Graph.DrawString(CStr(Taeller_Y), FontNumb, BrushSchwarz, WidthLeft - Graph.MeasureString(CStr(Taeller_Y), FontNumb).Width, Starth - Graph.MeasureString(CStr(Taeller_Y), FontNumb).Height / 2)
        Next
        ' The font, brush and pen were created in this method. They are passed on only after the
        ' last draw call that uses them.
        GrafikObjekteFreigeben(FontNumb, BrushSchwarz, PenSchwarz)
    End Sub

    ''' <summary>
    ''' Print counterpart of the screen axis. Every position is derived from the Rahmen_DiagrKlein
    ''' frame instead of fixed numbers. Drawing uses the shared DruckFontMittel, Brush_Schwarz and
    ''' Pen_Schwarz, which are not released here.
    ''' </summary>
    Private Sub Skaliere_Drucken_Diagramm_Y(ByRef Graph As System.Drawing.Graphics, ByVal Y_Max As Single, ByVal StepFakt As Integer)
        Dim i As Integer
        Dim Starth As Single
        Dim Step_Y, Taeller_Y As Single
        ' The axis edge lies 9 % of the frame width in from the left. Zero sits at 90 % of the
        ' height and Y_Max at 10 %. Example: with Top 100 and Height 500, HeightTop is 550 and
        ' HeightBottom is 150, so StepFakt 4 puts ticks at 450, 350, 250 and 150.
        Dim WidthLeft As Single = Rahmen_DiagrKlein.Left + Rahmen_DiagrKlein.Width * 0.09
        Dim HeightTop As Single = Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.9
        Dim HeightBottom As Single = Rahmen_DiagrKlein.Top + Rahmen_DiagrKlein.Height * 0.1

        Taeller_Y = 0
        Step_Y = Y_Max / StepFakt           'Anzahl Beschriftungspunkte festlegen am Y-Achse festlegen
        Graph.DrawString("0", DruckFontMittel, Brush_Schwarz, WidthLeft - Graph.MeasureString("0", DruckFontMittel).Width, HeightTop - Graph.MeasureString("0", DruckFontMittel).Height / 2)
        For i = 1 To StepFakt
            Starth = HeightTop - (HeightTop - HeightBottom) / StepFakt * i
            ' The tick reaches 2 % of the frame width to the right. The sum is a Double, so CSng
            ' picks the Single overload of DrawLine.
            Graph.DrawLine(Pen_Schwarz, WidthLeft, Starth, CSng(WidthLeft + Rahmen_DiagrKlein.Width * 0.02), Starth)
            ' Same as on screen: each label is rounded from the exact scale value, not from the
            ' previous rounded label.
            If Step_Y * i - CInt(Step_Y * i) = 0 Then
                Taeller_Y = Format(Step_Y * i, "0")
            Else
                Taeller_Y = Format(Step_Y * i, "0.0")
            End If
            ' Labels are right-aligned to the axis edge and centred on the tick, as on screen, but
            ' in the print font.
            Graph.DrawString(CStr(Taeller_Y), DruckFontMittel, Brush_Schwarz, WidthLeft - Graph.MeasureString(CStr(Taeller_Y), DruckFontMittel).Width, Starth - Graph.MeasureString(CStr(Taeller_Y), DruckFontMittel).Height / 2)
        Next
    End Sub

    ''' <summary>
    ''' Sets every caption of the form for the chosen language. "Deutsch" and "English" are matched
    ''' exactly, and any other value falls back to German. The window title is first set to a
    ''' generic text, then replaced by a view-specific title when one of the view menu items is
    ''' checked.
    ''' </summary>
    Private Sub Einstellen_Sprache_Grafik()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                ' This generic title stays only if none of the checked states tested below is
                ' true.
                Me.Text = "Grafische Übersicht"
                'Menuetexte
                mnuDatei.Text = "Datei"                         'Text für Datei-Drop-Down-Menü
                mnuBeenden.Text = "Beenden"                     'Text für Datei-Drop-Down-Menüeintrag Beenden
                mnuDrucken.Text = "Grafik drucken"
                mnuExtras.Text = "Extras"
                mnuAnsicht.Text = "Ansicht"
                mnuMonat.Text = "Monatsübersicht"
                mnuAusgabenMon.Text = "Monatliche Ausgabenübersicht"
                mnuJahr.Text = "Jahresübersicht"
                mnuAusgabenJahr.Text = "Jährliche Ausgabenübersicht"
                mnuEntwicklung.Text = "Jährliche Entwicklung"
                mnuBenutzerDef.Text = "Benutzerdefiniert"
                mnuOptionen.Text = "Optionen"
                mnuKategorien.Text = "Kategorien"
                mnuAusgFix.Text = "Fixe Ausgaben"
                mnuAusgVar.Text = "Variable Ausgaben"
                'Ansichtstexte
                If mnuJahr.Checked = True Then
                    grpUebersicht.Text = "Jahresübersicht"
                    lblMonJahr.Text = "Jahresüberschuss / -fehlbetrag"
                    Me.Text = "Übersicht für das Jahr " & CStr(Datum.Year)
                ElseIf mnuMonat.Checked = True Then
                    grpUebersicht.Text = "Monatsübersicht"
                    lblMonJahr.Text = "Monatsüberschuss / -fehlbetrag"
                    ' MonthName takes the month name from the current culture, not from Sprache.
                    Me.Text = "Übersicht für den Monat " & MonthName(Datum.Month) & " " & CStr(Datum.Year)
                ElseIf mnuAusgabenMon.Checked = True Then
                    Me.Text = "Aufteilung der Ausgaben für den Monat " & MonthName(Datum.Month) & " " & CStr(Datum.Year)
                ElseIf mnuAusgabenJahr.Checked = True Then
                    Me.Text = "Aufteilung der Ausgaben für das Jahr " & CStr(Datum.Year)
                ElseIf mnuEntwicklung.Checked = True Then
                    Me.Text = "Entwicklung der Einnahmen und Ausgaben für das Jahr " & CStr(Datum.Year)
                ElseIf mnuBenutzerDef.Checked = True Then
                    ' GrafikBenutzTyp 1 is the overview, 2 the income split, 3 the expense split,
                    ' and any other value the development view. GrafikBenutzAlleDaten chooses
                    ' between a date range and "all data".
                    If GrafikBenutzTyp = 1 Then
                        grpUebersicht.Text = "Übersicht"
                        lblMonJahr.Text = "Überschuss / Fehlbetrag"
                        If GrafikBenutzAlleDaten = False Then
                            ' CStr renders the start and end dates in the current culture's short
                            ' date format.
                            Me.Text = "Übersicht für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Übersicht für alle Daten"
                        End If
                    ElseIf GrafikBenutzTyp = 2 Then
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Aufteilung der Einnahmen für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Aufteilung der Einnahmen für alle Daten"
                        End If
                    ElseIf GrafikBenutzTyp = 3 Then
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Aufteilung der Ausgaben für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Aufteilung der Ausgaben für alle Daten"
                        End If
                    Else
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Entwicklung der Einnahmen und Ausgaben für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Entwicklung der Einnahmen und Ausgaben für alle Daten"
                        End If
                    End If
                End If
                'Kopftextfelder
                lblGrafEin.Text = "Summe Einnahmen"
                lblGrafAusFix.Text = "Summe fixe Ausgaben"
                lblGrafAusVar.Text = "Summe variable Ausgaben"
                grpDiagrAusw.Text = "Diagrammauswahl"
                rdbEinnahmen.Text = "Einnahmen"
                rdbAusgFix.Text = "Fixe Ausgaben"
                rdbAusgVar.Text = "Variable Ausgaben"
                cmdSelekt.Text = "Alle deselektieren"
            ' Mirrors the German branch line for line, including the same view and user-defined
            ' type logic, only with English texts.
            Case "English"
                Me.Text = "Graphical overview"
                'Menuetexte
                mnuDatei.Text = "File"
                mnuBeenden.Text = "Close"
                mnuDrucken.Text = "Print chart"
                mnuExtras.Text = "Tools"
                mnuAnsicht.Text = "View"
                mnuMonat.Text = "Monthly overview"
                mnuAusgabenMon.Text = "Monthly expens overview"
                mnuJahr.Text = "Yearly overview"
                mnuAusgabenJahr.Text = "Yearly expens overview"
                mnuEntwicklung.Text = "Yearly development"
                mnuBenutzerDef.Text = "User defined"
                mnuOptionen.Text = "Options"
                mnuKategorien.Text = "Categories"
                mnuAusgFix.Text = "Fix expenses"
                mnuAusgVar.Text = "Variable expenses"
                'Texte der Ansicht
                If mnuJahr.Checked = True Then
                    grpUebersicht.Text = "Yearly Overview"
                    lblMonJahr.Text = "Yearly profit / loss"
                    Me.Text = "Overview of the year " & CStr(Datum.Year)
                ElseIf mnuMonat.Checked = True Then
                    grpUebersicht.Text = "Monthly overview"
                    lblMonJahr.Text = "Monthly profit / loss"
                    Me.Text = "Overview of the month " & MonthName(Datum.Month) & " " & CStr(Datum.Year)
                ElseIf mnuAusgabenMon.Checked = True Then
                    Me.Text = "Overview of expenses of month " & MonthName(Datum.Month) & " " & CStr(Datum.Year)
                ElseIf mnuAusgabenJahr.Checked = True Then
                    Me.Text = "Overview of expenses of year " & CStr(Datum.Year)
                ElseIf mnuEntwicklung.Checked = True Then
                    Me.Text = "Development of income and expenses for the year " & CStr(Datum.Year)
                ElseIf mnuBenutzerDef.Checked = True Then
                    If GrafikBenutzTyp = 1 Then
                        grpUebersicht.Text = "Overview"
                        lblMonJahr.Text = "Profit / loss"
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Overview of " & CStr(GrafikBenutzStartdatum) & " until " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Overview of all data"
                        End If
                    ElseIf GrafikBenutzTyp = 2 Then
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Overview of income of " & CStr(GrafikBenutzStartdatum) & " until " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Overview of income of all data"
                        End If
                    ElseIf GrafikBenutzTyp = 3 Then
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Overview of expenses of " & CStr(GrafikBenutzStartdatum) & " until " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Overview of expenses of all data"
                        End If
                    Else
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Development of income and expenses for " & CStr(GrafikBenutzStartdatum) & " until " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Development of income and expenses for all data"
                        End If
                    End If
                End If
                'Kopftextfelder
                lblGrafEin.Text = "Total income"
                lblGrafAusFix.Text = "Total fix expenses"
                lblGrafAusVar.Text = "Total variable expenses"
                grpDiagrAusw.Text = "Chart selection"
                rdbEinnahmen.Text = "Income"
                rdbAusgFix.Text = "Fix expenses"
                rdbAusgVar.Text = "Variable expenses"
                cmdSelekt.Text = "Deselect all"
            ' Fallback for any unknown language. It repeats the Deutsch branch text for text, so a
            ' change to German wording has to be made in both branches.
            Case Else
                'Fenstertext
                Me.Text = "Grafische Übersicht"
                'Menuetexte
                mnuDatei.Text = "Datei"                         'Text für Datei-Drop-Down-Menü
                mnuBeenden.Text = "Beenden"                     'Text für Datei-Drop-Down-Menüeintrag Beenden
                mnuDrucken.Text = "Grafik drucken"
                mnuExtras.Text = "Extras"
                mnuAnsicht.Text = "Ansicht"
                mnuMonat.Text = "Monatsübersicht"
                mnuAusgabenMon.Text = "Monatliche Ausgabenübersicht"
                mnuJahr.Text = "Jahresübersicht"
                mnuAusgabenJahr.Text = "Jährliche Ausgabenübersicht"
                mnuEntwicklung.Text = "Jährliche Entwicklung"
                mnuBenutzerDef.Text = "Benutzerdefiniert"
                mnuOptionen.Text = "Optionen"
                mnuKategorien.Text = "Kategorien"
                mnuAusgFix.Text = "Fixe Ausgaben"
                mnuAusgVar.Text = "Variable Ausgaben"
                'Ansichtstexte
                If mnuJahr.Checked = True Then
                    grpUebersicht.Text = "Jahresübersicht"
                    lblMonJahr.Text = "Jahresüberschuss / -fehlbetrag"
                    Me.Text = "Übersicht für das Jahr " & CStr(Datum.Year)
                ElseIf mnuMonat.Checked = True Then
                    grpUebersicht.Text = "Monatsübersicht"
                    lblMonJahr.Text = "Monatsüberschuss / -fehlbetrag"
                    Me.Text = "Übersicht für den Monat " & MonthName(Datum.Month) & " " & CStr(Datum.Year)
                ElseIf mnuAusgabenMon.Checked = True Then
                    Me.Text = "Aufteilung der Ausgaben für den Monat " & MonthName(Datum.Month) & " " & CStr(Datum.Year)
                ElseIf mnuAusgabenJahr.Checked = True Then
                    Me.Text = "Aufteilung der Ausgaben für das Jahr " & CStr(Datum.Year)
                ElseIf mnuEntwicklung.Checked = True Then
                    Me.Text = "Entwicklung der Einnahmen und Ausgaben für das Jahr " & CStr(Datum.Year)
                ElseIf mnuBenutzerDef.Checked = True Then
                    If GrafikBenutzTyp = 1 Then
                        grpUebersicht.Text = "Übersicht"
                        lblMonJahr.Text = "Überschuss / Fehlbetrag"
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Übersicht für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Übersicht für alle Daten"
                        End If
                    ElseIf GrafikBenutzTyp = 2 Then
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Aufteilung der Einnahmen für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Aufteilung der Einnahmen für alle Daten"
                        End If
                    ElseIf GrafikBenutzTyp = 3 Then
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Aufteilung der Ausgaben für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Aufteilung der Ausgaben für alle Daten"
                        End If
                    Else
                        If GrafikBenutzAlleDaten = False Then
                            Me.Text = "Entwicklung der Einnahmen und Ausgaben für " & CStr(GrafikBenutzStartdatum) & " bis " & CStr(GrafikBenutzEnddatum)
                        Else
                            Me.Text = "Entwicklung der Einnahmen und Ausgaben für alle Daten"
                        End If
                    End If
                End If
                'Kopftextfelder
                lblGrafEin.Text = "Summe Einnahmen"
                lblGrafAusFix.Text = "Summe fixe Ausgaben"
                lblGrafAusVar.Text = "Summe variable Ausgaben"
                grpDiagrAusw.Text = "Diagrammauswahl"
                rdbEinnahmen.Text = "Einnahmen"
                rdbAusgFix.Text = "Fixe Ausgaben"
                rdbAusgVar.Text = "Variable Ausgaben"
                cmdSelekt.Text = "Alle deselektieren"
        End Select

    End Sub

    ''' <summary>
    ''' Fixed layout in pixels. picGrafik spans x 336 to 824 and y 34 to 338, which fits inside the
    ''' form's 836 by 368 outer size, borders included. The area to the left of x = 336 is free for
    ''' the other controls.
    ''' </summary>
    Private Sub Einstellen_FensterGroesse()
        'Fensterbreite und -höhe für das Formular Grafische Auswertung einstellen
        Me.Width = 836
        Me.Height = 368
        'Grafikposition und -größe einstellen
        picGrafik.Left = 336
        picGrafik.Top = 34
        picGrafik.Width = 488
        picGrafik.Height = 304
    End Sub

    ''' <summary>
    ''' Without the full version, the monthly and yearly expense views, the development view, the
    ''' user-defined view and printing are disabled. The full version enables all five again. Both
    ''' branches set the same five items, so calling this again after a change of
    ''' StandardEinstellungen.Vollversion brings the menu up to date. The month and year overviews
    ''' are not touched.
    ''' </summary>
    Private Sub Einstellen_Version_Grafik()
        If StandardEinstellungen.Vollversion = False Then
            mnuAusgabenMon.Enabled = False
            mnuAusgabenJahr.Enabled = False
            mnuEntwicklung.Enabled = False
            mnuBenutzerDef.Enabled = False
            mnuDrucken.Enabled = False
        Else
            mnuAusgabenMon.Enabled = True
            mnuAusgabenJahr.Enabled = True
            mnuEntwicklung.Enabled = True
            mnuBenutzerDef.Enabled = True
            mnuDrucken.Enabled = True
        End If
    End Sub
End Class
