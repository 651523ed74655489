''' <summary>
''' Drives the main window's print dialog through its menu entry. It checks page counts, that the
''' dialog closes, the message for empty data, that the table selection is kept between openings,
''' and which months the full version reads for a year or a custom period. Each test starts in a new
''' folder and enters data through the main form. It then opens the dialog with Drucken, whose
''' action runs inside the dialog. Seiten presses the print button and returns the count Drucke
''' reports for prtDocHaupt.
''' </summary>
Public Class DruckenTests
    Inherits FensterTest

    ''' <summary>
    ''' Öffnet Datei > Drucken im Hauptfenster und führt Aktion im Druckdialog aus.
    ''' </summary>
    Private Sub Drucken(ByVal f As frmHaushaltsbuch_50, ByVal Aktion As Action(Of frmDrucken))
        ' The handler is registered before the menu click because the click is what opens the
        ' dialog, and the action runs inside it.
        BeimDialog(Sub(d) Aktion(DirectCast(d, frmDrucken)))
        f.mnuDrucken.PerformClick()
    End Sub

    Private Function Seiten(ByVal d As frmDrucken) As Integer
        Return Drucke(d.prtDocHaupt, Sub() d.cmdDrucken.PerformClick())
    End Function

    <Fact>
    Public Sub Monat_drucken_gibt_Seiten_und_endet()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "1000")
        Eingabe(f, "Var", 1, 0, "50")
        Dim n As Integer
        Drucken(f, Sub(d) n = Seiten(d))
        Assert.InRange(n, 1, 3)
        ' Once printing is done, no print dialog may still be open.
        Assert.False(Application.OpenForms.OfType(Of frmDrucken).Any)
    End Sub

    <Fact>
    Public Sub Monat_mit_lauter_Nullbetraegen_endet()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "10")
        ' The amount is set to zero in the table after entry, because an entry of 0 is not stored
        ' at all.
        TabelleEinnahmen.Rows(0)("Betrag") = 0
        Dim n As Integer
        Drucken(f, Sub(d) n = Seiten(d))
        Assert.InRange(n, 1, 3)
    End Sub

    <Fact>
    Public Sub Nach_Waehrung_sortierte_Tabelle_wird_gedruckt()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "10")
        Eingabe(f, "Einnahmen", 1, 0, "20")
        ' Column 4 is sorted ascending before printing, so the print works from a grid order that
        ' differs from the entry order.
        f.grdEin.Sort(f.grdEin.Columns(4), System.ComponentModel.ListSortDirection.Ascending)
        Dim n As Integer
        Drucken(f, Sub(d) n = Seiten(d))
        Assert.InRange(n, 1, 3)
    End Sub

    <Fact>
    Public Sub Druckauswahl_bleibt_beim_naechsten_Oeffnen()
        NeuerOrdner()
        Dim f = Starte()
        Drucken(f, Sub(d)
                       d.chkDruckenTabGesamt.Checked = False
                       d.cmdAbbrechen.PerformClick()
                   End Sub)
        Dim Wieder As Boolean = True
        Drucken(f, Sub(d)
                       ' Wieder becomes True if any of the three controls comes back checked or
                       ' enabled. It starts as True, so the assertion fails if the action never
                       ' runs.
                       Wieder = d.chkDruckenTabGesamt.Checked Or d.cmbZeitraum.Enabled Or d.chkDruckenAusgaben.Enabled
                       d.cmdAbbrechen.PerformClick()
                   End Sub)
        Assert.False(Wieder)
    End Sub

    <Fact>
    Public Sub Ohne_Daten_meldet_der_Druck_es()
        NeuerOrdner()
        Dim f = Starte()
        Drucken(f, Sub(d)
                       ' The OK answer is queued before the print click, which raises the no-data
                       ' message.
                       Antworte(DialogResult.OK)
                       d.cmdDrucken.PerformClick()
                       d.cmdAbbrechen.PerformClick()
                   End Sub)
        Assert.Equal("Keine Daten für einen Ausdruck vorhanden!", Meldungen.Last)
    End Sub

    <Fact>
    Public Sub Jahr_und_Zeitraum_lesen_andere_Monate_in_der_Vollversion()
        NeuerOrdner()
        Dim f = Starte()
        ' This is January, or February when today is in January, so it is always in the current
        ' year and never in the current month.
        Dim Anderer = New Date(Today.Year, If(Today.Month = 1, 2, 1), 1)
        Eingabe(f, "Einnahmen", 0, 0, "1000")
        f.dtpDatum.Value = Anderer
        Eingabe(f, "Fix", 0, 0, "300")
        ' The window is restarted so the other month is no longer the one loaded in the form.
        f.Close()
        f = Starte()
        Vollversion(f)
        Dim Zeilen As New List(Of Integer), n As Integer
        ' Reads the row count of a non-public DataTable field of frmDrucken by reflection.
        Dim Lies = Function(d As frmDrucken, Feld As String) DirectCast(GetType(frmDrucken).GetField(Feld, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), DataTable).Rows.Count
        Drucken(f, Sub(d)
                       ' Index 1 is used here for the year and index 2 below for a custom period
                       ' that covers only the other month.
                       d.cmbZeitraum.SelectedIndex = 1
                       d.chkDruckenAusgaben.Checked = True
                       n = Seiten(d)
                       Zeilen.Add(Lies(d, "DruckenTabelleAusgabenFix"))
                   End Sub)
        Drucken(f, Sub(d)
                       d.cmbZeitraum.SelectedIndex = 2
                       d.dtpStart.Value = Anderer
                       d.dtpEnde.Value = Anderer.AddDays(20)
                       Seiten(d)
                       ' Income rows times ten plus fixed rows. The expected 1 means 0 × 10 + 1:
                       ' no income row from the current month and the one fixed row of the other
                       ' month.
                       Zeilen.Add(Lies(d, "DruckenTabelleEinnahmen") * 10 + Lies(d, "DruckenTabelleAusgabenFix"))
                   End Sub)
        ' The year print with expenses selected must need more pages than the single-month print.
        Assert.InRange(n, 2, 5)
        Assert.Equal({1, 1}, Zeilen.ToArray)
    End Sub

End Class
