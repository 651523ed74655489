' Handles the main household-book form's input events. A date change saves the loaded month before
' loading the new one, and a year change also saves and reloads the yearly data. Category choices
' fill the amount box with stored defaults, Enter moves focus from category to subcategory to
' amount and then adds the entry, and buttons remove or edit rows in the income, fixed-expense and
' variable-expense tables. After each change GesamtSumme recomputes the totals, and a result of -1
' (a missing currency) is shown as an error word. The shared field Datum holds the loaded period,
' so writes must run before it changes and reads after, and the label TextChanged handlers pass
' table totals on to the overall income and expense labels.
Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data is reloaded only when the month or year differs from Datum, the period still loaded.
    ''' For example, going from 15 March to 2 April of the same year takes the month-only branch,
    ''' while 10 May to 20 May only updates Datum.
    ''' </summary>
    Private Sub dtpDatum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDatum.ValueChanged
        If Not dtpDatum.Value.Month = Datum.Month Or Not dtpDatum.Value.Year = Datum.Year Then
            ' A year change also writes and reloads the yearly overview, yearly income/expense and
            ' yearly development data, which the month-only branch leaves untouched.
            If Not dtpDatum.Value.Year = Datum.Year Then
                ' The writes run while Datum still holds the old date, so the data is stored under
                ' the period it was loaded from; moving Datum first would store it under the new
                ' period.
                JahresUebersicht_Write()
                EinnahmenAusgaben_Write()
                Datum = dtpDatum.Value.Date
                ' The reads follow the assignment to Datum, so they load the newly chosen year and
                ' month.
                JahresUebersicht_ReadIn()
                JahresEinAus_ReadIn()
                JahresEntwicklung_ReadIn()
                EinnahmenAusgaben_ReadIn()
                ' When the matching settings are on, Uebernahme_EinAusFix gets the income table
                ' with its carry-over table, and likewise the fixed-expense pair, after the new
                ' month has been read in.
                If StandardEinstellungen.EinahmenSpeichern Then Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
                If StandardEinstellungen.AusgFixSpeichern Then Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)
            Else
                ' Month-only switch: save under the old Datum, move Datum, then load, leaving the
                ' yearly data alone.
                EinnahmenAusgaben_Write()
                Datum = dtpDatum.Value.Date
                EinnahmenAusgaben_ReadIn()
                If StandardEinstellungen.EinahmenSpeichern Then Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme)
                If StandardEinstellungen.AusgFixSpeichern Then Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme)
            End If

            ' GesamtSumme returns each table's total through its second argument, and -1 marks a
            ' sum that could not be computed.
            Einstellen_DatenTabellen_Haupt()
            GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
            GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
            GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)
            ' If any one of the three sums failed, all three labels show the error word instead of
            ' mixing numbers and errors. The language setting picks German or English, and any
            ' other value falls back to German.
            If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", MsgBoxStyle.OkOnly, MsgTitle)
                        lblTabEinSumme.Text = "Fehler"
                        lblTabAusFixSumme.Text = "Fehler"
                        lblTabAusVarSumme.Text = "Fehler"
                    Case "English"
                        MsgBox("The data could not be computed as one ore more currencies are not available to the system! Please add the missing currencies!", MsgBoxStyle.OkOnly, MsgTitle)
                        lblTabEinSumme.Text = "Error"
                        lblTabAusFixSumme.Text = "Error"
                        lblTabAusVarSumme.Text = "Error"
                    Case Else
                        MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", MsgBoxStyle.OkOnly, MsgTitle)
                        lblTabEinSumme.Text = "Fehler"
                        lblTabAusFixSumme.Text = "Fehler"
                        lblTabAusVarSumme.Text = "Fehler"
                End Select
            Else
                ' Format with "0.00" gives two decimals with the current culture's separator, e.g.
                ' 1234.5 becomes 1234.50, or 1234,50 under a German culture.
                lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
                lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
                lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
            End If
            ' The subtotal labels restart at 0.00 because the grids now show a different period.
            lblTabEinZwischenSumme.Text = "0.00"
            lblTabAusFixZwischenSumme.Text = "0.00"
            lblTabAusVarZwischenSumme.Text = "0.00"
            ' The yearly overview is refreshed only after the three new totals are known.
            JahresUebersicht_Aktualisieren()
        Else
            ' Same month and year, so no data is saved or loaded; only the stored date moves to
            ' the new day.
            Datum = dtpDatum.Value.Date
        End If
    End Sub

    ''' <summary>
    ''' Output_Unterkat runs before cmbEinUntKat.SelectedIndex is read, so the default lookup sees
    ''' the subcategory state it leaves. Defaults are used only when KategDefWerte is on and
    ''' KategEin is loaded; otherwise the amount box is cleared.
    ''' </summary>
    Private Sub cmbEinKat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEinKat.SelectedIndexChanged
        Output_Unterkat()
        If StandardEinstellungen.KategDefWerte And Not IsNothing(KategEin) Then
            If cmbEinKat.SelectedIndex < 0 Then
                txtEinBetrag.Text = ""
            ElseIf cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex < 0 Then
                ' With no subcategory chosen, slot 0 of DefWert is used, the same slot as the
                ' first subcategory. A stored 0 counts as no default and leaves the box empty
                ' instead of showing 0.00.
                If Not KategEin(cmbEinKat.SelectedIndex).DefWert(0) = 0 Then
                    txtEinBetrag.Text = Format(KategEin(cmbEinKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtEinBetrag.Text = ""
                End If
            ElseIf cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex >= 0 Then
                ' Subcategory index i reads DefWert(i) directly. For example, category 2 with
                ' subcategory 1 reads KategEin(2).DefWert(1), and a stored 12.5 appears as 12.50.
                If Not KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex) = 0 Then
                    txtEinBetrag.Text = Format(KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex), "0.00")
                Else
                    txtEinBetrag.Text = ""
                End If
            Else
                txtEinBetrag.Text = ""
            End If
        Else
            txtEinBetrag.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Repeats the default lookup for a subcategory change, but without calling Output_Unterkat, so
    ''' the subcategory list is left as it is.
    ''' </summary>
    Private Sub cmbEinUntKat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEinUntKat.SelectedIndexChanged
        If StandardEinstellungen.KategDefWerte And Not IsNothing(KategEin) Then
            ' Without a selected category there is no default, so the amount box is cleared.
            If cmbEinKat.SelectedIndex < 0 Then
                txtEinBetrag.Text = ""
            ElseIf cmbEinUntKat.SelectedIndex < 0 Then
                ' A subcategory index of -1 (typed text or cleared choice) falls back to slot 0,
                ' as in the category handler.
                If Not KategEin(cmbEinKat.SelectedIndex).DefWert(0) = 0 Then
                    txtEinBetrag.Text = Format(KategEin(cmbEinKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtEinBetrag.Text = ""
                End If
            Else
                If Not KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex) = 0 Then
                    txtEinBetrag.Text = Format(KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex), "0.00")
                Else
                    txtEinBetrag.Text = ""
                End If
            End If
        Else
            ' When defaults are on but KategEin is Nothing, the typed amount is kept; the box is
            ' cleared only when the setting is off.
            If Not StandardEinstellungen.KategDefWerte Then txtEinBetrag.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' On the expense side, defaults apply only to fixed expenses: KategAusFix must be loaded and
    ''' rdbAusFix checked. The slot rules match the income handler, so slot 0 stands in when no
    ''' subcategory is chosen.
    ''' </summary>
    Private Sub cmbAusKat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAusKat.SelectedIndexChanged
        Output_Unterkat()
        If StandardEinstellungen.KategDefWerte And Not IsNothing(KategAusFix) And rdbAusFix.Checked = True Then
            If cmbAusKat.SelectedIndex < 0 Then
                txtAusBetrag.Text = ""
            ElseIf cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex < 0 Then
                If Not KategAusFix(cmbAusKat.SelectedIndex).DefWert(0) = 0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            ElseIf cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex >= 0 Then
                If Not KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex) = 0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            Else
                txtAusBetrag.Text = ""
            End If
        Else
            ' With variable expenses selected, or with KategAusFix not loaded, an amount already
            ' typed stays; only turning defaults off clears it.
            If Not StandardEinstellungen.KategDefWerte Then txtAusBetrag.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as cmbEinUntKat_SelectedIndexChanged, applied to KategAusFix and gated on
    ''' rdbAusFix being checked.
    ''' </summary>
    Private Sub cmbAusUntKat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAusUntKat.SelectedIndexChanged
        If StandardEinstellungen.KategDefWerte And Not IsNothing(KategAusFix) And rdbAusFix.Checked = True Then
            If cmbAusKat.SelectedIndex < 0 Then
                txtAusBetrag.Text = ""
            ElseIf cmbAusUntKat.SelectedIndex < 0 Then
                If Not KategAusFix(cmbAusKat.SelectedIndex).DefWert(0) = 0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            Else
                If Not KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex) = 0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            End If
        Else
            If Not StandardEinstellungen.KategDefWerte Then txtAusBetrag.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Keeps SelectedIndex in step with typed text. An exact match with an item selects it,
    ''' anything else sets -1, and a changed index fires SelectedIndexChanged, which refills or
    ''' clears the amount. With repeated names the first match wins.
    ''' </summary>
    Private Sub cmbEinKat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEinKat.TextChanged
        Dim i, ret As Integer
        i = -1
        For ret = 0 To cmbEinKat.Items.Count - 1
            If cmbEinKat.Text = cmbEinKat.Items(ret) Then
                i = ret
                Exit For
            End If
        Next
        cmbEinKat.SelectedIndex = i
    End Sub

    ''' <summary>
    ''' Same text-to-index matching for the expense category box.
    ''' </summary>
    Private Sub cmbAusKat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAusKat.TextChanged
        Dim i, ret As Integer
        i = -1
        For ret = 0 To cmbAusKat.Items.Count - 1
            If cmbAusKat.Text = cmbAusKat.Items(ret) Then
                i = ret
                Exit For
            End If
        Next
        cmbAusKat.SelectedIndex = i
    End Sub

    ''' <summary>
    ''' Reruns Output_KatAus and Output_Unterkat for the fixed-expense type, then calls the category
    ''' handler directly so a stored default appears at once. DefaultAusg records the choice as the
    ''' preferred expense type.
    ''' </summary>
    Private Sub rdbAusFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusFix.Click
        Output_KatAus()
        Output_Unterkat()
        cmbAusKat_SelectedIndexChanged(sender, e)
        StandardEinstellungen.DefaultAusg = "Fixe Ausgaben"
    End Sub

    ''' <summary>
    ''' Variable expenses have no stored defaults here, so any amount left from the fixed-expense
    ''' view is cleared.
    ''' </summary>
    Private Sub rdbAusVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusVar.Click
        Output_KatAus()
        Output_Unterkat()
        txtAusBetrag.Text = ""
        StandardEinstellungen.DefaultAusg = "Variable Ausgaben"
    End Sub

    ''' <summary>
    ''' The text and caret position are copied into locals, checked by Kontr_TextBox_Zahl and
    ''' written back from those locals. Assigning Text moves the caret, so the saved position is
    ''' restored afterwards.
    ''' </summary>
    Private Sub txtEinBetrag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEinBetrag.TextChanged
        Dim startposition As Integer = txtEinBetrag.SelectionStart
        Dim strText As String = txtEinBetrag.Text
        Kontr_TextBox_Zahl(strText, startposition)
        txtEinBetrag.Text = strText
        txtEinBetrag.SelectionStart = startposition
    End Sub

    Private Sub cmbEinKat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEinKat.KeyPress
        ' Enter moves focus from category to subcategory; the subcategory box then hands on to the
        ' amount box.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            cmbEinUntKat.Focus()
        End If
    End Sub

    Private Sub cmbEinUntKat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEinUntKat.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            txtEinBetrag.Focus()
        End If
    End Sub

    Private Sub txtEinBetrag_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEinBetrag.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            ' Hinzufuegen is told the target by a string: "Einnahmen" here, "Ausgaben" from the
            ' expense amount box and "Punkte" from the points box.
            Hinzufuegen("Einnahmen")
        End If
    End Sub

    ''' <summary>
    ''' Same number check and caret restore as for the income amount box.
    ''' </summary>
    Private Sub txtAusBetrag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAusBetrag.TextChanged
        Dim startposition As Integer = txtAusBetrag.SelectionStart
        Dim strText As String = txtAusBetrag.Text
        Kontr_TextBox_Zahl(strText, startposition)
        txtAusBetrag.Text = strText
        txtAusBetrag.SelectionStart = startposition
    End Sub

    ''' <summary>
    ''' The points box gets the same number check as the amount boxes.
    ''' </summary>
    Private Sub txtPunkte_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPunkte.TextChanged
        Dim startposition As Integer = txtPunkte.SelectionStart
        Dim strText As String = txtPunkte.Text
        Kontr_TextBox_Zahl(strText, startposition)
        txtPunkte.Text = strText
        txtPunkte.SelectionStart = startposition
    End Sub

    Private Sub txtPunkte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPunkte.Click
        ' A click selects the whole points text, so the next keystroke replaces the old value.
        txtPunkte.SelectionStart = 0
        txtPunkte.SelectionLength = txtPunkte.Text.Length
    End Sub

    Private Sub txtAusBetrag_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAusBetrag.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Hinzufuegen("Ausgaben")
        End If
    End Sub

    Private Sub cmbAusKat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAusKat.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            cmbAusUntKat.Focus()
        End If
    End Sub

    Private Sub cmbAusUntKat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAusUntKat.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            txtAusBetrag.Focus()
        End If
    End Sub

    Private Sub txtPunkte_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPunkte.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Hinzufuegen("Punkte")
        End If
    End Sub

    ''' <summary>
    ''' Entfernen removes from TabelleEinnahmen through grdEin, and then only the income sum is
    ''' recomputed. The other two sums keep their stored values, but all three labels are rewritten
    ''' from them, and a -1 in any of them shows Fehler in all three.
    ''' </summary>
    Private Sub cmdTabEinEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabEinEntf.Click
        Entfernen(TabelleEinnahmen, grdEin)
        GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
            lblTabEinSumme.Text = "Fehler"
            lblTabAusFixSumme.Text = "Fehler"
            lblTabAusVarSumme.Text = "Fehler"
        Else
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
            lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
        End If
        ' The income subtotal restarts at 0.00 after the removal.
        lblTabEinZwischenSumme.Text = "0.00"
        JahresUebersicht_Aktualisieren()
    End Sub

    ''' <summary>
    ''' Edits one income row in a modal frmEintragAendern. The dialog is told which table to edit
    ''' only through the shared AktuelleTabelle string, so that string is set just before ShowDialog
    ''' and cleared after the dialog closes.
    ''' </summary>
    Private Sub cmdTabEinAend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabEinAend.Click
        Dim frmEintragAEin As New frmEintragAendern()
        Dim ret As Integer
        Dim Zeile_Aend As Integer = -1
        Dim ZwSumme As Single = 0
        Dim Sprache As String
        If TabelleEinnahmenAnzeige.Rows.Count > 0 Then
            ' Rows are scanned by index up to TabelleEinnahmenAnzeige's row count. With several
            ' rows selected the highest index wins; with none, Zeile_Aend stays -1 and no dialog
            ' opens.
            For ret = 0 To TabelleEinnahmenAnzeige.Rows.Count - 1
                If grdEin.Rows(ret).Selected = True Then Zeile_Aend = ret
            Next
            If Zeile_Aend > -1 Then
                AktuelleTabelle = "Einnahmen"
                frmEintragAEin.ShowDialog()
                frmEintragAEin.Dispose()
                AktuelleTabelle = ""
                ' After the dialog, the subtotal and total are recomputed. Unlike the remove
                ' buttons, only the income labels change, and a failure shows Fehler or Error by
                ' language, with German for any other setting.
                ZwischenSumme(grdEin, ZwSumme)
                If ZwSumme = -1 Then
                    Sprache = StandardEinstellungen.Sprache
                    If Sprache = "Deutsch" Then
                        lblTabEinZwischenSumme.Text = "Fehler"
                    ElseIf Sprache = "English" Then
                        lblTabEinZwischenSumme.Text = "Error"
                    Else
                        lblTabEinZwischenSumme.Text = "Fehler"
                    End If
                Else
                    lblTabEinZwischenSumme.Text = Format(ZwSumme, "0.00")
                End If
                GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
                If SummeEinnahmen = -1 Then
                    Sprache = StandardEinstellungen.Sprache
                    If Sprache = "Deutsch" Then
                        lblTabEinSumme.Text = "Fehler"
                    ElseIf Sprache = "English" Then
                        lblTabEinSumme.Text = "Error"
                    Else
                        lblTabEinSumme.Text = "Fehler"
                    End If
                Else
                    lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
                End If
                ' The overview and grid setup are refreshed last, once both income sums are
                ' current.
                JahresUebersicht_Aktualisieren()
                Einstellen_DatenTabellen_Haupt()
            End If
        End If
    End Sub

    Private Sub cmdTabAusFixEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusFixEntf.Click
        Entfernen(TabelleAusgabenFix, grdAusFix)
        GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
            lblTabEinSumme.Text = "Fehler"
            lblTabAusFixSumme.Text = "Fehler"
            lblTabAusVarSumme.Text = "Fehler"
        Else
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
            lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
        End If
        lblTabAusFixZwischenSumme.Text = "0.00"
        JahresUebersicht_Aktualisieren()
    End Sub

    ''' <summary>
    ''' Same edit flow for fixed expenses with AktuelleTabelle set to "AusgabenFix". The selected
    ''' row is found by scanning grdAusFix over TabelleAusgabenFix's row count.
    ''' </summary>
    Private Sub cmdTabAusFixAend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusFixAend.Click
        Dim frmEintragAAFix As New frmEintragAendern()
        Dim ret As Integer
        Dim Zeile_Aend As Integer = -1
        Dim ZwSumme As Single = 0
        Dim Sprache As String
        If TabelleAusgabenFix.Rows.Count > 0 Then
            For ret = 0 To TabelleAusgabenFix.Rows.Count - 1
                If grdAusFix.Rows(ret).Selected = True Then Zeile_Aend = ret
            Next
            If Zeile_Aend > -1 Then
                AktuelleTabelle = "AusgabenFix"
                frmEintragAAFix.ShowDialog()
                AktuelleTabelle = ""
                ' Only the fixed-expense subtotal and total labels are recalculated here.
                ZwischenSumme(grdAusFix, ZwSumme)
                If ZwSumme = -1 Then
                    Sprache = StandardEinstellungen.Sprache
                    If Sprache = "Deutsch" Then
                        lblTabAusFixZwischenSumme.Text = "Fehler"
                    ElseIf Sprache = "English" Then
                        lblTabAusFixZwischenSumme.Text = "Error"
                    Else
                        lblTabAusFixZwischenSumme.Text = "Fehler"
                    End If
                Else
                    lblTabAusFixZwischenSumme.Text = Format(ZwSumme, "0.00")
                End If
                GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
                If SummeAusgabenFix = -1 Then
                    Sprache = StandardEinstellungen.Sprache
                    If Sprache = "Deutsch" Then
                        lblTabAusFixSumme.Text = "Fehler"
                    ElseIf Sprache = "English" Then
                        lblTabAusFixSumme.Text = "Error"
                    Else
                        lblTabAusFixSumme.Text = "Fehler"
                    End If
                Else
                    lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
                End If
                JahresUebersicht_Aktualisieren()
                Einstellen_DatenTabellen_Haupt()
            End If
        End If
    End Sub

    Private Sub cmdTabAusVarEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusVarEntf.Click
        Entfernen(TabelleAusgabenVar, grdAusVar)
        GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)
        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
            lblTabEinSumme.Text = "Fehler"
            lblTabAusFixSumme.Text = "Fehler"
            lblTabAusVarSumme.Text = "Fehler"
        Else
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
            lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
        End If
        lblTabAusVarZwischenSumme.Text = "0.00"
        JahresUebersicht_Aktualisieren()
    End Sub

    ''' <summary>
    ''' Same edit flow for variable expenses with AktuelleTabelle set to "AusgabenVar", scanning
    ''' grdAusVar over TabelleAusgabenVar's row count.
    ''' </summary>
    Private Sub cmdTabAusVarAend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusVarAend.Click
        Dim frmEintragAVar As New frmEintragAendern()
        Dim ret As Integer
        Dim Zeile_Aend As Integer = -1
        Dim ZwSumme As Single = 0
        Dim Sprache As String
        If TabelleAusgabenVar.Rows.Count > 0 Then
            For ret = 0 To TabelleAusgabenVar.Rows.Count - 1
                If grdAusVar.Rows(ret).Selected = True Then Zeile_Aend = ret
            Next
            If Zeile_Aend > -1 Then
                AktuelleTabelle = "AusgabenVar"
                frmEintragAVar.ShowDialog()
                AktuelleTabelle = ""
                ' Only the variable-expense subtotal and total labels are recalculated here.
                ZwischenSumme(grdAusVar, ZwSumme)
                If ZwSumme = -1 Then
                    Sprache = StandardEinstellungen.Sprache
                    If Sprache = "Deutsch" Then
                        lblTabAusVarZwischenSumme.Text = "Fehler"
                    ElseIf Sprache = "English" Then
                        lblTabAusVarZwischenSumme.Text = "Error"
                    Else
                        lblTabAusVarZwischenSumme.Text = "Fehler"
                    End If
                Else
                    lblTabAusVarZwischenSumme.Text = Format(ZwSumme, "0.00")
                End If
                GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)
                If SummeAusgabenVar = -1 Then
                    Sprache = StandardEinstellungen.Sprache
                    If Sprache = "Deutsch" Then
                        lblTabAusVarSumme.Text = "Fehler"
                    ElseIf Sprache = "English" Then
                        lblTabAusVarSumme.Text = "Error"
                    Else
                        lblTabAusVarSumme.Text = "Fehler"
                    End If
                Else
                    lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
                End If
                JahresUebersicht_Aktualisieren()
                Einstellen_DatenTabellen_Haupt()
            End If
        End If
    End Sub

    Private Sub cmdVerwalten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerwalten.Click
        ' The options dialog is shown modally with its tab control preset to index 3.
        Dim f As New frmOptionen
        f.tabOptionen.SelectedIndex = 3
        f.ShowDialog()
    End Sub

    Private Sub lblTabEinSumme_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTabEinSumme.TextChanged
        ' Copies the income table total into the overall income label, error words included. An
        ' empty text is skipped, so the overall label keeps its last value.
        If Not lblTabEinSumme.Text = "" Then lblGesEin.Text = lblTabEinSumme.Text
    End Sub

    ''' <summary>
    ''' Total expenses are the sum of the two expense labels, for example 120.50 + 79.50 = 200.00.
    ''' The labels are written with Format under the current culture and parsed back with CSng under
    ''' the same culture, so the decimal separator round-trips. This handler serves the
    ''' fixed-expenses label; lblTabAusVarSumme_TextChanged does the same for the variable label.
    ''' </summary>
    Private Sub lblTabAusFixSumme_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTabAusFixSumme.TextChanged
        ' Both labels must be non-empty before they are combined. If either one shows an error
        ' word, the overall total shows Fehler whatever the language, which also keeps CSng from
        ' being given a non-numeric text.
        If Not lblTabAusFixSumme.Text = "" And Not lblTabAusVarSumme.Text = "" Then
            If lblTabAusVarSumme.Text = "Fehler" Or lblTabAusVarSumme.Text = "Error" Or lblTabAusFixSumme.Text = "Fehler" Or lblTabAusFixSumme.Text = "Error" Then
                lblGesAus.Text = "Fehler"
            Else
                lblGesAus.Text = Format(CSng(lblTabAusFixSumme.Text) + CSng(lblTabAusVarSumme.Text), "0.00")
            End If
        End If
    End Sub

End Class
