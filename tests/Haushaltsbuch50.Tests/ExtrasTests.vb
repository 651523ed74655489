''' <summary>
''' Checks the tools reached from the main window: calculator, currency converter, shopping list,
''' registration dialog, and the info window with its help pages. Some of these windows are handled
''' by BeimDialog. Others are looked up among the open forms after the menu click, using Offen,
''' which needs exactly one form of the given type. For the converter and the shopping list, the
''' tests check that the menu entry is disabled while the window is open and enabled again after it
''' closes.
''' </summary>
Public Class ExtrasTests
    Inherits FensterTest

    Private Function Offen(Of T As Form)() As T
        ' Single throws when no form or more than one form of type T is open, so a duplicate
        ' window fails the test.
        Return Application.OpenForms.OfType(Of T).Single
    End Function

    <Fact>
    Public Sub Taschenrechner_rechnet_Summe_Prozent_und_meldet_Division_durch_Null()
        NeuerOrdner()
        Dim f = Starte()
        f.mnuTaschenrechner.PerformClick()
        Dim t = Offen(Of frmTaschenrechner)()
        ' 12 + 30 = 42, shown with two decimals.
        For Each Taste In {t.cmd1, t.cmd2, t.cmdAddition, t.cmd3, t.cmd0, t.cmdGleich}
            Taste.PerformClick()
        Next
        Assert.Equal("42.00", t.lblErgebnis.Text)

        t.cmdCE.PerformClick()
        For Each Taste In {t.cmd2, t.cmd0, t.cmd0, t.cmdMultipl, t.cmd1, t.cmd5, t.cmdProzent, t.cmdGleich}
            Taste.PerformClick()
        Next
        Assert.Equal("6000.00", t.lblErgebnis.Text)

        t.cmdCE.PerformClick()
        For Each Taste In {t.cmd8, t.cmdDivision, t.cmd0}
            Taste.PerformClick()
        Next
        ' The OK answer is queued before the division by zero raises its message. The display
        ' keeps the first operand, 8.
        Antworte(DialogResult.OK)
        t.cmdGleich.PerformClick()
        Assert.Equal("Fehler: Division durch Null nicht möglich!", Meldungen.Last)
        Assert.Equal("8.00", t.lblErgebnis.Text)
    End Sub

    <Fact>
    Public Sub Waehrungsrechner_rechnet_mit_den_Faktoren()
        NeuerOrdner()
        Dim f = Starte()
        ' Adds a second currency with factor 0.8 at index 1 and keeps the entry at index 0.
        ReDim Preserve Waehrung(1)
        Waehrung(1).Name = "USD" : Waehrung(1).Faktor = 0.8
        f.mnuWaehrRechner.PerformClick()
        Dim w = Offen(Of frmWaehrRechner)()
        ' The menu entry stays disabled while the converter is open.
        Assert.False(f.mnuWaehrRechner.Enabled)
        w.cmbWaehrEin.SelectedIndex = 1
        w.txtEingabe.Text = "50"
        ' From index 1 to index 0 the amount is multiplied: 50 × 0.8 = 40.00.
        Assert.Equal("40.00", w.lblAusgabe.Text)
        w.cmbWaehrEin.SelectedIndex = 0
        w.cmbWaehrAus.SelectedIndex = 1
        ' The reverse direction divides: 50 / 0.8 = 62.50.
        Assert.Equal("62.50", w.lblAusgabe.Text)
        w.Close()
        Assert.True(f.mnuWaehrRechner.Enabled)
    End Sub

    <Fact>
    Public Sub Einkaufsliste_mit_Vorschlag_Reihenfolge_Loeschen_Druck_und_Speichern()
        NeuerOrdner()
        Dim f = Starte()
        Assert.False(f.mnuEinkliste.Enabled)
        Vollversion(f, "Einstellen_Version_Haupt")
        ' The stored order and the known articles are written before the list opens. The order
        ' starts as Milch, Brot.
        EinkListeReihenfolge = {"Milch", "Brot"}
        EinkListeReihenfolge_Write()
        EinkListeArtikel = {"Milch", "Brot"}
        EinkListeArtikel_Write()

        f.mnuEinkliste.PerformClick()
        Dim l = Offen(Of frmEinkListe)()
        Assert.False(f.mnuEinkliste.Enabled)
        l.txtNeuerEintr.Text = "Mi"
        ' The key-up event on the typed prefix "Mi" completes it to the known article Milch.
        Ereignis(l.txtNeuerEintr, "OnKeyUp", New KeyEventArgs(Keys.I))
        Assert.Equal("Milch", l.txtNeuerEintr.Text)
        l.cmdHinzufuegen.PerformClick()
        For Each Artikel In {"Eier", "Salz"}
            l.txtNeuerEintr.Text = Artikel
            l.cmdHinzufuegen.PerformClick()
        Next
        Assert.Equal("Milch,Eier,Salz", String.Join(",", TabelleEinkaufsListe.AsEnumerable_Namen))

        l.grdEinkListe.ClearSelection()
        l.grdEinkListe.Rows(2).Selected = True
        l.cmdRauf.PerformClick()
        ' Moving the third row up swaps it with the second, and moving it down swaps it back.
        Assert.Equal("Milch,Salz,Eier", String.Join(",", TabelleEinkaufsListe.AsEnumerable_Namen))
        l.cmdRunter.PerformClick()
        Assert.Equal("Milch,Eier,Salz", String.Join(",", TabelleEinkaufsListe.AsEnumerable_Namen))

        l.grdEinkListe.ClearSelection()
        l.grdEinkListe.Rows(2).Selected = True
        Antworte(DialogResult.Yes)
        l.cmdLoeschen.PerformClick()
        Assert.Equal("Milch,Eier", String.Join(",", TabelleEinkaufsListe.AsEnumerable_Namen))
        ' After Salz is deleted, the remaining two articles print on one page.
        Assert.Equal(1, Drucke(l.prtDocEinkListe, Sub() l.cmdDrucken.PerformClick()))

        l.cmdOK.PerformClick()
        Assert.True(f.mnuEinkliste.Enabled)
        Assert.Contains("Eier", File.ReadAllText(HomePfad & "EinkListe\Einkaufsliste.txt"))
        Assert.DoesNotContain(Nothing, EinkListeReihenfolge)
        ' After OK, the order keeps Brot and Milch from before and appends the new Eier. The
        ' deleted Salz is not included.
        Assert.Equal({"Brot", "Milch", "Eier"}, EinkListeReihenfolge)

        ' The order and the table are cleared before reopening, so both must be restored from what
        ' OK wrote.
        EinkListeReihenfolge = Nothing
        TabelleEinkaufsListe.Rows.Clear()
        f.mnuEinkliste.PerformClick()
        l = Offen(Of frmEinkListe)()
        Assert.Equal(2, l.grdEinkListe.Rows.Count)
        Assert.Equal({"Brot", "Milch", "Eier"}, EinkListeReihenfolge)
    End Sub

    <Fact>
    Public Sub Falscher_Code_wird_abgelehnt_leerer_Code_tut_nichts()
        NeuerOrdner()
        Dim f = Starte()
        Dim Zahl = Meldungen.Count
        BeimDialog(Sub(d)
                       Dim a = DirectCast(d, frmAnmeldung)
                       ' An empty code adds no message, which is checked inside the dialog by the
                       ' unchanged count.
                       a.cmdAnmelden.PerformClick()
                       Assert.Equal(Zahl, Meldungen.Count)
                       a.txtCode.Text = "1234-FALSCH"
                       Antworte(DialogResult.OK)
                       a.cmdAnmelden.PerformClick()
                       a.Close()
                   End Sub)
        f.mnuKaufen.PerformClick()
        Assert.StartsWith("Anmeldung fehlgeschlagen", Meldungen.Last)
        ' A wrong code must leave the full version switched off.
        Assert.False(StandardEinstellungen.Vollversion)
    End Sub

    <Fact>
    Public Sub Info_zeigt_seine_Texte_und_Hilfeseiten_liegen_beim_Programm()
        NeuerOrdner()
        Dim f = Starte()
        f.mnuInfo.PerformClick()
        Dim i = Offen(Of frmInfo)()
        Assert.NotEqual("", i.LinkLabel1.Text)
        Assert.Contains("Info", i.Text)
        For Each Seite In {"index.html", "index_eng.html", "vollvers.html", "vollvers_eng.html"}
            ' The help pages are looked up under Source\Hilfe next to the test assembly.
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(ExtrasTests).Assembly.Location), "Source", "Hilfe", Seite)), Seite)
        Next
    End Sub

End Class

Friend Module EinkListeHilfe
    <Runtime.CompilerServices.Extension>
    Friend Function AsEnumerable_Namen(ByVal t As DataTable) As IEnumerable(Of String)
        ' Returns the first column of each row as text, in row order.
        Return t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))
    End Function
End Module
