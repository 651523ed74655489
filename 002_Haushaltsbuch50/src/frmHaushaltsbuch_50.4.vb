' Fills the main form's entry area, captions and tables from shared settings and data.
' Output_Unterkat lists the subcategories of the chosen income or expense category, and
' Output_StandWaehr writes the default currency name into every currency label.
' Sprache_Einstellen_Haupt and Einstellen_Version_Haupt set texts, logos and enabled features from
' StandardEinstellungen.Sprache and StandardEinstellungen.Vollversion, with any language other
' than "English" handled as German. Einstellen_DatenTabellen_Haupt passes each stored DataTable
' through Ermitteln_TabelleAnz_Haupt, which builds a fresh typed display copy with translated
' headers, then binds it through a new DataView and formats the grid columns by index.
Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

    ' Ausgabe der Unterkategorien in cmbbox nach Auswahl der Kategorie
    Private Sub Output_Unterkat()
        ' Rebuilds both subcategory combo boxes from the category arrays. Each subcategory list is
        ' read entry by entry until the string "break", which marks the end and is not shown. The
        ' selected combo index is used directly as the array index, so the category combo boxes
        ' must list categories in the same order as KategEin, KategAusFix and KategAusVar.
        Dim KatInd As Integer, UntKatInd As Integer, UntKat As String

        ' Einnahmen
        cmbEinUntKat.Items.Clear()
        ' Clearing Items does not reset the edit text, so the text is blanked explicitly; it stays
        ' empty when no category is selected or the list holds no entries.
        cmbEinUntKat.Text = ""

        ' SelectedIndex is -1 when nothing is selected; this check keeps the array from being
        ' indexed with -1.
        If Not IsNothing(KategEin) And cmbEinKat.SelectedIndex > -1 Then
            KatInd = cmbEinKat.SelectedIndex

            ' Reading index 0 before the loop lets an immediate "break" leave the list empty; e.g.
            ' entries "A", "B", "break" add two items and stop when index 2 is read.
            UntKat = KategEin(KatInd).UnterKateg(0)
            UntKatInd = 0

            ' The loop has no upper bound of its own and ends only at the end marker, so every
            ' subcategory list must contain it.
            Do Until UntKat = "break"
                cmbEinUntKat.Items.Add(UntKat)
                UntKatInd = UntKatInd + 1
                ' The marker check runs on this newly read entry before the next Add, so the
                ' marker itself is never added.
                UntKat = KategEin(KatInd).UnterKateg(UntKatInd)

            Loop

            If cmbEinUntKat.Items.Count > 0 Then
                ' Shows the first subcategory as the current text, so the field is filled whenever
                ' the category has at least one entry.
                cmbEinUntKat.Text = cmbEinUntKat.Items(0)
            End If
        End If

        ' Ausgaben
        cmbAusUntKat.Items.Clear()
        ' The expense box is shared by fixed and variable expenses, so the radio buttons decide
        ' which array fills it; if neither is checked it stays empty.
        cmbAusUntKat.Text = ""

        ' Ausgaben, fix
        If rdbAusFix.Checked And Not IsNothing(KategAusFix) And cmbAusKat.SelectedIndex > -1 Then
            ' Fixed and variable expenses share cmbAusKat, so its index refers to KategAusFix here
            ' and to KategAusVar in the next branch.
            KatInd = cmbAusKat.SelectedIndex

            ' Same end-marker walk as for income, over the fixed-expense array.
            UntKat = KategAusFix(KatInd).UnterKateg(0)
            UntKatInd = 0

            Do Until UntKat = "break"
                cmbAusUntKat.Items.Add(UntKat)
                UntKatInd = UntKatInd + 1
                UntKat = KategAusFix(KatInd).UnterKateg(UntKatInd)

            Loop

            If cmbAusUntKat.Items.Count > 0 Then
                cmbAusUntKat.Text = cmbAusUntKat.Items(0)
            End If

            ' Ausgaben, variabel
        ElseIf rdbAusVar.Checked And Not IsNothing(KategAusVar) And cmbAusKat.SelectedIndex > -1 Then
            ' Same end-marker walk over KategAusVar when the variable-expense radio button is
            ' checked.
            KatInd = cmbAusKat.SelectedIndex

            UntKat = KategAusVar(KatInd).UnterKateg(0)
            UntKatInd = 0

            Do Until UntKat = "break"
                cmbAusUntKat.Items.Add(UntKat)
                UntKatInd = UntKatInd + 1
                UntKat = KategAusVar(KatInd).UnterKateg(UntKatInd)

            Loop

            If cmbAusUntKat.Items.Count > 0 Then
                cmbAusUntKat.Text = cmbAusUntKat.Items(0)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Copies the default currency name into the currency labels of the entry area, the totals and
    ''' the three tables; amounts are not converted here, the labels only show this one name.
    ''' </summary>
    Private Sub Output_StandWaehr()

        ' Standardwährung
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
    ''' Sets every caption of the main form for the chosen language. "English" gets English texts;
    ''' "Deutsch" and any other value get the German texts, so the first and last branch have to
    ''' stay identical when captions change.
    ''' </summary>
    Private Sub Sprache_Einstellen_Haupt()

        Dim strSprache As String

        ' Sprache abrufen
        strSprache = StandardEinstellungen.Sprache

        ' Each branch writes the same set of controls; a control written in only one branch would
        ' keep the text of the previously set language after a switch.
        If strSprache = "Deutsch" Then
            ' Überschrift
            If StandardEinstellungen.Vollversion Then
                ' The title gets the suffix "PREMIUM" only for the full version.
                Me.Text = "Haushaltsbuch 5.0 PREMIUM"
            Else
                Me.Text = "Haushaltsbuch 5.0"
            End If

            ' Menüpunkte
            mnuDatei.Text = "Datei"
            mnuDrucken.Text = "Drucken"
            mnuBeenden.Text = "Beenden"
            mnuExtras.Text = "Extras"
            mnuTaschenrechner.Text = "Taschenrechner"
            mnuWaehrRechner.Text = "Währungsrechner"
            mnuEinkliste.Text = "Einkaufsliste"
            mnuOptionen.Text = "Optionen"
            ' Format with "0.00" always prints two decimals, e.g. a price of 9.9 becomes "9.90"
            ' (with the current culture's decimal separator), followed by the euro sign.
            mnuKaufen.Text = "Vollversion anmelden / kaufen für " + Format(Preis, "0.00") + " €"
            mnuRegistrierung.Text = "Registrierung (via Internet)"
            mnuAuswertung.Text = "Auswertung"
            mnuMonat.Text = "Monatsübersicht"
            mnuAusgabenMon.Text = "Monatliche Ausgabenübersicht"
            mnuJahr.Text = "Jahresübersicht"
            mnuAusgabenJahr.Text = "Jährliche Ausgabenübersicht"
            mnuEntwicklung.Text = "Jährliche Entwicklung"
            mnuInfo.Text = "Info..."
            mnuHilfe.Text = "Hilfe"

            ' Kontextmenu
            mnuConMonatlich.Text = "Monatlich"
            mnuConEntfernen.Text = "Entfernen aus Liste"
            mnuConBenutzer.Text = "Benutzerdefiniert"

            ' Daten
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

            ' Tabellen
            tabTabelle.TabPages(0).Text = "Einnahmen"
            ' Tab pages are addressed by position 0 to 3 (income, fixed, variable, point
            ' accounts), so reordering the tabs would mislabel them.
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

            ' Übersicht
            grpGesAus.Text = "Gesamtübersicht"
            lblSummeEin.Text = "Summe Einnahmen"
            lblSummeAus.Text = "Summe Ausgaben"
            lblUebersch.Text = "Monatsüberschuss / -fehlbetrag"

        ElseIf strSprache = "English" Then
            ' Überschrift
            If StandardEinstellungen.Vollversion Then
                Me.Text = "Household Accounting Book 5.0 PREMIUM"
            Else
                Me.Text = "Household Accounting Book 5.0"
            End If

            ' Menüpunkte
            mnuDatei.Text = "File"
            mnuDrucken.Text = "Print"
            mnuBeenden.Text = "Close"
            mnuExtras.Text = "Tools"
            mnuTaschenrechner.Text = "Calculator"
            mnuWaehrRechner.Text = "Currency calculator"
            mnuEinkliste.Text = "Shopping list"
            mnuOptionen.Text = "Options"
            ' Same price formatting as in the German branch; the euro sign is appended in every
            ' language.
            mnuKaufen.Text = "Activate / buy full version for " + Format(Preis, "0.00") + " €"
            mnuRegistrierung.Text = "Register (via internet)"
            mnuAuswertung.Text = "Evaluation"
            mnuMonat.Text = "Monthly overview"
            mnuAusgabenMon.Text = "Monthly expense overview"
            mnuJahr.Text = "Yearly overview"
            mnuAusgabenJahr.Text = "Yearly expense overview"
            mnuEntwicklung.Text = "Yearly development"
            mnuInfo.Text = "About..."
            mnuHilfe.Text = "Help"

            ' Kontextmenu
            mnuConMonatlich.Text = "Monthly"
            mnuConEntfernen.Text = "Remove from list"
            mnuConBenutzer.Text = "User defined"

            ' Daten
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

            ' Tabellen
            tabTabelle.TabPages(0).Text = "Income"
            ' Same tab positions as in the German branch.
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

            ' Übersicht
            grpGesAus.Text = "Overview"
            lblSummeEin.Text = "Total income"
            lblSummeAus.Text = "Total expenses"
            lblUebersch.Text = "Monthly profit / -loss"
        Else
            ' Überschrift
            If StandardEinstellungen.Vollversion Then
                ' The fallback branch repeats the German texts for any unrecognised language
                ' value.
                Me.Text = "Haushaltsbuch 5.0 PREMIUM"
            Else
                Me.Text = "Haushaltsbuch 5.0"
            End If

            ' Menüpunkte
            mnuDatei.Text = "Datei"
            mnuDrucken.Text = "Drucken"
            mnuBeenden.Text = "Beenden"
            mnuExtras.Text = "Extras"
            mnuTaschenrechner.Text = "Taschenrechner"
            mnuWaehrRechner.Text = "Währungsrechner"
            mnuEinkliste.Text = "Einkaufsliste"
            mnuOptionen.Text = "Optionen"
            mnuKaufen.Text = "Vollversion anmelden / kaufen für " + Format(Preis, "0.00") + " €"
            mnuRegistrierung.Text = "Registrierung (via Internet)"
            mnuAuswertung.Text = "Auswertung"
            mnuMonat.Text = "Monatsübersicht"
            mnuAusgabenMon.Text = "Monatliche Ausgabenübersicht"
            mnuJahr.Text = "Jahresübersicht"
            mnuAusgabenJahr.Text = "Jährliche Ausgabenübersicht"
            mnuEntwicklung.Text = "Jährliche Entwicklung"
            mnuInfo.Text = "Info..."
            mnuHilfe.Text = "Hilfe"

            ' Kontextmenu
            mnuConMonatlich.Text = "Monatlich"
            mnuConEntfernen.Text = "Entfernen aus Liste"
            mnuConBenutzer.Text = "Benutzerdefiniert"

            ' Daten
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

            ' Tabellen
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

            ' Übersicht
            grpGesAus.Text = "Gesamtübersicht"
            lblSummeEin.Text = "Summe Einnahmen"
            lblSummeAus.Text = "Summe Ausgaben"
            lblUebersch.Text = "Monatsüberschuss / -fehlbetrag"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grids from the stored tables. For each grid the order is: build the display
    ''' table, wrap it in a new DataView, bind, then format columns by index; formatting has to
    ''' follow the binding because the grid columns are generated from the bound table. The grids
    ''' show copies, so edits made in a grid do not reach TabelleEinnahmen or the other stored
    ''' tables.
    ''' </summary>
    Private Sub Einstellen_DatenTabellen_Haupt()

        ' Tabellen, die in Gridviews eingefügt sind, erhalten so ein einheitliches Aussehen
        ' in Bezug auf Überschrift, Format etc.
        ' Vor dem Binden müssen jeweils die Titel des Gridviews übersetzt werden!

        ' Einnahmen
        ' Titel des Gridviews und Binden
        Ermitteln_TabelleAnz_Haupt(TabelleEinnahmen, TabelleEinnahmenAnzeige)
        ' Ermitteln_TabelleAnz_Haupt replaces TabelleEinnahmenAnzeige with a new object, so a new
        ' DataView is needed; a view kept from an earlier call would still show the old table.
        ViewTabEinnahmenAnzeige = New DataView(TabelleEinnahmenAnzeige)
        grdEin.DataSource = ViewTabEinnahmenAnzeige

        ' Dezimalstellen anpassen
        grdEin.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Column 3 is the amount, typed Single by Ermitteln_TabelleAnz_Haupt, so the "0.00" format
        ' applies; e.g. 12.5 is shown as 12.50, with the culture's separator.
        grdEin.Columns(3).DefaultCellStyle.Format = "0.00"

        ' Spaltenbreiten einstellen
        grdEin.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Kateg
        ' Widths come from the stored settings in the column order category, subcategory, date,
        ' amount, currency.
        grdEin.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_UnterKateg
        grdEin.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Datum
        grdEin.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Betrag
        grdEin.Columns(4).Width = StandardEinstellungen.SpaltenBreite.BreiteEin_Waehr

        ' Sortierung auswählen
        If StandardEinstellungen.Sortierung.SortEinnahmenRichtung = 1 Then
            ' A stored direction of 1 sorts ascending and any other value sorts descending; the
            ' stored column value selects the grid column to sort by.
            grdEin.Sort(grdEin.Columns(StandardEinstellungen.Sortierung.SortEinnahmenSpalte), System.ComponentModel.ListSortDirection.Ascending)
        Else
            grdEin.Sort(grdEin.Columns(StandardEinstellungen.Sortierung.SortEinnahmenSpalte), System.ComponentModel.ListSortDirection.Descending)
        End If


        ' Kontextmenu einstellen
        If grdEin.Rows.Count > 0 And StandardEinstellungen.EinahmenSpeichern = True Then
            ' The context menu is attached only when the grid has rows and the saving option for
            ' this table is on; otherwise it is removed, so an empty grid offers no menu.
            grdEin.ContextMenuStrip = mnuContext
        Else
            grdEin.ContextMenuStrip = Nothing
        End If

        ' Aktualisieren
        grdEin.Refresh()


        ' Ausgaben, fix
        ' Titel des Gridviews und Binden
        Ermitteln_TabelleAnz_Haupt(TabelleAusgabenFix, TabelleAusgabenFixAnzeige)
        ' Same steps for fixed expenses, with their own widths, sort settings and saving option.
        ViewTabAusgabenFixAnzeige = New DataView(TabelleAusgabenFixAnzeige)
        grdAusFix.DataSource = ViewTabAusgabenFixAnzeige

        ' Dezimalstellen anpassen
        grdAusFix.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdAusFix.Columns(3).DefaultCellStyle.Format = "0.00"

        ' Spaltenbreiten einstellen
        grdAusFix.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Kateg
        grdAusFix.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_UnterKateg
        grdAusFix.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Datum
        grdAusFix.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Betrag
        grdAusFix.Columns(4).Width = StandardEinstellungen.SpaltenBreite.BreiteAusFix_Waehr

        ' Sortierung auswählen
        If StandardEinstellungen.Sortierung.SortAusFixRichtung = 1 Then
            ' Same direction rule: 1 ascending, any other value descending.
            grdAusFix.Sort(grdAusFix.Columns(StandardEinstellungen.Sortierung.SortAusFixSpalte), System.ComponentModel.ListSortDirection.Ascending)
        Else
            grdAusFix.Sort(grdAusFix.Columns(StandardEinstellungen.Sortierung.SortAusFixSpalte), System.ComponentModel.ListSortDirection.Descending)
        End If

        ' Kontextmenu einstellen
        If grdAusFix.Rows.Count > 0 And StandardEinstellungen.AusgFixSpeichern = True Then
            grdAusFix.ContextMenuStrip = mnuContext
        Else
            grdAusFix.ContextMenuStrip = Nothing
        End If

        ' Aktualisieren
        grdAusFix.Refresh()


        ' Ausgaben, variabel
        ' Titel des Gridviews und Binden
        Ermitteln_TabelleAnz_Haupt(TabelleAusgabenVar, TabelleAusgabenVarAnzeige)
        ' Same binding, formatting and sort steps for variable expenses.
        ViewTabAusgabenVarAnzeige = New DataView(TabelleAusgabenVarAnzeige)
        grdAusVar.DataSource = ViewTabAusgabenVarAnzeige

        ' Dezimalstellen anpassen
        grdAusVar.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdAusVar.Columns(3).DefaultCellStyle.Format = "0.00"

        ' Spaltenbreiten einstellen
        grdAusVar.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Kateg
        grdAusVar.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_UnterKateg
        grdAusVar.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Datum
        grdAusVar.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Betrag
        grdAusVar.Columns(4).Width = StandardEinstellungen.SpaltenBreite.BreiteAusVar_Waehr

        ' Sortierung auswählen
        If StandardEinstellungen.Sortierung.SortAusVarRichtung = 1 Then
            grdAusVar.Sort(grdAusVar.Columns(StandardEinstellungen.Sortierung.SortAusVarSpalte), System.ComponentModel.ListSortDirection.Ascending)
        Else
            grdAusVar.Sort(grdAusVar.Columns(StandardEinstellungen.Sortierung.SortAusVarSpalte), System.ComponentModel.ListSortDirection.Descending)
        End If


        ' Aktualisieren
        grdAusVar.Refresh()

        ' The point-account grid is only built and bound in the full version; in the free version
        ' its tab is disabled by Einstellen_Version_Haupt.
        If StandardEinstellungen.Vollversion = True Then
            ' Punktekonten
            ' Titel des Gridviews und Binden
            Ermitteln_TabelleAnz_Haupt(TabellePunkteKonten, TabellePunkteKontenAnzeige)
            ' Ermitteln_TabelleAnz_Haupt recognises this table by its four columns and builds the
            ' name, points, date, link layout.
            ViewTabPunkteKontenAnzeige = New DataView(TabellePunkteKontenAnzeige)
            grdPunkteKonten.DataSource = ViewTabPunkteKontenAnzeige

            ' Link-Spalte formatieren
            grdPunkteKonten.Columns(3).DefaultCellStyle.ForeColor = Drawing.Color.Blue
            ' Column 3 holds the link text; it is drawn blue and underlined, with the form's font
            ' as the base.
            grdPunkteKonten.Columns(3).DefaultCellStyle.Font = New Drawing.Font(Font, FontStyle.Underline)

            ' Spaltenbreiten einstellen
            grdPunkteKonten.Columns(0).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Name
            ' Widths in the column order name, points, date, link.
            grdPunkteKonten.Columns(1).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Punkte
            grdPunkteKonten.Columns(2).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Datum
            grdPunkteKonten.Columns(3).Width = StandardEinstellungen.SpaltenBreite.BreitePunkte_Link

            ' Sortierung auswählen
            If StandardEinstellungen.Sortierung.SortPunkteRichtung = 1 Then
                ' Same direction rule as the other grids.
                grdPunkteKonten.Sort(grdPunkteKonten.Columns(StandardEinstellungen.Sortierung.SortPunkteSpalte), System.ComponentModel.ListSortDirection.Ascending)
            Else
                grdPunkteKonten.Sort(grdPunkteKonten.Columns(StandardEinstellungen.Sortierung.SortPunkteSpalte), System.ComponentModel.ListSortDirection.Descending)
            End If

            ' Aktualisieren
            grdPunkteKonten.Refresh()
        End If
    End Sub

    ' Ermittlung der Tabellen die in Gridviews der Haupt-Form angezeigt werden
    Private Sub Ermitteln_TabelleAnz_Haupt(ByVal TabelleInput As DataTable, _
                                           ByRef TabelleAnzeige As DataTable)

        ' Datentabelle zur anschließenden Anzeige
        Dim DatenZeile As DataRow

        ' Hilfsvariablen
        Dim n As Integer

        ' Leere Anzeige-Tabelle erzeugen
        TabelleAnzeige = New DataTable

        ' Builds a new display table with translated headers and copies every row of TabelleInput
        ' into it by position. An input with exactly four columns is treated as a point-account
        ' table; any other column count is treated as a booking table and needs at least five
        ' columns, of which the first five are copied. TabelleAnzeige is passed ByRef and
        ' replaced, so the caller's field points to the new table afterwards.
        If TabelleInput.Columns.Count = 4 Then
            ' Titel anpassen
            Select Case StandardEinstellungen.Sprache
                ' Only the header texts differ between languages; the column order is the same in
                ' each case.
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

            ' Format der Spaltentypen bestimmen
            TabelleAnzeige.Columns(1).DataType = GetType(Single)
            ' Columns.Add(name) creates String columns; their types are changed here while the
            ' table is still empty, since a column's DataType cannot be changed once it holds
            ' data. Points become Single and the date becomes Date, so the grid sorts them
            ' numerically and chronologically instead of as text.
            TabelleAnzeige.Columns(2).DataType = GetType(Date)

            ' An empty input yields a table with headers only, and the grid shows no rows.
            If TabelleInput.Rows.Count > 0 Then
                For n = 0 To TabelleInput.Rows.Count - 1
                    DatenZeile = TabelleAnzeige.NewRow
                    ' Values are copied by position, not by name; assigning to the typed columns
                    ' converts them, and a value that cannot be converted to Single or Date raises
                    ' an exception.
                    DatenZeile(0) = TabelleInput.Rows(n).Item(0)
                    DatenZeile(1) = TabelleInput.Rows(n).Item(1)
                    DatenZeile(2) = TabelleInput.Rows(n).Item(2)
                    DatenZeile(3) = TabelleInput.Rows(n).Item(3)

                    ' Datenzeile zur Anzeigetabelle hinzufügen
                    TabelleAnzeige.Rows.Add(DatenZeile)
                Next
            End If

        Else

            ' Titel anpassen
            Select Case StandardEinstellungen.Sprache
                ' Booking layout: category, subcategory, date, amount, currency, in every
                ' language.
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

            ' Format der Spaltentypen bestimmen
            TabelleAnzeige.Columns(2).DataType = GetType(Date)
            ' Date at index 2 and amount at index 3 get their types before any row is added;
            ' Einstellen_DatenTabellen_Haupt relies on index 3 being the numeric amount for its
            ' "0.00" format.
            TabelleAnzeige.Columns(3).DataType = GetType(Single)

            If TabelleInput.Rows.Count > 0 Then
                For n = 0 To TabelleInput.Rows.Count - 1
                    DatenZeile = TabelleAnzeige.NewRow
                    DatenZeile(0) = TabelleInput.Rows(n).Item(0)
                    DatenZeile(1) = TabelleInput.Rows(n).Item(1)
                    DatenZeile(2) = TabelleInput.Rows(n).Item(2)
                    DatenZeile(3) = TabelleInput.Rows(n).Item(3)
                    ' The currency column keeps the String type and is copied as text.
                    DatenZeile(4) = TabelleInput.Rows(n).Item(4)

                    ' Datenzeile zur Anzeigetabelle hinzufügen
                    TabelleAnzeige.Rows.Add(DatenZeile)
                Next
            End If
        End If

    End Sub

    ' Einstellungen bzgl. der Vollversion
    Private Sub Einstellen_Version_Haupt()

        ' Shows the logo for the current language and version and enables or disables the
        ' full-version features. All four logos are hidden first, so a change of language or
        ' version does not leave the previous logo visible.
        Dim strSprache As String

        ' Letztes Logo ausblenden
        picLogoHaupt.Visible = False
        picLogoHaupt_Free.Visible = False
        picLogoHauptEng.Visible = False
        picLogoHauptEng_Free.Visible = False

        ' Free-Version
        If StandardEinstellungen.Vollversion = False Then
            ' Logo choice follows the same language rule as the captions: "English" selects the
            ' English logo, any other value the German one.
            strSprache = StandardEinstellungen.Sprache
            If strSprache = "Deutsch" Then
                picLogoHaupt_Free.Visible = True
            ElseIf strSprache = "English" Then
                picLogoHauptEng_Free.Visible = True
            Else
                picLogoHaupt_Free.Visible = True
            End If

            ' Menü
            mnuEinkliste.Enabled = False
            ' Together with the shopping list entry above, these evaluations and the point-account
            ' tab are unavailable in the free version; the full-version branch re-enables the same
            ' items, so both lists must stay in step.
            mnuAusgabenMon.Enabled = False
            mnuAusgabenJahr.Enabled = False
            mnuEntwicklung.Enabled = False

            ' Tabelle
            tabTabelle.TabPages(3).Enabled = False


            ' Vollversion
        Else
            ' Full version: same language rule for the logo, and every item disabled in the free
            ' branch is enabled again.
            strSprache = StandardEinstellungen.Sprache
            If strSprache = "Deutsch" Then
                picLogoHaupt.Visible = True
            ElseIf strSprache = "English" Then
                picLogoHauptEng.Visible = True
            Else
                picLogoHaupt.Visible = True
            End If
            picLogoHaupt_Free.Visible = False
            picLogoHaupt.Visible = True

            ' Menü
            mnuEinkliste.Enabled = True
            mnuAusgabenMon.Enabled = True
            mnuAusgabenJahr.Enabled = True
            mnuEntwicklung.Enabled = True

            ' Tabelle
            tabTabelle.TabPages(3).Enabled = True

        End If

    End Sub

End Class
