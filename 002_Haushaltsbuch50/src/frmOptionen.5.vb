' Lets the options dialog edit working copies held in form-level state: the category arrays for
' income, fixed and variable expenses, the currency table TempWaehrung, the settings record
' TempStandardEinst and the points table TempTabPunkte. Which category array a handler touches is
' chosen by the rdbEin, rdbAusFix and rdbAusVar radio buttons. For categories and currencies, a
' list's SelectedIndex is used directly as the array index. After changing a copy, each handler
' calls the matching Show_ routine to refill the list, then sets the selection again. Several
' buttons only raise reset flags, and Enter in the text boxes chains the fields into the add
' handlers.
Partial Public Class frmOptionen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selected category one place down by swapping it with its successor. Then, in a
    ''' separate check, it moves the selected subcategory down inside its owning category. Each move
    ''' uses the array picked by the radio buttons.
    ''' </summary>
    Private Sub cmdKatAb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKatAb.Click
        ' Swap buffer; its UnterKateg and DefWert arrays are re-dimensioned each time it is used,
        ' so nothing from an earlier swap survives.
        Dim TempKat As Kateg
        Dim i As Integer
        Dim i_alt As Integer
        Dim EinzelUKats As Integer
        Dim EinzelUKatf As Integer
        Dim EinzelUKatt As Integer

        If lstKateg.SelectedIndex > -1 Then
            i = lstKateg.SelectedIndex
            ' Requiring i <= Count - 2 guarantees that i + 1 exists, so the last item is never
            ' moved. With 5 items (indexes 0 to 4), i = 4 fails because 4 > 3.
            If lstKateg.Items.Count > 1 And i <= lstKateg.Items.Count - 2 Then
                If rdbEin.Checked Then
                    ' The swap runs in three steps: slot i into TempKat, slot i + 1 into slot i,
                    ' then TempKat into slot i + 1. Each step copies the arrays element by element
                    ' into freshly dimensioned arrays.
                    TempKat.Name = TempKategEin(i).Name
                    For EinzelUKats = 0 To UBound(TempKategEin(i).UnterKateg)
                        ' At index 0, a plain ReDim discards the target's old contents and leaves
                        ' one slot. Each later pass grows it by one with Preserve. A source with 3
                        ' subcategories therefore gives target sizes 1, 2 and 3, ending at the
                        ' source's length.
                        If EinzelUKats = 0 Then
                            ReDim TempKat.UnterKateg(0 To 0)
                            ReDim TempKat.DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKat.UnterKateg(0 To EinzelUKats)
                            ReDim Preserve TempKat.DefWert(0 To EinzelUKats)
                        End If
                        TempKat.UnterKateg(EinzelUKats) = TempKategEin(i).UnterKateg(EinzelUKats)
                        TempKat.DefWert(EinzelUKats) = TempKategEin(i).DefWert(EinzelUKats)
                    Next
                    ' Because of the reset at index 0, a target that held a longer subcategory
                    ' list than slot i + 1 is cut down to the new length, and no old entries are
                    ' left over.
                    TempKategEin(i).Name = TempKategEin(i + 1).Name
                    For EinzelUKatf = 0 To UBound(TempKategEin(i + 1).UnterKateg)
                        If EinzelUKatf = 0 Then
                            ReDim TempKategEin(i).UnterKateg(0 To 0)
                            ReDim TempKategEin(i).DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKategEin(i).UnterKateg(0 To EinzelUKatf)
                            ReDim Preserve TempKategEin(i).DefWert(0 To EinzelUKatf)
                        End If
                        TempKategEin(i).UnterKateg(EinzelUKatf) = TempKategEin(i + 1).UnterKateg(EinzelUKatf)
                        TempKategEin(i).DefWert(EinzelUKatf) = TempKategEin(i + 1).DefWert(EinzelUKatf)
                    Next
                    ' Completes the swap from the buffer, so slot i + 1 receives the category that
                    ' was originally at i.
                    TempKategEin(i + 1).Name = TempKat.Name
                    For EinzelUKatt = 0 To UBound(TempKat.UnterKateg)
                        If EinzelUKatt = 0 Then
                            ReDim TempKategEin(i + 1).UnterKateg(0 To 0)
                            ReDim TempKategEin(i + 1).DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKategEin(i + 1).UnterKateg(0 To EinzelUKatt)
                            ReDim Preserve TempKategEin(i + 1).DefWert(0 To EinzelUKatt)
                        End If
                        TempKategEin(i + 1).UnterKateg(EinzelUKatt) = TempKat.UnterKateg(EinzelUKatt)
                        TempKategEin(i + 1).DefWert(EinzelUKatt) = TempKat.DefWert(EinzelUKatt)
                    Next
                ElseIf rdbAusFix.Checked Then
                    ' Same three-step swap as the income branch, applied to the fixed-expense
                    ' categories.
                    TempKat.Name = TempKategAusFix(i).Name
                    For EinzelUKats = 0 To UBound(TempKategAusFix(i).UnterKateg)
                        If EinzelUKats = 0 Then
                            ReDim TempKat.UnterKateg(0 To 0)
                            ReDim TempKat.DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKat.UnterKateg(0 To EinzelUKats)
                            ReDim Preserve TempKat.DefWert(0 To EinzelUKats)
                        End If
                        TempKat.UnterKateg(EinzelUKats) = TempKategAusFix(i).UnterKateg(EinzelUKats)
                        TempKat.DefWert(EinzelUKats) = TempKategAusFix(i).DefWert(EinzelUKats)
                    Next
                    TempKategAusFix(i).Name = TempKategAusFix(i + 1).Name
                    For EinzelUKatf = 0 To UBound(TempKategAusFix(i + 1).UnterKateg)
                        If EinzelUKatf = 0 Then
                            ReDim TempKategAusFix(i).UnterKateg(0 To 0)
                            ReDim TempKategAusFix(i).DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKategAusFix(i).UnterKateg(0 To EinzelUKatf)
                            ReDim Preserve TempKategAusFix(i).DefWert(0 To EinzelUKatf)
                        End If
                        TempKategAusFix(i).UnterKateg(EinzelUKatf) = TempKategAusFix(i + 1).UnterKateg(EinzelUKatf)
                        TempKategAusFix(i).DefWert(EinzelUKatf) = TempKategAusFix(i + 1).DefWert(EinzelUKatf)
                    Next
                    TempKategAusFix(i + 1).Name = TempKat.Name
                    For EinzelUKatt = 0 To UBound(TempKat.UnterKateg)
                        If EinzelUKatt = 0 Then
                            ReDim TempKategAusFix(i + 1).UnterKateg(0 To 0)
                            ReDim TempKategAusFix(i + 1).DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKategAusFix(i + 1).UnterKateg(0 To EinzelUKatt)
                            ReDim Preserve TempKategAusFix(i + 1).DefWert(0 To EinzelUKatt)
                        End If
                        TempKategAusFix(i + 1).UnterKateg(EinzelUKatt) = TempKat.UnterKateg(EinzelUKatt)
                        TempKategAusFix(i + 1).DefWert(EinzelUKatt) = TempKat.DefWert(EinzelUKatt)
                    Next
                ElseIf rdbAusVar.Checked Then
                    ' Same three-step swap as the income branch, applied to the variable-expense
                    ' categories.
                    TempKat.Name = TempKategAusVar(i).Name
                    For EinzelUKats = 0 To UBound(TempKategAusVar(i).UnterKateg)
                        If EinzelUKats = 0 Then
                            ReDim TempKat.UnterKateg(0 To 0)
                            ReDim TempKat.DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKat.UnterKateg(0 To EinzelUKats)
                            ReDim Preserve TempKat.DefWert(0 To EinzelUKats)
                        End If
                        TempKat.UnterKateg(EinzelUKats) = TempKategAusVar(i).UnterKateg(EinzelUKats)
                        TempKat.DefWert(EinzelUKats) = TempKategAusVar(i).DefWert(EinzelUKats)
                    Next
                    TempKategAusVar(i).Name = TempKategAusVar(i + 1).Name
                    For EinzelUKatf = 0 To UBound(TempKategAusVar(i + 1).UnterKateg)
                        If EinzelUKatf = 0 Then
                            ReDim TempKategAusVar(i).UnterKateg(0 To 0)
                            ReDim TempKategAusVar(i).DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKategAusVar(i).UnterKateg(0 To EinzelUKatf)
                            ReDim Preserve TempKategAusVar(i).DefWert(0 To EinzelUKatf)
                        End If
                        TempKategAusVar(i).UnterKateg(EinzelUKatf) = TempKategAusVar(i + 1).UnterKateg(EinzelUKatf)
                        TempKategAusVar(i).DefWert(EinzelUKatf) = TempKategAusVar(i + 1).DefWert(EinzelUKatf)
                    Next
                    TempKategAusVar(i + 1).Name = TempKat.Name
                    For EinzelUKatt = 0 To UBound(TempKat.UnterKateg)
                        If EinzelUKatt = 0 Then
                            ReDim TempKategAusVar(i + 1).UnterKateg(0 To 0)
                            ReDim TempKategAusVar(i + 1).DefWert(0 To 0)
                        Else
                            ReDim Preserve TempKategAusVar(i + 1).UnterKateg(0 To EinzelUKatt)
                            ReDim Preserve TempKategAusVar(i + 1).DefWert(0 To EinzelUKatt)
                        End If
                        TempKategAusVar(i + 1).UnterKateg(EinzelUKatt) = TempKat.UnterKateg(EinzelUKatt)
                        TempKategAusVar(i + 1).DefWert(EinzelUKatt) = TempKat.DefWert(EinzelUKatt)
                    Next
                End If
                ' Both lists are rebuilt because the subcategory list depends on the category
                ' order. Reselecting i + 1 keeps the moved category selected, so repeated clicks
                ' keep pushing it down.
                Call Show_Kateg()
                Call Show_UnterKat()
                lstKateg.SelectedIndex = i + 1
            End If
        End If
        ' The subcategory move runs independently of the category move above, using the state of
        ' lstUntKat after that block.
        If lstUntKat.SelectedIndex > -1 Then
            i = lstUntKat.SelectedIndex
            If lstUntKat.Items.Count > 1 And i <= lstUntKat.Items.Count - 2 Then
                If rdbEin.Checked Then
                    ' The owning category's index comes from Get_Kateg_Von_UnterKateg. Only a
                    ' result above -1 is used as an index; otherwise nothing is swapped.
                    i_alt = Get_Kateg_Von_UnterKateg(TempKategEin)
                    If i_alt > -1 Then
                        ' Only slot 0 of the buffer is needed. UnterKateg and DefWert are swapped
                        ' together so that each default value stays paired with its subcategory
                        ' name.
                        ReDim TempKat.UnterKateg(0 To 0)
                        ReDim TempKat.DefWert(0 To 0)
                        TempKat.UnterKateg(0) = TempKategEin(i_alt).UnterKateg(i)
                        TempKat.DefWert(0) = TempKategEin(i_alt).DefWert(i)
                        TempKategEin(i_alt).UnterKateg(i) = TempKategEin(i_alt).UnterKateg(i + 1)
                        TempKategEin(i_alt).DefWert(i) = TempKategEin(i_alt).DefWert(i + 1)
                        TempKategEin(i_alt).UnterKateg(i + 1) = TempKat.UnterKateg(0)
                        TempKategEin(i_alt).DefWert(i + 1) = TempKat.DefWert(0)
                    End If
                ElseIf rdbAusFix.Checked Then
                    ' Same in-category swap for the fixed-expense categories.
                    i_alt = Get_Kateg_Von_UnterKateg(TempKategAusFix)
                    If i_alt > -1 Then
                        ReDim TempKat.UnterKateg(0 To 0)
                        ReDim TempKat.DefWert(0 To 0)
                        TempKat.UnterKateg(0) = TempKategAusFix(i_alt).UnterKateg(i)
                        TempKat.DefWert(0) = TempKategAusFix(i_alt).DefWert(i)
                        TempKategAusFix(i_alt).UnterKateg(i) = TempKategAusFix(i_alt).UnterKateg(i + 1)
                        TempKategAusFix(i_alt).DefWert(i) = TempKategAusFix(i_alt).DefWert(i + 1)
                        TempKategAusFix(i_alt).UnterKateg(i + 1) = TempKat.UnterKateg(0)
                        TempKategAusFix(i_alt).DefWert(i + 1) = TempKat.DefWert(0)
                    End If
                ElseIf rdbAusVar.Checked Then
                    ' Same in-category swap for the variable-expense categories.
                    i_alt = Get_Kateg_Von_UnterKateg(TempKategAusVar)
                    If i_alt > -1 Then
                        ReDim TempKat.UnterKateg(0 To 0)
                        ReDim TempKat.DefWert(0 To 0)
                        TempKat.UnterKateg(0) = TempKategAusVar(i_alt).UnterKateg(i)
                        TempKat.DefWert(0) = TempKategAusVar(i_alt).DefWert(i)
                        TempKategAusVar(i_alt).UnterKateg(i) = TempKategAusVar(i_alt).UnterKateg(i + 1)
                        TempKategAusVar(i_alt).DefWert(i) = TempKategAusVar(i_alt).DefWert(i + 1)
                        TempKategAusVar(i_alt).UnterKateg(i + 1) = TempKat.UnterKateg(0)
                        TempKategAusVar(i_alt).DefWert(i + 1) = TempKat.DefWert(0)
                    End If
                End If
                ' Only the subcategory list is refreshed, since the category order did not change;
                ' the moved entry stays selected at i + 1.
                Call Show_UnterKat()
                lstUntKat.SelectedIndex = i + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the chosen name and copies factor and date from the TempWaehrung entry with that name.
    ''' The loop does not stop early, so with duplicate names the last match wins. With no match,
    ''' the name changes but the old factor and date remain.
    ''' </summary>
    Private Sub cmbWaehrStdWaehr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWaehrStdWaehr.SelectedIndexChanged
        Dim i As Integer

        TempStandardEinst.StWaehrung.Name = cmbWaehrStdWaehr.Text
        For i = 0 To UBound(TempWaehrung)
            If TempStandardEinst.StWaehrung.Name = TempWaehrung(i).Name Then
                TempStandardEinst.StWaehrung.Faktor = TempWaehrung(i).Faktor
                TempStandardEinst.StWaehrung.Datum = TempWaehrung(i).Datum
            End If
        Next
    End Sub

    Private Sub lstWaehrWaehr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWaehrWaehr.SelectedIndexChanged
        Dim TempWaehr As String
        Dim TempFaktor As Single

        lblWaehrFaktor.Text = ""
        ' Index 0 never gets a rate line here and cannot be removed in cmdWaehrEntf_Click either.
        If lstWaehrWaehr.SelectedIndex > 0 Then
            TempWaehr = TempWaehrung(lstWaehrWaehr.SelectedIndex).Name
            TempFaktor = TempWaehrung(lstWaehrWaehr.SelectedIndex).Faktor
            ' The factor is rounded to four decimals in the current culture's format. For example,
            ' a factor of 1.23456 shows as 1.2346.
            lblWaehrFaktor.Text = "1 " & TempWaehr & " = " & Format(TempFaktor, "0.0000") & " EUR"
        End If
    End Sub

    ''' <summary>
    ''' Adds a currency or updates an existing one from the two text boxes. Afterwards it refreshes
    ''' the list and clears the inputs.
    ''' </summary>
    Private Sub cmdWaehrHinzfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrHinzfg.Click
        Dim ExistVar As Boolean
        Dim i As Integer

        ' The name EUR is rejected before any other check, even when the factor box is empty.
        If txtWaehrName.Text = "EUR" Then
            MsgBox("EUR ist die Standardwährung und kann nicht ersetzt werden!")
            txtWaehrName.Clear()
            txtWaehrFaktor.Clear()
            txtWaehrName.Focus()
            Exit Sub
        End If
        ' When both boxes are empty, the click does nothing. This makes an Enter press in an empty
        ' factor box harmless.
        If txtWaehrName.Text = "" And txtWaehrFaktor.Text = "" Then
            Exit Sub
        ElseIf txtWaehrName.Text = "" Then
            MsgBox("Eingabe für die neue Währung ist unvollständig!")
            txtWaehrName.Focus()
            Exit Sub
        ElseIf txtWaehrFaktor.Text = "" Then
            MsgBox("Eingabe für die neue Währung ist unvollständig!")
            txtWaehrFaktor.Focus()
            Exit Sub
        End If
        ExistVar = False
        ' A name already present is updated in place with the new factor and today's date instead
        ' of being appended.
        For i = 0 To UBound(TempWaehrung)
            If TempWaehrung(i).Name = txtWaehrName.Text Then
                ' CSng parses the text using the current culture; the text has already passed
                ' through Kontr_TextBox_Zahl in txtWaehrFaktor_TextChanged.
                TempWaehrung(i).Faktor = CSng(txtWaehrFaktor.Text)
                TempWaehrung(i).Datum = Today.Date
                ExistVar = True
                Exit For
            End If
        Next i
        If ExistVar = False Then
            ' Grows the table by one and fills the new last slot.
            ReDim Preserve TempWaehrung(0 To UBound(TempWaehrung) + 1)
            TempWaehrung(UBound(TempWaehrung)).Name = txtWaehrName.Text
            TempWaehrung(UBound(TempWaehrung)).Faktor = CSng(txtWaehrFaktor.Text)
            TempWaehrung(UBound(TempWaehrung)).Datum = Today.Date
        End If
        ' StWaehrung keeps its own factor and date fields, so editing the standard currency must
        ' also update the settings copy, or it keeps the old rate.
        If txtWaehrName.Text = TempStandardEinst.StWaehrung.Name Then
            TempStandardEinst.StWaehrung.Faktor = CSng(txtWaehrFaktor.Text)
            TempStandardEinst.StWaehrung.Datum = Today.Date
        End If
        Call Show_Waehr()
        txtWaehrName.Text = ""
        txtWaehrFaktor.Text = ""
    End Sub

    ''' <summary>
    ''' Removes the selected currency, except index 0, no selection (-1) and the current standard
    ''' currency.
    ''' </summary>
    Private Sub cmdWaehrEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrEntf.Click
        Dim i As Integer
        Dim i_alt As Integer

        i = lstWaehrWaehr.SelectedIndex
        If i > 0 Then
            If TempWaehrung(i).Name = TempStandardEinst.StWaehrung.Name Then
                MsgBox("Die Standardwährung kann nicht gelöscht werden!")
            Else
                ' Removing the last entry only needs truncation, and the selection moves to the
                ' new last entry.
                If i = UBound(TempWaehrung) Then
                    ReDim Preserve TempWaehrung(0 To UBound(TempWaehrung) - 1)
                    Call Show_Waehr()
                    lstWaehrWaehr.SelectedIndex = i - 1
                Else
                    ' Later entries are shifted down one place, field by field, and then the table
                    ' is truncated. Removing index 2 of 5 copies 3 to 2 and 4 to 3, leaving 4
                    ' entries. The selection stays at i, which now shows the former successor.
                    For i_alt = i To UBound(TempWaehrung) - 1
                        TempWaehrung(i_alt).Name = TempWaehrung(i_alt + 1).Name
                        TempWaehrung(i_alt).Faktor = TempWaehrung(i_alt + 1).Faktor
                        TempWaehrung(i_alt).Datum = TempWaehrung(i_alt + 1).Datum
                    Next
                    ReDim Preserve TempWaehrung(0 To UBound(TempWaehrung) - 1)
                    Call Show_Waehr()
                    lstWaehrWaehr.SelectedIndex = i
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the text and caret position through Kontr_TextBox_Zahl after every change. The caret
    ''' is restored afterwards because assigning Text moves it.
    ''' </summary>
    Private Sub txtWaehrFaktor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWaehrFaktor.TextChanged
        Dim TempText As String
        Dim TempPos As Integer = txtWaehrFaktor.SelectionStart

        TempText = txtWaehrFaktor.Text
        Kontr_TextBox_Zahl(TempText, TempPos)
        txtWaehrFaktor.Text = TempText
        txtWaehrFaktor.SelectionStart = TempPos
    End Sub

    Private Sub txtWaehrFaktor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWaehrFaktor.KeyPress
        ' Enter (character 13) adds the currency exactly as clicking the button would.
        If e.KeyChar = Chr(13) Then
            Call cmdWaehrHinzfg_Click(sender, e)
        End If
    End Sub

    Private Sub txtWaehrName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWaehrName.KeyPress
        ' Enter in the name box moves to the factor box, so a currency can be entered by keyboard
        ' as name, Enter, factor, Enter.
        If e.KeyChar = Chr(13) Then
            txtWaehrFaktor.Focus()
        End If
    End Sub

    Private Sub lnkKurse_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkKurse.LinkClicked
        ' Opens a fixed web search for current exchange rates in the default browser.
        System.Diagnostics.Process.Start("http://www.google.de/search?hl=de&q=aktuelle+Umrechnungskurse&meta=")
    End Sub

    Private Sub cmbSprache_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSprache.SelectedIndexChanged
        ' Like the checkbox handlers below, this only writes into TempStandardEinst; nothing is
        ' stored from here.
        TempStandardEinst.Sprache = cmbSprache.Text
    End Sub

    Private Sub chkDefSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefSpeichern.CheckedChanged
        ' Mirrors the checkbox state into the settings copy at once, on every toggle.
        TempStandardEinst.KategDefWerte = chkDefSpeichern.Checked
    End Sub

    Private Sub chkAusgFixSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAusgFixSpeichern.CheckedChanged
        TempStandardEinst.AusgFixSpeichern = chkAusgFixSpeichern.Checked
    End Sub

    Private Sub chkEinnahmenSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEinnahmenSpeichern.CheckedChanged
        TempStandardEinst.EinahmenSpeichern = chkEinnahmenSpeichern.Checked
    End Sub

    Private Sub cmdEinAusFixSpeichernVerw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEinAusFixSpeichernVerw.Click
        ' Opens the management dialog modally; execution continues only after it is closed.
        Dim TempEinAusFixVerwaltung As New frmEinAusFixVerw()
        TempEinAusFixVerwaltung.ShowDialog()
    End Sub

    Private Sub chkSpaltBreiteSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSpaltBreiteSpeichern.CheckedChanged
        TempStandardEinst.SpaltBreiteSpeichern = chkSpaltBreiteSpeichern.Checked
    End Sub

    Private Sub cmdSpaltenBreiteZurueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpaltenBreiteZurueck.Click
        ' Only raises the flag; the column widths are reset wherever SpaltenBreite_Reset is read.
        SpaltenBreite_Reset = True
    End Sub

    ''' <summary>
    ''' Appends a new points account with 0 points and today's date. An empty name is ignored, but
    ''' the link may be empty.
    ''' </summary>
    Private Sub cmdPunkteHinzufuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPunkteHinzufuegen.Click
        Dim TempZeile As DataRow

        If txtPunkteName.Text <> "" Then
            TempZeile = TempTabPunkte.NewRow
            TempZeile("Name") = txtPunkteName.Text
            TempZeile("Punkte") = 0
            TempZeile("Datum") = Today.Date
            TempZeile("Link") = txtPunkteLink.Text
            TempTabPunkte.Rows.Add(TempZeile)
            Call Show_PunkteKonten()
            txtPunkteName.Text = ""
            txtPunkteLink.Text = ""
            ' Focus returns to the name box so the next account can be typed straight away.
            txtPunkteName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each pair of list lines maps to one table row, so the selected list index is halved. For
    ''' example, both index 4 and index 5 select row 2.
    ''' </summary>
    Private Sub cmdPunkteEntfernen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPunkteEntfernen.Click
        Dim TempIndex As Integer

        If lstPunkteKonten.SelectedIndex > -1 Then
            ' Int(n/2) equals n/2 only for even n. Even indexes are divided directly; odd ones
            ' have 1 subtracted first, so CInt never sees a .5 value.
            If Int(lstPunkteKonten.SelectedIndex / 2) - (lstPunkteKonten.SelectedIndex / 2) = 0 Then
                TempIndex = CInt(lstPunkteKonten.SelectedIndex / 2)
            Else
                TempIndex = CInt((lstPunkteKonten.SelectedIndex - 1) / 2)
            End If
            TempTabPunkte.Rows(TempIndex).Delete()
            ' The list is rebuilt from TempTabPunkte after the deletion.
            Call Show_PunkteKonten()
        End If
    End Sub

    Private Sub txtPunkteName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPunkteName.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter moves from the name to the link box, and Enter there adds the account.
            txtPunkteLink.Focus()
        End If
    End Sub

    Private Sub txtPunkteLink_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPunkteLink.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the link box triggers the add, which ignores the press while the name box
            ' is empty.
            Call cmdPunkteHinzufuegen_Click(sender, e)
        End If
    End Sub

    Private Sub lnkPunkteInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPunkteInfo.LinkClicked
        ' Opens a fixed custom web search page about collecting points in the default browser.
        System.Diagnostics.Process.Start("http://www.google.de/custom?q=punkte+sammeln&client=YOUR_PUBLISHER_ID&forid=1&ie=ISO-8859-1&oe=ISO-8859-1&cof=GALT%3A%23008000%3BGL%3A1%3BDIV%3A%23336699%3BVLC%3A663399%3BAH%3Acenter%3BBGC%3AFFFFFF%3B%0D%0A++++++++++++++++++++++++++++++++++++++++%09%09%09%09%09%09LBGC%3A336699%3BALC%3A0000FF%3BLC%3A0000FF%3BT%3A000000%3BGFNT%3A0000FF%3BGIMP%3A0000FF%3BFORID%3A1%3B&hl=de")
    End Sub

    Private Sub chkEinkListeRhfSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEinkListeRhfSpeichern.CheckedChanged
        ' Stored only in the settings copy, like the other checkbox handlers.
        TempStandardEinst.EinkListeRhf = chkEinkListeRhfSpeichern.Checked
    End Sub

    Private Sub chkEinkListeArtikelSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEinkListeArtikelSpeichern.CheckedChanged
        TempStandardEinst.EinkListeArtikel = chkEinkListeArtikelSpeichern.Checked
    End Sub

    Private Sub cmdEinkListeRhfZurueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEinkListeRhfZurueck.Click
        ' Only sets EinkListeRhf_Reset; the reset itself happens where that flag is checked.
        EinkListeRhf_Reset = True
    End Sub

    Private Sub cmdEinkListeArtikelSpeichernZurueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEinkListeArtikelSpeichernZurueck.Click
        ' Only sets EinkListeArt_Reset for the code that reads it.
        EinkListeArt_Reset = True
    End Sub
End Class
