Public Class StartTests

    <Fact>
    Public Sub Start_liest_was_der_letzte_Lauf_geschrieben_hat()
        NeuerOrdner()
        Dim f = Starte()
        Assert.Equal(2, f.cmbEinKat.Items.Count)
        f.cmbEinKat.SelectedIndex = 0
        f.txtEinBetrag.Text = "1500"
        Enter(f.txtEinBetrag)
        f.Close()

        Assert.True(File.Exists(HomePfad & "StEinst.hb"))
        Assert.True(File.Exists(HomePfad & "HBDaten\E_" & Today.Year & "_" & Today.Month & ".hb"))

        f = Starte()
        Assert.Equal(1, TabelleEinnahmen.Rows.Count)
        Assert.Equal(1, f.grdEin.Rows.Count)
        Assert.Equal("1500.00", f.lblTabEinSumme.Text)
        f.Close()
    End Sub

End Class
