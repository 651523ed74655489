''' <summary>
''' Tests entering, changing, deleting and month switching in the main window for income, fixed
''' expenses, variable expenses and point accounts. Data go in through Eingabe with a table name,
''' two indices and an amount. The checks then read the grids, the sum labels and the underlying
''' DataTables. Dialogs opened by buttons or the context menu are handled by BeimDialog actions
''' registered before the click, and confirmations are answered in advance with Antworte. The
''' carry-over tests move the date forward to see which months receive an entry.
''' </summary>
Public Class HauptfensterTests
    Inherits FensterTest

    <Fact>
    Public Sub Einnahme_erscheint_mit_Summe_und_wird_Vorgabe_der_Unterkategorie()
        NeuerOrdner()
        Dim f = Starte()
        ' Category 0, subcategory 1 of the income table. The grid shows them as columns 0 and 1 of
        ' row 0.
        Eingabe(f, "Einnahmen", 0, 1, Betrag(250.5))

        Assert.Equal(1, f.grdEin.Rows.Count)
        Assert.Equal("Gehalt", f.grdEin(0, 0).Value)
        Assert.Equal("Bonus", f.grdEin(1, 0).Value)
        Assert.Equal("250.50", f.lblTabEinSumme.Text)
        Assert.Equal("250.50", f.lblGesEin.Text)
        ' The entered amount becomes the default value of subcategory 1 of category 0.
        Assert.Equal(250.5F, KategEin(0).DefWert(1))
        ' The amount box is cleared after a successful entry.
        Assert.Equal("", f.txtEinBetrag.Text)
    End Sub

    <Fact>
    Public Sub Fixe_und_variable_Ausgabe_landen_in_ihren_Tabellen()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Fix", 0, 0, "700")
        Eingabe(f, "Var", 1, 0, "40")
        Eingabe(f, "Einnahmen", 0, 0, "1000")

        Assert.Equal("Miete", f.grdAusFix(1, 0).Value)
        Assert.Equal("Benzin", f.grdAusVar(1, 0).Value)
        Assert.Equal("700.00", f.lblTabAusFixSumme.Text)
        Assert.Equal("40.00", f.lblTabAusVarSumme.Text)
        Assert.Equal("740.00", f.lblGesAus.Text)
        ' Surplus: 1000 - (700 + 40) = 260.
        Assert.Equal("260.00", f.lblGesUebersch.Text)
    End Sub

    <Fact>
    Public Sub Betrag_null_wird_nicht_eingetragen()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "0")
        ' An amount of 0 adds no row but still clears the box.
        Assert.Equal(0, TabelleEinnahmen.Rows.Count)
        Assert.Equal("", f.txtEinBetrag.Text)
    End Sub

    <Fact>
    Public Sub Entfernen_fragt_und_loescht_nur_bei_Ja()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "10")
        Eingabe(f, "Einnahmen", 1, 0, "20")
        f.grdEin.ClearSelection()
        f.grdEin.Rows(0).Selected = True

        ' Answering No keeps both rows. Yes then removes the selected row 0, which leaves the 20.
        Antworte(DialogResult.No)
        f.cmdTabEinEntf.PerformClick()
        Assert.Equal(2, TabelleEinnahmen.Rows.Count)

        Antworte(DialogResult.Yes)
        f.cmdTabEinEntf.PerformClick()
        Assert.Equal(1, TabelleEinnahmen.Rows.Count)
        Assert.Equal("20.00", f.lblTabEinSumme.Text)
    End Sub

    <Fact>
    Public Sub Aendern_setzt_Betrag_und_verschiebt_in_anderen_Monat()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Var", 0, 1, "5")
        Eingabe(f, "Var", 1, 0, "30")
        f.grdAusVar.ClearSelection()
        f.grdAusVar.Rows(0).Selected = True
        BeimDialog(Sub(d)
                       Dim a = DirectCast(d, frmEintragAendern)
                       a.txtAendBetrag.Text = Betrag(7.25)
                       a.cmdAendOK.PerformClick()
                   End Sub)
        f.cmdTabAusVarAend.PerformClick()
        ' 7.25 + 5 = 12.25, so the selected row 0 was the 30 entry and the 5 entry stays
        ' unchanged.
        Assert.Equal("12.25", f.lblTabAusVarSumme.Text)

        Dim Naechster = Today.AddMonths(1)
        ' Ohne gültigen Betrag bleibt der Eintrag unverändert, ob er den Monat wechselt oder nicht.
        For Each Datum In {Naechster, Today}
            f.grdAusVar.ClearSelection()
            f.grdAusVar.Rows(1).Selected = True
            BeimDialog(Sub(d)
                           Dim a = DirectCast(d, frmEintragAendern)
                           a.dtpAendDatum.Value = Datum
                           a.cmbAendUntKat.Text = "Neu"
                           a.txtAendBetrag.Text = ""
                           ' An empty amount makes OK throw InvalidCastException. The test expects
                           ' this and closes the dialog itself.
                           Assert.ThrowsAny(Of InvalidCastException)(Sub() a.cmdAendOK.PerformClick())
                           d.Close()
                       End Sub)
            f.cmdTabAusVarAend.PerformClick()
            Assert.Equal(2, TabelleAusgabenVar.Rows.Count)
            ' Neither the new subcategory nor the date move was applied.
            Assert.Empty(TabelleAusgabenVar.Select("Unterkategorie = 'Neu'"))
        Next
        f.grdAusVar.ClearSelection()
        f.grdAusVar.Rows(1).Selected = True
        BeimDialog(Sub(d)
                       Dim a = DirectCast(d, frmEintragAendern)
                       a.dtpAendDatum.Value = Naechster
                       a.cmdAendOK.PerformClick()
                   End Sub)
        f.cmdTabAusVarAend.PerformClick()
        ' Moving the row to next month removes it from the current month's table.
        Assert.Equal(1, TabelleAusgabenVar.Rows.Count)

        f.dtpDatum.Value = Naechster
        Assert.Equal(1, f.grdAusVar.Rows.Count)
        ' The moved row is the 5 entry of category Essen.
        Assert.Equal("Essen", f.grdAusVar(0, 0).Value)
        Assert.Equal("5.00", f.lblTabAusVarSumme.Text)
    End Sub

    <Fact>
    Public Sub Aendern_einer_variablen_Ausgabe_ohne_variable_Kategorien()
        NeuerOrdner(Kategorien:=False)
        Dim f = Starte()
        f.rdbAusVar.PerformClick()
        f.txtAusBetrag.Text = "12"
        Enter(f.txtAusBetrag)
        f.grdAusVar.Rows(0).Selected = True
        Dim Unterkategorien As Integer = -1
        BeimDialog(Sub(d)
                       Unterkategorien = DirectCast(d, frmEintragAendern).cmbAendUntKat.Items.Count
                       d.Close()
                   End Sub)
        f.cmdTabAusVarAend.PerformClick()
        ' Without categories, the subcategory list of the change dialog is empty.
        Assert.Equal(0, Unterkategorien)
    End Sub

    <Fact>
    Public Sub Monatswechsel_speichert_den_alten_und_laedt_den_neuen_Monat()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Fix", 0, 0, "700")
        ' Switching to last month empties the view. This month's file must then exist and be
        ' non-empty.
        f.dtpDatum.Value = Today.AddMonths(-1)
        Assert.Equal(0, f.grdAusFix.Rows.Count)
        Assert.Equal("0.00", f.lblTabAusFixSumme.Text)
        Assert.True(New FileInfo(MonatsDatei("AF", Today)).Length > 0)

        f.dtpDatum.Value = Today
        Assert.Equal(1, f.grdAusFix.Rows.Count)
    End Sub

    <Fact>
    Public Sub Zwischensumme_der_markierten_Zeilen()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "10")
        Eingabe(f, "Einnahmen", 0, 1, Betrag(2.5))
        Eingabe(f, "Einnahmen", 1, 0, "100")
        f.grdEin.ClearSelection()
        f.grdEin.Rows(0).Selected = True
        f.grdEin.Rows(1).Selected = True
        ' Only the selected rows count: 10 + 2.50 = 12.50, without the 100.
        Assert.Equal("12.50", f.lblTabEinZwischenSumme.Text)
    End Sub

    <Fact>
    Public Sub Uebernahme_monatlich_in_spaetere_Monate_und_Entfernen_aus_der_Liste()
        NeuerOrdner()
        Dim f = Starte()
        StandardEinstellungen.EinahmenSpeichern = True
        Eingabe(f, "Einnahmen", 0, 0, "1500")
        ' Tab 0 is selected so the context menu acts on the income grid.
        f.tabTabelle.SelectedIndex = 0
        f.grdEin.Rows(0).Selected = True
        f.mnuConMonatlich.PerformClick()
        Assert.Equal(1, TabelleEinnahmenUebernahme.Rows.Count)

        f.dtpDatum.Value = Today.AddMonths(2)
        ' Two months later the carried-over row appears with its 1500.
        Assert.Equal(1, f.grdEin.Rows.Count)
        Assert.Equal("1500.00", f.lblTabEinSumme.Text)

        f.grdEin.Rows(0).Selected = True
        f.mnuConEntfernen.PerformClick()
        ' Removing it from the carry-over list stops it from appearing in later months.
        Assert.Equal(0, TabelleEinnahmenUebernahme.Rows.Count)
        f.dtpDatum.Value = Today.AddMonths(3)
        Assert.Equal(0, f.grdEin.Rows.Count)

        f.dtpDatum.Value = Today.AddMonths(5)
        Eingabe(f, "Einnahmen", 0, 0, "80")
        f.grdEin.Rows(0).Selected = True
        f.mnuConMonatlich.PerformClick()
        f.dtpDatum.Value = Today.AddMonths(4)
        ' A carry-over started in month +5 does not reach the earlier month +4.
        Assert.Equal(0, f.grdEin.Rows.Count)
    End Sub

    ''' <summary>
    ''' Kontextmenü > Benutzerdefiniert: ändert die erste fixe Übernahme wie im Dialog Ändern, dann OK.
    ''' </summary>
    Private Sub AendereFixeUebernahme(ByVal f As frmHaushaltsbuch_50, ByVal Aendern As Action(Of frmEinAusFixAend))
        BeimDialog(Sub(d)
                       Dim v = DirectCast(d, frmEinAusFixVerw)
                       ' Tab 1 and its grid hold the fixed carry-overs. The change dialog opens
                       ' only on cmdAusFixAendern, so its handler is registered inside this one.
                       v.tabVerwalten.SelectedIndex = 1
                       v.grdAusFix.Rows(0).Selected = True
                       BeimDialog(Sub(a)
                                      Dim e = DirectCast(a, frmEinAusFixAend)
                                      Aendern(e)
                                      e.cmdOK.PerformClick()
                                  End Sub)
                       v.cmdAusFixAendern.PerformClick()
                       v.cmdSchliessen.PerformClick()
                   End Sub)
        f.mnuConBenutzer.PerformClick()
    End Sub

    <Fact>
    Public Sub Uebernahme_verwalten_aendert_Betrag_und_Intervall()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Fix", 0, 0, "700")
        f.tabTabelle.SelectedIndex = 1
        f.grdAusFix.Rows(0).Selected = True
        f.mnuConMonatlich.PerformClick()

        AendereFixeUebernahme(f, Sub(e)
                                     e.txtBetrag.Text = "750"
                                     e.cmbIntervall.SelectedIndex = 1
                                 End Sub)

        Assert.Equal(750.0F, CSng(TabelleAusgabenFixUebernahme.Rows(0)(3)))
        ' Column 3 holds the amount and column 5 the interval. List index 1 is stored as 3.
        Assert.Equal(3, CInt(TabelleAusgabenFixUebernahme.Rows(0)(5)))
        StandardEinstellungen.AusgFixSpeichern = True
        f.dtpDatum.Value = Today.AddMonths(1)
        ' With the interval of 3, month +1 gets nothing and month +3 gets 750.
        Assert.Equal(0, f.grdAusFix.Rows.Count)
        f.dtpDatum.Value = Today.AddMonths(3)
        Assert.Equal("750.00", f.lblTabAusFixSumme.Text)

        AendereFixeUebernahme(f, Sub(e)
                                     e.cmbIntervall.SelectedIndex = 4
                                     e.nudMonate.DownButton() : e.nudMonate.DownButton()
                                 End Sub)
        ' Index 4, with the month count lowered twice, is stored as interval 1.
        Assert.Equal(1, CInt(TabelleAusgabenFixUebernahme.Rows(0)(5)))
    End Sub

    <Fact>
    Public Sub Punktekonten_nur_in_der_Vollversion_aenderbar()
        NeuerOrdner()
        Dim f = Starte()
        ' Tab 3, the point accounts, is disabled in the free version.
        Assert.False(f.tabTabelle.TabPages(3).Enabled)
        f.Close()

        Dim Zeile = TabellePunkteKonten.NewRow
        Zeile("Name") = "Bahn" : Zeile("Punkte") = 100 : Zeile("Datum") = Today : Zeile("Link") = "http://localhost/bahn"
        TabellePunkteKonten.Rows.Add(Zeile)
        ' The account is written and the window restarted, so it is read at start-up.
        PunkteKonten_Write()
        f = Starte()
        Vollversion(f, "Einstellen_DatenTabellen_Haupt", "Einstellen_Version_Haupt")
        Assert.True(f.tabTabelle.TabPages(3).Enabled)

        f.tabTabelle.SelectedIndex = 3
        f.grdPunkteKonten.Rows(0).Selected = True
        Assert.Equal("Bahn", f.lblPunktekontoName.Text)
        f.txtPunkte.Text = "250"
        Enter(f.txtPunkte)
        ' Enter in the points box writes 250 into the selected account's row.
        Assert.Equal(250.0F, CSng(TabellePunkteKonten.Rows(0)("Punkte")))

        Dim Reiter As Integer = -1
        BeimDialog(Sub(d)
                       Dim o = DirectCast(d, frmOptionen)
                       Reiter = o.tabOptionen.SelectedIndex
                       o.txtPunkteName.Text = "Meilen"
                       o.cmdPunkteHinzufuegen.PerformClick()
                       Antworte(DialogResult.Yes)
                       o.cmdOK.PerformClick()
                   End Sub)
        f.cmdVerwalten.PerformClick()
        ' Verwalten opens the options on tab 3.
        Assert.Equal(3, Reiter)
        Assert.Equal(2, f.grdPunkteKonten.Rows.Count)
        ' After the confirmed question, the new account Meilen appears in column 0 of the second
        ' grid row.
        Assert.Equal("Meilen", f.grdPunkteKonten(0, 1).Value)
    End Sub

End Class
