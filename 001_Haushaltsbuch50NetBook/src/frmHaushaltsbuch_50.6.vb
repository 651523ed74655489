' Fills the main window's controls from the shared settings object and the category and data
' tables. Output_Unterkat reads the selected index of the category combo boxes and lists the
' matching subcategories. Output_StandWaehr and Sprache_Einstellen_Haupt set currency labels and
' all captions for the chosen language. Einstellen_DatenTabellen_Haupt calls
' Ermitteln_TabelleAnz_Haupt to rebuild each display table, then binds it to a grid and applies
' widths, number format, sort order and context menu from the settings; both methods rely on the
' same column positions. Einstellen_Version_Haupt switches menus and the fourth tab on or off by
' the full-version flag, and System.ComponentModel supplies the ListSortDirection used for
' sorting.
Imports System.ComponentModel

Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

#Region "Methoden"

    ''' <summary>
    ''' Rebuilds both subcategory combo boxes from the category the user has selected. Each
    ''' category's UnterKateg array is read from index 0 up to the first "break" entry, which marks
    ''' the end of the list. For example, UnterKateg = {"Miete", "Strom", "break", ...} adds two
    ''' items and preselects "Miete".
    ''' </summary>
    Private Sub Output_Unterkat()

        Dim IndexUnterKat As Integer
        Dim Index As Integer
        Dim EntryUnterkat As String

        ' Clearing comes first, so if no category is selected or the array is Nothing, the income
        ' combo ends up empty instead of showing entries from the previous category.
        cmbEinUntKat.Items.Clear()
        cmbEinUntKat.Text = ""

        'Einnahmen
        If Not IsNothing(KategEin) And cmbEinKat.SelectedIndex > -1 Then
            ' The combo's selected index is used directly as the array index, so cmbEinKat must
            ' list the categories in the same order as KategEin.
            Index = cmbEinKat.SelectedIndex
            EntryUnterkat = KategEin(Index).UnterKateg(0)

            'Unterkategorien einlesen
            IndexUnterKat = 0

            ' If the first entry is already "break", nothing is added and the text stays empty;
            ' entries after the first "break" are never read.
            Do Until EntryUnterkat = "break"
                cmbEinUntKat.Items.Add(EntryUnterkat)

                IndexUnterKat = IndexUnterKat + 1
                EntryUnterkat = KategEin(Index).UnterKateg(IndexUnterKat)
            Loop

            ' Preselects the first subcategory so the input field is not left blank when the list
            ' has entries.
            If cmbEinUntKat.Items.Count > 0 Then cmbEinUntKat.Text = CStr(cmbEinUntKat.Items.Item(0))
        End If

        ' The expense combo is reset separately, so it is cleared even when the income branch
        ' above did nothing.
        cmbAusUntKat.Items.Clear()
        cmbAusUntKat.Text = ""

        'fixe Ausgaben
        If rdbAusFix.Checked = True And Not IsNothing(KategAusFix) And cmbAusKat.SelectedIndex > -1 Then
            ' The checked radio button decides which array cmbAusKat's index refers to, so
            ' cmbAusKat must currently hold the fixed or variable categories in the order of that
            ' array.
            Index = cmbAusKat.SelectedIndex
            EntryUnterkat = KategAusFix(Index).UnterKateg(0)

            'Unterkategorien einlesen
            IndexUnterKat = 0

            Do Until EntryUnterkat = "break"
                cmbAusUntKat.Items.Add(EntryUnterkat)

                IndexUnterKat = IndexUnterKat + 1
                EntryUnterkat = KategAusFix(Index).UnterKateg(IndexUnterKat)
            Loop

            If cmbAusUntKat.Items.Count > 0 Then cmbAusUntKat.Text = CStr(cmbAusUntKat.Items.Item(0))
        ElseIf rdbAusVar.Checked = True And Not IsNothing(KategAusVar) And cmbAusKat.SelectedIndex > -1 Then
            'variable Ausgaben
            Index = cmbAusKat.SelectedIndex
            ' Same sentinel walk as the fixed branch, reading KategAusVar. If neither radio button
            ' is checked, the expense combo stays empty.
            EntryUnterkat = KategAusVar(Index).UnterKateg(0)

            'Unterkategorien einlesen
            IndexUnterKat = 0

            Do Until EntryUnterkat = "break"
                cmbAusUntKat.Items.Add(EntryUnterkat)

                IndexUnterKat = IndexUnterKat + 1
                EntryUnterkat = KategAusVar(Index).UnterKateg(IndexUnterKat)
            Loop

            If cmbAusUntKat.Items.Count > 0 Then cmbAusUntKat.Text = CStr(cmbAusUntKat.Items.Item(0))
        End If

    End Sub

    ''' <summary>
    ''' Writes the standard currency name onto every currency label in the input groups, the
    ''' overview and the three table tabs. Call it again after the standard currency changes,
    ''' because the labels are not bound to the setting.
    ''' </summary>
    Private Sub Output_StandWaehr()

        lblEinWaehr.Text = StandardEinstellungen.StWaehrung.Name
        lblAusWaehr.Text = StandardEinstellungen.StWaehrung.Name
        lblGesWaehr1.Text = StandardEinstellungen.StWaehrung.Name
        lblGesWaehr2.Text = StandardEinstellungen.StWaehrung.Name
        lblGesWaehr3.Text = StandardEinstellungen.StWaehrung.Name

        lblTabEinWaehr1.Text = StandardEinstellungen.StWaehrung.Name
        lblTabEinWaehr2.Text = StandardEinstellungen.StWaehrung.Name
        lblTabAusFixWaehr1.Text = StandardEinstellungen.StWaehrung.Name
        lblTabAusFixWaehr2.Text = StandardEinstellungen.StWaehrung.Name
        lblTabAusVarWaehr1.Text = StandardEinstellungen.StWaehrung.Name
        lblTabAusVarWaehr2.Text = StandardEinstellungen.StWaehrung.Name

    End Sub

    ''' <summary>
    ''' Sets all menu, label, group, button and tab captions from StandardEinstellungen.Sprache.
    ''' Only "Deutsch" and "English" are recognised, and any other value falls back to the same
    ''' German texts as the "Deutsch" case. The window title gets the PREMIUM suffix when
    ''' Vollversion is True.
    ''' </summary>
    Private Sub Sprache_Einstellen_Haupt()
        'Sprache einstellen
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"

                If StandardEinstellungen.Vollversion = True Then
                    Me.Text = "Haushaltsbuch 5.0 NetBook PREMIUM"
                Else
                    Me.Text = "Haushaltsbuch 5.0 NetBook"
                End If

                mnuDatei.Text = "Datei"
                mnuDrucken.Text = "Drucken"
                mnuBeenden.Text = "Beenden"

                mnuExtras.Text = "Extras"
                mnuTaschenrechner.Text = "Taschenrechner"
                mnuWaehrRechner.Text = "Währungsrechner"
                mnuEinkliste.Text = "Einkaufsliste"
                mnuOptionen.Text = "Optionen"
                ' The price is shown with exactly two decimals through the "0.00" pattern, e.g. a
                ' Preis of 9.5 appears as 9.50 followed by the euro sign.
                mnuKaufen.Text = "Vollversion anmelden / kaufen für " & Format(Preis, "0.00") & " €"
                mnuRegistrierung.Text = "Registrierung (via Internet)"

                mnuAuswertung.Text = "Auswertung"
                mnuMonat.Text = "Monatsübersicht"
                mnuAusgabenMon.Text = "Monatliche Ausgabenübersicht"
                mnuJahr.Text = "Jahresübersicht"
                mnuAusgabenJahr.Text = "Jährliche Ausgabenübersicht"
                mnuEntwicklung.Text = "Jährliche Entwicklung"

                mnuInfo.Text = "Info..."
                mnuHilfe.Text = "Hilfe"

                mnuConMonatlich.Text = "Monatlich"
                mnuConEntfernen.Text = "Entfernen aus Liste"
                mnuConBenutzer.Text = "Benutzerdefiniert"

                lblDatum.Text = "Datum"

                grpEinnahmen.Text = "Einnahmen"
                lblEinKat.Text = "Kategorie"
                lblEinUntKat.Text = "Unterkategorie"
                lblEinBetrag.Text = "Betrag"

                grpAusgaben.Text = "Ausgaben"
                rdbAusFix.Text = "Fixe Ausgaben"
                rdbAusVar.Text = "Variable Ausgaben"
                lblAusKat.Text = "Kategorie"
                lblAusUntKat.Text = "Unterkategorie"
                lblAusBetrag.Text = "Betrag"

                ' Tab pages are addressed by position, so the order of pages in tabTabelle must
                ' stay income, fixed expenses, variable expenses and point accounts.
                tabTabelle.TabPages(0).Text = "Einnahmen"
                tabTabelle.TabPages(1).Text = "Fixe Ausgaben"
                tabTabelle.TabPages(2).Text = "Variable Ausgaben"
                tabTabelle.TabPages(3).Text = "Punktekonten"

                cmdTabEinEntf.Text = "Entfernen"
                cmdTabEinAend.Text = "Ändern"
                cmdTabAusFixEntf.Text = "Entfernen"
                cmdTabAusFixAend.Text = "Ändern"
                cmdTabAusVarEntf.Text = "Entfernen"
                cmdTabAusVarAend.Text = "Ändern"

                cmdVerwalten.Text = "Verwalten"

                lblEinZwiSumme.Text = "Zwischensumme"
                lblEinSumme.Text = "Summe Einnahmen"
                lblAusFixZwiSumme.Text = "Zwischensumme"
                lblAusFixSumme.Text = "Summe fixe Ausgaben"
                lblAusVarZwiSumme.Text = "Zwischensumme"
                lblAusVarSumme.Text = "Summe variable Ausgaben"
                lblPunkte.Text = "Punkte"

                grpGesAus.Text = "Gesamtübersicht"
                lblSummeEin.Text = "Summe Einnahmen"
                lblSummeAus.Text = "Summe Ausgaben"
                lblUebersch.Text = "Monatsüberschuss / -fehlbetrag"

            ' Sets the same controls as the German branch, so a control added to one case must be
            ' added to every case or it keeps its old caption after a language switch.
            Case "English"
                If StandardEinstellungen.Vollversion = True Then
                    Me.Text = "Household Accounting Book 5.0 NetBook PREMIUM"
                Else
                    Me.Text = "Household Accounting Book 5.0 NetBook"
                End If

                mnuDatei.Text = "File"
                mnuDrucken.Text = "Print"
                mnuBeenden.Text = "Close"

                mnuExtras.Text = "Tools"
                mnuTaschenrechner.Text = "Calculator"
                mnuWaehrRechner.Text = "Currency calculator"
                mnuEinkliste.Text = "Shopping list"
                mnuOptionen.Text = "Options"
                mnuKaufen.Text = "Activate / buy full version for " & Format(Preis, "0.00") & " €"
                mnuRegistrierung.Text = "Register (via internet)"

                mnuAuswertung.Text = "Evaluation"
                mnuMonat.Text = "Monthly overview"
                mnuAusgabenMon.Text = "Monthly expense overview"
                mnuJahr.Text = "Yearly overview"
                mnuAusgabenJahr.Text = "Yearly expense overview"
                mnuEntwicklung.Text = "Yearly development"

                mnuInfo.Text = "About..."
                mnuHilfe.Text = "Help"

                mnuConMonatlich.Text = "Monthly"
                mnuConEntfernen.Text = "Remove from list"
                mnuConBenutzer.Text = "User defined"

                lblDatum.Text = "Date"

                grpEinnahmen.Text = "Income"
                lblEinKat.Text = "Category"
                lblEinUntKat.Text = "Sub category"
                lblEinBetrag.Text = "Amount"

                grpAusgaben.Text = "Expenses"
                rdbAusFix.Text = "Fix expenses"
                rdbAusVar.Text = "Variable expenses"
                lblAusKat.Text = "Category"
                lblAusUntKat.Text = "Sub category"
                lblAusBetrag.Text = "Amount"

                tabTabelle.TabPages(0).Text = "Income"
                tabTabelle.TabPages(1).Text = "Fix expenses"
                tabTabelle.TabPages(2).Text = "Variable expenses"
                tabTabelle.TabPages(3).Text = "Bonus accounts"

                cmdTabEinEntf.Text = "Remove"
                cmdTabEinAend.Text = "Change"
                cmdTabAusFixEntf.Text = "Remove"
                cmdTabAusFixAend.Text = "Change"
                cmdTabAusVarEntf.Text = "Remove"
                cmdTabAusVarAend.Text = "Change"

                cmdVerwalten.Text = "Manage"

                lblEinZwiSumme.Text = "Subtotal"
                lblEinSumme.Text = "Total income"
                lblAusFixZwiSumme.Text = "Subtotal"
                lblAusFixSumme.Text = "Total fix expemses"
                lblAusVarZwiSumme.Text = "Subtotal"
                lblAusVarSumme.Text = "Total variable expenses"
                lblPunkte.Text = "Credits"

                grpGesAus.Text = "Overview"
                lblSummeEin.Text = "Total income"
                lblSummeAus.Text = "Total expenses"
                lblUebersch.Text = "Monthly profit / -loss"

            ' Fallback for unknown language values, with the texts kept the same as the "Deutsch"
            ' case.
            Case Else
                If StandardEinstellungen.Vollversion = True Then
                    Me.Text = "Haushaltsbuch 5.0 NetBook PREMIUM"
                Else
                    Me.Text = "Haushaltsbuch 5.0 NetBook"
                End If

                mnuDatei.Text = "Datei"
                mnuDrucken.Text = "Drucken"
                mnuBeenden.Text = "Beenden"

                mnuExtras.Text = "Extras"
                mnuTaschenrechner.Text = "Taschenrechner"
                mnuWaehrRechner.Text = "Währungsrechner"
                mnuEinkliste.Text = "Einkaufsliste"
                mnuOptionen.Text = "Optionen"
                mnuKaufen.Text = "Vollversion anmelden / kaufen für " & Format(Preis, "0.00") & " €"
                mnuRegistrierung.Text = "Registrierung (via Internet)"

                mnuAuswertung.Text = "Auswertung"
                mnuMonat.Text = "Monatsübersicht"
                mnuAusgabenMon.Text = "Monatliche Ausgabenübersicht"
                mnuJahr.Text = "Jahresübersicht"
                mnuAusgabenJahr.Text = "Jährliche Ausgabenübersicht"
                mnuEntwicklung.Text = "Jährliche Entwicklung"

                mnuInfo.Text = "Info..."
                mnuHilfe.Text = "Hilfe"

                mnuConMonatlich.Text = "Monatlich"
                mnuConEntfernen.Text = "Entfernen aus Liste"
                mnuConBenutzer.Text = "Benutzerdefiniert"

                lblDatum.Text = "Datum"

                grpEinnahmen.Text = "Einnahmen"
                lblEinKat.Text = "Kategorie"
                lblEinUntKat.Text = "Unterkategorie"
                lblEinBetrag.Text = "Betrag"

                grpAusgaben.Text = "Ausgaben"
                rdbAusFix.Text = "Fixe Ausgaben"
                rdbAusVar.Text = "Variable Ausgaben"
                lblAusKat.Text = "Kategorie"
                lblAusUntKat.Text = "Unterkategorie"
                lblAusBetrag.Text = "Betrag"

                tabTabelle.TabPages(0).Text = "Einnahmen"
                tabTabelle.TabPages(1).Text = "Fixe Ausgaben"
                tabTabelle.TabPages(2).Text = "Variable Ausgaben"
                tabTabelle.TabPages(3).Text = "Punktekonten"

                cmdTabEinEntf.Text = "Entfernen"
                cmdTabEinAend.Text = "Ändern"
                cmdTabAusFixEntf.Text = "Entfernen"
                cmdTabAusFixAend.Text = "Ändern"
                cmdTabAusVarEntf.Text = "Entfernen"
                cmdTabAusVarAend.Text = "Ändern"

                cmdVerwalten.Text = "Verwalten"

                lblEinZwiSumme.Text = "Zwischensumme"
                lblEinSumme.Text = "Summe Einnahmen"
                lblAusFixZwiSumme.Text = "Zwischensumme"
                lblAusFixSumme.Text = "Summe fixe Ausgaben"
                lblAusVarZwiSumme.Text = "Zwischensumme"
                lblAusVarSumme.Text = "Summe variable Ausgaben"
                lblPunkte.Text = "Punkte"

                grpGesAus.Text = "Gesamtübersicht"
                lblSummeEin.Text = "Summe Einnahmen"
                lblSummeAus.Text = "Summe Ausgaben"
                lblUebersch.Text = "Monatsüberschuss / -fehlbetrag"

        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds and rebinds each grid in turn: income, fixed expenses, variable expenses and, in
    ''' the full version only, point accounts. Each block creates a fresh display table and
    ''' DataView, binds it, and then formats by column position. The formatting therefore assumes
    ''' the column layout that Ermitteln_TabelleAnz_Haupt produces: amount in column 3 for the money
    ''' tables, link in column 3 for point accounts.
    ''' </summary>
    Private Sub Einstellen_DatenTabellen_Haupt()

        'Einnahmen

        Call Ermitteln_TabelleAnz_Haupt(TabelleEinnahmen, TabelleEinnahmenAnzeige)

        ' A new DataView over the freshly built table replaces the previous binding, so the grid
        ' always shows the current contents of TabelleEinnahmen.
        ViewTabEinnahmenAnzeige = New DataView(TabelleEinnahmenAnzeige)
        grdEin.DataSource = ViewTabEinnahmenAnzeige

        ' Column 3 is the amount column, typed as Single by Ermitteln_TabelleAnz_Haupt. It is
        ' right-aligned and shown with two decimals, e.g. 12.5 displays as 12.50.
        grdEin.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdEin.Columns(3).DefaultCellStyle.Format = "0.00"

        grdEin.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Kateg
        grdEin.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_UnterKateg
        grdEin.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Datum
        grdEin.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Betrag
        grdEin.Columns(4).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Waehr

        ' A direction value of 1 sorts ascending and any other value descending. The sort column
        ' index comes from the settings and must be a valid column of the grid.
        If StandardEinstellungen.Sortierung.SortEinnahmenRichtung = 1 Then
            grdEin.Sort(grdEin.Columns(StandardEinstellungen.Sortierung.SortEinnahmenSpalte), ListSortDirection.Ascending)
        Else
            grdEin.Sort(grdEin.Columns(StandardEinstellungen.Sortierung.SortEinnahmenSpalte), ListSortDirection.Descending)
        End If

        ' The context menu is attached only when the grid has rows and saving for income is
        ' enabled. Otherwise it is removed, so right-clicking an empty grid offers no menu.
        If grdEin.Rows.Count > 0 And StandardEinstellungen.EinahmenSpeichern = True Then
            grdEin.ContextMenuStrip = mnuContext
        Else
            grdEin.ContextMenuStrip = Nothing
        End If

        grdEin.Refresh()

        'fixe Ausgaben

        Call Ermitteln_TabelleAnz_Haupt(TabelleAusgabenFix, TabelleAusgabenFixAnzeige)

        ' Fixed expenses follow the same steps as income, using their own widths, sort settings
        ' and saving flag.
        ViewTabAusgabenFixAnzeige = New DataView(TabelleAusgabenFixAnzeige)
        grdAusFix.DataSource = ViewTabAusgabenFixAnzeige

        grdAusFix.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdAusFix.Columns(3).DefaultCellStyle.Format = "0.00"

        grdAusFix.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Kateg
        grdAusFix.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_UnterKateg
        grdAusFix.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Datum
        grdAusFix.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Betrag
        grdAusFix.Columns(4).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Waehr

        If StandardEinstellungen.Sortierung.SortAusFixRichtung = 1 Then
            grdAusFix.Sort(grdAusFix.Columns(StandardEinstellungen.Sortierung.SortAusFixSpalte), ListSortDirection.Ascending)
        Else
            grdAusFix.Sort(grdAusFix.Columns(StandardEinstellungen.Sortierung.SortAusFixSpalte), ListSortDirection.Descending)
        End If

        ' Same rule as for income, governed by AusgFixSpeichern.
        If grdAusFix.Rows.Count > 0 And StandardEinstellungen.AusgFixSpeichern = True Then
            grdAusFix.ContextMenuStrip = mnuContext
        Else
            grdAusFix.ContextMenuStrip = Nothing
        End If

        grdAusFix.Refresh()

        'variable Ausgaben

        Call Ermitteln_TabelleAnz_Haupt(TabelleAusgabenVar, TabelleAusgabenVarAnzeige)

        ' Variable expenses are built, formatted and sorted like the other two. This block sets no
        ' ContextMenuStrip, so grdAusVar keeps whatever menu it already had.
        ViewTabAusgabenVarAnzeige = New DataView(TabelleAusgabenVarAnzeige)
        grdAusVar.DataSource = ViewTabAusgabenVarAnzeige

        grdAusVar.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdAusVar.Columns(3).DefaultCellStyle.Format = "0.00"

        grdAusVar.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Kateg
        grdAusVar.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_UnterKateg
        grdAusVar.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Datum
        grdAusVar.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Betrag
        grdAusVar.Columns(4).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Waehr

        If StandardEinstellungen.Sortierung.SortAusVarRichtung = 1 Then
            grdAusVar.Sort(grdAusVar.Columns(StandardEinstellungen.Sortierung.SortAusVarSpalte), ListSortDirection.Ascending)
        Else
            grdAusVar.Sort(grdAusVar.Columns(StandardEinstellungen.Sortierung.SortAusVarSpalte), ListSortDirection.Descending)
        End If

        grdAusVar.Refresh()

        ' The point-accounts grid is filled only in the full version; otherwise grdPunkteKonten is
        ' left exactly as it was.
        If StandardEinstellungen.Vollversion = True Then
            'Punktekonten

            Call Ermitteln_TabelleAnz_Haupt(TabellePunkteKonten, TabellePunkteKontenAnzeige)

            ViewTabPunkteKontenAnzeige = New DataView(TabellePunkteKontenAnzeige)
            grdPunkteKonten.DataSource = ViewTabPunkteKontenAnzeige

            ' Column 3 holds the link text. Blue underlined styling makes it look like a
            ' hyperlink, although the column itself stays an ordinary text column.
            grdPunkteKonten.Columns(3).DefaultCellStyle.ForeColor = Color.Blue
            grdPunkteKonten.Columns(3).DefaultCellStyle.Font = New Font(Me.Font, FontStyle.Underline)

            grdPunkteKonten.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Name
            grdPunkteKonten.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Punkte
            grdPunkteKonten.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Datum
            grdPunkteKonten.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Link

            If StandardEinstellungen.Sortierung.SortPunkteRichtung = 1 Then
                grdPunkteKonten.Sort(grdPunkteKonten.Columns(StandardEinstellungen.Sortierung.SortPunkteSpalte), ListSortDirection.Ascending)
            Else
                grdPunkteKonten.Sort(grdPunkteKonten.Columns(StandardEinstellungen.Sortierung.SortPunkteSpalte), ListSortDirection.Descending)
            End If

            grdPunkteKonten.Refresh()
        End If


    End Sub

    ''' <summary>
    ''' Creates a new display table with localized column headers and copies the input rows into it
    ''' by position; through ByRef the caller's variable then points to the new table. An input with
    ''' exactly four columns is treated as point accounts (name, points, date, link). Any other
    ''' input is treated as income or expenses, and items 0 to 4 are read from it.
    ''' </summary>
    Private Sub Ermitteln_TabelleAnz_Haupt(ByVal TabelleInput As DataTable, ByRef TabelleAnzeige As DataTable)
        'Tabelle für die Anzeige erstellen

        Dim Line As Integer
        Dim TabLine As DataRow
        Dim Sprache As String

        ' A new table on every call means the old display table and any view on it are no longer
        ' referenced by the caller's field.
        TabelleAnzeige = New DataTable

        ' The column count is the only test that tells the point-accounts table apart from the
        ' money tables.
        If TabelleInput.Columns.Count = 4 Then
            'Punktekonten

            Sprache = StandardEinstellungen.Sprache
            Select Case Sprache
                Case "Deutsch"
                    TabelleAnzeige.Columns.Add("Name")
                    TabelleAnzeige.Columns.Add("Punkte")
                    TabelleAnzeige.Columns.Add("Datum")
                    TabelleAnzeige.Columns.Add("Link")
                Case "English"
                    TabelleAnzeige.Columns.Add("Name")
                    TabelleAnzeige.Columns.Add("Credits")
                    TabelleAnzeige.Columns.Add("Date")
                    TabelleAnzeige.Columns.Add("Link")
                Case Else
                    TabelleAnzeige.Columns.Add("Name")
                    TabelleAnzeige.Columns.Add("Punkte")
                    TabelleAnzeige.Columns.Add("Datum")
                    TabelleAnzeige.Columns.Add("Link")
            End Select

            ' Points are typed as Single and the date as DateTime, so the grid sorts them
            ' numerically and chronologically. The name and link columns keep the default String
            ' type. Values that cannot be converted to a column's type raise an exception when
            ' copied.
            TabelleAnzeige.Columns(1).DataType = GetType(Single)
            TabelleAnzeige.Columns(2).DataType = GetType(DateTime)

            ' An empty input yields a display table that has columns but no rows.
            If TabelleInput.Rows.Count > 0 Then
                For Line = 0 To TabelleInput.Rows.Count - 1
                    TabLine = TabelleAnzeige.NewRow
                    ' Values are copied by column position, not by name, so the input table's
                    ' column order must match the display layout.
                    TabLine.Item(0) = TabelleInput.Rows(Line).Item(0)
                    TabLine.Item(1) = TabelleInput.Rows(Line).Item(1)
                    TabLine.Item(2) = TabelleInput.Rows(Line).Item(2)
                    TabLine.Item(3) = TabelleInput.Rows(Line).Item(3)

                    TabelleAnzeige.Rows.Add(TabLine)
                Next
            End If
        Else
            'Tabellen Einnahmen und Ausgaben

            Sprache = StandardEinstellungen.Sprache
            Select Case Sprache
                Case "Deutsch"
                    TabelleAnzeige.Columns.Add("Kategorie")
                    TabelleAnzeige.Columns.Add("Unterkategorie")
                    TabelleAnzeige.Columns.Add("Datum")
                    TabelleAnzeige.Columns.Add("Betrag")
                    TabelleAnzeige.Columns.Add("Währung")
                Case "English"
                    TabelleAnzeige.Columns.Add("Category")
                    TabelleAnzeige.Columns.Add("Sub category")
                    TabelleAnzeige.Columns.Add("Date")
                    TabelleAnzeige.Columns.Add("Amount")
                    TabelleAnzeige.Columns.Add("Currency")
                Case Else
                    TabelleAnzeige.Columns.Add("Kategorie")
                    TabelleAnzeige.Columns.Add("Unterkategorie")
                    TabelleAnzeige.Columns.Add("Datum")
                    TabelleAnzeige.Columns.Add("Betrag")
                    TabelleAnzeige.Columns.Add("Währung")
            End Select

            ' The date in column 2 and the amount in column 3 are typed so that sorting works on
            ' values rather than text. Column 3 is the one Einstellen_DatenTabellen_Haupt formats
            ' as "0.00".
            TabelleAnzeige.Columns(2).DataType = GetType(DateTime)
            TabelleAnzeige.Columns(3).DataType = GetType(Single)

            If TabelleInput.Rows.Count > 0 Then
                For Line = 0 To TabelleInput.Rows.Count - 1
                    TabLine = TabelleAnzeige.NewRow

                    ' Category, subcategory, date, amount and currency are copied in this order;
                    ' an input with fewer than five columns fails here.
                    TabLine.Item(0) = TabelleInput.Rows(Line).Item(0)
                    TabLine.Item(1) = TabelleInput.Rows(Line).Item(1)
                    TabLine.Item(2) = TabelleInput.Rows(Line).Item(2)
                    TabLine.Item(3) = TabelleInput.Rows(Line).Item(3)
                    TabLine.Item(4) = TabelleInput.Rows(Line).Item(4)

                    TabelleAnzeige.Rows.Add(TabLine)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enables or disables the full-version features: the shopping list, the monthly and yearly
    ''' expense overviews, the yearly development and the point-accounts tab at position 3.
    ''' </summary>
    Private Sub Einstellen_Version_Haupt()
        If StandardEinstellungen.Vollversion = False Then
            'nur 3 Tabellen (Einnahmen, fixe Ausgaben, variable Ausgaben) 
            'Drucken/Export ; Einkaufsliste ; Übersichten einstellen

            mnuEinkliste.Enabled = False
            mnuAusgabenMon.Enabled = False
            mnuAusgabenJahr.Enabled = False
            mnuEntwicklung.Enabled = False

            ' The fourth tab page, point accounts, is switched off by position, which matches the
            ' page order that Sprache_Einstellen_Haupt labels.
            tabTabelle.TabPages(3).Enabled = False
        Else
            'alles freigeschaltet
            mnuEinkliste.Enabled = True
            mnuAusgabenMon.Enabled = True
            mnuAusgabenJahr.Enabled = True
            mnuEntwicklung.Enabled = True

            tabTabelle.TabPages(3).Enabled = True
        End If
    End Sub

#End Region

End Class
