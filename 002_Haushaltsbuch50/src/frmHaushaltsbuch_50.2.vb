' Event handlers of the main household-book form, driven by the date picker, the entry comboboxes
' and text boxes, and the change/delete buttons of the income, fixed-expense and variable-expense
' tables. A change of month or year writes the loaded period, reads in the new one and recomputes
' all three table totals, while the category comboboxes put a stored default amount into the
' amount box. The state shared across handlers is the loaded date Datum, the totals
' SummeEinnahmen, SummeAusgabenFix and SummeAusgabenVar, for which -1 marks a failed calculation,
' and AktuelleTabelle, which is set only while the edit dialog is open. The sum labels are only
' written by the handlers, and their TextChanged handlers copy the totals on into the overall
' labels lblGesEin and lblGesAus.
Option Explicit On
Option Infer Off


Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

#Region "Subs für dtpDatum: Tabelle aktualisieren wenn Datum geändert"

    ''' <summary>
    ''' Datum holds the date of the period currently loaded, so comparing it with the picker tells
    ''' whether data must be swapped. A change of day within the same month only updates Datum; a
    ''' change of month in the same year swaps the month data; a change of year (for example
    ''' December to January of the next year) also swaps the yearly overview, yearly income/expense
    ''' and development data.
    ''' </summary>
    Private Sub dtpDatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDatum.ValueChanged
        If dtpDatum.Value.Month <> Datum.Month Or dtpDatum.Value.Year <> Datum.Year Then
            If dtpDatum.Value.Year <> Datum.Year Then
                ' The Write calls run while Datum still holds the old date and the ReadIn calls
                ' run after it holds the new one, so this order must be kept.
                JahresUebersicht_Write()
                EinnahmenAusgaben_Write()
                Datum = dtpDatum.Value.Date
                JahresUebersicht_ReadIn()
                JahresEinAus_ReadIn()
                JahresEntwicklung_ReadIn()
                EinnahmenAusgaben_ReadIn()
                ' The carry-over runs only after the new period has been read in, so it works on
                ' the freshly loaded tables; income and fixed expenses each have their own
                ' setting.
                If StandardEinstellungen.EinahmenSpeichern = True Then : Call Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme) : End If
                If StandardEinstellungen.AusgFixSpeichern = True Then : Call Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme) : End If
            Else
                EinnahmenAusgaben_Write()
                Datum = dtpDatum.Value.Date
                EinnahmenAusgaben_ReadIn()
                If StandardEinstellungen.EinahmenSpeichern = True Then : Call Uebernahme_EinAusFix(TabelleEinnahmen, TabelleEinnahmenUebernahme) : End If
                If StandardEinstellungen.AusgFixSpeichern = True Then : Call Uebernahme_EinAusFix(TabelleAusgabenFix, TabelleAusgabenFixUebernahme) : End If
            End If
            ' Both branches end here, so every reload of month or year recomputes all three
            ' totals, not just the one that changed.
            Call Einstellen_DatenTabellen_Haupt()
            Call GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
            Call GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
            Call GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)

            ' GesamtSumme reports failure by setting the total to -1; if any one of the three
            ' fails, all three labels show the error text instead of a mix of values and errors.
            If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
                ' Only "English" gives English text; "Deutsch" and any other language value fall
                ' back to the German message.
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                        lblTabEinSumme.Text = "Fehler"
                        lblTabAusFixSumme.Text = "Fehler"
                        lblTabAusVarSumme.Text = "Fehler"
                    Case "English"
                        MsgBox("The data could not be computed as one ore more currencies are not available to the system! Please add the missing currencies!", , MsgTitle)
                        lblTabEinSumme.Text = "Error"
                        lblTabAusFixSumme.Text = "Error"
                        lblTabAusVarSumme.Text = "Error"
                    Case Else
                        MsgBox("Die Daten können nicht berechnet werden, da eine oder mehrere Währungen nicht vorhanden sind! Bitte fügen Sie die benötigten Währungen hinzu!", , MsgTitle)
                        lblTabEinSumme.Text = "Fehler"
                        lblTabAusFixSumme.Text = "Fehler"
                        lblTabAusVarSumme.Text = "Fehler"
                End Select
            Else
                ' The "0.00" pattern always shows two decimals, so a total of 1234.5 appears as
                ' 1234.50 with the culture's decimal separator.
                lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
                lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
                lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
            End If
            ' The selection subtotals are reset after the reload instead of being recomputed from
            ' the grids.
            lblTabEinZwischenSumme.Text = "0.00"
            lblTabAusFixZwischenSumme.Text = "0.00"
            lblTabAusVarZwischenSumme.Text = "0.00"
            ' The yearly overview is refreshed only after the three totals have been recomputed.
            Call JahresUebersicht_Aktualisieren()
        Else
            ' Same month and year: nothing is saved or reloaded, only the day is taken over.
            Datum = dtpDatum.Value.Date
        End If
    End Sub

#End Region

#Region "Subs für die ComboBoxen und in Einnahmen"

    ''' <summary>
    ''' Output_Unterkat runs first, so the subcategory SelectedIndex checked below is read after it
    ''' has rebuilt the subcategory state. With default amounts enabled, a category without a chosen
    ''' subcategory uses DefWert(0), and a chosen subcategory uses DefWert at that subcategory's
    ''' index.
    ''' </summary>
    Private Sub cmbEinKat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEinKat.SelectedIndexChanged
        Call Output_Unterkat()

        ' A stored default of 0 counts as no default and leaves the box empty, while e.g. 12.5
        ' shows as 12.50; with the setting off or no category data loaded the amount is always
        ' cleared.
        If StandardEinstellungen.KategDefWerte = True And IsNothing(KategEin) = False Then
            If cmbEinKat.SelectedIndex < 0 Then
                txtEinBetrag.Text = ""
            ElseIf cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex < 0 Then
                If KategEin(cmbEinKat.SelectedIndex).DefWert(0) <> 0.0 Then
                    txtEinBetrag.Text = Format(KategEin(cmbEinKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtEinBetrag.Text = ""
                End If
            ElseIf cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex >= 0 Then
                If KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex) <> 0.0 Then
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
    ''' Unlike the category handler, this one leaves the amount untouched when defaults are enabled
    ''' but KategEin is Nothing; it clears the box only when the setting is off.
    ''' </summary>
    Private Sub cmbEinUntKat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEinUntKat.SelectedIndexChanged
        If StandardEinstellungen.KategDefWerte = True And IsNothing(KategEin) = False Then
            If cmbEinUntKat.SelectedIndex < 0 Then
                ' Deselecting the subcategory falls back to the category's DefWert(0), the same
                ' slot the category handler uses when no subcategory is chosen.
                If KategEin(cmbEinKat.SelectedIndex).DefWert(0) <> 0.0 Then
                    txtEinBetrag.Text = Format(KategEin(cmbEinKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtEinBetrag.Text = ""
                End If
            Else
                If KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex) <> 0.0 Then
                    txtEinBetrag.Text = Format(KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex), "0.00")
                Else
                    txtEinBetrag.Text = ""
                End If
            End If
        Else
            If StandardEinstellungen.KategDefWerte = False Then : txtEinBetrag.Text = "" : End If
        End If
    End Sub

    ''' <summary>
    ''' Default amounts apply only to fixed expenses: with the variable-expense option checked and
    ''' defaults enabled, the amount is left as it is here, and rdbAusVar_Click clears it instead.
    ''' </summary>
    Private Sub cmbAusKat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAusKat.SelectedIndexChanged
        Call Output_Unterkat()

        If StandardEinstellungen.KategDefWerte = True And IsNothing(KategAusFix) = False And rdbAusFix.Checked = True Then
            If cmbAusKat.SelectedIndex < 0 Then
                txtAusBetrag.Text = ""
            ElseIf cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex < 0 Then
                If KategAusFix(cmbAusKat.SelectedIndex).DefWert(0) <> 0.0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            ElseIf cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex >= 0 Then
                If KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex) <> 0.0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            Else
                txtAusBetrag.Text = ""
            End If
        Else
            If StandardEinstellungen.KategDefWerte = False Then : txtAusBetrag.Text = "" : End If
        End If
    End Sub


    ''' <summary>
    ''' Same lookup as for income subcategories, but against KategAusFix and only while fixed
    ''' expenses are selected.
    ''' </summary>
    Private Sub cmbAusUntKat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAusUntKat.SelectedIndexChanged
        If StandardEinstellungen.KategDefWerte = True And IsNothing(KategAusFix) = False And rdbAusFix.Checked = True Then
            If cmbAusUntKat.SelectedIndex < 0 Then
                If KategAusFix(cmbAusKat.SelectedIndex).DefWert(0) <> 0.0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(0), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            Else
                If KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex) <> 0.0 Then
                    txtAusBetrag.Text = Format(KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex), "0.00")
                Else
                    txtAusBetrag.Text = ""
                End If
            End If
        Else
            If StandardEinstellungen.KategDefWerte = False Then : txtAusBetrag.Text = "" : End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the selection in step with typed text: the first item whose text equals the combobox
    ''' text exactly becomes selected, and text matching no item sets SelectedIndex to -1, which
    ''' then drives the SelectedIndexChanged handler.
    ''' </summary>
    Private Sub cmbEinKat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEinKat.TextChanged
        Dim Pos As Integer
        Dim PosMax As Integer = -1

        For Pos = 0 To cmbEinKat.Items.Count - 1
            If cmbEinKat.Text = cmbEinKat.Items.Item(Pos) Then
                PosMax = Pos
                Exit For
            End If
        Next

        cmbEinKat.SelectedIndex = PosMax
    End Sub

    ''' <summary>
    ''' Same text-to-selection matching as for the income category box, applied to the expense
    ''' categories.
    ''' </summary>
    Private Sub cmbAusKat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAusKat.TextChanged
        Dim Pos As Integer
        Dim PosMax As Integer = -1

        For Pos = 0 To cmbAusKat.Items.Count - 1
            If cmbAusKat.Text = cmbAusKat.Items.Item(Pos) Then
                PosMax = Pos
                Exit For
            End If
        Next

        cmbAusKat.SelectedIndex = PosMax
    End Sub


    ''' <summary>
    ''' The category list is rebuilt for the chosen expense type before the category handler is
    ''' called directly, so the default amount is looked up in the new fixed-expense list.
    ''' </summary>
    Private Sub rdbAusFix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAusFix.Click
        Call Output_KatAus()
        Call Output_Unterkat()
        Call cmbAusKat_SelectedIndexChanged(sender, e)
        ' The chosen expense type is remembered as the literal string "Fixe Ausgaben" in the
        ' settings.
        StandardEinstellungen.DefaultAusg = "Fixe Ausgaben"
    End Sub

    ''' <summary>
    ''' Variable expenses have no default amounts, so the amount box is simply emptied after the
    ''' lists are rebuilt.
    ''' </summary>
    Private Sub rdbAusVar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAusVar.Click
        Call Output_KatAus()
        Call Output_Unterkat()
        txtAusBetrag.Text = ""
        StandardEinstellungen.DefaultAusg = "Variable Ausgaben"
    End Sub


#End Region

#Region "Subs für den Maskenvorfall: Einnahmen"

    ''' <summary>
    ''' Every edit passes the current text and caret position to the numeric input check.
    ''' </summary>
    Private Sub txtEinBetrag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEinBetrag.TextChanged
        Call Kontr_TextBox_Zahl(txtEinBetrag.Text, txtEinBetrag.SelectionStart)
    End Sub

    ''' <summary>
    ''' Chr(13) is the Enter key; pressing Enter moves category, subcategory, then amount, and Enter
    ''' in the amount box adds the income entry.
    ''' </summary>
    Private Sub cmbEinKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEinKat.KeyPress
        If e.KeyChar = Chr(13) Then : cmbEinUntKat.Focus() : End If
    End Sub
    Private Sub cmbEinUntKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEinUntKat.KeyPress
        If e.KeyChar = Chr(13) Then : txtEinBetrag.Focus() : End If
    End Sub
    Private Sub txtEinBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEinBetrag.KeyPress
        If e.KeyChar = Chr(13) Then : Hinzufuegen("Einnahmen") : End If
    End Sub

#End Region

#Region "Subs für den Maskeninhalt: Ausgaben"

    ''' <summary>
    ''' Same numeric input check as for the income amount.
    ''' </summary>
    Private Sub txtAusBetrag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAusBetrag.TextChanged
        Call Kontr_TextBox_Zahl(txtAusBetrag.Text, txtAusBetrag.SelectionStart)
    End Sub
    Private Sub txtPunkte_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPunkte.TextChanged
        Call Kontr_TextBox_Zahl(txtPunkte.Text, txtPunkte.SelectionStart)
    End Sub
    ''' <summary>
    ''' Clicking selects the whole text so a new value replaces the old one instead of being
    ''' inserted into it.
    ''' </summary>
    Private Sub txtPunkte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPunkte.Click
        txtPunkte.SelectionStart = 0
        txtPunkte.SelectionLength = txtPunkte.Text.Length
    End Sub


    ''' <summary>
    ''' Enter in the expense amount box adds the entry via Hinzufuegen("Ausgaben"); the category
    ''' boxes below lead here by moving focus on Enter.
    ''' </summary>
    Private Sub txtAusBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAusBetrag.KeyPress
        If e.KeyChar = Chr(13) Then : Hinzufuegen("Ausgaben") : End If
    End Sub

    Private Sub cmbAusKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAusKat.KeyPress
        If e.KeyChar = Chr(13) Then : cmbAusUntKat.Focus() : End If
    End Sub
    Private Sub cmbAusUntKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAusUntKat.KeyPress
        If e.KeyChar = Chr(13) Then : txtAusBetrag.Focus() : End If
    End Sub
    ''' <summary>
    ''' Enter in the points box adds a "Punkte" entry, a third kind passed to Hinzufuegen besides
    ''' income and expenses.
    ''' </summary>
    Private Sub txtPunkte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPunkte.KeyPress
        If e.KeyChar = Chr(13) Then : Hinzufuegen("Punkte") : End If
    End Sub

#End Region

#Region "Subs für Main_Tab: Entfernen und Ändern (Einnahmen Ausgaben)"

    ''' <summary>
    ''' Only the income total is recomputed; the two expense totals keep their stored values, but
    ''' all three labels are rewritten, and a stored -1 in any of them marks all three as "Fehler".
    ''' </summary>
    Private Sub cmdTabEinEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabEinEntf.Click
        Call Entfernen(TabelleEinnahmen, grdEin)
        Call GesamtSumme(TabelleEinnahmen, SummeEinnahmen)

        If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
            lblTabEinSumme.Text = "Fehler"
            lblTabAusFixSumme.Text = "Fehler"
            lblTabAusVarSumme.Text = "Fehler"
        Else
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
            lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
        End If
        ' The income subtotal is reset because the removed rows may have been part of the
        ' selection it summed.
        lblTabEinZwischenSumme.Text = "0.00"

        Call JahresUebersicht_Aktualisieren()
    End Sub
    ''' <summary>
    ''' The loop leaves ZeileAendern at the last selected row; the index only decides whether the
    ''' dialog opens at all and is not passed on to it.
    ''' </summary>
    Private Sub cmdTabEinAend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabEinAend.Click
        Dim EintragAendernForm As New frmEintragAendern

        Dim i As Integer
        Dim ZeileAendern As Integer = -1
        Dim ZwischenSumme As Single = 0.0

        If TabelleEinnahmenAnzeige.Rows.Count > 0 Then
            For i = 0 To TabelleEinnahmenAnzeige.Rows.Count - 1
                If grdEin.Rows(i).Selected = True Then : ZeileAendern = i : End If
            Next i

            If ZeileAendern > -1 Then
                ' AktuelleTabelle names the table only while the modal dialog runs and is emptied
                ' as soon as it closes.
                AktuelleTabelle = "Einnahmen"
                EintragAendernForm.ShowDialog()
                AktuelleTabelle = ""

                ' The subtotal of the rows still selected in grdEin is recomputed after the edit,
                ' with -1 again meaning the calculation failed.
                Call mdlBerechnung.ZwischenSumme(grdEin, ZwischenSumme)
                If ZwischenSumme = -1 Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch" : lblTabEinZwischenSumme.Text = "Fehler"
                        Case "English" : lblTabEinZwischenSumme.Text = "Error"
                        Case Else : lblTabEinZwischenSumme.Text = "Fehler"
                    End Select
                Else
                    lblTabEinZwischenSumme.Text = Format(ZwischenSumme, "0.00")
                End If

                ' Only the income total is recomputed here, and an error affects only its own
                ' label, unlike the delete handlers.
                Call GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
                If SummeEinnahmen = -1 Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch" : lblTabEinSumme.Text = "Fehler"
                        Case "English" : lblTabEinSumme.Text = "Error"
                        Case Else : lblTabEinSumme.Text = "Fehler"
                    End Select
                Else
                    lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
                End If

                Call JahresUebersicht_Aktualisieren()

                ' The main data tables are set up again last, after the sums and yearly overview
                ' have been updated.
                Call Einstellen_DatenTabellen_Haupt()
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here,
        ' also when no row was selected.
        EintragAendernForm.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps as deleting income, but only the fixed-expense total is recomputed before all
    ''' three labels are rewritten.
    ''' </summary>
    Private Sub cmdTabAusFixEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusFixEntf.Click
        Call Entfernen(TabelleAusgabenFix, grdAusFix)
        Call GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)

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

        Call JahresUebersicht_Aktualisieren()
    End Sub

    ''' <summary>
    ''' Same flow as changing an income entry, with AktuelleTabelle set to "AusgabenFix" and only
    ''' the fixed-expense subtotal and total updated.
    ''' </summary>
    Private Sub cmdTabAusFixAend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusFixAend.Click
        Dim EintragAendernForm As New frmEintragAendern

        Dim i As Integer
        Dim ZeileAendern As Integer = -1
        Dim ZwischenSumme As Single = 0.0

        If TabelleAusgabenFix.Rows.Count > 0 Then
            For i = 0 To TabelleAusgabenFix.Rows.Count - 1
                If grdAusFix.Rows(i).Selected = True Then : ZeileAendern = i : End If
            Next i

            If ZeileAendern > -1 Then
                AktuelleTabelle = "AusgabenFix"
                EintragAendernForm.ShowDialog()
                AktuelleTabelle = ""

                Call mdlBerechnung.ZwischenSumme(grdAusFix, ZwischenSumme)
                If ZwischenSumme = -1 Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch" : lblTabAusFixZwischenSumme.Text = "Fehler"
                        Case "English" : lblTabAusFixZwischenSumme.Text = "Error"
                        Case Else : lblTabAusFixZwischenSumme.Text = "Fehler"
                    End Select
                Else
                    lblTabAusFixZwischenSumme.Text = Format(ZwischenSumme, "0.00")
                End If

                Call GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
                If SummeAusgabenFix = -1 Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch" : lblTabAusFixSumme.Text = "Fehler"
                        Case "English" : lblTabAusFixSumme.Text = "Error"
                        Case Else : lblTabAusFixSumme.Text = "Fehler"
                    End Select
                Else
                    lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
                End If
                Call JahresUebersicht_Aktualisieren()

                Call Einstellen_DatenTabellen_Haupt()
            End If
        End If
        EintragAendernForm.Dispose()
    End Sub


    ''' <summary>
    ''' Same steps as deleting income, for the variable-expense table and its total.
    ''' </summary>
    Private Sub cmdTabAusVarEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusVarEntf.Click
        Call Entfernen(TabelleAusgabenVar, grdAusVar)
        Call GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)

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

        Call JahresUebersicht_Aktualisieren()
    End Sub

    ''' <summary>
    ''' Same flow as changing an income entry, with AktuelleTabelle set to "AusgabenVar" and only
    ''' the variable-expense subtotal and total updated.
    ''' </summary>
    Private Sub cmdTabAusVarAend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabAusVarAend.Click
        Dim EintragAendernForm As New frmEintragAendern

        Dim i As Integer
        Dim ZeileAendern As Integer = -1
        Dim ZwischenSumme As Single = 0.0

        If TabelleAusgabenVar.Rows.Count > 0 Then
            For i = 0 To TabelleAusgabenVar.Rows.Count - 1
                If grdAusVar.Rows(i).Selected = True Then : ZeileAendern = i : End If
            Next i

            If ZeileAendern > -1 Then
                AktuelleTabelle = "AusgabenVar"
                EintragAendernForm.ShowDialog()
                AktuelleTabelle = ""

                Call mdlBerechnung.ZwischenSumme(grdAusVar, ZwischenSumme)
                If ZwischenSumme = -1 Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch" : lblTabAusVarZwischenSumme.Text = "Fehler"
                        Case "English" : lblTabAusVarZwischenSumme.Text = "Error"
                        Case Else : lblTabAusVarZwischenSumme.Text = "Fehler"
                    End Select
                Else
                    lblTabAusVarZwischenSumme.Text = Format(ZwischenSumme, "0.00")
                End If

                Call GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)
                If SummeAusgabenVar = -1 Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch" : lblTabAusVarSumme.Text = "Fehler"
                        Case "English" : lblTabAusVarSumme.Text = "Error"
                        Case Else : lblTabAusVarSumme.Text = "Fehler"
                    End Select
                Else
                    lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
                End If
                Call JahresUebersicht_Aktualisieren()

                Call Einstellen_DatenTabellen_Haupt()
            End If
        End If
        EintragAendernForm.Dispose()
    End Sub

#End Region

#Region "Subs für Button: Verwalten"

    ''' <summary>
    ''' The options dialog opens directly on its fourth tab (index 3) and is disposed once the modal
    ''' call returns.
    ''' </summary>
    Private Sub cmdVerwalten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerwalten.Click
        Dim OptionenForm As New frmOptionen

        OptionenForm.tabOptionen.SelectedIndex = 3
        OptionenForm.ShowDialog()
        OptionenForm.Dispose()

        ' Added or removed accounts show as soon as the modal dialog has closed.
        Einstellen_DatenTabellen_Haupt()
    End Sub

#End Region

#Region "Subs für Anzeigen"

    ''' <summary>
    ''' Every non-empty income total, including the error text, is copied to the overall income
    ''' label; an empty text leaves that label unchanged.
    ''' </summary>
    Private Sub lblTabEinSumme_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTabEinSumme.TextChanged
        If lblTabEinSumme.Text <> "" Then
            lblGesEin.Text = lblTabEinSumme.Text
        End If
    End Sub

    ''' <summary>
    ''' Total expenses are fixed plus variable, e.g. 120.00 and 35.50 give 155.50. The sum is
    ''' rebuilt only when the fixed label changes and uses whatever the variable label shows at that
    ''' moment; either label in error gives "Fehler".
    ''' </summary>
    Private Sub lblTabAusFixSumme_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTabAusFixSumme.TextChanged
        If lblTabAusFixSumme.Text <> "" And lblTabAusVarSumme.Text <> "" Then
            If lblTabAusVarSumme.Text = "Fehler" Or _
                lblTabAusVarSumme.Text = "Error" Or _
                    lblTabAusFixSumme.Text = "Fehler" Or _
                    lblTabAusFixSumme.Text = "Error" Then
                lblGesAus.Text = "Fehler"
            Else
                ' CSng parses the label texts with the current culture, which matches the Format
                ' calls that produced them.
                lblGesAus.Text = Format(CSng(lblTabAusFixSumme.Text) + CSng(lblTabAusVarSumme.Text), "0.00")
            End If
        End If
    End Sub

#End Region

End Class
