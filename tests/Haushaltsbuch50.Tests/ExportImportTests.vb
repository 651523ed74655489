''' <summary>
''' Exercises CSV export and import through the main window's menu, using one temporary file per
''' instance of the test class. Exportiere deletes that file, lets the test set kind and period in
''' frmExport, and answers the save dialog with the file. Importiere selects the target table in
''' frmImport and answers the open dialog with the same file. If asked, it also queues an OK for a
''' message. The tests cover header and row format, the start of the monthly period, reading other
''' months, writing imported rows into their own month, the English setting, point accounts limited
''' to the full version, and rejection of unreadable content.
''' </summary>
Public Class ExportImportTests
    Inherits FensterTest

    ''' <summary>
    ''' A GUID in the name keeps concurrent runs apart.
    ''' </summary>
    Private ReadOnly Csv As String = Path.Combine(Path.GetTempPath(), "hbtest_" & Guid.NewGuid.ToString("N") & ".csv")

    ''' <summary>
    ''' Datei > Export: Einstellen wählt Art und Zeitraum, der Speichern-Dialog bekommt die Datei Csv.
    ''' </summary>
    Private Sub Exportiere(ByVal f As frmHaushaltsbuch_50, ByVal Einstellen As Action(Of frmExport))
        ' The file is deleted first, so the assertions read only what this export wrote.
        File.Delete(Csv)
        BeimDialog(Sub(d)
                       Dim x = DirectCast(d, frmExport)
                       Einstellen(x)
                       ' The inner handler is registered inside the outer one because the save
                       ' dialog opens only when Weiter is clicked.
                       BeimDialog(Sub(s)
                                      DateiWaehlen(x.dlgSaveExport, Csv)
                                  End Sub)
                       x.cmdWeiter.PerformClick()
                   End Sub)
        f.mnuExport.PerformClick()
    End Sub

    ''' <summary>
    ''' Datei > Import der Datei Csv in die gewählte Tabelle.
    ''' </summary>
    Private Sub Importiere(ByVal f As frmHaushaltsbuch_50, ByVal Art As Func(Of frmImport, RadioButton), Optional ByVal Meldung As Boolean = False)
        BeimDialog(Sub(d)
                       Dim x = DirectCast(d, frmImport)
                       Art(x).Checked = True
                       BeimDialog(Sub(s)
                                      DateiWaehlen(x.dlgOpenImport, Csv)
                                  End Sub)
                       If Meldung Then Antworte(DialogResult.OK)
                       x.cmdWeiter.PerformClick()
                       ' If Weiter left the import form open, for example after a rejected file,
                       ' it is cancelled so it does not stay open.
                       If x.Visible Then x.cmdAbbrechen.PerformClick()
                   End Sub)
        f.mnuImport.PerformClick()
    End Sub

    Private Function Tag(ByVal t As Integer) As Date
        ' Returns day t of the current month. It only works for days that exist in every month,
        ' such as 3 and 20.
        Return New Date(Today.Year, Today.Month, t)
    End Function

    <Fact>
    Public Sub Monat_wird_vom_Ersten_an_exportiert_und_wieder_importiert()
        NeuerOrdner()
        Dim f = Starte()
        f.dtpDatum.Value = Tag(3)
        Eingabe(f, "Einnahmen", 0, 0, "100")
        f.dtpDatum.Value = Tag(20)
        Eingabe(f, "Einnahmen", 1, 0, "20")
        Exportiere(f, Sub(x) x.rdbMonat.Checked = True)

        Dim Zeilen = File.ReadAllLines(Csv)
        Assert.Equal("Kategorie;Unterkategorie;Datum;Betrag;Waehrung", Zeilen(0))
        ' The row from day 3 comes first. Its date is compared through CStr, so the expected text
        ' follows the current culture.
        Assert.Equal("Gehalt;Lohn;" & CStr(Tag(3)) & ";100;EUR", Zeilen(1))
        ' The header plus both entries: the monthly export starts at day 1, so day 3 is included.
        Assert.Equal(3, Zeilen.Length)

        TabelleEinnahmen.Rows.Clear()
        Importiere(f, Function(x) x.rdbEinnahmen)
        Assert.Equal(2, f.grdEin.Rows.Count)
        ' Importing the two exported rows restores the sum 100 + 20 = 120.
        Assert.Equal(120.0F, CSng(TabelleEinnahmen.Compute("Sum(Betrag)", "")))

        ' A file with a different column order, missing columns and a trailing separator still
        ' adds its 5, giving 125.
        File.WriteAllLines(Csv, {"Kategorie;Waehrung;Betrag;", "Gehalt;EUR;5;"})
        Importiere(f, Function(x) x.rdbEinnahmen)
        Assert.Equal(125.0F, CSng(TabelleEinnahmen.Compute("Sum(Betrag)", "")))
    End Sub

    <Fact>
    Public Sub Jahr_und_Zeitraum_lesen_andere_Monate_und_Import_schreibt_in_deren_Datei()
        NeuerOrdner()
        Dim f = Starte()
        ' Day 5 of January, or of February when today is in January: the same year but a different
        ' month.
        Dim Anderer = New Date(Today.Year, If(Today.Month = 1, 2, 1), 5)
        Eingabe(f, "Fix", 0, 0, "700")
        f.dtpDatum.Value = Anderer
        Eingabe(f, "Fix", 0, 1, "80")
        ' The date is set back to today, so the year export has to read the other month from
        ' outside the loaded one.
        f.dtpDatum.Value = Today
        Exportiere(f, Sub(x)
                          x.rdbAusgFix.Checked = True
                          x.rdbJahr.Checked = True
                      End Sub)
        ' The year export holds the header plus the 700 and 80 rows.
        Assert.Equal(3, File.ReadAllLines(Csv).Length)

        Exportiere(f, Sub(x)
                          x.rdbAusgFix.Checked = True
                          x.rdbBenutzer.Checked = True
                          x.dtpStart.Value = Anderer
                          x.dtpEnde.Value = Anderer
                      End Sub)
        Dim Zeilen = File.ReadAllLines(Csv)
        ' A period of that single day contains only the 80 row, under the second subcategory of
        ' the fixed category.
        Assert.Equal(2, Zeilen.Length)
        Assert.StartsWith("Wohnung;Strom;", Zeilen(1))

        ' The fixed-cost export is imported as variable expenses. The row's date belongs to the
        ' other month.
        Importiere(f, Function(x) x.rdbAusgabenVar)
        f.dtpDatum.Value = Anderer
        Assert.Equal(1, f.grdAusVar.Rows.Count)
        ' The imported row appears only after switching to its month, so the import wrote into
        ' that month's data.
        Assert.Equal("80.00", f.lblTabAusVarSumme.Text)
    End Sub

    <Fact>
    Public Sub Englischer_Export_wird_mit_Betraegen_importiert()
        NeuerOrdner()
        Dim f = Starte()
        ' The language is switched before entry and export, and the import must still read the
        ' subcategory and the amount.
        StandardEinstellungen.Sprache = "English"
        Eingabe(f, "Var", 0, 1, "12")
        Exportiere(f, Sub(x) x.rdbAusgVar.Checked = True)
        TabelleAusgabenVar.Rows.Clear()
        Importiere(f, Function(x) x.rdbAusgabenVar)
        Assert.Equal("Bäcker", TabelleAusgabenVar.Rows(0)("Unterkategorie"))
        Assert.Equal(12.0F, CSng(TabelleAusgabenVar.Rows(0)("Betrag")))
    End Sub

    <Fact>
    Public Sub Punktekonten_nur_in_der_Vollversion()
        NeuerOrdner()
        Dim f = Starte()
        Dim Frei As Boolean = True
        BeimDialog(Sub(d)
                       ' In the free version the point-account option is only read. The dialog is
                       ' then closed without exporting.
                       Frei = DirectCast(d, frmExport).rdbPunkte.Enabled
                       d.Close()
                   End Sub)
        f.mnuExport.PerformClick()
        Assert.False(Frei)

        Vollversion(f)
        Dim Zeile = TabellePunkteKonten.NewRow
        Zeile("Name") = "Bahn" : Zeile("Punkte") = 100 : Zeile("Datum") = Today : Zeile("Link") = "http://localhost/bahn"
        TabellePunkteKonten.Rows.Add(Zeile)
        Exportiere(f, Sub(x) x.rdbPunkte.Checked = True)
        ' The expected lines fix the header and the date formatted with CStr.
        Assert.Equal({"Name;Punkte;Datum;Link", "Bahn;100;" & CStr(Today) & ";http://localhost/bahn"}, File.ReadAllLines(Csv))
    End Sub

    <Fact>
    Public Sub Unlesbare_Datei_wird_mit_Meldung_abgelehnt()
        NeuerOrdner()
        Dim f = Starte()
        Eingabe(f, "Einnahmen", 0, 0, "10")
        ' The date column holds text that is not a date, so the import has to fail.
        File.WriteAllLines(Csv, {"Kategorie;Datum;Betrag", "Gehalt;kein Datum;5"})
        Importiere(f, Function(x) x.rdbEinnahmen, Meldung:=True)
        Assert.Equal("Inhalt der Datei kann nicht gelesen werden!", Meldungen.Last)
        ' The one existing row remains, and nothing from the rejected file is added.
        Assert.Equal(1, TabelleEinnahmen.Rows.Count)
    End Sub

End Class
