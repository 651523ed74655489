''' <summary>
''' Tests the options dialog through its controls, as a user would. Each test seeds a fresh data
''' folder, opens the main window and uses Optionen to queue a handler before the menu click opens
''' the modal dialog. Changes are staged in the Temp category arrays while the dialog is open. They
''' reach the shared settings, category arrays and main window only after OK, when the save prompt
''' is answered with Yes. Messages are answered in the order they are queued, and their texts are
''' collected in Meldungen for assertions.
''' </summary>
Public Class OptionenTests
    Inherits FensterTest

    ''' <summary>
    ''' Öffnet Extras > Optionen im Hauptfenster und führt Aktion im offenen Dialog aus.
    ''' </summary>
    Private Sub Optionen(ByVal f As frmHaushaltsbuch_50, ByVal Aktion As Action(Of frmOptionen))
        ' The handler has to be queued before the click, because PerformClick blocks until the
        ' modal dialog closes and the polling timer runs inside that dialog's message loop.
        BeimDialog(Sub(d) Aktion(DirectCast(d, frmOptionen)))
        f.mnuOptionen.PerformClick()
    End Sub

    Private Function Namen(ByVal k() As Kateg) As String
        Return String.Join(",", k.Select(Function(x) x.Name))
    End Function

    <Fact>
    Public Sub Neue_Kategorie_mit_Unterkategorie_erreicht_nach_OK_das_Hauptfenster()
        NeuerOrdner()
        Dim f = Starte()
        Optionen(f, Sub(o)
                        o.txtKateg.Text = "Rente"
                        o.cmdKatHinzfg.PerformClick()
                        o.txtUntkat.Text = "Staat"
                        o.cmdKatHinzfg.PerformClick()
                        ' This answer must be queued before cmdOK because OK shows a save prompt,
                        ' and the prompt's text is asserted below.
                        Antworte(DialogResult.Yes)
                        o.cmdOK.PerformClick()
                    End Sub)
        Assert.Contains("gespeichert", Meldungen.Last)
        ' NeuerOrdner cleared KategEin, so this value was read from the seeded file and then
        ' updated on OK; Rente is appended after Gehalt and Zinsen at index 2.
        Assert.Equal("Gehalt,Zinsen,Rente", Namen(KategEin))
        f.cmbEinKat.SelectedIndex = 2
        ' Selecting the new category refills the subcategory combo, whose first entry is the
        ' subcategory added in the dialog.
        Assert.Equal("Staat", f.cmbEinUntKat.Items(0))
    End Sub

    <Fact>
    Public Sub Abbrechen_verwirft_und_OK_ohne_Aenderung_fragt_nicht()
        NeuerOrdner()
        Dim f = Starte()
        Optionen(f, Sub(o)
                        o.txtKateg.Text = "Rente"
                        o.cmdKatHinzfg.PerformClick()
                        o.cmdAbbrechen.PerformClick()
                    End Sub)
        Assert.Equal("Gehalt,Zinsen", Namen(KategEin))

        ' No answer is queued for this second opening, so the test only passes if OK without
        ' changes closes the dialog without a prompt; the unchanged message count confirms it.
        Dim Anzahl = Meldungen.Count
        Dim Offen As Boolean = True
        Optionen(f, Sub(o)
                        o.cmdOK.PerformClick()
                        Offen = o.Visible
                    End Sub)
        Assert.False(Offen)
        Assert.Equal(Anzahl, Meldungen.Count)
    End Sub

    <Fact>
    Public Sub Kategorien_umbenennen_verschieben_sortieren_und_entfernen()
        NeuerOrdner()
        Dim f = Starte()
        Optionen(f, Sub(o)
                        ' The variable expenses are seeded as Essen (Markt, Bäcker) and Auto
                        ' (Benzin); the trailing "break" entry comes from Kat.
                        o.rdbAusVar.PerformClick()
                        o.lstKateg.SelectedIndex = 1
                        o.lstUntKat.SelectedIndex = 0
                        Klick(o.lstUntKat)
                        o.cmdAlpOrdnen.PerformClick()
                        Assert.Equal("Markt,Bäcker,break", String.Join(",", TempKategAusVar(0).UnterKateg))
                        ' A second press restores the order from before sorting, as the category
                        ' check further down shows, so the following steps start from the seeded
                        ' order.
                        o.cmdAlpOrdnen.PerformClick()

                        o.lstKateg.SelectedIndex = 1
                        BeimDialog(Sub(d)
                                       Dim t = DirectCast(d, frmMiscTextAendern)
                                       t.txtInhalt.Text = "Bus"
                                       t.cmdOK.PerformClick()
                                   End Sub)
                        o.cmdKatAendern.PerformClick()
                        ' cmdKatAendern on the selected category renames index 1 from Auto to Bus
                        ' through the queued text dialog.
                        Assert.Equal("Essen,Bus", Namen(TempKategAusVar))

                        o.lstKateg.SelectedIndex = 0
                        o.lstUntKat.SelectedIndex = 1
                        ' Clicking the subcategory list moves editing to subcategories, so the
                        ' same button then renames Bäcker at index 1 of Essen.
                        Klick(o.lstUntKat)
                        BeimDialog(Sub(d)
                                       Dim t = DirectCast(d, frmMiscTextAendern)
                                       t.txtInhalt.Text = "Metzger"
                                       t.cmdOK.PerformClick()
                                   End Sub)
                        o.cmdKatAendern.PerformClick()
                        Assert.Equal("Metzger", TempKategAusVar(0).UnterKateg(1))

                        o.lstKateg.SelectedIndex = 1
                        ' Clicking the category list moves editing back to categories before they
                        ' are moved up and down.
                        Klick(o.lstKateg)
                        o.cmdKatAuf.PerformClick()
                        Assert.Equal("Bus,Essen", Namen(TempKategAusVar))
                        o.lstKateg.SelectedIndex = 0
                        o.cmdKatAb.PerformClick()
                        Assert.Equal("Essen,Bus", Namen(TempKategAusVar))

                        o.txtKateg.Text = "Arzt"
                        o.cmdKatHinzfg.PerformClick()
                        o.lstKateg.SelectedIndex = 0
                        o.cmdAlpOrdnen.PerformClick()
                        ' Arzt is appended as the third entry; sorting gives Arzt,Bus,Essen, and
                        ' the next press restores Essen,Bus,Arzt.
                        Assert.Equal("Arzt,Bus,Essen", Namen(TempKategAusVar))
                        o.cmdAlpOrdnen.PerformClick()
                        Assert.Equal("Essen,Bus,Arzt", Namen(TempKategAusVar))

                        o.lstKateg.SelectedIndex = 1
                        ' Removal takes effect at once, with no prompt to answer.
                        o.cmdKatEntf.PerformClick()
                        Assert.Equal("Essen,Arzt", Namen(TempKategAusVar))
                        Antworte(DialogResult.Yes)
                        o.cmdOK.PerformClick()
                    End Sub)
        ' KategAusVar shows the staged result only after OK and the Yes answer.
        Assert.Equal("Essen,Arzt", Namen(KategAusVar))
        Assert.Equal("Metzger", KategAusVar(0).UnterKateg(1))
    End Sub

    <Fact>
    Public Sub Waehrung_hinzufuegen_als_Standard_waehlen_und_entfernen()
        NeuerOrdner()
        Dim f = Starte()
        Optionen(f, Sub(o)
                        o.tabOptionen.SelectedIndex = 1
                        o.txtWaehrName.Text = "USD"
                        ' Betrag formats the factor with the culture's decimal separator, so the
                        ' form parses it the way it parses typed input.
                        o.txtWaehrFaktor.Text = Betrag(0.9)
                        o.cmdWaehrHinzfg.PerformClick()
                        o.txtWaehrName.Text = "CHF"
                        o.txtWaehrFaktor.Text = Betrag(1.1)
                        o.cmdWaehrHinzfg.PerformClick()
                        ' Index 0 is EUR, so index 1 makes USD the standard currency; list index 2
                        ' is CHF, which is then removed.
                        o.cmbWaehrStdWaehr.SelectedIndex = 1
                        o.lstWaehrWaehr.SelectedIndex = 2
                        o.cmdWaehrEntf.PerformClick()
                        Antworte(DialogResult.Yes)
                        o.cmdOK.PerformClick()
                    End Sub)
        Assert.Equal(New String() {"EUR", "USD"}, Waehrung.Select(Function(w) w.Name).ToArray)
        Assert.Equal(0.9F, Waehrung(1).Faktor)
        Assert.Equal("USD", StandardEinstellungen.StWaehrung.Name)
        ' The main window's currency label follows the new standard currency after OK.
        Assert.Equal("USD", f.lblEinWaehr.Text)
    End Sub

    <Fact>
    Public Sub Waehrung_EUR_oder_ohne_Faktor_wird_abgelehnt()
        NeuerOrdner()
        Dim f = Starte()
        Optionen(f, Sub(o)
                        o.tabOptionen.SelectedIndex = 1
                        o.txtWaehrName.Text = "EUR"
                        o.txtWaehrFaktor.Text = "2"
                        ' Each rejected add shows one message answered with OK; the first one
                        ' mentions the standard currency, and the last one says the entry is
                        ' incomplete.
                        Antworte(DialogResult.OK)
                        o.cmdWaehrHinzfg.PerformClick()
                        o.txtWaehrName.Text = "USD"
                        Antworte(DialogResult.OK)
                        o.cmdWaehrHinzfg.PerformClick()
                        o.cmdAbbrechen.PerformClick()
                    End Sub)
        Assert.Contains("Standardwährung", Meldungen(Meldungen.Count - 2))
        Assert.Contains("unvollständig", Meldungen.Last)
        ' UBound 0 means only the built-in EUR entry remains, because Abbrechen discards the
        ' dialog.
        Assert.Equal(0, UBound(Waehrung))
    End Sub

    <Fact>
    Public Sub Vorgabewerte_und_Spaltenbreiten_zuruecksetzen()
        NeuerOrdner()
        Dim f = Starte()
        f.grdEin.Columns(0).Width = 200
        ' The grid column and the stored width are both widened to 200, so the reset has to bring
        ' both back to 95.
        StandardEinstellungen.SpaltenBreite.BreiteEin_Kateg = 200
        Optionen(f, Sub(o)
                        o.tabOptionen.SelectedIndex = 2
                        o.chkDefSpeichern.Checked = False
                        o.cmdSpaltenBreiteZurueck.PerformClick()
                        Antworte(DialogResult.Yes)
                        o.cmdOK.PerformClick()
                    End Sub)
        Assert.False(StandardEinstellungen.KategDefWerte)
        Assert.Equal(95, f.grdEin.Columns(0).Width)
    End Sub

    <Fact>
    Public Sub Texte_in_Englisch_und_Deutsch()
        NeuerOrdner()
        Dim f = Starte()
        Dim Texte As String = ""
        Dim Lesen = Sub(o As frmOptionen)
                        ' The ampersand in the German cancel caption marks a keyboard accelerator;
                        ' the English caption has none.
                        Texte = o.Text & "|" & o.TabKateg.Text & "|" & o.cmdAbbrechen.Text & "|" & o.chkDefSpeichern.Text
                        o.cmdAbbrechen.PerformClick()
                    End Sub
        Optionen(f, Lesen)
        Assert.Equal("Optionen|Kategorien|&Abbrechen|Default-Werte für Einnahmen und fixe Ausgaben speichern", Texte)
        ' The dialog sets its captions when it opens, so switching the language and reopening it
        ' changes all four texts.
        StandardEinstellungen.Sprache = "English"
        Optionen(f, Lesen)
        Assert.Equal("Options|Categories|Cancel|Save default values for income and fix expenses", Texte)
    End Sub

    <Fact>
    Public Sub Punktekonten_und_Einkaufsliste_nur_in_der_Vollversion()
        NeuerOrdner()
        Dim f = Starte()
        Dim Frei As Boolean = True
        Optionen(f, Sub(o)
                        ' In the free version, both the points-account tab and the shopping-list
                        ' tab must be disabled.
                        Frei = o.tabOptionen.TabPages(3).Enabled Or o.tabOptionen.TabPages(4).Enabled
                        o.cmdAbbrechen.PerformClick()
                    End Sub)
        Assert.False(Frei)

        ' With no method names given, Vollversion only sets the flag, which the options dialog
        ' reads the next time it opens.
        Vollversion(f)
        Optionen(f, Sub(o)
                        o.tabOptionen.SelectedIndex = 3
                        o.txtPunkteName.Text = "Bahn"
                        o.txtPunkteLink.Text = "http://localhost/bahn"
                        o.cmdPunkteHinzufuegen.PerformClick()
                        o.chkEinkListeArtikelSpeichern.Checked = False
                        Antworte(DialogResult.Yes)
                        o.cmdOK.PerformClick()
                    End Sub)
        Assert.Equal("Bahn", TabellePunkteKonten.Rows(0)("Name"))
        Assert.False(StandardEinstellungen.EinkListeArtikel)
        ' The main window's points grid shows the new account after OK.
        Assert.Equal(1, f.grdPunkteKonten.Rows.Count)
    End Sub

End Class
