''' <summary>
''' Edits the amount and the repeat interval of one fixed income or fixed expense entry chosen in
''' FormEinAusFixVerw. On load the form reads the highlighted grid row of the active tab, finds the
''' matching row in TabelleEinnahmenUebernahme or TabelleAusgabenFixUebernahme, and keeps that row's
''' position in SelIndex. The fields then show the row's amount (column 3), currency (column 4) and
''' interval in months (column 5). cmdOK_Click writes the edited amount and interval back into the
''' same row and closes the form. The tab of FormEinAusFixVerw is read again on OK to choose the
''' table, so it must still be the tab that was active at load.
''' </summary>
Public Class frmEinAusFixAend

    ''' <summary>
    ''' Position of the edited row in the data table, not in the grid. It stays -1 when no match was
    ''' found, and cmdOK_Click then refuses to save.
    ''' </summary>
    Private SelIndex As Integer = -1

    Private Sub frmEinAusFixAend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim SelZeile As Integer = -1

        ' This must run first, because it fills cmbIntervall with the five intervals whose
        ' positions 0 to 4 the code below relies on. It also sets the base caption that the
        ' entry's name is appended to.
        Call Sprache_Einstellen_EinAusFixAend()
        ' Keeps a custom interval from being zero months.
        nudMonate.Minimum = 1

        If FormEinAusFixVerw.tabVerwalten.SelectedIndex = 0 Then ' -> Einnahmen werden gerade verwaltet
            If FormEinAusFixVerw.grdEinnahmen.Rows.Count > 0 Then ' -> es gibt überhaupt Einnahmen
                ' Only the first highlighted grid row is used. If no row is highlighted, SelZeile
                ' stays -1 and the form opens with empty fields.
                For i = 0 To FormEinAusFixVerw.grdEinnahmen.Rows.Count - 1 ' -> zunächst die markierte Zeile in der Tabelle bestimmen:
                    If FormEinAusFixVerw.grdEinnahmen.Rows(i).Selected() Then
                        SelZeile = i
                        Exit For
                    End If
                Next
                If SelZeile > -1 Then
                    ' jetzt den Index in der Tabelle bestimmen:
                    For i = 0 To TabelleEinnahmenUebernahme.Rows.Count - 1
                        ' The grid row is matched against the table by its first five columns. The
                        ' loop has no Exit For, so if several table rows share those values, the
                        ' last one is the row that gets edited.
                        If FormEinAusFixVerw.grdEinnahmen.Item(0, SelZeile).Value = TabelleEinnahmenUebernahme.Rows(i)(0) _
                            And FormEinAusFixVerw.grdEinnahmen.Item(1, SelZeile).Value = TabelleEinnahmenUebernahme.Rows(i)(1) _
                            And FormEinAusFixVerw.grdEinnahmen.Item(2, SelZeile).Value = TabelleEinnahmenUebernahme.Rows(i)(2) _
                            And FormEinAusFixVerw.grdEinnahmen.Item(3, SelZeile).Value = TabelleEinnahmenUebernahme.Rows(i)(3) _
                            And FormEinAusFixVerw.grdEinnahmen.Item(4, SelZeile).Value = TabelleEinnahmenUebernahme.Rows(i)(4) Then
                            SelIndex = i
                        End If
                    Next
                End If
                ' Bezeichnung des Formulars eingegenben Index zuordnen:
                If SelIndex > -1 Then
                    ' The caption becomes the base text plus the name and, if there is one, the
                    ' detail in brackets, e.g. "Change..." with "Rent" and "Flat" gives
                    ' "Change...Rent (Flat)".
                    Me.Text = Me.Text & TabelleEinnahmenUebernahme.Rows(SelIndex)(0)
                    If TabelleEinnahmenUebernahme.Rows(SelIndex)(1) <> "" Then Me.Text = Me.Text & " (" & TabelleEinnahmenUebernahme.Rows(SelIndex)(1) & ")"
                    ' Shows the amount with two decimals, e.g. 12.5 becomes 12.50 with the current
                    ' culture's separator. Assigning Text also runs txtBetrag_TextChanged.
                    txtBetrag.Text = Format(TabelleEinnahmenUebernahme.Rows(SelIndex)(3), "0.00")
                    lblWaehr.Text = TabelleEinnahmenUebernahme.Rows(SelIndex)(4)
                    ' Maps the stored month count to a combo position. 1, 3, 6 and 12 have fixed
                    ' items; any other count, e.g. 2 or 24, selects the user-defined item and is
                    ' shown in nudMonate.
                    Select Case TabelleEinnahmenUebernahme.Rows(SelIndex)(5)
                        Case 1 : cmbIntervall.SelectedIndex = 0
                        Case 3 : cmbIntervall.SelectedIndex = 1
                        Case 6 : cmbIntervall.SelectedIndex = 2
                        Case 12 : cmbIntervall.SelectedIndex = 3
                        Case Else
                            cmbIntervall.SelectedIndex = 4
                            ' Shows lblAlle, lblMonate and nudMonate for the custom interval.
                            Call cmbIntervall_SelectedIndexChanged(sender, e)
                            ' This must follow the call above, because
                            ' cmbIntervall_SelectedIndexChanged resets nudMonate to 2 whenever
                            ' index 4 is chosen. nudMonate has a range of 1 to 100, so a stored
                            ' interval outside it raises an exception here.
                            nudMonate.Value = TabelleEinnahmenUebernahme.Rows(SelIndex)(5)
                    End Select
                End If
            End If
        Else ' -> Ausgaben möglicher Fixkosten werden gerade verwaltet
            ' Same steps as the income branch, applied to the fixed expense grid and table.
            If FormEinAusFixVerw.grdAusFix.Rows.Count > 0 Then ' -> es gibt überhaupt Ausgaben
                For i = 0 To FormEinAusFixVerw.grdAusFix.Rows.Count - 1 ' -> zunächst die markierte Zeile in der Tabelle bestimmen:
                    If FormEinAusFixVerw.grdAusFix.Rows(i).Selected() Then
                        SelZeile = i
                        Exit For
                    End If
                Next
                If SelZeile > -1 Then
                    ' jetzt den Index in der Tabelle bestimmen:
                    For i = 0 To TabelleAusgabenFixUebernahme.Rows.Count - 1
                        If FormEinAusFixVerw.grdAusFix.Item(0, SelZeile).Value = TabelleAusgabenFixUebernahme.Rows(i)(0) _
                            And FormEinAusFixVerw.grdAusFix.Item(1, SelZeile).Value = TabelleAusgabenFixUebernahme.Rows(i)(1) _
                            And FormEinAusFixVerw.grdAusFix.Item(2, SelZeile).Value = TabelleAusgabenFixUebernahme.Rows(i)(2) _
                            And FormEinAusFixVerw.grdAusFix.Item(3, SelZeile).Value = TabelleAusgabenFixUebernahme.Rows(i)(3) _
                            And FormEinAusFixVerw.grdAusFix.Item(4, SelZeile).Value = TabelleAusgabenFixUebernahme.Rows(i)(4) Then
                            SelIndex = i
                        End If
                    Next
                End If
                ' Bezeichnung des Formulars eingegenben Index zuordnen:
                If SelIndex > -1 Then
                    Me.Text = Me.Text & TabelleAusgabenFixUebernahme.Rows(SelIndex)(0)
                    If TabelleAusgabenFixUebernahme.Rows(SelIndex)(1) <> "" Then Me.Text = Me.Text & " (" & TabelleAusgabenFixUebernahme.Rows(SelIndex)(1) & ")"
                    txtBetrag.Text = Format(TabelleAusgabenFixUebernahme.Rows(SelIndex)(3), "0.00")
                    lblWaehr.Text = TabelleAusgabenFixUebernahme.Rows(SelIndex)(4)
                    Select Case TabelleAusgabenFixUebernahme.Rows(SelIndex)(5)
                        Case 1 : cmbIntervall.SelectedIndex = 0
                        Case 3 : cmbIntervall.SelectedIndex = 1
                        Case 6 : cmbIntervall.SelectedIndex = 2
                        Case 12 : cmbIntervall.SelectedIndex = 3
                        Case Else
                            cmbIntervall.SelectedIndex = 4
                            Call cmbIntervall_SelectedIndexChanged(sender, e)
                            nudMonate.Value = TabelleAusgabenFixUebernahme.Rows(SelIndex)(5)
                    End Select
                End If
            End If
        End If
    End Sub

    Private Sub txtBetrag_TextChanged(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles txtBetrag.TextChanged
        ' die Funktion kontrolliert die Eingabe in das Textfeld txtBetrag und stellt über die Kommaposition beim Eintippen der Zahlen sicher,
        ' dass die Zahlen immer im Format 123,45 eingegeben werden.
        Dim iPosCursor As Integer = txtBetrag.SelectionStart
        ' Kontr_TextBox_Zahl works on these two local values, and whatever it leaves in them
        ' becomes the new text and caret position.
        Dim TextBoxInhalt As String = txtBetrag.Text

        Call Kontr_TextBox_Zahl(TextBoxInhalt, iPosCursor)
        txtBetrag.Text = TextBoxInhalt
        ' Assigning Text moves the caret, so the position is restored here and typing continues
        ' where it left off.
        txtBetrag.SelectionStart = iPosCursor
    End Sub

    Private Sub txtBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBetrag.KeyPress
        ' Enter (character 13) moves focus to the interval box, and Enter there triggers OK, so
        ' the form can be finished from the keyboard.
        If e.KeyChar = Chr(13) Then
            cmbIntervall.Focus()
        End If
    End Sub

    Private Sub cmbIntervall_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIntervall.SelectedIndexChanged
        ' Only the user-defined item needs the month picker, and choosing it always starts the
        ' picker at 2. For the other items the picker is hidden but keeps its value, because
        ' cmdOK_Click reads it only for item 4.
        If cmbIntervall.SelectedIndex = 4 Then ' Benutzerdefiniert
            lblAlle.Visible = True
            lblMonate.Visible = True
            nudMonate.Visible = True
            nudMonate.Value = 2
        Else
            lblAlle.Visible = False
            lblMonate.Visible = False
            nudMonate.Visible = False
        End If
    End Sub

    Private Sub cmbIntervall_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbIntervall.KeyPress
        If e.KeyChar = Chr(13) Then
            ' The KeyPress arguments are passed on as the click's arguments; cmdOK_Click does not
            ' use them.
            Call cmdOK_Click(sender, e)
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Fehler As Boolean = False

        ' Saving needs a non-empty amount and a row that was found at load. Both failing cases end
        ' in the same message.
        If txtBetrag.Text <> "" And SelIndex > -1 Then
            ' CSng converts the text using the current culture, and an amount of zero or less is
            ' rejected.
            If CSng(txtBetrag.Text) > 0 Then
                ' The active tab is read again here to choose the table, so it must be the same
                ' tab as at load.
                If FormEinAusFixVerw.tabVerwalten.SelectedIndex = 0 Then 'Einnahme
                    TabelleEinnahmenUebernahme.Rows(SelIndex)(3) = CSng(txtBetrag.Text)
                    ' This is the inverse of the mapping in Load, e.g. item 2 stores 6 and item 4
                    ' stores the picker value, such as 24. If no item is selected, no branch runs
                    ' and the stored interval is kept.
                    If cmbIntervall.SelectedIndex = 0 Then ' monatlich
                        TabelleEinnahmenUebernahme.Rows(SelIndex)(5) = 1
                    ElseIf cmbIntervall.SelectedIndex = 1 Then ' vierteljährlich
                        TabelleEinnahmenUebernahme.Rows(SelIndex)(5) = 3
                    ElseIf cmbIntervall.SelectedIndex = 2 Then ' halbjährlich
                        TabelleEinnahmenUebernahme.Rows(SelIndex)(5) = 6
                    ElseIf cmbIntervall.SelectedIndex = 3 Then ' jährlich
                        TabelleEinnahmenUebernahme.Rows(SelIndex)(5) = 12
                    ElseIf cmbIntervall.SelectedIndex = 4 Then ' Benutzerdefiniert
                        TabelleEinnahmenUebernahme.Rows(SelIndex)(5) = nudMonate.Value
                    End If
                Else ' Ausgabe "Fixkosten"
                    ' Same writing steps as for income, applied to the fixed expense table.
                    TabelleAusgabenFixUebernahme.Rows(SelIndex)(3) = CSng(txtBetrag.Text)
                    If cmbIntervall.SelectedIndex = 0 Then ' monatlich
                        TabelleAusgabenFixUebernahme.Rows(SelIndex)(5) = 1
                    ElseIf cmbIntervall.SelectedIndex = 1 Then ' vierteljährlich
                        TabelleAusgabenFixUebernahme.Rows(SelIndex)(5) = 3
                    ElseIf cmbIntervall.SelectedIndex = 2 Then ' halbjährlich
                        TabelleAusgabenFixUebernahme.Rows(SelIndex)(5) = 6
                    ElseIf cmbIntervall.SelectedIndex = 3 Then ' jährlich
                        TabelleAusgabenFixUebernahme.Rows(SelIndex)(5) = 12
                    ElseIf cmbIntervall.SelectedIndex = 4 Then ' Benutzerdefiniert
                        TabelleAusgabenFixUebernahme.Rows(SelIndex)(5) = nudMonate.Value
                    End If
                End If
            Else
                Fehler = True
            End If
        Else
            Fehler = True
        End If

        If Fehler Then
            ' Any language other than English gets the German text.
            Dim sprache As String = StandardEinstellungen.Sprache
            If sprache = "Deutsch" Then
                MsgBox("Bitte geben Sie einen Betrag größer Null ein!", vbOKOnly, MsgTitle)
            ElseIf (sprache = "English") Then
                MsgBox("Please enter an amount greater than zero!", vbOKOnly, MsgTitle)
            Else
                MsgBox("Bitte geben Sie einen Betrag größer Null ein!", vbOKOnly, MsgTitle)
            End If
            ' The form stays open so the amount can be corrected.
            txtBetrag.Focus()
        Else
            ' This handler writes only to the table row; nothing else is saved before the form
            ' closes.
            Me.Close()
        End If
    End Sub

    Private Sub Sprache_Einstellen_EinAusFixAend()

        Dim sprache As String = StandardEinstellungen.Sprache

        ' The items are cleared and added in the same order in every language, because Load and
        ' cmdOK_Click address them by position 0 to 4. Adding, removing or reordering an item
        ' breaks both mappings.
        If sprache = "Deutsch" Then
            Me.Text = "Ändern..."
            lblBetrag.Text = "Betrag"
            lblIntervall.Text = "Intervall:"
            lblAlle.Text = "Alle"
            lblMonate.Text = "Monate"
            cmbIntervall.Items.Clear()
            cmbIntervall.Items.Add("monatlich")
            cmbIntervall.Items.Add("vierteljährlich")
            cmbIntervall.Items.Add("halbjährlich")
            cmbIntervall.Items.Add("jährlich")
            cmbIntervall.Items.Add("benutzerdefiniert")
        ElseIf sprache = "English" Then
            Me.Text = "Change..."
            lblBetrag.Text = "Amount"
            lblIntervall.Text = "Interval:"
            lblAlle.Text = "Every"
            lblMonate.Text = "months"
            cmbIntervall.Items.Clear()
            cmbIntervall.Items.Add("monthly")
            cmbIntervall.Items.Add("quarterly")
            cmbIntervall.Items.Add("half-yearly")
            cmbIntervall.Items.Add("yearly")
            cmbIntervall.Items.Add("userdefined")
        Else
            ' Any language other than German or English falls back to the German texts.
            Me.Text = "Ändern..."
            lblBetrag.Text = "Betrag"
            lblIntervall.Text = "Intervall:"
            lblAlle.Text = "Alle"
            lblMonate.Text = "Monate"
            cmbIntervall.Items.Clear()
            cmbIntervall.Items.Add("monatlich")
            cmbIntervall.Items.Add("vierteljährlich")
            cmbIntervall.Items.Add("halbjährlich")
            cmbIntervall.Items.Add("jährlich")
            cmbIntervall.Items.Add("benutzerdefiniert")
        End If

    End Sub
End Class
