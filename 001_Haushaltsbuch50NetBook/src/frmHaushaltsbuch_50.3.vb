' Main window of a household book that loads all stored data at startup, shows income,
' fixed-expense and variable-expense tables with their totals, and writes everything back when the
' window closes. Load fills shared module-level tables and settings in a fixed order: files first,
' then the carry-over of recurring entries, then the grids, then the totals. Menu handlers open
' other forms, and after the modal ones close they refresh the shared tables and labels. The
' context menu keeps two carry-over tables in step with the income and fixed-expense grids, and a
' total of -1 is treated throughout as the failure marker.
Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Also called again from mnuKaufen_Click after activation, so every step must tolerate running
    ''' a second time on an already filled form.
    ''' </summary>
    Private Sub frmHaushaltsbuch_50_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Stellt die Variableninhalte in einzelnen Modulen ein

        FormHaupt = Me
        Datum = Today.Date

        'Funktionen werden aufgerufen

        Create_Ordner()
        StEinst_ReadIn()
        Output_StandWaehr()
        GrfkStEinst_ReadIn()
        Waehr_ReadIn()
        Sprache_Einstellen_Haupt()

        ' Each category list is filled from its own file before the matching Output routine shows
        ' it.
        Kat_ReadIn(KategEin, "KategEin.hb")
        Output_KatEin()

        Kat_ReadIn(KategAusFix, "KategAusFix.hb")
        Kat_ReadIn(KategAusVar, "KategAusVar.hb")

        ' The default radio button is chosen from the settings before Output_KatAus and
        ' Output_Unterkat run; any value other than "Fixe Ausgaben" selects variable expenses.
        If StandardEinstellungen.DefaultAusg = "Fixe Ausgaben" Then 'Anzeige oder Auslesen vo Defaulteinstellung
            rdbAusFix.Checked = True
        Else
            rdbAusVar.Checked = True
        End If

        Output_KatAus()

        Output_Unterkat()

        'Liest Einnahmen- und Ausgabenwerte ein

        EinnahmenAusgaben_ReadIn()
        PunkteKonten_ReadIn()
        ' Both carry-over tables are read in full before either is applied, and each is copied
        ' into its main table only when the matching setting is True.
        Read_EinAusgFixUebernahme(TabelleEinnahmenUebernahme)
        Read_EinAusgFixUebernahme(TabelleAusgabenFixUebernahme)
        If StandardEinstellungen.EinahmenSpeichern = True Then
            Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
        End If
        If StandardEinstellungen.AusgFixSpeichern = True Then
            Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)
        End If

        'Stellt Eingaben für Objekte ein und addiert Einnahmen und Ausgaben

        Einstellen_DatenTabellen_Haupt()

        ' The yearly data is read after the grids are set up, and the totals are computed only
        ' after that.
        JahresUebersicht_ReadIn()
        JahresEinAus_ReadIn()
        JahresEntwicklung_ReadIn()

        Dim FBMeldung As String

        ' GesamtSumme writes each total into its ByRef argument; -1 is the marker checked below.
        GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
        GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
        GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)

        ' If any one of the three totals is -1, all three labels show the error word and no
        ' figures are shown at all; the message itself says that a currency is missing.
        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then

            FBMeldung = StandardEinstellungen.Sprache

            ' Only the exact strings "Deutsch" and "English" are recognised, and every other
            ' language value falls back to the German text.
            If FBMeldung = "Deutsch" Then

                MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                lblTabEinSumme.Text = "Fehler"
                lblTabAusFixSumme.Text = "Fehler"
                lblTabAusVarSumme.Text = "Fehler"

            ElseIf FBMeldung = "English" Then

                MsgBox("The data could not be evaluated as one or more currencies are not existing! Please add the missing currencies!", , MsgTitle)
                lblTabEinSumme.Text = "Error"
                lblTabAusFixSumme.Text = "Error"
                lblTabAusVarSumme.Text = "Error"

            Else

                MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                lblTabEinSumme.Text = "Fehler"
                lblTabAusFixSumme.Text = "Fehler"
                lblTabAusVarSumme.Text = "Fehler"

            End If
        Else


            ' "0.00" always gives two decimals, so a total of 1234.5 is shown as "1234.50".
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
            lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
        End If

        ' Subtotal labels start at zero; real subtotals are only computed in mnuOptionen_Click.
        lblTabEinZwischenSumme.Text = "0.00"
        lblTabAusFixZwischenSumme.Text = "0.00"
        lblTabAusVarZwischenSumme.Text = "0.00"

        'Page Titel

        Einstellen_Version_Haupt()

    End Sub
    'Funktion die kurz vor dem Schließen des Programms den Standardeinstellungen ausgeführt wird
    Private Sub frmHaushaltsbuch_50_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        'Funktionsaufrufe

        StEinst_Write()
        ' Saves settings, graphics settings, the three category lists, currencies, all entries,
        ' both carry-over tables, yearly data and point accounts, all taken from the shared
        ' in-memory state.
        GrfkStEinst_Write()
        Kat_Write(KategEin, "KategEin.hb")
        Kat_Write(KategAusFix, "KategAusFix.hb")
        Kat_Write(KategAusVar, "KategAusVar.hb")
        Waehr_Write()
        EinnahmenAusgaben_Write()
        Write_EinAusgFixUebernahme(TabelleEinnahmenUebernahme)
        Write_EinAusgFixUebernahme(TabelleAusgabenFixUebernahme)
        JahresUebersicht_Write()
        PunkteKonten_Write()
        ' Runs last so that it sees every file the calls above have just written.
        Loesche_LeereDateien()

    End Sub

    'Funktion zum Beenden des Programms durch menübutton

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click

        ' Closing through the menu raises the Closing event, so the data is saved here as well.
        Me.Close()

    End Sub
    'Import-Menü-Button-Funktion
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim FrmImport As New frmImport
        FrmImport.ShowDialog()
        ' The grids are rebuilt after the import dialog closes so that imported rows appear;
        ' export changes nothing, so it needs no refresh.
        Einstellen_DatenTabellen_Haupt()
    End Sub

    'Export-Menü-Button-Funktion
    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        Dim FrmExport As New frmExport
        FrmExport.ShowDialog()
    End Sub

    'Drucken-Menübutton-Funktion
    Private Sub mnuDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrucken.Click
        Dim Frmdrucken As New frmDrucken

        ' The print dialog opens only when all three totals are valid; if any is -1 the click does
        ' nothing.
        If SummeEinnahmen = -1 Or SummeAusgabenVar = -1 Or SummeAusgabenFix = -1 Then
        Else
            Frmdrucken.ShowDialog()
        End If
    End Sub

    'Taschenrechner-Funktion
    Private Sub mnuTaschenrechner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaschenrechner.Click
        Dim FrmTaschenrechner As New frmTaschenrechner
        ' The calculator and the currency converter open without blocking the main window, so
        ' nothing is refreshed afterwards.
        FrmTaschenrechner.Show()
    End Sub

    'Währungsrechner-Funktion
    Private Sub mnuWaehrRechner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWaehrRechner.Click
        Dim Frmwaehrrechner As New frmWaehrRechner
        Frmwaehrrechner.Show()
    End Sub

    'Optionen-Menü-Bar-Funktion
    Private Sub mnuOptionen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionen.Click

        Dim FBMeldung As String

        Dim FrmOptionen As New frmOptionen

        ' Options can change categories, currency, language and the carry-over flags, so
        ' everything that depends on them is redrawn after the dialog returns.
        FrmOptionen.ShowDialog()

        Output_KatEin()
        Output_KatAus()
        Output_Unterkat()
        Output_StandWaehr()
        Sprache_Einstellen_Haupt()
        Einstellen_Version_Haupt()
        ' The carry-over is applied again with the possibly changed flags before the totals are
        ' worked out.
        If StandardEinstellungen.EinahmenSpeichern = True Then
            Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
        End If
        If StandardEinstellungen.AusgFixSpeichern = True Then
            Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)
        End If
        GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
        GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
        GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)

        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then

            FBMeldung = StandardEinstellungen.Sprache

            If FBMeldung = "Deutsch" Then

                MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                lblTabEinSumme.Text = "Fehler"
                lblTabAusFixSumme.Text = "Fehler"
                lblTabAusVarSumme.Text = "Fehler"

            ElseIf FBMeldung = "English" Then

                MsgBox("The data could not be evaluated as one or more currencies are not existing! Please add the missing currencies!", , MsgTitle)
                lblTabEinSumme.Text = "Error"
                lblTabAusFixSumme.Text = "Error"
                lblTabAusVarSumme.Text = "Error"

            Else

                MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                lblTabEinSumme.Text = "Fehler"
                lblTabAusFixSumme.Text = "Fehler"
                lblTabAusVarSumme.Text = "Fehler"

            End If
        Else


            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
            lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
        End If


        Dim ZwSumme As Single

        ' ZwSumme is reused for all three grids; each ZwischenSumme call overwrites it, and -1
        ' again marks failure for that grid alone.
        ZwischenSumme(grdEin, ZwSumme)

        If ZwSumme = -1 Then

            FBMeldung = StandardEinstellungen.Sprache

            If FBMeldung = "Deutsch" Then
                lblTabEinZwischenSumme.Text = "Fehler"
            ElseIf FBMeldung = "English" Then
                lblTabEinZwischenSumme.Text = "Error"
            Else
                lblTabEinZwischenSumme.Text = "Fehler"
            End If

        Else
            lblTabEinZwischenSumme.Text = Format(ZwSumme, "0.00")
        End If

        ZwischenSumme(grdAusFix, ZwSumme)

        If ZwSumme = -1 Then

            FBMeldung = StandardEinstellungen.Sprache

            If FBMeldung = "Deutsch" Then
                lblTabAusFixZwischenSumme.Text = "Fehler"
            ElseIf FBMeldung = "English" Then
                lblTabAusFixZwischenSumme.Text = "Error"
            Else
                lblTabAusFixZwischenSumme.Text = "Fehler"
            End If

        Else
            lblTabAusFixZwischenSumme.Text = Format(ZwSumme, "0.00")
        End If

        ZwischenSumme(grdAusVar, ZwSumme)

        If ZwSumme = -1 Then

            FBMeldung = StandardEinstellungen.Sprache

            If FBMeldung = "Deutsch" Then
                lblTabAusVarZwischenSumme.Text = "Fehler"
            ElseIf FBMeldung = "English" Then
                lblTabAusVarZwischenSumme.Text = "Error"
            Else
                lblTabAusVarZwischenSumme.Text = "Fehler"
            End If

        Else
            lblTabAusVarZwischenSumme.Text = Format(ZwSumme, "0.00")
        End If

        ' The grids and the yearly overview are refreshed last, after all the labels are updated.
        Einstellen_DatenTabellen_Haupt()

        JahresUebersicht_Aktualisieren()

    End Sub

    'Einnahmenliste-Menüfunktion
    Private Sub mnuEinkListe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEinkliste.Click
        Dim FrmEinkliste As New frmEinkListe
        FrmEinkliste.Show()
    End Sub

    'Registrierung-Menüfunktion
    Private Sub mnuRegistrierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegistrierung.Click
        Dim Registrierung As String = StandardEinstellungen.Sprache
        ' Opens the registration web page for the current language in the default browser, and
        ' falls back to the German page.
        If Registrierung = "Deutsch" Then
            System.Diagnostics.Process.Start("http://www.talmera-software.de/php/registr_hb.html")
        ElseIf Registrierung = "English" Then
            System.Diagnostics.Process.Start("http://www.talmera-software.de/php/registr_hb_eng.html")
        Else
            System.Diagnostics.Process.Start("http://www.talmera-software.de/php/registr_hb.html")
        End If
    End Sub

    'Kaufen-Menüfunktion
    Private Sub mnuKaufen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKaufen.Click
        Dim Kaufen As New frmAnmeldung

        ' Once the full version is active the purchase dialog is not shown at all, only a message.
        If StandardEinstellungen.Vollversion = True Then

            Dim FBMeldung As String

            FBMeldung = StandardEinstellungen.Sprache

            If FBMeldung = "Deutsch" Then

                MsgBox("Sie verfügen bereits über die Vollversion. Eine Aktivierung ist nicht nötig.", , MsgTitle)


            ElseIf FBMeldung = "English" Then

                MsgBox("The fullversion is already installed on your system. An activation is not necessarray.", , MsgTitle)


            Else

                MsgBox("Sie verfügen bereits über die Vollversion. Eine Aktivierung ist nicht nötig.", , MsgTitle)

            End If
        Else
            Kaufen.ShowDialog()
            If StandardEinstellungen.Vollversion = True Then
                ' Settings are written before the reload so that the StEinst_ReadIn inside Load
                ' reads the new activation state back rather than the old one.
                StEinst_Write()
                ' Reruns the whole startup sequence with the same sender and event arguments to
                ' rebuild the form.
                frmHaushaltsbuch_50_Load(sender, e)
            End If
        End If
    End Sub


    'Grafiken-Menüfunktionen
    Private Sub mnuMonat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonat.Click
        Dim Grafik As New frmGrafik
        ' AktuelleGrafik is a shared value set before the modal graphics form opens; each menu
        ' entry sets a different chart name.
        AktuelleGrafik = "MonatsUebers"
        Grafik.ShowDialog()
    End Sub

    Private Sub mnuAusgabenMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgabenMon.Click
        Dim Grafik As New frmGrafik
        AktuelleGrafik = "AusgabenUebersMon"
        Grafik.ShowDialog()
    End Sub

    Private Sub mnuJahr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJahr.Click
        Dim Grafik As New frmGrafik
        AktuelleGrafik = "JahresUebers"
        Grafik.ShowDialog()
    End Sub

    Private Sub mnuAusgabenJahr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgabenJahr.Click
        Dim Grafik As New frmGrafik
        AktuelleGrafik = "AusgabenUebersJahr"
        Grafik.ShowDialog()
    End Sub

    Private Sub mnuEntwicklung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEntwicklung.Click
        Dim Grafik As New frmGrafik
        AktuelleGrafik = "Entwicklung"
        Grafik.ShowDialog()
    End Sub

    'Info-Funktion
    Private Sub mnuInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfo.Click
        Dim FrmInfo As New frmInfo
        FrmInfo.Show()
    End Sub

    'Hilfe-Funktion
    Private Sub mnuHilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHilfe.Click
        Dim Hilfe As String = StandardEinstellungen.Sprache

        ' The help page is opened by a relative path, so it resolves against the current working
        ' directory.
        If Hilfe = "Deutsch" Then
            System.Diagnostics.Process.Start("Source\Hilfe\index.html")
        ElseIf Hilfe = "English" Then
            System.Diagnostics.Process.Start("Source\Hilfe\index_eng.html")
        Else
            System.Diagnostics.Process.Start("Source\Hilfe\index.html")
        End If
    End Sub

    'Funktionen des Kontextmenüs

    Private Sub mnuContext_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuContext.Opening

        Dim SelIndex, SelZeile, SelSpalte As Integer

        ' -1 in all three means nothing is selected until the lookup fills them.
        SelIndex = -1
        SelZeile = -1
        SelSpalte = -1

        ' Both checkmarks are cleared first, so an entry that has no carry-over row opens the menu
        ' with neither item checked.
        mnuConMonatlich.Checked = False
        mnuConBenutzer.Checked = False
        mnuConEntfernen.Checked = False

        ' Tab 0 uses the income grid; any other tab index uses the fixed-expense grid.
        If tabTabelle.SelectedIndex = 0 Then

            ' The lookup fills the grid row, the grid column and the index of the matching
            ' carry-over row through ByRef arguments, and SelIndex stays -1 when there is no
            ' match.
            Ermitteln_EinAusFixUebernahme_SelIndex(grdEin, TabelleEinnahmen, TabelleEinnahmenUebernahme, SelZeile, SelSpalte, SelIndex)
            If SelIndex > -1 And SelIndex <= TabelleEinnahmenUebernahme.Rows.Count - 1 Then
                ' Column 5 holds the carry-over mode: 1 checks "monthly"; for income any other
                ' value checks the user-defined item.
                If TabelleEinnahmenUebernahme.Rows(SelIndex).Item(5) = 1 Then
                    mnuConMonatlich.Checked = True
                Else
                    mnuConBenutzer.Checked = True
                End If
            End If

        Else

            Ermitteln_EinAusFixUebernahme_SelIndex(grdAusFix, TabelleAusgabenFix, TabelleAusgabenFixUebernahme, SelZeile, SelSpalte, SelIndex)
            If SelIndex > -1 And SelIndex <= TabelleAusgabenFixUebernahme.Rows.Count - 1 Then
                If TabelleAusgabenFixUebernahme.Rows(SelIndex).Item(5) = 1 Then
                    mnuConMonatlich.Checked = True
                ElseIf TabelleAusgabenFixUebernahme.Rows(SelIndex).Item(5) = 0 Then
                    mnuConBenutzer.Checked = True

                End If
            End If

        End If

    End Sub
    'Funktionen der Kontrolmenüeinträge
    Private Sub mnuConMonatlich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConMonatlich.Click

        Dim SelIndex, SelZeile, SelSpalte As Integer

        SelIndex = -1
        SelZeile = -1
        SelSpalte = -1
        Dim MyRowEin, MyRowAusFix As DataRow

        If tabTabelle.SelectedIndex = 0 Then

            ' With an existing carry-over row only its mode is set to 1; otherwise a new row is
            ' built from the selected grid row.
            Ermitteln_EinAusFixUebernahme_SelIndex(grdEin, TabelleEinnahmen, TabelleEinnahmenUebernahme, SelZeile, SelSpalte, SelIndex)

            If SelIndex > -1 Then
                TabelleEinnahmenUebernahme.Rows(SelIndex).Item(5) = 1
            Else

                MyRowEin = TabelleEinnahmenUebernahme.NewRow

                ' Columns 0 to 4 are copied from the grid row in the same order; column 2 is
                ' converted to Date and column 3 to Single so the values match the table's types.
                MyRowEin.Item(0) = grdEin.Item(0, SelZeile).Value
                MyRowEin.Item(1) = grdEin.Item(1, SelZeile).Value
                MyRowEin.Item(2) = CDate(grdEin.Item(2, SelZeile).Value)
                MyRowEin.Item(3) = CType(grdEin.Item(3, SelZeile).Value, Single)
                MyRowEin.Item(4) = grdEin.Item(4, SelZeile).Value
                MyRowEin.Item(5) = 1

                ' The new row is only added to the carry-over table; the main grid is not
                ' refreshed here.
                TabelleEinnahmenUebernahme.Rows.Add(MyRowEin)

            End If

        Else

            Ermitteln_EinAusFixUebernahme_SelIndex(grdAusFix, TabelleAusgabenFix, TabelleAusgabenFixUebernahme, SelZeile, SelSpalte, SelIndex)

            If SelIndex > -1 Then
                TabelleAusgabenFixUebernahme.Rows(SelIndex).Item(5) = 1
            Else

                MyRowAusFix = TabelleAusgabenFixUebernahme.NewRow

                MyRowAusFix.Item(0) = grdAusFix.Item(0, SelZeile).Value
                MyRowAusFix.Item(1) = grdAusFix.Item(1, SelZeile).Value
                MyRowAusFix.Item(2) = CDate(grdAusFix.Item(2, SelZeile).Value)
                MyRowAusFix.Item(3) = CType(grdAusFix.Item(3, SelZeile).Value, Single)
                MyRowAusFix.Item(4) = grdAusFix.Item(4, SelZeile).Value
                MyRowAusFix.Item(5) = 1

                TabelleAusgabenFixUebernahme.Rows.Add(MyRowAusFix)

            End If
        End If

    End Sub


    Private Sub mnuConBenutzer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConBenutzer.Click
        ' After the management dialog both carry-over tables are applied again, whatever the
        ' settings flags say, and then the grids are rebuilt.
        Dim frmEinAusFixVerwaltung As New frmEinAusFixVerw
        frmEinAusFixVerwaltung.ShowDialog()

        Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
        Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)

        Einstellen_DatenTabellen_Haupt()

    End Sub


    ''' <summary>
    ''' Removes the carry-over row matching the selected grid entry, if one exists, then reapplies
    ''' the remaining carry-overs and rebuilds the grids.
    ''' </summary>
    Private Sub mnuConEntfernen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEntfernen.Click

        Dim SelIndex, SelZeile, SelSpalte As Integer

        SelIndex = -1
        SelZeile = -1
        SelSpalte = -1
        Dim EinkauenUebernahme2, AusgabenFixUebernahme2 As DataRow

        If tabTabelle.SelectedIndex = 0 Then

            Ermitteln_EinAusFixUebernahme_SelIndex(grdEin, TabelleEinnahmen, TabelleEinnahmenUebernahme, SelZeile, SelSpalte, SelIndex)


            ' When no matching row is found, nothing is removed, but the carry-over is still
            ' applied again.
            If SelIndex > -1 Then
                EinkauenUebernahme2 = TabelleEinnahmenUebernahme.Rows(SelIndex)
                TabelleEinnahmenUebernahme.Rows.Remove(EinkauenUebernahme2)
            End If

            Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)

        Else

            Ermitteln_EinAusFixUebernahme_SelIndex(grdAusFix, TabelleAusgabenFix, TabelleAusgabenFixUebernahme, SelZeile, SelSpalte, SelIndex)

            If SelIndex > -1 Then
                AusgabenFixUebernahme2 = TabelleAusgabenFixUebernahme.Rows(SelIndex)
                TabelleAusgabenFixUebernahme.Rows.Remove(AusgabenFixUebernahme2)
            End If

            Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)

        End If

        ' Runs for both tabs, so the grids always reflect the changed carry-over table.
        Einstellen_DatenTabellen_Haupt()

    End Sub

End Class
