' Holds part of the chart form's logic: filling and hiding the category submenus, opening the
' category chart window, loading the user-defined chart data, splitting it into monthly
' development slots, and choosing what to draw on each repaint. Ermitteln_GrafikDaten fills three
' form-level tables (income, fixed expenses and variable expenses), their sums, the date range and
' GrafikBenutzEntwicklung. It then hands each table to Ermitteln_Entwicklung, which groups the
' rows month by month into that array. The submenus and the development slots both get their
' arrays from Gruppiere_Ausgaben_Prozent, which turns a table into parallel category and value
' arrays. OnPaint reads these form-level fields, so a user-defined chart shows whatever the last
' data load left in them.
Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the category submenu and fills its entries from tables grouped by
    ''' Gruppiere_Ausgaben_Prozent. For "Ausgaben", the first table holds fixed expenses and the
    ''' second holds variable expenses, and each is listed in its own submenu. For any other
    ''' TabellenArt, the first table is treated as income and listed directly in mnuKategorien, and
    ''' TabelleVar is ignored. At most twelve names are shown per list.
    ''' </summary>
    Private Sub Anzeige_SubMenu_Kategorien(ByVal TabellenArt As String, ByVal TabelleAusFix_Einnahmen As DataTable, ByVal TabelleVar As DataTable)
        Dim i As Integer
        Dim a As Integer
        Dim KategorieAus(0) As String
        Dim ProzentAus(0) As Single

        If TabellenArt = "Ausgaben" Then
            mnuKategorien.Visible = True
            mnuAusgFix.Visible = True
            mnuAusgVar.Visible = True

            'Berechnung: Kategorien und Prozentanteile Ausgaben
            Gruppiere_Ausgaben_Prozent(TabelleAusFix_Einnahmen, KategorieAus, ProzentAus, False)

            ' a counts filled menu slots separately from i, so empty category names leave no gaps.
            ' The check a > 11 stops after slot 11, so each submenu needs at least twelve
            ' drop-down items. Example: the names "Miete", "", "Strom" fill slots 0 and 1.
            a = 0
            For i = 0 To UBound(KategorieAus)
                If a > 11 Then
                    Exit For
                End If
                If Not KategorieAus(i) = "" Then
                    Me.mnuAusgFix.DropDownItems(a).Text = KategorieAus(i)
                    Me.mnuAusgFix.DropDownItems(a).Visible = True
                    a += 1
                End If
            Next

            ' Both arrays are shrunk back to one element, so the variable-expense grouping starts
            ' from fresh arrays instead of the fixed-expense result.
            ReDim KategorieAus(0) : ReDim ProzentAus(0)
            Gruppiere_Ausgaben_Prozent(TabelleVar, KategorieAus, ProzentAus, False)

            a = 0
            For i = 0 To UBound(KategorieAus)
                If a > 11 Then
                    Exit For
                End If
                If Not KategorieAus(i) = "" Then
                    Me.mnuAusgVar.DropDownItems(a).Text = KategorieAus(i)
                    Me.mnuAusgVar.DropDownItems(a).Visible = True
                    a += 1
                End If
            Next

        Else
            ' Only the top menu is shown here; mnuAusgFix and mnuAusgVar keep whatever visibility
            ' they already had.
            mnuKategorien.Visible = True
            'Berechnung: Kategorien und Prozentanteile Einnahmen
            Gruppiere_Ausgaben_Prozent(TabelleAusFix_Einnahmen, KategorieAus, ProzentAus, False)
            a = 0
            For i = 0 To UBound(KategorieAus)

                If a > 11 Then
                    Exit For
                End If
                If Not KategorieAus(i) = "" Then
                    ' The offset of two leaves the first two entries of mnuKategorien untouched.
                    ' This matches Ausblenden_SubMenu_Kategorien, which also starts hiding at
                    ' index 2.
                    Me.mnuKategorien.DropDownItems(a + 2).Text = KategorieAus(i)
                    Me.mnuKategorien.DropDownItems(a + 2).Visible = True
                    a += 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Undoes Anzeige_SubMenu_Kategorien by hiding the three menus and every category entry, so a
    ''' later fill shows only the names it sets visible.
    ''' </summary>
    Private Sub Ausblenden_SubMenu_Kategorien()
        Dim i As Integer

        Me.mnuKategorien.Visible = False
        Me.mnuAusgFix.Visible = False
        Me.mnuAusgVar.Visible = False

        ' One loop covers both submenus using the item count of mnuAusgFix, so mnuAusgVar must
        ' have at least as many drop-down items.
        For i = 0 To Me.mnuAusgFix.DropDownItems.Count - 1
            Me.mnuAusgFix.DropDownItems(i).Visible = False
            Me.mnuAusgVar.DropDownItems(i).Visible = False
        Next

        ' Entries 0 and 1 of mnuKategorien stay visible; only the category slots from index 2
        ' onward are hidden.
        For i = 2 To Me.mnuKategorien.DropDownItems.Count - 1
            Me.mnuKategorien.DropDownItems(i).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Show is non-modal and returns at once; disabling mnuKategorien keeps this menu from opening
    ''' another category window while this form stays usable.
    ''' </summary>
    Private Sub Aufrufen_GrafikKateg()
        Dim NeuesFenster As New frmGrafikKategorie

        NeuesFenster.Show()
        mnuKategorien.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the user-defined chart data. It builds three empty tables with the same five columns,
    ''' fills them through BenutzerDefEinAus_ReadIn, totals them with GesamtSumme, settles the date
    ''' range and then builds the monthly development array. GrafikBenutzAlleDaten decides both the
    ''' read mode and whether the start and end dates are recomputed from the data.
    ''' </summary>
    Private Sub Ermitteln_GrafikDaten()
        Dim a As Integer
        Dim UBEntw As Integer

        'Tabelle initialisieren
        GrafikBenutzTabelleEinnahmen = New DataTable("EinGrafikBenutz")
        GrafikBenutzTabelleEinnahmen.Columns.Add("Kategorie")
        GrafikBenutzTabelleEinnahmen.Columns.Add("Unterkategorie")
        GrafikBenutzTabelleEinnahmen.Columns.Add("Datum")
        GrafikBenutzTabelleEinnahmen.Columns.Add("Betrag")
        GrafikBenutzTabelleEinnahmen.Columns.Add("Waehrung")

        ' Typing Datum as Date and Betrag as Single stores dates and amounts as values of those
        ' types rather than as text; columns added by name alone stay String.
        GrafikBenutzTabelleEinnahmen.Columns(2).DataType = GetType(Date)
        GrafikBenutzTabelleEinnahmen.Columns(3).DataType = GetType(Single)

        'Tabelle initialisieren
        GrafikBenutzTabelleAusgabenFix = New DataTable("AusFixGrafikBenutz")
        GrafikBenutzTabelleAusgabenFix.Columns.Add("Kategorie")
        GrafikBenutzTabelleAusgabenFix.Columns.Add("Unterkategorie")
        GrafikBenutzTabelleAusgabenFix.Columns.Add("Datum")
        GrafikBenutzTabelleAusgabenFix.Columns.Add("Betrag")
        GrafikBenutzTabelleAusgabenFix.Columns.Add("Waehrung")

        GrafikBenutzTabelleAusgabenFix.Columns(2).DataType = GetType(Date)
        GrafikBenutzTabelleAusgabenFix.Columns(3).DataType = GetType(Single)

        'Tabelle initialisieren
        GrafikBenutzTabelleAusgabenVar = New DataTable("AusVarGrafikBenutz")
        GrafikBenutzTabelleAusgabenVar.Columns.Add("Kategorie")
        GrafikBenutzTabelleAusgabenVar.Columns.Add("Unterkategorie")
        GrafikBenutzTabelleAusgabenVar.Columns.Add("Datum")
        GrafikBenutzTabelleAusgabenVar.Columns.Add("Betrag")
        GrafikBenutzTabelleAusgabenVar.Columns.Add("Waehrung")

        GrafikBenutzTabelleAusgabenVar.Columns(2).DataType = GetType(Date)
        GrafikBenutzTabelleAusgabenVar.Columns(3).DataType = GetType(Single)

        If GrafikBenutzAlleDaten Then
            BenutzerDefEinAus_ReadIn(GrafikBenutzTabelleEinnahmen, "Einnahmen", True, GrafikBenutzStartdatum, GrafikBenutzEnddatum)
            BenutzerDefEinAus_ReadIn(GrafikBenutzTabelleAusgabenFix, "AusgabenFix", True, GrafikBenutzStartdatum, GrafikBenutzEnddatum)
            BenutzerDefEinAus_ReadIn(GrafikBenutzTabelleAusgabenVar, "AusgabenVar", True, GrafikBenutzStartdatum, GrafikBenutzEnddatum)
        Else
            BenutzerDefEinAus_ReadIn(GrafikBenutzTabelleEinnahmen, "Einnahmen", False, GrafikBenutzStartdatum, GrafikBenutzEnddatum)
            BenutzerDefEinAus_ReadIn(GrafikBenutzTabelleAusgabenFix, "AusgabenFix", False, GrafikBenutzStartdatum, GrafikBenutzEnddatum)
            BenutzerDefEinAus_ReadIn(GrafikBenutzTabelleAusgabenVar, "AusgabenVar", False, GrafikBenutzStartdatum, GrafikBenutzEnddatum)
        End If

        'Berechne Summen

        GesamtSumme(GrafikBenutzTabelleEinnahmen, GrafikBenutzSummeEinnahmen)
        GesamtSumme(GrafikBenutzTabelleAusgabenFix, GrafikBenutzSummeAusgabenFix)
        GesamtSumme(GrafikBenutzTabelleAusgabenVar, GrafikBenutzSummeAusgabenVar)

        ' When all data is requested, the range is taken from the rows: the first and last row of
        ' each table are treated as its earliest and latest dates, so the tables are expected in
        ' date order. Income sets the range outright, and the two expense tables can only widen
        ' it. If income has no rows, the previous start and end dates are the starting point.
        If GrafikBenutzAlleDaten Then
            If GrafikBenutzTabelleEinnahmen.Rows.Count > 0 Then
                GrafikBenutzStartdatum = CDate(GrafikBenutzTabelleEinnahmen.Rows(0).Item(2))
                GrafikBenutzEnddatum = CDate(GrafikBenutzTabelleEinnahmen.Rows(GrafikBenutzTabelleEinnahmen.Rows.Count - 1).Item(2))
            End If
            If GrafikBenutzTabelleAusgabenFix.Rows.Count > 0 Then
                ' The cascade of Year, Month and Day compares calendar dates only, ignoring any
                ' time part; an earlier first fixed-expense date becomes the new start.
                If CDate(GrafikBenutzTabelleAusgabenFix.Rows(0).Item(2)).Year < GrafikBenutzStartdatum.Year Or _
                        (CDate(GrafikBenutzTabelleAusgabenFix.Rows(0).Item(2)).Year = GrafikBenutzStartdatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenFix.Rows(0).Item(2)).Month < GrafikBenutzStartdatum.Month) _
                        Or (CDate(GrafikBenutzTabelleAusgabenFix.Rows(0).Item(2)).Year = GrafikBenutzStartdatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenFix.Rows(0).Item(2)).Month = GrafikBenutzStartdatum.Month _
                        And CDate(GrafikBenutzTabelleAusgabenFix.Rows(0).Item(2)).Day < GrafikBenutzStartdatum.Day) Then
                    GrafikBenutzStartdatum = CDate(GrafikBenutzTabelleAusgabenFix.Rows(0).Item(2))
                End If

                ' The same day-level comparison is used for the end: a later last fixed-expense
                ' date moves the end date forward.
                If CDate(GrafikBenutzTabelleAusgabenFix.Rows(GrafikBenutzTabelleAusgabenFix.Rows.Count - 1).Item(2)).Year > GrafikBenutzEnddatum.Year Or _
                        (CDate(GrafikBenutzTabelleAusgabenFix.Rows(GrafikBenutzTabelleAusgabenFix.Rows.Count - 1).Item(2)).Year = GrafikBenutzEnddatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenFix.Rows(GrafikBenutzTabelleAusgabenFix.Rows.Count - 1).Item(2)).Month > GrafikBenutzEnddatum.Month) _
                        Or (CDate(GrafikBenutzTabelleAusgabenFix.Rows(GrafikBenutzTabelleAusgabenFix.Rows.Count - 1).Item(2)).Year = GrafikBenutzEnddatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenFix.Rows(GrafikBenutzTabelleAusgabenFix.Rows.Count - 1).Item(2)).Month = GrafikBenutzEnddatum.Month _
                        And CDate(GrafikBenutzTabelleAusgabenFix.Rows(GrafikBenutzTabelleAusgabenFix.Rows.Count - 1).Item(2)).Day > GrafikBenutzEnddatum.Day) Then
                    GrafikBenutzEnddatum = CDate(GrafikBenutzTabelleAusgabenFix.Rows(GrafikBenutzTabelleAusgabenFix.Rows.Count - 1).Item(2))
                End If
            End If
            If GrafikBenutzTabelleAusgabenVar.Rows.Count > 0 Then
                ' The variable-expense table widens the range the same way, after the
                ' fixed-expense table has already been applied.
                If CDate(GrafikBenutzTabelleAusgabenVar.Rows(0).Item(2)).Year < GrafikBenutzStartdatum.Year Or _
                        (CDate(GrafikBenutzTabelleAusgabenVar.Rows(0).Item(2)).Year = GrafikBenutzStartdatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenVar.Rows(0).Item(2)).Month < GrafikBenutzStartdatum.Month) _
                        Or (CDate(GrafikBenutzTabelleAusgabenVar.Rows(0).Item(2)).Year = GrafikBenutzStartdatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenVar.Rows(0).Item(2)).Month = GrafikBenutzStartdatum.Month _
                        And CDate(GrafikBenutzTabelleAusgabenVar.Rows(0).Item(2)).Day < GrafikBenutzStartdatum.Day) Then

                    GrafikBenutzStartdatum = CDate(GrafikBenutzTabelleAusgabenVar.Rows(0).Item(2))
                End If

                If CDate(GrafikBenutzTabelleAusgabenVar.Rows(GrafikBenutzTabelleAusgabenVar.Rows.Count - 1).Item(2)).Year > GrafikBenutzEnddatum.Year Or _
                        (CDate(GrafikBenutzTabelleAusgabenVar.Rows(GrafikBenutzTabelleAusgabenVar.Rows.Count - 1).Item(2)).Year = GrafikBenutzEnddatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenVar.Rows(GrafikBenutzTabelleAusgabenVar.Rows.Count - 1).Item(2)).Month > GrafikBenutzEnddatum.Month) _
                        Or (CDate(GrafikBenutzTabelleAusgabenVar.Rows(GrafikBenutzTabelleAusgabenVar.Rows.Count - 1).Item(2)).Year = GrafikBenutzEnddatum.Year _
                        And CDate(GrafikBenutzTabelleAusgabenVar.Rows(GrafikBenutzTabelleAusgabenVar.Rows.Count - 1).Item(2)).Month = GrafikBenutzEnddatum.Month _
                        And CDate(GrafikBenutzTabelleAusgabenVar.Rows(GrafikBenutzTabelleAusgabenVar.Rows.Count - 1).Item(2)).Day > GrafikBenutzEnddatum.Day) Then
                    GrafikBenutzEnddatum = CDate(GrafikBenutzTabelleAusgabenVar.Rows(GrafikBenutzTabelleAusgabenVar.Rows.Count - 1).Item(2))
                End If
            End If
        End If

        ' UBEntw is the number of calendar months from start to end, inclusive. Across years,
        ' start November 2019 and end February 2020 give 0 * 12 + (13 - 11) + 2 = 4 (Nov, Dec,
        ' Jan, Feb). Within one year, March to June gives 6 - 3 + 1 = 4.
        If GrafikBenutzStartdatum.Year < GrafikBenutzEnddatum.Year Then
            UBEntw = (GrafikBenutzEnddatum.Year - GrafikBenutzStartdatum.Year - 1) * 12 + (13 - GrafikBenutzStartdatum.Month) + GrafikBenutzEnddatum.Month
        Else
            UBEntw = GrafikBenutzEnddatum.Month - GrafikBenutzStartdatum.Month + 1
        End If

        ' The array is built only when the range covers at least two months; otherwise it is set
        ' to Nothing. Each slot gets one-element arrays for all three kinds, so months without
        ' rows still have arrays to read.
        If UBEntw > 1 Then
            ReDim GrafikBenutzEntwicklung(UBEntw - 1)
            For a = 0 To UBound(GrafikBenutzEntwicklung)
                ReDim GrafikBenutzEntwicklung(a).KategorieEin(0)
                ReDim GrafikBenutzEntwicklung(a).BetragEin(0)

                ReDim GrafikBenutzEntwicklung(a).KategorieAusFix(0)
                ReDim GrafikBenutzEntwicklung(a).BetragAusFix(0)

                ReDim GrafikBenutzEntwicklung(a).KategorieAusVar(0)
                ReDim GrafikBenutzEntwicklung(a).BetragAusVar(0)
            Next

            ' Slot 0 of GrafikBenutzEntwicklung belongs to this month, and later slots follow
            ' month by month.
            GrafikBenutzEntwicklStartMonat = GrafikBenutzStartdatum.Month

            Ermitteln_Entwicklung(GrafikBenutzEntwicklung, "Einnahmen", GrafikBenutzTabelleEinnahmen, GrafikBenutzStartdatum)

            Ermitteln_Entwicklung(GrafikBenutzEntwicklung, "AusgabenFix", GrafikBenutzTabelleAusgabenFix, GrafikBenutzStartdatum)

            Ermitteln_Entwicklung(GrafikBenutzEntwicklung, "AusgabenVar", GrafikBenutzTabelleAusgabenVar, GrafikBenutzStartdatum)
        Else
            GrafikBenutzEntwicklung = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Splits a date-ordered table into runs of rows that share a month and year. Each run is
    ''' copied into TempTable and grouped by Gruppiere_Ausgaben_Prozent into slot b of Entwicklung,
    ''' using the income, fixed or variable arrays according to EntwArt. An empty table leaves
    ''' Entwicklung untouched.
    ''' </summary>
    Private Sub Ermitteln_Entwicklung(ByRef Entwicklung() As Entw, ByVal EntwArt As String, ByVal Tabelle As DataTable, ByVal Start As Date)
        Dim a, b As Integer
        Dim AufrufMonat As Integer
        Dim AufrufJahr As Integer
        Dim TempTable As DataTable
        Dim Loesch_neueTabelle As Boolean

        AufrufMonat = Start.Month
        AufrufJahr = Start.Year
        a = 0
        b = 0
        Loesch_neueTabelle = False

        TempTable = New DataTable
        TempTable.Columns.Add("Kategorie")
        TempTable.Columns.Add("Unterkategorie")
        TempTable.Columns.Add("Datum")
        TempTable.Columns.Add("Betrag")
        TempTable.Columns.Add("Waehrung")

        TempTable.Columns(2).DataType = GetType(Date)
        TempTable.Columns(3).DataType = GetType(Single)

        Do

            ' This is also the exit for an empty table: with zero rows, the loop ends before the
            ' first row is read.
            If a > Tabelle.Rows.Count - 1 Then
                Exit Do
            End If

            ' A new TempTable is created only after a month change, so the rows of one month
            ' accumulate in the same table across iterations.
            If Loesch_neueTabelle Then
                TempTable = New DataTable
                TempTable.Columns.Add("Kategorie")
                TempTable.Columns.Add("Unterkategorie")
                TempTable.Columns.Add("Datum")
                TempTable.Columns.Add("Betrag")
                TempTable.Columns.Add("Waehrung")

                TempTable.Columns(2).DataType = GetType(Date)
                TempTable.Columns(3).DataType = GetType(Single)
            End If

            If CDate(Tabelle.Rows(a).Item(2)).Month = AufrufMonat And CDate(Tabelle.Rows(a).Item(2)).Year = AufrufJahr Then
                Dim NeueZeileInhalt As DataRow = TempTable.NewRow

                NeueZeileInhalt(0) = Tabelle.Rows(a).Item(0)
                NeueZeileInhalt(1) = Tabelle.Rows(a).Item(1)
                NeueZeileInhalt(2) = Tabelle.Rows(a).Item(2)
                NeueZeileInhalt(3) = Tabelle.Rows(a).Item(3)
                NeueZeileInhalt(4) = Tabelle.Rows(a).Item(4)

                TempTable.Rows.Add(NeueZeileInhalt)

                ' The last row closes the current month at once, because no later row will trigger
                ' the month-change branch that normally does the grouping.
                If a >= Tabelle.Rows.Count - 1 Then
                    If EntwArt = "Einnahmen" Then
                        Gruppiere_Ausgaben_Prozent(TempTable, Entwicklung(b).KategorieEin, Entwicklung(b).BetragEin, False)
                    ElseIf EntwArt = "AusgabenFix" Then
                        Gruppiere_Ausgaben_Prozent(TempTable, Entwicklung(b).KategorieAusFix, Entwicklung(b).BetragAusFix, False)
                    Else
                        Gruppiere_Ausgaben_Prozent(TempTable, Entwicklung(b).KategorieAusVar, Entwicklung(b).BetragAusVar, False)
                    End If
                    Exit Do
                Else
                    Loesch_neueTabelle = False
                End If

                a = a + 1
            Else
                ' Reached when the row belongs to another month: the collected month is grouped
                ' into its slot, and the row's month becomes the current one. a is not advanced,
                ' so the same row is read again on the next pass and added to the fresh table. If
                ' nothing has been collected yet, for example when the first row lies after the
                ' start month, no grouping happens.
                If TempTable.Rows.Count > 0 Then
                    'Aufaddieren
                    If EntwArt = "Einnahmen" Then
                        Gruppiere_Ausgaben_Prozent(TempTable, Entwicklung(b).KategorieEin, Entwicklung(b).BetragEin, False)
                    ElseIf EntwArt = "AusgabenFix" Then
                        Gruppiere_Ausgaben_Prozent(TempTable, Entwicklung(b).KategorieAusFix, Entwicklung(b).BetragAusFix, False)
                    Else
                        Gruppiere_Ausgaben_Prozent(TempTable, Entwicklung(b).KategorieAusVar, Entwicklung(b).BetragAusVar, False)
                    End If
                End If

                Loesch_neueTabelle = True

                AufrufMonat = CDate(Tabelle.Rows(a).Item(2)).Month
                AufrufJahr = CDate(Tabelle.Rows(a).Item(2)).Year

                ' b is the month offset from Start. Example: Start in November 2019 and a row in
                ' February 2020 give 12 - 11 + 12 * 0 + 2 = 3, matching slots Nov 0, Dec 1, Jan 2,
                ' Feb 3. Within the same year, Start in March and a row in June give 6 - 3 = 3.
                If AufrufJahr = Start.Year Then
                    b = AufrufMonat - Start.Month
                Else
                    b = 12 - Start.Month + 12 * (AufrufJahr - Start.Year - 1) + AufrufMonat
                End If
            End If

        Loop
    End Sub

    ''' <summary>
    ''' Redraws the chart chosen in the menu, and the first checked item in this order wins. Only
    ''' when none of the five items is checked does GrafikBenutzTyp select a user-defined chart from
    ''' the GrafikBenutz fields: 1 summary, 2 income, 3 expenses, 4 development. Any other
    ''' GrafikBenutzTyp draws nothing.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Me.mnuMonat.Checked Then
            Zeichne_UebersichtKurz(SummeEinnahmen, SummeAusgabenFix, SummeAusgabenVar)
        ElseIf Me.mnuAusgabenMon.Checked Then
            Zeichne_Ausgaben(TabelleAusgabenFix, TabelleAusgabenVar)
        ElseIf Me.mnuJahr.Checked Then
            Zeichne_UebersichtLang(JahresUebersicht, 1, Datum.Year)
        ElseIf Me.mnuAusgabenJahr.Checked Then
            Zeichne_Ausgaben(TabelleAusgabenFixGesamt, TabelleAusgabenVarGesamt)
        ElseIf Me.mnuEntwicklung.Checked Then
            Zeichne_Entwicklung()
        ElseIf GrafikBenutzTyp = 1 Then
            Zeichne_UebersichtKurz(GrafikBenutzSummeEinnahmen, GrafikBenutzSummeAusgabenFix, GrafikBenutzSummeAusgabenVar)
        ElseIf GrafikBenutzTyp = 2 Then
            Zeichne_Einnahmen(GrafikBenutzTabelleEinnahmen)
        ElseIf GrafikBenutzTyp = 3 Then
            Zeichne_Ausgaben(GrafikBenutzTabelleAusgabenFix, GrafikBenutzTabelleAusgabenVar)
        ElseIf GrafikBenutzTyp = 4 Then
            Zeichne_Entwicklung()
        End If
    End Sub

End Class
