''' <summary>
''' Opens the chart window through the main menu and checks the figures and menu states it shows for
''' month, year, custom periods, and the expense and development views. Every test starts from
''' Monatsdaten: a new folder with one month of income 1000, fixed 300, and variable 200 and 900.
''' Auswertung runs the action inside frmGrafik and then closes it, so values are copied into local
''' variables and asserted after the menu click returns. Nested BeimDialog handlers answer the
''' dialogs the chart window opens itself, such as the custom period and the chart options.
''' </summary>
Public Class GrafikTests
    Inherits FensterTest

    ''' <summary>
    ''' Öffnet eine Auswertung über das Menü des Hauptfensters und führt Aktion im Grafikfenster aus.
    ''' </summary>
    Private Sub Auswertung(ByVal Menue As ToolStripMenuItem, ByVal Aktion As Action(Of frmGrafik))
        ' The window is closed after the action so no chart window stays open.
        BeimDialog(Sub(d)
                       Aktion(DirectCast(d, frmGrafik))
                       d.Close()
                   End Sub)
        Menue.PerformClick()
    End Sub

    Private Function Monatsdaten() As frmHaushaltsbuch_50
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "1000")
        Eingabe(f, "Fix", 0, 0, "300")
        Eingabe(f, "Var", 0, 0, "200")
        Eingabe(f, "Var", 1, 0, "900")
        Return f
    End Function

    <Fact>
    Public Sub Monatsuebersicht_zeigt_Summen_und_Fehlbetrag()
        Dim f = Monatsdaten()
        Dim Werte As String = ""
        Auswertung(f.mnuMonat, Sub(g) Werte = String.Join("|", g.lblEin.Text, g.lblAusFix.Text, g.lblAusVar.Text, g.lblUebersch.Text, g.lblUebersch.ForeColor.Name, g.mnuMonat.Checked))
        ' Expenses of 300 + 1100 exceed the income of 1000, so the surplus of -400 is shown in
        ' red.
        Assert.Equal("1000.00|300.00|1100.00|-400.00|Red|True", Werte)
    End Sub

    <Fact>
    Public Sub Jahresuebersicht_in_der_Standardwaehrung()
        Dim f = Monatsdaten()
        ' Adds 500 of income in another month of the same year.
        f.dtpDatum.Value = New Date(Today.Year, If(Today.Month = 1, 2, 1), 1)
        Eingabe(f, "Einnahmen", 0, 0, "500")
        ReDim Preserve Waehrung(1)
        Waehrung(1).Name = "USD" : Waehrung(1).Faktor = 0.5
        ' With a factor of 0.5 as the standard currency, the year sums are divided by 0.5. Income
        ' is (1000 + 500) / 0.5 = 3000, fixed 600, variable 2200, surplus 3000 - 2800 = 200.
        StandardEinstellungen.StWaehrung = Waehrung(1)
        Dim Werte As String = ""
        Auswertung(f.mnuJahr, Sub(g) Werte = String.Join("|", g.lblEin.Text, g.lblAusFix.Text, g.lblAusVar.Text, g.lblUebersch.Text, g.lblUeberWaehr1.Text))
        Assert.Equal("3000.00|600.00|2200.00|200.00|USD", Werte)
    End Sub

    <Fact>
    Public Sub Vollversionsansichten_sind_in_der_freien_Version_gesperrt()
        Dim f = Monatsdaten()
        ' In the free version the three full-version entries of the main menu are disabled.
        Assert.False(f.mnuAusgabenMon.Enabled Or f.mnuAusgabenJahr.Enabled Or f.mnuEntwicklung.Enabled)
        Dim Gesperrt As Boolean = False
        Auswertung(f.mnuMonat, Sub(g) Gesperrt = Not (g.mnuAusgabenMon.Enabled Or g.mnuEntwicklung.Enabled Or g.mnuBenutzerDef.Enabled Or g.mnuDrucken.Enabled))
        Assert.True(Gesperrt)
    End Sub

    <Fact>
    Public Sub Monatliche_Ausgaben_mit_Kategorienfenster_und_Druck()
        Dim f = Monatsdaten()
        Vollversion(f, "Einstellen_Version_Haupt")
        Dim Menue As String = "", Titel As String = "", Gesperrt As Boolean, Frei As Boolean
        Dim Seiten, SeitenKateg As Integer
        Auswertung(f.mnuAusgabenMon, Sub(g)
                                         ' The expected texts name the fixed category and the two
                                         ' variable categories entered by Monatsdaten.
                                         Menue = g.mnuAusgFix_01.Text & "|" & g.mnuAusgVar_01.Text & "|" & g.mnuAusgVar_02.Text
                                         g.mnuAusgVar_01.PerformClick()
                                         ' The category window is found among the open forms while
                                         ' the chart window is still shown.
                                         Dim k = Application.OpenForms.OfType(Of frmGrafikKategorie).Single
                                         Titel = k.Text
                                         ' While the category window is open, its entry in the
                                         ' chart menu is disabled. Closing the window enables it
                                         ' again.
                                         Gesperrt = Not g.mnuKategorien.Enabled
                                         SeitenKateg = Drucke(k.docPrintGrafikKateg, Sub() k.mnuDrucken.PerformClick())
                                         k.Close()
                                         Frei = g.mnuKategorien.Enabled
                                         Seiten = Drucke(g.prtDocGrafik, Sub() g.mnuDrucken.PerformClick())
                                     End Sub)
        Assert.Equal("Wohnung|Auto|Essen", Menue)
        Assert.Contains("Auto", Titel)
        Assert.True(Gesperrt And Frei)
        Assert.Equal(1, SeitenKateg)
        Assert.Equal(1, Seiten)
    End Sub

    <Fact>
    Public Sub Jaehrliche_Ausgaben_und_Entwicklung_mit_Haken_und_Alle_waehlen()
        ' The data are entered and the window is restarted before the views are opened.
        Monatsdaten().Close()
        Dim f = Starte()
        Vollversion(f, "Einstellen_Version_Haupt")
        Dim Menue As String = "", Liste As String = "", Haken As Integer
        Auswertung(f.mnuAusgabenJahr, Sub(g) Menue = g.mnuAusgVar_01.Text)
        Assert.Equal("Auto", Menue)

        Auswertung(f.mnuEntwicklung, Sub(g)
                                         g.rdbAusgVar.PerformClick()
                                         Liste = String.Join(",", g.lstKateg.Items.Cast(Of String))
                                         ' cmdSelekt is pressed twice and the counts are packed as
                                         ' first × 10 + second. The expected 2 means no items are
                                         ' checked after the first press and both after the
                                         ' second.
                                         g.cmdSelekt.PerformClick()
                                         Haken = g.lstKateg.CheckedItems.Count
                                         g.cmdSelekt.PerformClick()
                                         Haken = Haken * 10 + g.lstKateg.CheckedItems.Count
                                     End Sub)
        Assert.Equal("Auto,Essen", Liste)
        Assert.Equal(2, Haken)
    End Sub

    <Fact>
    Public Sub Benutzerdefiniert_liest_die_Monate_des_Zeitraums_und_Jahresentwicklung_danach()
        Dim f = Monatsdaten()
        ' November when today is in January to March, otherwise January. This is never the current
        ' month, and adding one month stays within the year.
        Dim Anderer = New Date(Today.Year, If(Today.Month <= 3, 11, 1), 1)
        f.dtpDatum.Value = Anderer
        Eingabe(f, "Einnahmen", 1, 0, "50")
        Eingabe(f, "Fix", 0, 0, "20")
        f.Close()
        f = Starte()
        Vollversion(f, "Einstellen_Version_Haupt")
        Dim Werte As String = "", Liste As String = "", Haken As Integer
        ' Registers the answer for the custom-period dialog: from the other month to one month
        ' later, with the radio button named like Typ.
        Dim Zeitraum = Sub(Typ As RadioButton)
                           BeimDialog(Sub(d)
                                          Dim b = DirectCast(d, frmGrafikBenutzerDef)
                                          b.dtpStart.Value = Anderer
                                          b.dtpEnde.Value = Anderer.AddMonths(1)
                                          ' Typ belongs to the separate Muster instance, so the
                                          ' matching button in the shown dialog is found by name.
                                          DirectCast(b.Controls.Find(Typ.Name, True)(0), RadioButton).Checked = True
                                          b.cmdOK.PerformClick()
                                      End Sub)
                       End Sub
        ' Muster only supplies control names and is disposed at the end.
        Dim Muster As New frmGrafikBenutzerDef
        Auswertung(f.mnuMonat, Sub(g)
                                   Zeitraum(Muster.rdbGesamtUebersicht)
                                   g.mnuBenutzerDef.PerformClick()
                                   Werte = g.lblEin.Text & "|" & g.lblUebersch.Text
                                   Zeitraum(Muster.rdbEntwicklung)
                                   g.mnuBenutzerDef.PerformClick()
                                   Liste = String.Join(",", g.lstKateg.Items.Cast(Of String))
                                   g.mnuEntwicklung.PerformClick()
                                   g.cmdSelekt.PerformClick()
                                   g.cmdSelekt.PerformClick()
                                   Haken = g.lstKateg.CheckedItems.Count
                               End Sub)
        Muster.Dispose()
        ' Only the other month's income of 50 and fixed cost of 20 count: 50 - 20 = 30.
        Assert.Equal("50.00|30.00", Werte)
        ' The development list holds only the income category of the other month.
        Assert.Equal("Zinsen", Liste)
        Assert.Equal(2, Haken)
    End Sub

    <Fact>
    Public Sub Diagrammoptionen_gelten_nach_OK_und_nicht_nach_Abbrechen()
        Dim f = Monatsdaten()
        Vollversion(f, "Einstellen_Version_Haupt")
        ' The current settings are kept so that each pass chooses their opposite values.
        Dim Werte = GrafikStandardEinstellungen.UebersWerteAnzeigen, Torte = GrafikStandardEinstellungen.AusgDiagrammTyp
        ' Abbrechen runs first, so the original values still hold for the OK pass.
        For Each Knopf In {"cmdAbbrechen", "cmdOK"}
            Dim Name = Knopf
            Auswertung(f.mnuAusgabenMon, Sub(g)
                                             BeimDialog(Sub(d)
                                                            Dim o = DirectCast(d, frmGrafikOptionen)
                                                            o.chkUebersWerte.Checked = Not Werte
                                                            o.tabGrafikOpt.SelectedIndex = 1
                                                            ' Picks the chart type that the setting does not
                                                            ' currently hold.
                                                            If Torte Then o.rdbAusgSaeule.Checked = True Else o.rdbAusgTorte.Checked = True
                                                            DirectCast(If(Name = "cmdOK", o.cmdOK, o.cmdAbbrechen), Button).PerformClick()
                                                        End Sub)
                                             g.mnuOptionen.PerformClick()
                                         End Sub)
            ' Only OK changes the settings. After Abbrechen they equal the kept originals.
            Assert.Equal(Name = "cmdOK", Werte <> GrafikStandardEinstellungen.UebersWerteAnzeigen)
            Assert.Equal(Name = "cmdOK", Torte <> GrafikStandardEinstellungen.AusgDiagrammTyp)
        Next
    End Sub

End Class
