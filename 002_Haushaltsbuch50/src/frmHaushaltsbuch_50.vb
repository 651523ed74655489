' The main household-book window. Its Load handler reads settings, currencies, categories, entries
' and account data from storage, carries recurring income and fixed-expense rows into the current
' tables, fills the grids and shows the totals. Its Closing handler writes the same data back.
' Between the two, menu handlers open the import, export, print, calculator, options, graphics and
' help windows, and after the modal ones that can change data they refresh the grids and totals.
' The context menu on the income and fixed-expense tabs marks the selected entry for monthly
' carry-over or removes it, choosing between TabelleEinnahmenUebernahme and
' TabelleAusgabenFixUebernahme by tabTabelle.SelectedIndex. All handlers share module-level state
' such as StandardEinstellungen, the data tables and the three Summe values, where -1 marks a
' total that could not be computed because a currency is missing.
Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

#Region "Steuerungselement/Menüpunkte"


    Private Sub frmHaushaltsbuch_50_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stores itself in the shared FormHaupt before any loading routine runs.
        FormHaupt = Me

        ' Steuerungselement lesen
        Datum = Today.Date            'Heutigen Tag einlesen

        ' Ordner
        Create_Ordner()

        ' Einstellungen
        StEinst_ReadIn()
        ' Anzeige Standardwährung
        Output_StandWaehr()
        ' Grafikeinstellungen lesen
        GrfkStEinst_ReadIn()

        ' Währungen lesen
        Waehr_ReadIn()
        ' Sprache einstellen
        Sprache_Einstellen_Haupt()

        ' Kategorien
        Kat_ReadIn(KategEin, "KategEin.hb")
        ' The income categories are read and then shown at once. The two expense lists are only
        ' shown after the radio button below has been set.
        Output_KatEin()
        Kat_ReadIn(KategAusFix, "KategAusFix.hb")
        Kat_ReadIn(KategAusVar, "KategAusVar.hb")

        ' ComboBox Kategorie
        If StandardEinstellungen.DefaultAusg = "Fixe Ausgaben" Then
            ' The radio choice comes from the stored default. "Fixe Ausgaben" selects fixed
            ' expenses, and any other value, including an empty one, selects variable expenses. It
            ' is set before Output_KatAus is called, so the choice is in place when the expense
            ' category box is filled.
            rdbAusFix.Checked = True
        Else
            rdbAusVar.Checked = True
        End If
        Output_KatAus()

        ' ComboBox Unterkategorie
        Output_Unterkat()

        ' Einnahmen, Ausgaben und Punkte/Konteneinträge lesen
        EinnahmenAusgaben_ReadIn() 'Eeinnhamen und Ausgaben lesen
        PunkteKonten_ReadIn()

        ' Einnahmen/AusgabenFix Übernahme lesen
        Read_EinAusgFixUebernahme(TabelleEinnahmenUebernahme)
        ' The carry-over tables must be loaded before Uebernahme_EinAusFix below, because that
        ' step merges them into TabelleEinnahmen and TabelleAusgabenFix.
        Read_EinAusgFixUebernahme(TabelleAusgabenFixUebernahme)

        ' Daten in TabelleEinnahmen und TabelleAusgabenFix bei Monatswechsel übernehmen
        If StandardEinstellungen.EinahmenSpeichern = True Then
            ' Carry-over runs only when the matching setting is on, and it runs before the grids
            ' are filled so that carried rows appear in them.
            Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
        End If

        If StandardEinstellungen.AusgFixSpeichern = True Then
            Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)
        End If

        ' Daten in Datagridview übertragen
        Einstellen_DatenTabellen_Haupt()

        ' Jahresübersicht, Jahres-Einnahmen/Ausgaben und Jahresentwicklung
        JahresUebersicht_ReadIn()
        JahresEinAus_ReadIn()
        JahresEntwicklung_ReadIn()

        ' Gesamtsummen -------------------------------------------------------
        GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
        GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
        GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)

        ' GesamtSumme reports a missing currency as -1. If any one of the three sums is -1, for
        ' example only SummeAusgabenFix, all three labels show the error text, not just the
        ' failing one. The language "Deutsch" gives German, "English" gives English, and any other
        ' value falls back to German.
        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
            Dim sprache As String
            sprache = StandardEinstellungen.Sprache
            If sprache = "Deutsch" Then
                MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                lblTabEinSumme.Text = "Fehler"
                lblTabAusFixSumme.Text = "Fehler"
                lblTabAusVarSumme.Text = "Fehler"
            ElseIf sprache = "English" Then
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
            ' Format with "0.00" always shows two decimals, so 1234.5 becomes 1234.50 with the
            ' current culture's decimal separator.
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
            lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
        End If

        ' Zwischensummen -------------------------------------------------------
        lblTabEinZwischenSumme.Text = "0.00"
        ' The subtotals start at zero on load. They are only computed from the grids in the
        ' options handler.
        lblTabAusFixZwischenSumme.Text = "0.00"
        lblTabAusVarZwischenSumme.Text = "0.00"

        ' Version einstellen
        Einstellen_Version_Haupt()

    End Sub

    ''' <summary>
    ''' The data is written in this order on every close, and e.Cancel is never set, so closing is
    ''' not blocked here.
    ''' </summary>
    Private Sub frmHaushaltsbuch_50_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Einstellungen
        StEinst_Write()

        ' Grafikeinstellungen
        GrfkStEinst_Write()

        ' Kategorien Einnahmen
        Kat_Write(KategEin, "KategEin.hb")

        ' Kategorien Ausgaben
        Kat_Write(KategAusFix, "KategAusFix.hb")
        Kat_Write(KategAusVar, "KategAusVar.hb")

        ' Währungen
        Waehr_Write()

        ' Einnahmen, Ausgaben und Punkte/Konteneinträge
        EinnahmenAusgaben_Write()

        ' Einnahmen/AusgabenFix Übernahme
        Write_EinAusgFixUebernahme(TabelleEinnahmenUebernahme)
        ' Loesche_LeereDateien comes last, so it sees the files as just written by the calls
        ' above.
        Write_EinAusgFixUebernahme(TabelleAusgabenFixUebernahme)

        ' Jahresübersicht
        JahresUebersicht_Write()

        ' Accountnamen und Passwörter
        PunkteKonten_Write()

        ' Datein löschen, die keine Inhalte haben und nicht Standard sind
        Loesche_LeereDateien()

    End Sub


    Private Sub mnuBeenden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        Me.Close()
    End Sub

    ' Datenübernahme --------------------------------------------------------------------------------------------


    Private Sub mnuImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim frmImp As New frmImport
        ' ShowDialog blocks, so the grids are refreshed only after the import window has been
        ' closed.
        frmImp.ShowDialog()
        Einstellen_DatenTabellen_Haupt()
    End Sub

    Private Sub mnuExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        Dim frmExp As New frmExport
        frmExp.ShowDialog()
    End Sub

    ' Drucken ---------------------------------------------------------------------------------------------------

    Private Sub mnuDrucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDrucken.Click

        Dim frmDruck As New frmDrucken
        ' The print dialog opens only when none of the three totals is -1. Otherwise the click
        ' does nothing and shows no message.
        If SummeEinnahmen = -1 Or SummeAusgabenVar = -1 Or SummeAusgabenFix = -1 Then
        Else
            frmDruck.ShowDialog()
        End If
    End Sub

    ' Taschenrechner --------------------------------------------------------------------------------------------

    Private Sub mnuTaschenrechner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTaschenrechner.Click
        Dim frmTaschenR As New frmTaschenrechner
        ' Calculator, currency calculator, shopping list and info open modeless with Show. Each
        ' click creates a new instance, and the main form is not refreshed afterwards.
        frmTaschenR.Show()
    End Sub

    ' Waehrungsrechner --------------------------------------------------------------------------------------------

    Private Sub mnuWaehrRechner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWaehrRechner.Click
        Dim frmWRechner As New frmWaehrRechner
        frmWRechner.Show()
    End Sub

    ' Optionen ---------------------------------------------------------------------------------------------------

    Private Sub mnuOptionen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOptionen.Click
        Dim frmOpt As New frmOptionen
        ' Options may change categories, currency, language and carry-over flags. After the modal
        ' dialog closes, everything those settings feed is therefore rebuilt: category boxes,
        ' currency display, language, carry-over, totals, subtotals and grids.
        frmOpt.ShowDialog()

        Output_KatEin()
        Output_KatAus()
        Output_Unterkat()

        ' Anzeige Standardwährung
        Output_StandWaehr()
        ' Sprache einstellen
        Sprache_Einstellen_Haupt()

        ' Version einstellen
        Einstellen_Version_Haupt()

        ' One variable, zwisumme, is reused for the income, fixed-expense and variable-expense
        ' subtotals in turn. Each result is shown before the next ZwischenSumme call overwrites
        ' it.
        Dim zwisumme As Single
        Dim sprache As String

        ' Übernahme
        If StandardEinstellungen.EinahmenSpeichern = True Then
            ' This repeats the load-time carry-over, so flags switched on in the options take
            ' effect without a restart.
            Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
        End If

        If StandardEinstellungen.AusgFixSpeichern = True Then
            Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)
        End If

        ' Gesamtsumme einstellen
        GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
        GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
        GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)

        ' This uses the same -1 rule and language fallback as in Load.
        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
            sprache = StandardEinstellungen.Sprache
            If sprache = "Deutsch" Then
                MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                lblTabEinSumme.Text = "Fehler"
                lblTabAusFixSumme.Text = "Fehler"
                lblTabAusVarSumme.Text = "Fehler"
            ElseIf sprache = "English" Then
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

        ' Zwischensumme einstellen

        ZwischenSumme(grdEin, zwisumme)

        ' Subtotals come from the grid (grdEin), not from the data table. Unlike the totals, each
        ' subtotal label reports its own error independently.
        If zwisumme = -1 Then
            sprache = StandardEinstellungen.Sprache
            If sprache = "Deutsch" Then
                lblTabEinZwischenSumme.Text = "Fehler"
            ElseIf sprache = "English" Then
                lblTabEinZwischenSumme.Text = "Error"
            Else
                lblTabEinZwischenSumme.Text = "Fehler"
            End If
        Else
            lblTabEinZwischenSumme.Text = Format(zwisumme, "0.00")
        End If

        ZwischenSumme(grdAusFix, zwisumme)

        If zwisumme = -1 Then
            sprache = StandardEinstellungen.Sprache
            If sprache = "Deutsch" Then
                lblTabAusFixZwischenSumme.Text = "Fehler"
            ElseIf sprache = "English" Then
                lblTabAusFixZwischenSumme.Text = "Error"
            Else
                lblTabAusFixZwischenSumme.Text = "Fehler"
            End If
        Else
            lblTabAusFixZwischenSumme.Text = Format(zwisumme, "0.00")
        End If

        ZwischenSumme(grdAusVar, zwisumme)

        If zwisumme = -1 Then
            sprache = StandardEinstellungen.Sprache
            If sprache = "Deutsch" Then
                lblTabAusVarZwischenSumme.Text = "Fehler"
            ElseIf sprache = "English" Then
                lblTabAusVarZwischenSumme.Text = "Error"
            Else
                lblTabAusVarZwischenSumme.Text = "Fehler"
            End If
        Else
            lblTabAusVarZwischenSumme.Text = Format(zwisumme, "0.00")
        End If

        ' The grids are refilled and the year overview is updated last, after all sums have been
        ' set.
        Einstellen_DatenTabellen_Haupt()
        JahresUebersicht_Aktualisieren()
    End Sub

#End Region

#Region "Einkaufsliste/Registrierung/Kaufen"

    Private Sub mnuEinkListe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEinkliste.Click
        Dim frmEinkL As New frmEinkListe
        frmEinkL.Show()
    End Sub

    Private Sub mnuRegistrierung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRegistrierung.Click
        Dim sprache As String = StandardEinstellungen.Sprache
        ' The registration page is opened through the shell in the default browser, in English
        ' only for "English" and in German otherwise.
        Select Case sprache
            Case "Deutsch"
                System.Diagnostics.Process.Start("http://www.vendor-software.example/php/registr_hb.html")
            Case "English"
                System.Diagnostics.Process.Start("http://www.vendor-software.example/php/registr_hb_eng.html")
            Case Else
                System.Diagnostics.Process.Start("http://www.vendor-software.example/php/registr_hb.html")
        End Select
    End Sub

    Private Sub mnuKaufen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKaufen.Click
        Dim frmAnm As New frmAnmeldung
        ' If the full version is already active, only a notice is shown. Otherwise the login
        ' dialog runs, and the result is checked again afterwards.
        If StandardEinstellungen.Vollversion = True Then
            Dim sprache As String = StandardEinstellungen.Sprache
            If sprache = "Deutsch" Then
                MsgBox("Sie verfügen bereits über die Vollversion. Eine Aktivierung ist nicht nötig.", , MsgTitle)
            ElseIf sprache = "English" Then
                MsgBox("The fullversion is already installed on your system. An activation is not necessarray.", , MsgTitle)
            Else
                MsgBox("Sie verfügen bereits über die Vollversion. Eine Aktivierung ist nicht nötig.", , MsgTitle)
            End If


        Else
            frmAnm.ShowDialog()
            If StandardEinstellungen.Vollversion = True Then
                ' After a successful activation the settings are saved, and then the whole Load
                ' handler runs again. This re-reads all data and rebuilds the window so that it
                ' matches the activated state.
                StEinst_Write()
                frmHaushaltsbuch_50_Load(sender, e)

            End If
        End If
    End Sub


#End Region

#Region "Grafik"

    Private Sub mnuMonat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMonat.Click
        Dim frmGraf As New frmGrafik
        ' AktuelleGrafik is set before the dialog opens. It is the only thing that differs between
        ' these five graphics handlers.
        AktuelleGrafik = "MonatsUebers"
        frmGraf.ShowDialog()
    End Sub

    Private Sub mnuAusgabenMon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAusgabenMon.Click
        Dim frmGraf As New frmGrafik
        AktuelleGrafik = "AusgabenUebersMon"
        frmGraf.ShowDialog()
    End Sub

    Private Sub mnuJahr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuJahr.Click
        Dim frmGraf As New frmGrafik
        AktuelleGrafik = "JahresUebers"
        frmGraf.ShowDialog()
    End Sub

    Private Sub mnuAusgabenJahr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAusgabenJahr.Click
        Dim frmGraf As New frmGrafik
        AktuelleGrafik = "AusgabenUebersJahr"
        frmGraf.ShowDialog()
    End Sub


    Private Sub mnuEntwicklung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEntwicklung.Click
        Dim frmGraf As New frmGrafik
        AktuelleGrafik = "Entwicklung"
        frmGraf.ShowDialog()
    End Sub

#End Region

#Region "Hilfe/Info"

    Private Sub mnuInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInfo.Click
        Dim frmInf As New frmInfo
        frmInf.Show()
    End Sub

    Private Sub mnuHilfe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHilfe.Click
        Dim sprache As String = StandardEinstellungen.Sprache
        If sprache = "Deutsch" Then
            ' The help path is relative, so it resolves against the process's current working
            ' directory. The English page is used only for "English".
            System.Diagnostics.Process.Start("Source\Hilfe\index.html")
        ElseIf sprache = "English" Then
            System.Diagnostics.Process.Start("Source\Hilfe\index_eng.html")
        Else
            System.Diagnostics.Process.Start("Source\Hilfe\index.html")
        End If
    End Sub

#End Region

#Region "ContextMenu EinAusFix"


    Private Sub mnuContext_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuContext.Opening
        Dim zeile, spalte As Integer
        ' A result of -1 means the selected grid row has no matching row in the carry-over table.
        Dim indexEinAusgabenFixUebernahme As Integer = -1
        spalte = -1
        zeile = -1


        ' Context Menu für die Ein-/Ausgaben Fix
        ' Auswählen, ob der Eintrag auf monatliche Übernahem gestellt ist
        mnuConMonatlich.Checked = False
        ' All checks are cleared first, so a stale check from the last opening never stays.
        ' mnuConEntfernen is never checked here.
        mnuConBenutzer.Checked = False
        mnuConEntfernen.Checked = False

        If tabTabelle.SelectedIndex = 0 Then 'Einnahmen Tab
            Ermitteln_EinAusFixUebernahme_SelIndex(grdEin, TabelleEinnahmen, TabelleEinnahmenUebernahme, spalte, zeile, indexEinAusgabenFixUebernahme)
            ' The range check keeps the row access inside the table. For income, a flag value of 1
            ' means monthly, and any other value checks mnuConBenutzer.
            If indexEinAusgabenFixUebernahme > -1 And indexEinAusgabenFixUebernahme <= TabelleEinnahmenUebernahme.Rows.Count - 1 Then
                If TabelleEinnahmenUebernahme.Rows(indexEinAusgabenFixUebernahme).Item(5) = 1 Then
                    mnuConMonatlich.Checked = True
                Else
                    mnuConBenutzer.Checked = True
                End If
            End If
        Else
            ' AusFix
            Ermitteln_EinAusFixUebernahme_SelIndex(grdAusFix, TabelleAusgabenFix, TabelleAusgabenFixUebernahme, spalte, zeile, indexEinAusgabenFixUebernahme)
            If indexEinAusgabenFixUebernahme > -1 And indexEinAusgabenFixUebernahme <= TabelleAusgabenFixUebernahme.Rows.Count - 1 Then
                ' For fixed expenses only the values 1 and 0 set a check. Any other flag value
                ' leaves both items unchecked.
                If TabelleAusgabenFixUebernahme.Rows(indexEinAusgabenFixUebernahme).Item(5) = 1 Then
                    mnuConMonatlich.Checked = True
                ElseIf TabelleAusgabenFixUebernahme.Rows(indexEinAusgabenFixUebernahme).Item(5) = 0 Then
                    mnuConBenutzer.Checked = True
                End If
            End If
        End If

    End Sub

    Private Sub mnuConMonatlich_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConMonatlich.Click
        Dim zeile, spalte As Integer
        ' spalte and zeile are filled by Ermitteln_EinAusFixUebernahme_SelIndex. spalte is then
        ' passed as the row argument of grid.Item(column, row).
        Dim indexEinAusgabenFixUebernahme As Integer = -1
        spalte = -1
        zeile = -1

        Dim dr As DataRow

        If tabTabelle.SelectedIndex = 0 Then 'Einnahmen Tab
            Ermitteln_EinAusFixUebernahme_SelIndex(grdEin, TabelleEinnahmen, TabelleEinnahmenUebernahme, spalte, zeile, indexEinAusgabenFixUebernahme)
            ' If the entry is already in the carry-over table, only its flag in column 5 is set to
            ' 1. Otherwise a new row is built from the selected grid row.
            If indexEinAusgabenFixUebernahme > -1 Then
                TabelleEinnahmenUebernahme.Rows(indexEinAusgabenFixUebernahme).Item(5) = 1
            Else
                ' Grid columns 0 to 4 are copied into the new row. Column 2 is converted with
                ' CDate and column 3 with CSng, so a value that cannot be converted raises an
                ' exception here.
                dr = TabelleEinnahmenUebernahme.NewRow()
                dr.Item(0) = grdEin.Item(0, spalte).Value
                dr.Item(1) = grdEin.Item(1, spalte).Value
                dr.Item(2) = CDate(grdEin.Item(2, spalte).Value)
                dr.Item(3) = CSng(grdEin.Item(3, spalte).Value)
                dr.Item(4) = grdEin.Item(4, spalte).Value
                dr.Item(5) = 1

                TabelleEinnahmenUebernahme.Rows.Add(dr)
            End If
        Else
            ' AusFix
            Ermitteln_EinAusFixUebernahme_SelIndex(grdAusFix, TabelleAusgabenFix, TabelleAusgabenFixUebernahme, spalte, zeile, indexEinAusgabenFixUebernahme)
            If indexEinAusgabenFixUebernahme > -1 Then
                TabelleAusgabenFixUebernahme.Rows(indexEinAusgabenFixUebernahme).Item(5) = 1
            Else
                dr = TabelleAusgabenFixUebernahme.NewRow()
                dr.Item(0) = grdAusFix.Item(0, spalte).Value
                dr.Item(1) = grdAusFix.Item(1, spalte).Value
                dr.Item(2) = CDate(grdAusFix.Item(2, spalte).Value)
                dr.Item(3) = CSng(grdAusFix.Item(3, spalte).Value)
                dr.Item(4) = grdAusFix.Item(4, spalte).Value
                dr.Item(5) = 1

                TabelleAusgabenFixUebernahme.Rows.Add(dr)
            End If
        End If
    End Sub

    Private Sub mnuConBenutzer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConBenutzer.Click
        Dim frmVerw As New frmEinAusFixVerw
        frmVerw.ShowDialog()
        ' Both carry-over tables are reconciled whichever tab is active, because the management
        ' dialog can change either one.
        Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
        Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)

        ' Daten in Datagridview übertragen
        Einstellen_DatenTabellen_Haupt()
    End Sub

    Private Sub mnuConEntfernen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConEntfernen.Click
        Dim zeile, spalte As Integer
        Dim indexEinAusgabenFixUebernahme As Integer = -1
        spalte = -1
        zeile = -1

        Dim dr As DataRow

        If tabTabelle.SelectedIndex = 0 Then 'Einnahmen Tab
            Ermitteln_EinAusFixUebernahme_SelIndex(grdEin, TabelleEinnahmen, TabelleEinnahmenUebernahme, spalte, zeile, indexEinAusgabenFixUebernahme)
            ' The row is removed only if a match was found. Uebernahme_EinAusFix and the grid
            ' refresh run in every case.
            If indexEinAusgabenFixUebernahme > -1 Then
                dr = TabelleEinnahmenUebernahme.Rows(indexEinAusgabenFixUebernahme)
                TabelleEinnahmenUebernahme.Rows.Remove(dr)
            End If
            ' After the removal, carry-over is run again on the current table, and the grid
            ' refresh below shows the result.
            Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
        Else
            ' AusFix
            Ermitteln_EinAusFixUebernahme_SelIndex(grdAusFix, TabelleAusgabenFix, TabelleAusgabenFixUebernahme, spalte, zeile, indexEinAusgabenFixUebernahme)
            If indexEinAusgabenFixUebernahme > -1 Then
                dr = TabelleAusgabenFixUebernahme.Rows(indexEinAusgabenFixUebernahme)
                TabelleAusgabenFixUebernahme.Rows.Remove(dr)
            End If
            Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)
        End If

        ' Daten in Datagridview übertragen
        Einstellen_DatenTabellen_Haupt()

    End Sub

#End Region

End Class
