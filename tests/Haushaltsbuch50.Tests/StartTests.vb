''' <summary>
''' Restarts the main window in the same data folder to check what one run writes and the next run
''' reads back. Entries and settings changed in memory are written on Close and are present after
''' the next Starte.
''' </summary>
Public Class StartTests
    Inherits FensterTest

    <Fact>
    Public Sub Start_liest_was_der_letzte_Lauf_geschrieben_hat()
        NeuerOrdner()
        Dim f = Starte()
        Assert.Equal(2, f.cmbEinKat.Items.Count)
        Eingabe(f, "Einnahmen", 0, 0, "1500")
        ' Closing writes StEinst.hb and a monthly income file named after today's year and month.
        f.Close()

        Assert.True(File.Exists(HomePfad & "StEinst.hb"))
        Assert.True(File.Exists(MonatsDatei("E", Today)))

        f = Starte()
        Assert.Equal(1, f.grdEin.Rows.Count)
        Assert.Equal("1500.00", f.lblTabEinSumme.Text)
    End Sub

    <Fact>
    Public Sub Einstellungen_ohne_gespeicherte_Spaltenbreite_bleiben_beim_Neustart_erhalten()
        NeuerOrdner()
        Dim f = Starte()
        StandardEinstellungen.SpaltBreiteSpeichern = False
        StandardEinstellungen.EinkListeRhf = False
        ' With SpaltBreiteSpeichern off, this width is not saved, so the restart shows the default
        ' of 95 while the other flags keep their saved values.
        f.grdEin.Columns(0).Width = 123
        f.Close()

        f = Starte()
        Assert.False(StandardEinstellungen.SpaltBreiteSpeichern)
        Assert.False(StandardEinstellungen.EinkListeRhf)
        Assert.True(StandardEinstellungen.EinkListeArtikel)
        Assert.False(StandardEinstellungen.EinahmenSpeichern)
        Assert.False(StandardEinstellungen.AusgFixSpeichern)
        Assert.Equal(95, StandardEinstellungen.SpaltenBreite.BreiteEin_Kateg)
    End Sub

End Class
