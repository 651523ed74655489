' Lets the user choose a period (month, year or a custom date range) and which tables and charts
' to print, then builds print tables from the matching income, fixed-expense and variable-expense
' data and sends them to the printer. On load it creates the shared fonts, brushes and pens,
' applies the language texts and the window layout, restores the print options saved in
' StandardEinstellungen.DruckenMonat, and then applies the version limits; on close those options
' are written back. Changing the period updates the window title and layout. cmdDrucken_Click
' names the document and calls Ermitteln_Druckdaten, which refills the three print tables and
' their sums. It shows the print dialog only if at least one option is checked and at least one
' table has rows, and closes the form after printing.
Partial Public Class frmDrucken
    Inherits System.Windows.Forms.Form


#Region "DruckenFenster"

    ''' <summary>
    ''' The order of calls matters here. Einstellen_Sprache_Drucken refills cmbZeitraum and selects
    ''' index 0, which raises cmbZeitraum_SelectedIndexChanged and sets the month title.
    ''' Einstellen_Version_Drucken runs last so that the limited version overrides the restored
    ''' options.
    ''' </summary>
    Private Sub frmDrucken_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Druckobjekte (Kopfhöhe in Zeilen der großen fetten Schrift)
        DruckFontGross = New Font("Arial", 16)
        DruckFontGross_Fett = New Font("Arial", 16, FontStyle.Bold)
        DruckFontMittel = New Font("Arial", 10)
        DruckFontMittel_Fett = New Font("Arial", 10, FontStyle.Bold)
        DruckFontKlein = New Font("Arial", 8)
        ' The brushes, pens and fonts go into shared fields that are created anew each time the
        ' form loads; this form only creates them and never draws with them.
        Brush_Schwarz = New SolidBrush(Color.Black) : Brush_Grau = New SolidBrush(Color.Gray)
        Brush_Rot = New SolidBrush(Color.Red) : Brush_Weiss = New SolidBrush(Color.White)
        Pen_Schwarz = New Pen(Color.Black) : Pen_Grau = New Pen(Color.Gray)
        ' With a value of 2, the page header is two lines of DruckFontGross_Fett high.
        RelKopfHoehe = 2

        ' The language setup must run before the layout setup, because it fills cmbZeitraum, and
        ' Einstellen_Fenster_Drucken branches on the selected index.
        Einstellen_Sprache_Drucken()
        Einstellen_Fenster_Drucken()

        'Druckeinstellung beim letzten Schließen werden geladen!
        chkDruckenTabUebers.Checked = StandardEinstellungen.DruckenMonat.DruckTabUebers
        chkDruckenTabGesamt.Checked = StandardEinstellungen.DruckenMonat.DruckTabGesamt
        chkDruckenMonat.Checked = StandardEinstellungen.DruckenMonat.DruckMonUebers
        chkDruckenAusgaben.Checked = StandardEinstellungen.DruckenMonat.DruckAusgaben
        ' Both radio buttons are set explicitly, so exactly one is checked whatever their designer
        ' defaults are.
        If StandardEinstellungen.DruckenMonat.DruckAusgTorte = True Then
            rdbDruckenTorte.Checked = True
            rdbDruckenSaeule.Checked = False
        Else
            rdbDruckenTorte.Checked = False
            rdbDruckenSaeule.Checked = True
        End If
        ' The handler is called directly because assigning Checked its current value raises no
        ' CheckedChanged event, which would leave the chart-type radio buttons with the wrong
        ' enabled state.
        chkDruckenAusgaben_CheckedChanged(sender, e)
        ' In the limited version this unchecks and disables the expense chart even if the saved
        ' settings had it on.
        Einstellen_Version_Drucken()
    End Sub

    ''' <summary>
    ''' Runs after both Cancel and a successful print, so the options are saved either way. In the
    ''' limited version chkDruckenAusgaben was forced off, so False is stored for it.
    ''' </summary>
    Private Sub frmDrucken_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        '--------------------------------------------------------------
        '   Druckeinstellung beim letzten Schließen werden gesichert!
        '--------------------------------------------------------------
        StandardEinstellungen.DruckenMonat.DruckTabUebers = chkDruckenTabUebers.Checked
        StandardEinstellungen.DruckenMonat.DruckTabGesamt = chkDruckenTabGesamt.Checked
        StandardEinstellungen.DruckenMonat.DruckMonUebers = chkDruckenMonat.Checked
        StandardEinstellungen.DruckenMonat.DruckAusgaben = chkDruckenAusgaben.Checked
        ' Only the pie choice is stored; False means the column chart, matching how the Load
        ' handler reads it back.
        StandardEinstellungen.DruckenMonat.DruckAusgTorte = rdbDruckenTorte.Checked
    End Sub

    ''' <summary>
    ''' The title is first reset to the base text for the language and then suffixed. Index 0
    ''' appends the month name and year of the shared Datum value, index 1 appends only the year,
    ''' and index 2 (custom) appends nothing. For example, Datum.Month = 3 appends MonthName(3), a
    ''' space and the year. MonthName uses the current culture, not the language setting.
    ''' </summary>
    Private Sub cmbZeitraum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZeitraum.SelectedIndexChanged
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Übersicht drucken..."
            Case "English"
                Me.Text = "Print overview..."
            Case Else
                Me.Text = "Übersicht drucken..."

        End Select

        '----------------------------------------------------------------
        '  Fensterbezeichnung an die Druckdatenauswahl anpassen!
        '----------------------------------------------------------------
        If cmbZeitraum.SelectedIndex = 0 Then
            ' The suffix follows the "..." directly with no separating space.
            Me.Text &= MonthName(Datum.Month) & " " & Year(Datum)
        ElseIf cmbZeitraum.SelectedIndex = 1 Then
            Me.Text &= Datum.Year
        End If

        ' Re-layout is needed because switching to or from the custom period shows or hides the
        ' date range group and changes the form height.
        Einstellen_Fenster_Drucken()
    End Sub

    ''' <summary>
    ''' Keeps start &lt;= end by moving the end date up to the start. Setting dtpEnde.Value raises
    ''' dtpEnde_ValueChanged, but there the condition is then false, so the two handlers do not
    ''' loop.
    ''' </summary>
    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        If dtpStart.Value > dtpEnde.Value Then
            dtpEnde.Value = dtpStart.Value
        End If
    End Sub

    ''' <summary>
    ''' If the user moves the end before the start, the end snaps back to the start date; the start
    ''' is never moved back.
    ''' </summary>
    Private Sub dtpEnde_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnde.ValueChanged
        If dtpStart.Value > dtpEnde.Value Then
            dtpEnde.Value = dtpStart.Value
        End If
    End Sub

    ''' <summary>
    ''' Only the controls are disabled; both picker values are still passed to
    ''' BenutzerDefEinAus_ReadIn together with the all-data flag.
    ''' </summary>
    Private Sub chkAlleDaten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlleDaten.CheckedChanged
        If chkAlleDaten.Checked = True Then
            lblVon.Enabled = False
            lblBis.Enabled = False
            dtpStart.Enabled = False
            dtpEnde.Enabled = False
        Else
            lblVon.Enabled = True
            lblBis.Enabled = True
            dtpStart.Enabled = True
            dtpEnde.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The chart type only applies to the expense chart, so the radio buttons follow that checkbox.
    ''' </summary>
    Private Sub chkDruckenAusgaben_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDruckenAusgaben.CheckedChanged
        If chkDruckenAusgaben.Checked = True Then
            rdbDruckenTorte.Enabled = True
            rdbDruckenSaeule.Enabled = True
        Else
            rdbDruckenTorte.Enabled = False
            rdbDruckenSaeule.Enabled = False
        End If
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Close()
    End Sub

    ''' <summary>
    ''' The document name follows the period. Format(..., "00") pads the month to two digits, so
    ''' month 3 gives "_03" and month 11 gives "_11". The custom period has no date suffix.
    ''' </summary>
    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        If cmbZeitraum.SelectedIndex = 0 Then
            prtDocHaupt.DocumentName = "Haushaltsbuch_" & Datum.Year & "_" & Format(Datum.Month, "00")
        ElseIf cmbZeitraum.SelectedIndex = 1 Then
            prtDocHaupt.DocumentName = "Haushaltsbuch_" & Datum.Year
        Else
            prtDocHaupt.DocumentName = "Haushaltsbuch"
        End If

        ' Binding the document to the dialog makes the printer chosen in the dialog apply to
        ' prtDocHaupt.
        dlgPrintHaupt.Document = prtDocHaupt

        ' The print tables and sums are rebuilt on every click, before the checks below, so they
        ' always reflect the current period selection.
        Ermitteln_Druckdaten()
        '------------------------------------------
        '  Überprüfen ob Daten vorhanden sind?
        '------------------------------------------
        If chkDruckenTabUebers.Checked = True Or chkDruckenTabGesamt.Checked = True _
           Or chkDruckenMonat.Checked = True Or chkDruckenAusgaben.Checked = True Then
            ' Printing requires at least one of the three print tables to have rows. If none of
            ' the four options is checked, the click does nothing beyond refilling the data.
            If (DruckenTabelleEinnahmen.Rows.Count > 0) Or (DruckenTabelleAusgabenFix.Rows.Count > 0) _
                Or (DruckenTabelleAusgabenVariabel.Rows.Count > 0) Then
                ' Print is called only when the dialog returns OK. If the user cancels the dialog,
                ' the form stays open so the options can be changed.
                If dlgPrintHaupt.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    prtDocHaupt.Print()
                    Close()
                End If
            Else
                ' An unknown language falls back to the German message, as everywhere else in this
                ' form.
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Keine Daten für einen Ausdruck vorhanden!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("No data for printing available!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("Keine Daten für einen Ausdruck vorhanden!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
            End If
        End If
    End Sub

#End Region

#Region "Einstellen Fenster"

    ''' <summary>
    ''' Each branch adds the combo items in the same order: 0 = month, 1 = year, 2 = custom. The
    ''' index checks throughout the form depend on this order. Clearing the items resets the index
    ''' to -1, so setting it to 0 always raises SelectedIndexChanged. Any language other than
    ''' "English" gets the German texts.
    ''' </summary>
    Private Sub Einstellen_Sprache_Drucken()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Übersicht drucken..."
                lblZeitraum.Text = "Zeitraum:"
                cmbZeitraum.Items.Clear()
                cmbZeitraum.Items.Add("Monatsübersicht")
                cmbZeitraum.Items.Add("Jahresübersicht")
                cmbZeitraum.Items.Add("Benutzerdefiniert")
                cmbZeitraum.SelectedIndex = 0
                lblVon.Text = "Von"
                lblBis.Text = "...bis"
                chkAlleDaten.Text = "Alle Daten"
                grpDruckenTabellen.Text = "Tabellen"
                chkDruckenTabUebers.Text = "Tabellenübersicht"
                chkDruckenTabGesamt.Text = "Gesamtaufstellung"
                grpDruckenGrafiken.Text = "Grafiken"
                chkDruckenMonat.Text = "Grafische Gesamtübersicht"
                chkDruckenAusgaben.Text = "Grafische Ausgabenübersicht"
                rdbDruckenTorte.Text = "Tortendiagramm"
                rdbDruckenSaeule.Text = "Säulendiagramm"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
            Case "English"
                Me.Text = "Print overview..."
                lblZeitraum.Text = "Period of time:"
                cmbZeitraum.Items.Clear()
                cmbZeitraum.Items.Add("Monthly overview")
                cmbZeitraum.Items.Add("Yearly overview")
                cmbZeitraum.Items.Add("User defined")
                cmbZeitraum.SelectedIndex = 0
                lblVon.Text = "From"
                lblBis.Text = "...until"
                chkAlleDaten.Text = "All data"
                grpDruckenTabellen.Text = "Tables"
                chkDruckenTabUebers.Text = "Overview of tables"
                chkDruckenTabGesamt.Text = "Complete tables"
                grpDruckenGrafiken.Text = "Charts"
                chkDruckenMonat.Text = "Graphical overview"
                chkDruckenAusgaben.Text = "Graphical expenses overview"
                rdbDruckenTorte.Text = "Pie chart"
                rdbDruckenSaeule.Text = "Column chart"
                cmdAbbrechen.Text = "Cancel"
                cmdDrucken.Text = "Print"
            Case Else
                Me.Text = "Übersicht drucken..."
                lblZeitraum.Text = "Zeitraum:"
                cmbZeitraum.Items.Clear()
                cmbZeitraum.Items.Add("Monatsübersicht")
                cmbZeitraum.Items.Add("Jahresübersicht")
                cmbZeitraum.Items.Add("Benutzerdefiniert")
                cmbZeitraum.SelectedIndex = 0
                lblVon.Text = "Von"
                lblBis.Text = "...bis"
                chkAlleDaten.Text = "Alle Daten"
                grpDruckenTabellen.Text = "Tabellen"
                chkDruckenTabUebers.Text = "Tabellenübersicht"
                chkDruckenTabGesamt.Text = "Gesamtaufstellung"
                grpDruckenGrafiken.Text = "Grafiken"
                chkDruckenMonat.Text = "Grafische Gesamtübersicht"
                chkDruckenAusgaben.Text = "Grafische Ausgabenübersicht"
                rdbDruckenTorte.Text = "Tortendiagramm"
                rdbDruckenSaeule.Text = "Säulendiagramm"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
        End Select
    End Sub

    ''' <summary>
    ''' Without the full version, the expense chart and the period choice are locked, so printing
    ''' stays on the monthly view with tables and the overall chart. The full version re-enables the
    ''' period choice and syncs the radio buttons with the expense checkbox.
    ''' </summary>
    Private Sub Einstellen_Version_Drucken()
        If StandardEinstellungen.Vollversion = False Then
            ' Unchecking raises chkDruckenAusgaben_CheckedChanged, which disables the radio
            ' buttons again; the explicit lines below also cover the case where it was already
            ' unchecked.
            chkDruckenAusgaben.Checked = False
            chkDruckenAusgaben.Enabled = False
            rdbDruckenSaeule.Enabled = False
            rdbDruckenTorte.Enabled = False
            cmbZeitraum.Enabled = False
        Else
            ' chkDruckenMonat is only ever enabled here, never disabled.
            chkDruckenMonat.Enabled = True
            cmbZeitraum.Enabled = True
            If chkDruckenAusgaben.Checked = True Then
                rdbDruckenTorte.Enabled = True
                rdbDruckenSaeule.Enabled = True
            Else
                rdbDruckenTorte.Enabled = False
                rdbDruckenSaeule.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the custom period (index 2) shows the date range group. It moves the tables group down
    ''' 102 pixels (Top 54 to 156) and makes the form 101 pixels taller (350 to 451). The lower
    ''' controls are then stacked relative to the tables group.
    ''' </summary>
    Private Sub Einstellen_Fenster_Drucken()
        '----------------------------------------------------------------
        '  Fenstergröße und Struktur abhängig von der Datenauswahl
        '  dynamisch anpassen!
        '----------------------------------------------------------------
        If cmbZeitraum.SelectedIndex = 2 Then
            grpDruckenTabellen.Top = 156
            Me.Height = 451
            grpZeitraum.Visible = True
            lblVon.Visible = True
            lblBis.Visible = True
            dtpStart.Visible = True
            dtpEnde.Visible = True
            chkAlleDaten.Visible = True
        Else
            grpDruckenTabellen.Top = 54
            Me.Height = 350
            grpZeitraum.Visible = False
            lblVon.Visible = False
            lblBis.Visible = False
            dtpStart.Visible = False
            dtpEnde.Visible = False
            chkAlleDaten.Visible = False
        End If

        ' This must come after the tables group's Top is set, because Bottom is derived from it.
        ' The gap is 8 pixels.
        grpDruckenGrafiken.Top = grpDruckenTabellen.Bottom + 8

        ' The buttons sit 11 pixels below the charts group and share one Top, so they stay on a
        ' single row.
        cmdAbbrechen.Top = grpDruckenGrafiken.Bottom + 11
        cmdDrucken.Top = cmdAbbrechen.Top
    End Sub

#End Region

    ''' <summary>
    ''' Creates three empty print tables with views, each with the same five positional columns: 0
    ''' category, 1 subcategory, 2 date, 3 amount, 4 currency. It then fills them from the monthly
    ''' tables (index 0) or the yearly "Gesamt" tables (index 1). For the custom period it passes
    ''' each table, a source key, the all-data flag and both picker values to
    ''' BenutzerDefEinAus_ReadIn. New tables on every call stop rows from piling up across repeated
    ''' print attempts.
    ''' </summary>
    Private Sub Ermitteln_Druckdaten()
        '----------------------------------------------------------------
        '  Datatable mit DataView für die zuzordnenden Datenübergaben
        '  vorbereiten!
        '----------------------------------------------------------------
        DruckenTabelleEinnahmen = New DataTable("DruckenEinnahmen")
        ViewDruckenTabelleEinnahmen = New DataView(DruckenTabelleEinnahmen)

        '----------------------------------------------------------------
        '  Struktur der Datatable in Abhängigkeit der Spracheinstellung
        '  anpassen!
        '----------------------------------------------------------------
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleEinnahmen.Columns.Add("Kategorie")
                DruckenTabelleEinnahmen.Columns.Add("Unterkategorie")
                DruckenTabelleEinnahmen.Columns.Add("Datum")
                DruckenTabelleEinnahmen.Columns.Add("Betrag")
                DruckenTabelleEinnahmen.Columns.Add("Währung")
            Case "English"
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleEinnahmen.Columns.Add("Category")
                DruckenTabelleEinnahmen.Columns.Add("Sub category")
                DruckenTabelleEinnahmen.Columns.Add("Date")
                DruckenTabelleEinnahmen.Columns.Add("Amount")
                DruckenTabelleEinnahmen.Columns.Add("Currency")
            Case Else
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleEinnahmen.Columns.Add("Kategorie")
                DruckenTabelleEinnahmen.Columns.Add("Unterkategorie")
                DruckenTabelleEinnahmen.Columns.Add("Datum")
                DruckenTabelleEinnahmen.Columns.Add("Betrag")
                DruckenTabelleEinnahmen.Columns.Add("Währung")
        End Select
        ' Column names depend on the language, so the types are set by position. Date and Single
        ' apply in both languages; setting them is allowed because the table has no rows yet. The
        ' other columns stay as strings.
        DruckenTabelleEinnahmen.Columns(2).DataType = GetType(Date)
        DruckenTabelleEinnahmen.Columns(3).DataType = GetType(Single)

        '----------------------------------------------------------------
        '  Datatable mit DataView für die zuzordnenden Datenübergaben
        '  vorbereiten!
        '----------------------------------------------------------------
        DruckenTabelleAusgabenFix = New DataTable("DruckenAusgabenFix")
        ViewDruckenTabelleAusgabenFix = New DataView(DruckenTabelleAusgabenFix)

        '----------------------------------------------------------------
        '  Struktur der Datatable in Abhängigkeit der Spracheinstellung
        '  anpassen!
        '----------------------------------------------------------------
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleAusgabenFix.Columns.Add("Kategorie")
                DruckenTabelleAusgabenFix.Columns.Add("Unterkategorie")
                DruckenTabelleAusgabenFix.Columns.Add("Datum")
                DruckenTabelleAusgabenFix.Columns.Add("Betrag")
                DruckenTabelleAusgabenFix.Columns.Add("Währung")
            Case "English"
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleAusgabenFix.Columns.Add("Category")
                DruckenTabelleAusgabenFix.Columns.Add("Sub category")
                DruckenTabelleAusgabenFix.Columns.Add("Date")
                DruckenTabelleAusgabenFix.Columns.Add("Amount")
                DruckenTabelleAusgabenFix.Columns.Add("Currency")
            Case Else
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleAusgabenFix.Columns.Add("Kategorie")
                DruckenTabelleAusgabenFix.Columns.Add("Unterkategorie")
                DruckenTabelleAusgabenFix.Columns.Add("Datum")
                DruckenTabelleAusgabenFix.Columns.Add("Betrag")
                DruckenTabelleAusgabenFix.Columns.Add("Währung")
        End Select
        DruckenTabelleAusgabenFix.Columns(2).DataType = GetType(Date)
        DruckenTabelleAusgabenFix.Columns(3).DataType = GetType(Single)

        '----------------------------------------------------------------
        '  Datatable mit DataView für die zuzordnenden Datenübergaben
        '  vorbereiten!
        '----------------------------------------------------------------
        DruckenTabelleAusgabenVariabel = New DataTable("DruckenAusgabenVar")
        ViewDruckenTabelleAusgabenVariabel = New DataView(DruckenTabelleAusgabenVariabel)

        '----------------------------------------------------------------
        '  Struktur der Datatable in Abhängigkeit der Spracheinstellung
        '  anpassen!
        '----------------------------------------------------------------
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleAusgabenVariabel.Columns.Add("Kategorie")
                DruckenTabelleAusgabenVariabel.Columns.Add("Unterkategorie")
                DruckenTabelleAusgabenVariabel.Columns.Add("Datum")
                DruckenTabelleAusgabenVariabel.Columns.Add("Betrag")
                DruckenTabelleAusgabenVariabel.Columns.Add("Währung")
            Case "English"
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleAusgabenVariabel.Columns.Add("Category")
                DruckenTabelleAusgabenVariabel.Columns.Add("Sub category")
                DruckenTabelleAusgabenVariabel.Columns.Add("Date")
                DruckenTabelleAusgabenVariabel.Columns.Add("Amount")
                DruckenTabelleAusgabenVariabel.Columns.Add("Currency")
            Case Else
                'Spaltenüberschriften definieren und hinzufügen
                DruckenTabelleAusgabenVariabel.Columns.Add("Kategorie")
                DruckenTabelleAusgabenVariabel.Columns.Add("Unterkategorie")
                DruckenTabelleAusgabenVariabel.Columns.Add("Datum")
                DruckenTabelleAusgabenVariabel.Columns.Add("Betrag")
                DruckenTabelleAusgabenVariabel.Columns.Add("Währung")
        End Select
        DruckenTabelleAusgabenVariabel.Columns(2).DataType = GetType(Date)
        DruckenTabelleAusgabenVariabel.Columns(3).DataType = GetType(Single)

        '----------------------------------------------------------------
        '  Auswahl des Druckzeitraumes prüfen!
        '----------------------------------------------------------------
        If cmbZeitraum.SelectedIndex = 0 Then
            '----------------------------------------------------------------
            '   Detailierte Monatsdaten ermitteln
            '----------------------------------------------------------------

            '-------------------------------
            '    Daten der Einnahmen
            '-------------------------------
            If TabelleEinnahmen.Rows.Count > 0 Then
                ' Copies each row of the monthly income table by position, not by name. This works
                ' whatever language the source columns were named in, but relies on the source
                ' keeping the same five-column order.
                Dim zeile As DataRow
                Dim anzzeilen As Integer
                ' anzzeilen is the last row index: 3 rows give the range 0 to 2. The Count > 0
                ' guard above only skips the declarations, because a loop from 0 to -1 would not
                ' run anyway.
                anzzeilen = TabelleEinnahmen.Rows.Count - 1
                For i As Integer = 0 To anzzeilen
                    ' Each value must be convertible to the target column type (Date for item 2,
                    ' Single for item 3), or Rows.Add and the assignment fail.
                    zeile = DruckenTabelleEinnahmen.NewRow()
                    zeile(0) = TabelleEinnahmen.Rows(i).Item(0)
                    zeile(1) = TabelleEinnahmen.Rows(i).Item(1)
                    zeile(2) = TabelleEinnahmen.Rows(i).Item(2)
                    zeile(3) = TabelleEinnahmen.Rows(i).Item(3)
                    zeile(4) = TabelleEinnahmen.Rows(i).Item(4)
                    DruckenTabelleEinnahmen.Rows.Add(zeile)
                Next
            End If

            '-------------------------------
            '    Daten der Fixausgaben
            '-------------------------------
            If TabelleAusgabenFix.Rows.Count > 0 Then
                ' Same positional copy for the monthly fixed expenses into their own print table.
                Dim zeile As DataRow
                Dim anzzeilen As Integer
                anzzeilen = TabelleAusgabenFix.Rows.Count - 1
                For i As Integer = 0 To anzzeilen
                    zeile = DruckenTabelleAusgabenFix.NewRow()
                    zeile(0) = TabelleAusgabenFix.Rows(i).Item(0)
                    zeile(1) = TabelleAusgabenFix.Rows(i).Item(1)
                    zeile(2) = TabelleAusgabenFix.Rows(i).Item(2)
                    zeile(3) = TabelleAusgabenFix.Rows(i).Item(3)
                    zeile(4) = TabelleAusgabenFix.Rows(i).Item(4)
                    DruckenTabelleAusgabenFix.Rows.Add(zeile)
                Next
            End If

            '-------------------------------
            '    Daten der variablen Ausgaben
            '-------------------------------
            If TabelleAusgabenVar.Rows.Count > 0 Then
                ' Same positional copy for the monthly variable expenses. The source table here is
                ' TabelleAusgabenVar, while the print table is named ...Variabel.
                Dim zeile As DataRow
                Dim anzzeilen As Integer
                anzzeilen = TabelleAusgabenVar.Rows.Count - 1
                For i As Integer = 0 To anzzeilen
                    zeile = DruckenTabelleAusgabenVariabel.NewRow()
                    zeile(0) = TabelleAusgabenVar.Rows(i).Item(0)
                    zeile(1) = TabelleAusgabenVar.Rows(i).Item(1)
                    zeile(2) = TabelleAusgabenVar.Rows(i).Item(2)
                    zeile(3) = TabelleAusgabenVar.Rows(i).Item(3)
                    zeile(4) = TabelleAusgabenVar.Rows(i).Item(4)
                    DruckenTabelleAusgabenVariabel.Rows.Add(zeile)
                Next
            End If

        ElseIf cmbZeitraum.SelectedIndex = 1 Then
            '----------------------------------------------------------------
            '   Jahresdaten ermitteln
            '----------------------------------------------------------------

            '-------------------------------
            '    Daten der Einnahmen
            '-------------------------------
            If TabelleEinnahmenGesamt.Rows.Count > 0 Then
                ' The yearly period reads the "Gesamt" tables but fills the same three print
                ' tables with the same column layout, so the later steps need no period check.
                Dim zeile As DataRow
                Dim anzzeilen As Integer
                anzzeilen = TabelleEinnahmenGesamt.Rows.Count - 1
                For i As Integer = 0 To anzzeilen
                    zeile = DruckenTabelleEinnahmen.NewRow()
                    zeile(0) = TabelleEinnahmenGesamt.Rows(i).Item(0)
                    zeile(1) = TabelleEinnahmenGesamt.Rows(i).Item(1)
                    zeile(2) = TabelleEinnahmenGesamt.Rows(i).Item(2)
                    zeile(3) = TabelleEinnahmenGesamt.Rows(i).Item(3)
                    zeile(4) = TabelleEinnahmenGesamt.Rows(i).Item(4)
                    DruckenTabelleEinnahmen.Rows.Add(zeile)
                Next
            End If

            '-------------------------------
            '    Daten der Fixausgaben
            '-------------------------------
            If TabelleAusgabenFixGesamt.Rows.Count > 0 Then
                ' Yearly fixed expenses, copied by position like the monthly ones.
                Dim zeile As DataRow
                Dim anzzeilen As Integer
                anzzeilen = TabelleAusgabenFixGesamt.Rows.Count - 1
                For i As Integer = 0 To anzzeilen
                    zeile = DruckenTabelleAusgabenFix.NewRow()
                    zeile(0) = TabelleAusgabenFixGesamt.Rows(i).Item(0)
                    zeile(1) = TabelleAusgabenFixGesamt.Rows(i).Item(1)
                    zeile(2) = TabelleAusgabenFixGesamt.Rows(i).Item(2)
                    zeile(3) = TabelleAusgabenFixGesamt.Rows(i).Item(3)
                    zeile(4) = TabelleAusgabenFixGesamt.Rows(i).Item(4)
                    DruckenTabelleAusgabenFix.Rows.Add(zeile)
                Next
            End If

            '-------------------------------
            '    Daten der variablen Ausgaben
            '-------------------------------
            If TabelleAusgabenVarGesamt.Rows.Count > 0 Then
                ' Yearly variable expenses, copied by position like the monthly ones.
                Dim zeile As DataRow
                Dim anzzeilen As Integer
                anzzeilen = TabelleAusgabenVarGesamt.Rows.Count - 1
                For i As Integer = 0 To anzzeilen
                    zeile = DruckenTabelleAusgabenVariabel.NewRow()
                    zeile(0) = TabelleAusgabenVarGesamt.Rows(i).Item(0)
                    zeile(1) = TabelleAusgabenVarGesamt.Rows(i).Item(1)
                    zeile(2) = TabelleAusgabenVarGesamt.Rows(i).Item(2)
                    zeile(3) = TabelleAusgabenVarGesamt.Rows(i).Item(3)
                    zeile(4) = TabelleAusgabenVarGesamt.Rows(i).Item(4)
                    DruckenTabelleAusgabenVariabel.Rows.Add(zeile)
                Next
            End If

        Else
            '----------------------------------------------------------------
            '   Benutzerdefinierten Zeitraum ermitteln
            '----------------------------------------------------------------

            If chkAlleDaten.Checked = True Then
                '--------------------------------
                ' Alle Daten übergeben
                '--------------------------------

                '-------------------------------
                '    Daten der Einnahmen
                '-------------------------------
                BenutzerDefEinAus_ReadIn(DruckenTabelleEinnahmen, _
                                         "Einnahmen", _
                                         True, _
                                         dtpStart.Value, _
                                         dtpEnde.Value)

                '-------------------------------
                '    Daten der Fixausgaben
                '-------------------------------
                BenutzerDefEinAus_ReadIn(DruckenTabelleAusgabenFix, _
                                         "AusgabenFix", _
                                         True, _
                                         dtpStart.Value, _
                                         dtpEnde.Value)

                '-------------------------------
                '    Daten der variablen Ausgaben
                '-------------------------------
                BenutzerDefEinAus_ReadIn(DruckenTabelleAusgabenVariabel, _
                                         "AusgabenVar", _
                                         True, _
                                         dtpStart.Value, _
                                         dtpEnde.Value)
            Else
                '--------------------------------
                ' Nur anhand des Zeitraums auswerten
                '--------------------------------

                '-------------------------------
                '    Daten der Einnahmen
                '-------------------------------
                BenutzerDefEinAus_ReadIn(DruckenTabelleEinnahmen, _
                                         "Einnahmen", _
                                         False, _
                                         dtpStart.Value, _
                                         dtpEnde.Value)

                '-------------------------------
                '    Daten der Fixausgaben
                '-------------------------------
                BenutzerDefEinAus_ReadIn(DruckenTabelleAusgabenFix, _
                                         "AusgabenFix", _
                                         False, _
                                         dtpStart.Value, _
                                         dtpEnde.Value)

                '-------------------------------
                '    Daten der variablen Ausgaben
                '-------------------------------
                BenutzerDefEinAus_ReadIn(DruckenTabelleAusgabenVariabel, _
                                         "AusgabenVar", _
                                         False, _
                                         dtpStart.Value, _
                                         dtpEnde.Value)
            End If
        End If

        '----------------------------------------------------------------
        '   Summen ermitteln
        '----------------------------------------------------------------
        GesamtSumme(DruckenTabelleEinnahmen, DruckSummeEinnahmen)
        ' GesamtSumme runs once per print table with its matching DruckSumme variable, income just
        ' above and then both expense tables. It runs after filling, so the sums cover exactly the
        ' rows of the chosen period, including an empty table when there is no data.
        GesamtSumme(DruckenTabelleAusgabenFix, DruckSummeAusgabenFix)
        GesamtSumme(DruckenTabelleAusgabenVariabel, DruckSummeAusgabenVar)
    End Sub

End Class
