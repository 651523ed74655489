''' <summary>
''' Lets the user export income, fixed expenses, variable expenses or points accounts as a
''' semicolon-separated CSV file for a chosen time span. On load the labels are localized and
''' defaults are chosen. The CheckedChanged handlers keep the time-span options consistent: points
''' exports are tied to the all-data span, and the date pickers are usable only for the custom span.
''' cmdWeiter_Click derives a language-independent mode key, a localized file name and header, and a
''' year/month/day start and end, hands them to Read_ExportDaten, then writes each row of
''' TabelleExportDaten to the file the user picks. Every language switch falls back to German for
''' any value other than "English".
''' </summary>
Public Class frmExport
    'Ladebefehl
    Private Sub frmExport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Sprache_Einstellen_Export()
        ' These defaults leave one option checked in each group, so cmdWeiter_Click always finds a
        ' mode and a span. The pickers start disabled because the custom span is not the default.
        rdbEinnahmen.Checked = True
        rdbMonat.Checked = True
        lblVon.Enabled = False
        lblBis.Enabled = False
        dtpStart.Enabled = False
        dtpEnde.Enabled = False
        ' The points export is offered only in the full version. Otherwise rdbPunkte stays
        ' disabled and its handler never locks the span options.
        If StandardEinstellungen.Vollversion Then
            rdbPunkte.Enabled = True
        Else
            rdbPunkte.Enabled = False
        End If
    End Sub
    'Ändert den Zeitraumoptionen je nach Exportmodus
    Private Sub rdbPunkte_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbPunkte.CheckedChanged
        ' A points export supports only the all-data span, so the other span choices are locked
        ' and rdbAlleDaten is forced on. Unchecking rdbPunkte re-enables them but leaves
        ' rdbAlleDaten selected.
        If rdbPunkte.Checked Then
            rdbMonat.Enabled = False
            rdbJahr.Enabled = False
            rdbBenutzer.Enabled = False
            rdbAlleDaten.Checked = True
        Else
            rdbMonat.Enabled = True
            rdbJahr.Enabled = True
            rdbBenutzer.Enabled = True
        End If
    End Sub
    Private Sub rdbBenutzer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbBenutzer.CheckedChanged
        ' The From/To labels and pickers are usable only while the custom span is selected. Their
        ' values are read in cmdWeiter_Click only in that case.
        If rdbBenutzer.Checked Then
            lblVon.Enabled = True
            lblBis.Enabled = True
            dtpStart.Enabled = True
            dtpEnde.Enabled = True
        Else
            lblVon.Enabled = False
            lblBis.Enabled = False
            dtpStart.Enabled = False
            dtpEnde.Enabled = False
        End If
    End Sub
    'Abbrechen-Befehlsschaltfläche: Lässt den Dialog kommentarlos verschwinden
    Private Sub cmdAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles cmdAbbrechen.Click
        Close()
    End Sub
    'Weiter-Befehlsschaltfläche: Exportiert das Transaktionsjournal und lädt es als CSV an den gewünschten Speicherort
    Private Sub cmdWeiter_Click(sender As System.Object, e As System.EventArgs) Handles cmdWeiter.Click
        ' exportmodus is the fixed key passed to Read_ExportDaten and tested again while writing
        ' rows. dateinameExport is only the localized part of the suggested file name.
        Dim exportmodus As String
        Dim dateinameExport As String
        'Erstellt String mit Header für CSV-Datei:
        Dim header As String
        'Verfolgt die Export-Datei
        Dim dateinummer As Integer
        Dim Datei As IO.FileStream
        Dim Writer As IO.StreamWriter
        'Verwaltet den Zeitbereich
        Dim Start_Ende(0 To 2) As Integer
        Dim Ende(0 To 2) As Integer
        Dim calendar As New System.Globalization.GregorianCalendar

        'Bestimmt den Exportmodus (Einnahmen, fixe Ausgaben, variable Ausgaben, Punktekonten):
        If rdbEinnahmen.Checked Then
            exportmodus = "Einnahmen"
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    dateinameExport = "Einnahmen"
                Case "English"
                    dateinameExport = "Income"
                Case Else
                    dateinameExport = "Einnahmen"
            End Select
        ElseIf rdbAusgFix.Checked Then
            exportmodus = "AusgabenFix"
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    dateinameExport = "AusgabenFix"
                Case "English"
                    dateinameExport = "FixExpenses"
                Case Else
                    dateinameExport = "AusgabenFix"
            End Select
        ElseIf rdbAusgVar.Checked Then
            exportmodus = "AusgabenVar"
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    dateinameExport = "AusgabenVariabel"
                Case "English"
                    dateinameExport = "VariableExpenses"
                Case Else
                    dateinameExport = "AusgabenVariabel"
            End Select
        Else
            ' This branch is reached when none of the other three data options is checked, so the
            ' points mode is the fallback.
            exportmodus = "Punkte"
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    dateinameExport = "PunkteKonten"
                Case "English"
                    dateinameExport = "BonusAccounts"
                Case Else
                    dateinameExport = "PunkteKonten"
            End Select
        End If
        'Erstellt String mit Header für CSV-Datei:
        If rdbPunkte.Checked Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    header = "Name;Punkte;Datum;Link"
                Case "English"
                    header = "Name;Credits;Date;Link"
                Case Else
                    header = "Name;Punkte;Datum;Link"
            End Select
        Else
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    header = "Kategorie;Unterkategorie;Datum;Betrag;Waehrung"
                Case "English"
                    header = "Category;Sub category;Date;Amount;Currency"
                Case Else
                    header = "Kategorie;Unterkategorie;Datum;Betrag;Waehrung"
            End Select
        End If
        'Bestimmt den Zeitbereich:
        If rdbMonat.Checked Then
            ' The span runs from the 1st to the last day of Datum's month.
            Start_Ende(0) = Datum.Year
            Start_Ende(1) = Datum.Month
            Start_Ende(2) = 1
            Ende(0) = Datum.Year
            Ende(1) = Datum.Month
            ' For example, a Datum in February 2024 gives 2024-2-1 to 2024-2-29, because
            ' GetDaysInMonth counts the leap day.
            Ende(2) = calendar.GetDaysInMonth(Datum.Year, Datum.Month)
        ElseIf rdbJahr.Checked Then
            Start_Ende(0) = Datum.Year
            Start_Ende(1) = 1
            Start_Ende(2) = 1
            Ende(0) = Datum.Year
            ' A calendar year always ends on 31 December, so fixed values are enough here.
            Ende(1) = 12
            Ende(2) = 31
        ElseIf rdbAlleDaten.Checked Then
            ' Every slot is filled with -1. No real year, month or day is negative, so this range
            ' can't be confused with an actual date.
            Start_Ende(0) = -1
            Start_Ende(1) = -1
            Start_Ende(2) = -1
            Ende(0) = -1
            Ende(1) = -1
            Ende(2) = -1
        Else
            ' Only the date parts of the pickers are passed on; any time of day they carry is
            ' dropped.
            Start_Ende(0) = dtpStart.Value.Year
            Start_Ende(1) = dtpStart.Value.Month
            Start_Ende(2) = dtpStart.Value.Day
            Ende(0) = dtpEnde.Value.Year
            Ende(1) = dtpEnde.Value.Month
            Ende(2) = dtpEnde.Value.Day
        End If

        'Liest die Daten für den Export in eine Tabelle ein
        Read_ExportDaten(exportmodus, Start_Ende, Ende)
        ' A save dialog is offered only when TabelleExportDaten holds rows after the read.
        ' Otherwise a localized notice appears and the export dialog stays open for another
        ' choice.
        If TabelleExportDaten.Rows.Count > 0 Then
            'Öffnet den Speichern-Dialog und wählt den Speicherort für die Datei
            dlgSaveExport.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            ' For example, an English income export suggests HB_Income.csv in the user's Documents
            ' folder.
            dlgSaveExport.FileName = "HB_" & dateinameExport & ".csv"
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    dlgSaveExport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
                Case "English"
                    dlgSaveExport.Filter = "CSV Files (*.csv)|*.csv|All files(*.*)|*.*"
                Case Else
                    dlgSaveExport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
            End Select
            'Exportiert die Daten
            If dlgSaveExport.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' FileMode.Create overwrites an existing file of the same name.
                Datei = New IO.FileStream(dlgSaveExport.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Writer = New IO.StreamWriter(Datei)
                ' The header line goes first, then one line per table row, with the fields joined
                ' by semicolons in column order.
                Writer.WriteLine(header)
                For dateinummer = 0 To TabelleExportDaten.Rows.Count - 1 Step 1
                    If exportmodus = "Punkte" Then
                        Writer.WriteLine(TabelleExportDaten.Rows(dateinummer).Item(0) & ";" & TabelleExportDaten.Rows(dateinummer).Item(1) & ";" & TabelleExportDaten.Rows(dateinummer).Item(2) & ";" & TabelleExportDaten.Rows(dateinummer).Item(3))
                    Else
                        Writer.WriteLine(TabelleExportDaten.Rows(dateinummer).Item(0) & ";" & TabelleExportDaten.Rows(dateinummer).Item(1) & ";" & TabelleExportDaten.Rows(dateinummer).Item(2) & ";" & TabelleExportDaten.Rows(dateinummer).Item(3) & ";" & TabelleExportDaten.Rows(dateinummer).Item(4)) 'Horizontale Zeilen

                    End If
                Next
                ' Closing the writer flushes the buffered text and also closes the underlying
                ' FileStream.
                Writer.Close()
            End If
            ' The form closes whether the save dialog was confirmed or cancelled.
            Close()
        Else
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    MsgBox("Keine Daten für den Export verfügbar.", MsgBoxStyle.OkOnly, MsgTitle)
                Case "English"
                    MsgBox("There is no data for export.", MsgBoxStyle.OkOnly, MsgTitle)
                Case Else
                    MsgBox("Keine Daten für den Export verfügbar.", MsgBoxStyle.OkOnly, MsgTitle)
            End Select
        End If
    End Sub
    'Passt die Anzeigesprache der in der Exportdialogbox angezeigten Beschriftungen (Bezeichnungen und Schaltflächen) an die Systemsprache an:
    Private Sub Sprache_Einstellen_Export()
        ' Any language other than the two named cases gets the German labels, matching the
        ' fallback used in cmdWeiter_Click.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                grpDaten.Text = "Exportdaten"
                rdbEinnahmen.Text = "Einnahmen"
                rdbAusgFix.Text = "Fixe Ausgaben"
                rdbAusgVar.Text = "Variable Ausgaben"
                rdbPunkte.Text = "Punktekonten"
                grpZeitbereich.Text = "Zeitbereich"
                rdbMonat.Text = "Dieser Monat"
                rdbJahr.Text = "Dieses Jahr"
                rdbAlleDaten.Text = "Alle Daten"
                rdbBenutzer.Text = "Benutzerdefiniert"
                lblVon.Text = "Von:"
                lblBis.Text = "...bis:"
                cmdAbbrechen.Text = "Abbrechen"
                cmdWeiter.Text = "Weiter"
            Case "English"
                grpDaten.Text = "Export data"
                rdbEinnahmen.Text = "Income"
                rdbAusgFix.Text = "Fix expenses"
                rdbAusgVar.Text = "Variable expenses"
                rdbPunkte.Text = "Bonus accounts"
                grpZeitbereich.Text = "Timespan"
                rdbMonat.Text = "This month"
                rdbJahr.Text = "This year"
                rdbAlleDaten.Text = "All data"
                rdbBenutzer.Text = "Userdefined"
                lblVon.Text = "From:"
                lblBis.Text = "...until:"
                cmdAbbrechen.Text = "Cancel"
                cmdWeiter.Text = "Next"
            Case Else
                grpDaten.Text = "Exportdaten"
                rdbEinnahmen.Text = "Einnahmen"
                rdbAusgFix.Text = "Fixe Ausgaben"
                rdbAusgVar.Text = "Variable Ausgaben"
                rdbPunkte.Text = "Punktekonten"
                grpZeitbereich.Text = "Zeitbereich"
                rdbMonat.Text = "Dieser Monat"
                rdbJahr.Text = "Dieses Jahr"
                rdbAlleDaten.Text = "Alle Daten"
                rdbBenutzer.Text = "Benutzerdefiniert"
                lblVon.Text = "Von:"
                lblBis.Text = "...bis:"
                cmdAbbrechen.Text = "Abbrechen"
                cmdWeiter.Text = "Weiter"
        End Select
    End Sub

End Class
