''' <summary>
''' Edits one selected entry from the main window's income, fixed-expense or variable-expense grid.
''' On load, the global AktuelleTabelle picks the matching DataTable and grid. Get_SelIndex maps the
''' grid's selected row to a table row, and Anzeige_Fenster fills the controls and category lists.
''' Choosing another category refills the subcategory list, and Enter steps from category to
''' subcategory to amount and then confirms. OK hands the values to Zeile_Einordnen, which edits the
''' row in place or, if the month changes, removes it and passes a new row to EinAus_WertSpeichern.
''' </summary>
Public Class frmEintragAendern
    Private Sub frmEintragAendern_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Sprache_Einstellen_EintrAend()
        ' An unknown table name closes the dialog before any control is filled.
        Select Case AktuelleTabelle
            Case "Einnahmen"
                Anzeige_Fenster(TabelleEinnahmen, Get_SelIndex(TabelleEinnahmen, FormHaupt.grdEin))
            Case "AusgabenFix"
                Anzeige_Fenster(TabelleAusgabenFix, Get_SelIndex(TabelleAusgabenFix, FormHaupt.grdAusFix))
            Case "AusgabenVar"
                Anzeige_Fenster(TabelleAusgabenVar, Get_SelIndex(TabelleAusgabenVar, FormHaupt.grdAusVar))
            Case Else
                Me.Close()
        End Select
    End Sub

    Private Sub txtAendBetrag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAendBetrag.TextChanged
        ' The caret position is read before Kontr_TextBox_Zahl checks the amount and is written
        ' back afterwards, so the caret lands wherever Pos then points rather than at the start.
        Dim Pos As Integer = txtAendBetrag.SelectionStart
        Kontr_TextBox_Zahl(txtAendBetrag.Text, Pos)
        txtAendBetrag.SelectionStart = Pos
    End Sub

    Private Sub txtAendBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAendBetrag.KeyPress
        ' ChrW(13) is Enter; in the amount box it confirms the dialog just as the OK button does.
        If e.KeyChar = ChrW(13) Then
            Call cmdAendOK_Click(sender, e)
        End If
    End Sub

    Private Sub cmbAendKat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAendKat.SelectedIndexChanged
        ' The subcategory list is rebuilt for the new category and its first entry is preselected;
        ' a category with no listed subcategories leaves the text empty.
        Call Anzeige_UnterKateg()
        If cmbAendUntKat.Items.Count > 0 Then
            cmbAendUntKat.Text = cmbAendUntKat.Items(0)
        Else
            cmbAendUntKat.Text = ""
        End If
    End Sub

    Private Sub cmbAendKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAendKat.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' Enter moves on to the subcategory box with its text selected, so typing replaces it.
            cmbAendUntKat.Focus()
            cmbAendUntKat.SelectAll()
        End If
    End Sub

    Private Sub cmbAendUntKat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAendUntKat.KeyPress
        If e.KeyChar = ChrW(13) Then
            txtAendBetrag.Focus()
            txtAendBetrag.SelectAll()
        End If
    End Sub

    Private Sub cmdAendOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAendOK.Click
        ' An unknown table name saves nothing, but the dialog still closes below.
        Select Case AktuelleTabelle
            Case "Einnahmen"
                Call Me.Zeile_Einordnen(TabelleEinnahmen, FormHaupt.grdEin)
            Case "AusgabenFix"
                Call Me.Zeile_Einordnen(TabelleAusgabenFix, FormHaupt.grdAusFix)
            Case "AusgabenVar"
                Call Me.Zeile_Einordnen(TabelleAusgabenVar, FormHaupt.grdAusVar)
            Case Else
        End Select
        ' The dialog closes after every OK, whether or not a row was written.
        Call Me.Close()
    End Sub

    Private Sub Sprache_Einstellen_EintrAend()
        ' Any setting other than "English" falls back to the German captions.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Eintrag ändern"
                lblAendKat.Text = "Kategorie"
                lblAendUnterKat.Text = "Unterkategorie"
                lblAendDatum.Text = "Datum"
                lblAendBetrag.Text = "Betrag"

            Case "English"
                Me.Text = "Change entry"
                lblAendKat.Text = "Category"
                lblAendUnterKat.Text = "Sub category"
                lblAendDatum.Text = "Date"
                lblAendBetrag.Text = "Amount"

            Case Else
                Me.Text = "Eintrag ändern"
                lblAendKat.Text = "Kategorie"
                lblAendUnterKat.Text = "Unterkategorie"
                lblAendDatum.Text = "Datum"
                lblAendBetrag.Text = "Betrag"
        End Select
    End Sub

    ''' <summary>
    ''' Returns the DataTable index of the grid's first selected row, or -1 if the table is empty,
    ''' nothing is selected or no row matches. Grid and table order can differ, so rows are matched
    ''' by content, not position. Only the first Tabelle.Rows.Count grid rows are searched for a
    ''' selection.
    ''' </summary>
    Private Function Get_SelIndex(ByVal Tabelle As DataTable, ByVal Grid As DataGridView) As Integer
        Dim i As Integer
        Dim j As Integer
        Dim IndexHaupt As Integer = -1
        Dim IndexTabelle As Integer = -1

        If Tabelle.Rows.Count > 0 Then
            For i = 0 To Tabelle.Rows.Count - 1
                If Grid.Rows(i).Selected Then
                    IndexHaupt = i
                    Exit For
                End If
            Next
            If IndexHaupt > -1 Then
                For j = 0 To Tabelle.Rows.Count - 1
                    ' Categories, subcategory and currency compare as values, the date as a Date
                    ' and the amount as a Single, so "500.00" in the grid matches 500 in the
                    ' table. If two rows have identical values, the first one wins.
                    If Grid.Item(0, IndexHaupt).Value = Tabelle.Rows.Item(j).Item(0) And Grid.Item(1, IndexHaupt).Value = Tabelle.Rows.Item(j).Item(1) And CDate(Grid.Item(2, IndexHaupt).Value) = CDate(Tabelle.Rows.Item(j).Item(2)) And CSng(Grid.Item(3, IndexHaupt).Value) = CSng(Tabelle.Rows.Item(j).Item(3)) And Grid.Item(4, IndexHaupt).Value = Tabelle.Rows.Item(j).Item(4) Then
                        IndexTabelle = j
                        Exit For
                    End If
                Next
            End If
            Return IndexTabelle
        Else
            Return (-1)
        End If
    End Function

    ''' <summary>
    ''' Fills the controls from the table row at Index. An index of -1 closes the dialog instead.
    ''' The amount is shown with two decimals, so 12.5 appears as 12.50 in the current culture's
    ''' format. The currency label is shown for display only and is written back unchanged.
    ''' </summary>
    Private Sub Anzeige_Fenster(ByVal Tabelle As DataTable, ByVal Index As Integer)
        If Index > -1 Then
            cmbAendKat.Text = Tabelle.Rows.Item(Index).Item(0)
            cmbAendUntKat.Text = Tabelle.Rows.Item(Index).Item(1)
            dtpAendDatum.Value = CDate(Tabelle.Rows.Item(Index).Item(2))
            txtAendBetrag.Text = Format(Tabelle.Rows.Item(Index).Item(3), "0.00")
            lblAendWaehr.Text = Tabelle.Rows.Item(Index).Item(4)

            ' The category list is filled after the text is set. Anzeige_UnterKateg looks up the
            ' subcategories by cmbAendKat.Text, so it runs last.
            Anzeige_Kateg()
            Anzeige_UnterKateg()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Appends the category names of the current table without clearing the list first, so it is
    ''' called once, from Anzeige_Fenster.
    ''' </summary>
    Private Sub Anzeige_Kateg()
        Dim i As Integer
        Select Case AktuelleTabelle
            Case "Einnahmen"
                If Not IsNothing(KategEin) Then
                    For i = 0 To UBound(KategEin)
                        cmbAendKat.Items.Add(KategEin(i).Name)
                    Next
                End If
            Case "AusgabenFix"
                If Not IsNothing(KategAusFix) Then
                    For i = 0 To UBound(KategAusFix)
                        cmbAendKat.Items.Add(KategAusFix(i).Name)
                    Next
                End If
            Case "AusgabenVar"
                If Not IsNothing(KategAusVar) Then
                    For i = 0 To UBound(KategAusVar)
                        cmbAendKat.Items.Add(KategAusVar(i).Name)
                    Next
                End If
            Case Else
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Finds the first category whose Name exactly equals the combo text and lists its
    ''' subcategories. The loops stop one short of UBound, so with UBound 3 only elements 0 to 2 are
    ''' added, and an array with a single element adds nothing.
    ''' </summary>
    Private Sub Anzeige_UnterKateg()
        Dim i, j, k, l, m, Index As Integer
        Index = -1

        cmbAendUntKat.Items.Clear()
        Select Case AktuelleTabelle
            Case "Einnahmen"
                If Not IsNothing(KategEin) Then
                    For i = 0 To UBound(KategEin)
                        If KategEin(i).Name = cmbAendKat.Text Then
                            Index = i
                            Exit For
                        End If
                    Next
                    If Index > -1 Then
                        If UBound(KategEin(Index).UnterKateg) > 0 Then
                            For j = 0 To UBound(KategEin(Index).UnterKateg) - 1
                                cmbAendUntKat.Items.Add(KategEin(Index).UnterKateg(j))
                            Next
                        End If
                    End If
                End If
            Case "AusgabenFix"
                If Not IsNothing(KategAusFix) Then
                    For k = 0 To UBound(KategAusFix)
                        If KategAusFix(k).Name = cmbAendKat.Text Then
                            Index = k
                            Exit For
                        End If
                    Next
                    If Index > -1 Then
                        If UBound(KategAusFix(Index).UnterKateg) > 0 Then
                            For l = 0 To UBound(KategAusFix(Index).UnterKateg) - 1
                                cmbAendUntKat.Items.Add(KategAusFix(Index).UnterKateg(l))
                            Next
                        End If
                    End If
                End If
            Case "AusgabenVar"
                If Not IsNothing(KategAusVar) Then
                    For m = 0 To UBound(KategAusVar)
                        If KategAusVar(m).Name = cmbAendKat.Text Then
                            Index = m
                            Exit For
                        End If
                    Next
                    If Index > -1 Then
                        If UBound(KategAusVar(Index).UnterKateg) > 0 Then
                            For l = 0 To UBound(KategAusVar(Index).UnterKateg) - 1
                                cmbAendUntKat.Items.Add(KategAusVar(Index).UnterKateg(l))
                            Next
                        End If
                    End If
                End If
            Case Else
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Looks up the selected row again, assuming the grid selection has not changed since the
    ''' dialog loaded.
    ''' </summary>
    Private Sub Zeile_Einordnen(ByRef Tabelle As DataTable, ByRef Grid As DataGridView)
        Dim Index As Integer
        Dim TabellenZeile As DataRow

        Index = Get_SelIndex(Tabelle, Grid)

        ' And binds tighter than Or, so the row is moved when the year differs, or when the year
        ' matches and the month differs. A move from March to April is therefore moved, while a
        ' change from the 5th to the 20th of the same month is edited in place.
        If dtpAendDatum.Value.Year <> CDate(Tabelle.Rows.Item(Index).Item(2)).Year Or dtpAendDatum.Value.Year = CDate(Tabelle.Rows.Item(Index).Item(2)).Year And dtpAendDatum.Value.Month <> CDate(Tabelle.Rows.Item(Index).Item(2)).Month Then
            ' Changing the month passes a fresh row built from the form's values to
            ' EinAus_WertSpeichern, which files it under the new month, and removes the old row.
            ' NewRow uses this table's schema, so columns 0 to 4 keep their order: category,
            ' subcategory, date, amount, currency.
            TabellenZeile = Tabelle.NewRow
            TabellenZeile.Item(0) = cmbAendKat.Text
            TabellenZeile.Item(1) = cmbAendUntKat.Text
            TabellenZeile.Item(2) = dtpAendDatum.Value
            ' The amount is stored as two-decimal text; a non-numeric entry makes CSng fail
            ' before the old row is removed, so the entry is kept.
            TabellenZeile.Item(3) = Format(CSng(txtAendBetrag.Text), "0.00")
            TabellenZeile.Item(4) = lblAendWaehr.Text
            Tabelle.Rows.Remove(Tabelle.Rows.Item(Index))
            Call EinAus_WertSpeichern(AktuelleTabelle, TabellenZeile)
            ' The temporary row is deleted after EinAus_WertSpeichern has used its values.
            TabellenZeile.Delete()
        Else
            ' The amount is written first. A non-numeric entry makes CSng fail before any column
            ' changes, so the row stays untouched. The currency column is left as it was.
            Tabelle.Rows.Item(Index).Item(3) = Format(CSng(txtAendBetrag.Text), "0.00")
            Tabelle.Rows.Item(Index).Item(0) = cmbAendKat.Text
            Tabelle.Rows.Item(Index).Item(1) = cmbAendUntKat.Text
            Tabelle.Rows.Item(Index).Item(2) = dtpAendDatum.Value
        End If
    End Sub
End Class
