' Event handlers and helpers of a household-ledger form keep sum labels, subtotals, point accounts
' and category lists in step with DataTables shown in grids. Setting a sum label sets off a chain
' of TextChanged handlers: the fixed and variable expense sums give total expenses, and total
' expenses with total income give the surplus. Selection changes recompute subtotals through
' mdlBerechnung.ZwischenSumme, which signals an error with -1. Hinzufuegen and Entfernen change
' the income, fixed-expense and variable-expense tables, update the sums and then refresh the
' dependent views through Einstellen_DatenTabellen_Haupt. Output_KatEin and Output_KatAus refill
' the category combo boxes from the KategEin, KategAusFix and KategAusVar arrays.
Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Combines the fixed and variable expense sums into lblGesAus and runs only when both labels
    ''' hold text. An error marker in either label, German or English, always yields "Fehler".
    ''' Writing lblGesAus.Text raises lblGesAus_TextChanged, so the surplus is recomputed as well.
    ''' </summary>
    Private Sub lblTabAusVarSumme_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTabAusVarSumme.TextChanged
        If lblTabAusFixSumme.Text <> "" And lblTabAusVarSumme.Text <> "" Then
            If lblTabAusVarSumme.Text = "Fehler" Or lblTabAusVarSumme.Text = "Error" Or lblTabAusFixSumme.Text = "Fehler" Or lblTabAusFixSumme.Text = "Error" Then
                lblGesAus.Text = "Fehler"
            Else
                ' Example: a fixed sum of "120.50" and a variable sum of "30.25" are parsed with
                ' CSng and give "150.75".
                lblGesAus.Text = Format(CSng(lblTabAusFixSumme.Text) + CSng(lblTabAusVarSumme.Text), "0.00")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Computes the surplus as income minus expenses. The body is identical to
    ''' lblGesAus_TextChanged, so a change to either operand recomputes it, and the two handlers
    ''' must be changed together.
    ''' </summary>
    Private Sub lblGesEin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGesEin.TextChanged
        If lblGesEin.Text <> "" And lblGesAus.Text <> "" Then
            If lblGesEin.Text = "Fehler" Or lblGesEin.Text = "Error" Or lblGesAus.Text = "Fehler" Or lblGesAus.Text = "Error" Then
                lblGesUebersch.Text = "Fehler"
            Else
                lblGesUebersch.Text = Format(CSng(lblGesEin.Text) - CSng(lblGesAus.Text), "0.00")
                ' Re-parses the formatted surplus to choose its colour. Example: 1000.00 - 1150.75
                ' gives "-150.75", which is shown in red, while a surplus of exactly 0.00 stays
                ' black.
                If CSng(lblGesUebersch.Text) < 0 Then
                    lblGesUebersch.ForeColor = Color.Red
                Else
                    lblGesUebersch.ForeColor = Color.Black
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of lblGesEin_TextChanged, so that an expense change also refreshes the surplus.
    ''' </summary>
    Private Sub lblGesAus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblGesAus.TextChanged
        If lblGesEin.Text <> "" And lblGesAus.Text <> "" Then
            If lblGesEin.Text = "Fehler" Or lblGesEin.Text = "Error" Or lblGesAus.Text = "Fehler" Or lblGesAus.Text = "Error" Then
                lblGesUebersch.Text = "Fehler"
            Else
                lblGesUebersch.Text = Format(CSng(lblGesEin.Text) - CSng(lblGesAus.Text), "0.00")
                If CSng(lblGesUebersch.Text) < 0 Then
                    lblGesUebersch.ForeColor = Color.Red
                Else
                    lblGesUebersch.ForeColor = Color.Black
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' On a right-click, finds the row under the pointer from the accumulated row heights and
    ''' leaves only that row selected. Abstand starts as the pointer's distance below the header and
    ''' is then shifted by the heights of rows 0 through the first displayed row. Other mouse
    ''' buttons and an empty grid leave the selection untouched.
    ''' </summary>
    Private Sub grdEin_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEin.MouseDown
        Dim i As Integer
        Dim ersterSelektiert As Integer = -1
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If grdEin.Rows.Count > 0 Then
                Dim Abstand As Single = e.Y - grdEin.ColumnHeadersHeight
                Dim y As Single = grdEin.ColumnHeadersHeight
                For i = 0 To grdEin.FirstDisplayedScrollingRowIndex
                    Abstand += grdEin.Rows(i).Height
                Next i
                ' Walks the rows and tracks each row's top edge in y. Example with a 23 px header,
                ' 22 px rows and no scrolling: a click at Y=30 gives Abstand 7+22=29, which lies
                ' in row 0's window 23..45, so row 0 is chosen.
                For i = 0 To grdEin.Rows.Count - 1
                    If Abstand >= y And Abstand <= y + grdEin.Rows(i).Height Then
                        ersterSelektiert = i
                        Exit For
                    End If
                    y += grdEin.Rows(i).Height
                Next i
                ' When no row window matches, such as a click below the last row, the first
                ' already-selected row is used. If no row is selected at all, nothing changes.
                If ersterSelektiert = -1 Then
                    For i = 0 To grdEin.Rows.Count - 1
                        If grdEin.Rows(i).Selected Then
                            ersterSelektiert = i
                            Exit For
                        End If
                    Next
                End If
                ' Deselects every row before selecting the chosen one, so exactly one row is
                ' selected afterwards.
                If ersterSelektiert > -1 Then
                    For i = 0 To grdEin.Rows.Count - 1
                        grdEin.Rows(i).Selected = False
                    Next
                    grdEin.Rows(ersterSelektiert).Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the income subtotal from the selected rows. Any result of -1 or lower is treated
    ''' as an error and shown as a localized text instead of a number.
    ''' </summary>
    Private Sub grdEin_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEin.SelectionChanged
        Dim ZwischenSumme As Single
        mdlBerechnung.ZwischenSumme(grdEin, ZwischenSumme)
        If ZwischenSumme > -1 Then
            lblTabEinZwischenSumme.Text = Format(ZwischenSumme, "0.00")
        Else
            ' Only "English" gives the English text; "Deutsch" and every other language setting
            ' fall back to German.
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    lblTabEinZwischenSumme.Text = "Fehler"
                Case "English"
                    lblTabEinZwischenSumme.Text = "Error"
                Case Else
                    lblTabEinZwischenSumme.Text = "Fehler"
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same row-hit logic as grdEin_MouseDown, applied to the fixed-expense grid; keep the two in
    ''' step.
    ''' </summary>
    Private Sub grdAusFix_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAusFix.MouseDown
        Dim i As Integer
        Dim ersterSelektiert As Integer = -1
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If grdAusFix.Rows.Count > 0 Then
                Dim Abstand As Single = e.Y - grdAusFix.ColumnHeadersHeight
                Dim y As Single = grdAusFix.ColumnHeadersHeight
                For i = 0 To grdAusFix.FirstDisplayedScrollingRowIndex
                    Abstand += grdAusFix.Rows(i).Height
                Next i
                For i = 0 To grdAusFix.Rows.Count - 1
                    If Abstand >= y And Abstand <= y + grdAusFix.Rows(i).Height Then
                        ersterSelektiert = i
                        Exit For
                    End If
                    y += grdAusFix.Rows(i).Height
                Next i
                If ersterSelektiert = -1 Then
                    For i = 0 To grdAusFix.Rows.Count - 1
                        If grdAusFix.Rows(i).Selected Then
                            ersterSelektiert = i
                            Exit For
                        End If
                    Next
                End If
                If ersterSelektiert > -1 Then
                    For i = 0 To grdAusFix.Rows.Count - 1
                        grdAusFix.Rows(i).Selected = False
                    Next
                    grdAusFix.Rows(ersterSelektiert).Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fixed-expense subtotal, with the same -1 error convention and language fallback as the
    ''' income grid.
    ''' </summary>
    Private Sub grdAusFix_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAusFix.SelectionChanged
        Dim ZwischenSumme As Single
        mdlBerechnung.ZwischenSumme(grdAusFix, ZwischenSumme)
        If ZwischenSumme > -1 Then
            lblTabAusFixZwischenSumme.Text = Format(ZwischenSumme, "0.00")
        Else
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    lblTabAusFixZwischenSumme.Text = "Fehler"
                Case "English"
                    lblTabAusFixZwischenSumme.Text = "Error"
                Case Else
                    lblTabAusFixZwischenSumme.Text = "Fehler"
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Variable-expense subtotal, with the same -1 error convention and language fallback.
    ''' </summary>
    Private Sub grdAusVar_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAusVar.SelectionChanged
        Dim ZwischenSumme As Single
        mdlBerechnung.ZwischenSumme(grdAusVar, ZwischenSumme)
        If ZwischenSumme > -1 Then
            lblTabAusVarZwischenSumme.Text = Format(ZwischenSumme, "0.00")
        Else
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    lblTabAusVarZwischenSumme.Text = "Fehler"
                Case "English"
                    lblTabAusVarZwischenSumme.Text = "Error"
                Case Else
                    lblTabAusVarZwischenSumme.Text = "Fehler"
            End Select
        End If
    End Sub
    Private Sub grdPunkteKonten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPunkteKonten.Click
        Dim i As Integer
        ' The cursor is mapped into the grid, and a click on column 3 or higher opens column 3 of
        ' every selected row that holds a link. MouseMove uses the same test, so change both
        ' together.
        If grdPunkteKonten.HitTest(grdPunkteKonten.PointToClient(System.Windows.Forms.Cursor.Position).X, grdPunkteKonten.PointToClient(System.Windows.Forms.Cursor.Position).Y).ColumnIndex >= 3 Then
            If grdPunkteKonten.Rows.Count > 0 Then
                For i = 0 To grdPunkteKonten.Rows.Count - 1
                    ' Every selected row with a non-null, non-empty value in column 3 is passed to
                    ' Process.Start, so selecting several link rows opens several targets.
                    If grdPunkteKonten.Rows(i).Selected = True AndAlso Not IsDBNull(grdPunkteKonten(3, i).Value) AndAlso CStr(grdPunkteKonten(3, i).Value) <> "" Then
                        System.Diagnostics.Process.Start(CStr(grdPunkteKonten(3, i).Value))
                    End If
                Next i
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the hand cursor over columns 3 and up as a link hint. The cursor is set on the form
    ''' itself, not on the grid.
    ''' </summary>
    Private Sub grdPunkteKonten_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPunkteKonten.MouseMove
        If grdPunkteKonten.HitTest(grdPunkteKonten.PointToClient(System.Windows.Forms.Cursor.Position).X, grdPunkteKonten.PointToClient(System.Windows.Forms.Cursor.Position).Y).ColumnIndex >= 3 Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Copies the name and points of the selected rows into the point editor. With several rows
    ''' selected, the highest-index selected row wins, because each match overwrites the last. The
    ''' Punkte branch of Hinzufuegen later looks the account up by this name.
    ''' </summary>
    Private Sub grdPunkteKonten_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPunkteKonten.SelectionChanged
        Dim i As Integer
        If grdPunkteKonten.Rows.Count > 0 Then
            For i = 0 To grdPunkteKonten.Rows.Count - 1
                If grdPunkteKonten.Rows(i).Selected = True Then
                    lblPunktekontoName.Text = grdPunkteKonten(0, i).Value
                    txtPunkte.Text = grdPunkteKonten(1, i).Value
                End If
            Next i
        End If
    End Sub
    ''' <summary>
    ''' EinAus picks the branch: "Einnahmen", "Ausgaben" or "Punkte". Any other value, or an empty
    ''' input box, skips every branch but still runs the final refresh.
    ''' </summary>
    Private Sub Hinzufuegen(ByVal EinAus As String)
        Dim NeueZeile As DataRow
        If EinAus = "Einnahmen" And txtEinBetrag.Text <> "" Then
            ' A zero amount clears the box and returns at once, so the final refresh does not run.
            If CSng(txtEinBetrag.Text) = 0 Then
                txtEinBetrag.Text = ""
                Return
            End If
            ' Stores the entered amount as the default value for the chosen category. With no
            ' subcategory selected, slot 0 of DefWert is used.
            If Not IsNothing(KategEin) Then
                If cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex < 0 Then
                    KategEin(cmbEinKat.SelectedIndex).DefWert(0) = CSng(txtEinBetrag.Text)
                ElseIf cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex >= 0 Then
                    KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex) = CSng(txtEinBetrag.Text)
                End If
            End If
            ' When the save setting is on, the entry is also copied into the income takeover table
            ' before the row is added.
            If StandardEinstellungen.EinahmenSpeichern Then
                EinAusFixUebernahme_Hinzufuegen(TabelleEinnahmenUebernahme)
            End If
            ' Switches to the income tab (index 0; 1 is fixed and 2 is variable expenses) so that
            ' the new row is visible.
            tabTabelle.SelectedIndex = 0
            NeueZeile = TabelleEinnahmen.NewRow()
            NeueZeile("Kategorie") = cmbEinKat.Text
            NeueZeile("Unterkategorie") = cmbEinUntKat.Text
            NeueZeile("Datum") = dtpDatum.Value.Date
            ' The amount is stored as formatted text; for example, 12.5 becomes "12.50".
            NeueZeile("Betrag") = Format(CSng(txtEinBetrag.Text), "0.00")
            NeueZeile("Waehrung") = StandardEinstellungen.StWaehrung.Name
            TabelleEinnahmen.Rows.Add(NeueZeile)
            txtEinBetrag.Text = ""

            ' A sum of -1 marks an earlier error. Exit Sub here skips the sum update, the focus
            ' call and the final refresh, but the row has already been added.
            If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then Exit Sub

            ' Recomputes the income total from the whole table and resets the subtotal, since the
            ' selection no longer matches it.
            GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabEinZwischenSumme.Text = "0.00"

            txtEinBetrag.Focus()
        ElseIf EinAus = "Ausgaben" And txtAusBetrag.Text <> "" Then
            If CSng(txtAusBetrag.Text) = 0 Then
                txtAusBetrag.Text = ""
                Return
            End If
            ' Only fixed expenses update category defaults and the takeover table. If neither
            ' radio button is checked, no row is added, but the box is still cleared.
            If rdbAusFix.Checked Then
                If Not IsNothing(KategAusFix) Then
                    If cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex < 0 Then
                        KategAusFix(cmbAusKat.SelectedIndex).DefWert(0) = CSng(txtAusBetrag.Text)
                    ElseIf cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex >= 0 Then
                        KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex) = CSng(txtAusBetrag.Text)
                    End If
                End If
                If StandardEinstellungen.AusgFixSpeichern Then
                    EinAusFixUebernahme_Hinzufuegen(TabelleAusgabenFixUebernahme)
                End If
                tabTabelle.SelectedIndex = 1
                NeueZeile = TabelleAusgabenFix.NewRow()
                NeueZeile("Kategorie") = cmbAusKat.Text
                NeueZeile("Unterkategorie") = cmbAusUntKat.Text
                NeueZeile("Datum") = dtpDatum.Value.Date
                NeueZeile("Betrag") = Format(CSng(txtAusBetrag.Text), "0.00")
                NeueZeile("Waehrung") = StandardEinstellungen.StWaehrung.Name
                TabelleAusgabenFix.Rows.Add(NeueZeile)
                ' An early exit here also skips clearing txtAusBetrag, so the amount stays in the
                ' box.
                If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then Exit Sub
                GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
                lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
                lblTabAusFixZwischenSumme.Text = "0.00"
            ElseIf rdbAusVar.Checked Then
                tabTabelle.SelectedIndex = 2
                NeueZeile = TabelleAusgabenVar.NewRow()
                NeueZeile("Kategorie") = cmbAusKat.Text
                NeueZeile("Unterkategorie") = cmbAusUntKat.Text
                NeueZeile("Datum") = dtpDatum.Value.Date
                NeueZeile("Betrag") = Format(CSng(txtAusBetrag.Text), "0.00")
                NeueZeile("Waehrung") = StandardEinstellungen.StWaehrung.Name
                TabelleAusgabenVar.Rows.Add(NeueZeile)

                ' Same -1 guard as the other branches; the variable row is already added when it
                ' exits.
                If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then Exit Sub

                GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)
                lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
                lblTabAusVarZwischenSumme.Text = "0.00"
            End If

            txtAusBetrag.Text = ""
            txtAusBetrag.Focus()
        ElseIf EinAus = "Punkte" And txtPunkte.Text <> "" And lblPunktekontoName.Text <> "" Then
            Dim r As Integer
            For r = 0 To TabellePunkteKonten.Rows.Count - 1
                NeueZeile = TabellePunkteKonten.Rows(r)
                If NeueZeile("Name") = lblPunktekontoName.Text Then
                    NeueZeile("Punkte") = CSng(txtPunkte.Text)
                    Exit For
                End If
            Next
            txtPunkte.Text = ""
            txtPunkte.Focus()
        End If

        ' Reached after any branch that did not exit early, including the no-op case, and
        ' refreshes the year overview and the main tables.
        JahresUebersicht_Aktualisieren()
        Einstellen_DatenTabellen_Haupt()

    End Sub
    ''' <summary>
    ''' Builds detached copies of the selected rows from the grid's cell values, asks for
    ''' confirmation, removes matching takeover entries, and then deletes one matching table row per
    ''' copy. Grid row i is read for table row i, so the grid must list the table's rows in the same
    ''' order and have at least as many.
    ''' </summary>
    Private Sub Entfernen(ByRef Tabelle As DataTable, ByVal Grid As DataGridView)
        Dim i, ii As Integer
        Dim selektierteZeilen() As DataRow = Nothing
        Dim ZeileTemp As DataRow
        Dim meldungtext As String
        For i = 0 To Tabelle.Rows.Count - 1
            If Grid.Rows(i).Selected = True Then
                If IsNothing(selektierteZeilen) Then
                    ReDim selektierteZeilen(0)
                Else
                    ReDim Preserve selektierteZeilen(UBound(selektierteZeilen) + 1)
                End If

                ' NewRow gives a row with the table's schema that is never added; it serves only
                ' as a value holder for the matching step below.
                selektierteZeilen(UBound(selektierteZeilen)) = Tabelle.NewRow()
                selektierteZeilen(UBound(selektierteZeilen))("Kategorie") = Grid(0, i).Value
                selektierteZeilen(UBound(selektierteZeilen))("Unterkategorie") = Grid(1, i).Value
                selektierteZeilen(UBound(selektierteZeilen))("Datum") = CDate(Grid(2, i).Value)
                selektierteZeilen(UBound(selektierteZeilen))("Betrag") = CSng(Grid(3, i).Value)
                selektierteZeilen(UBound(selektierteZeilen))("Waehrung") = Grid(4, i).Value
            End If
        Next i

        If Not IsNothing(selektierteZeilen) Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    meldungtext = "Möchten Sie die selektierten Daten wirklich löschen?"
                Case "English"
                    meldungtext = "Do you really want to delete the selected items?"
                Case Else
                    meldungtext = "Möchten Sie die selektierten Daten wirklich löschen?"
            End Select

            ' Answering No leaves the data unchanged and also skips the final refresh.
            If MsgBox(meldungtext, MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.No Then Exit Sub

            ' Only income and fixed expenses have takeover tables, which are pruned before the
            ' main rows are deleted.
            If Tabelle.TableName = "Einnahmen" Then
                EinAusFixUebernahme_Entfernen(TabelleEinnahmen, selektierteZeilen, TabelleEinnahmenUebernahme)
            ElseIf Tabelle.TableName = "AusgabenFix" Then
                EinAusFixUebernahme_Entfernen(TabelleAusgabenFix, selektierteZeilen, TabelleAusgabenFixUebernahme)
            End If

            For i = 0 To UBound(selektierteZeilen)
                For ii = 0 To Tabelle.Rows.Count - 1
                    ' A row matches only on all five fields. Exit For removes just the first match
                    ' per copy, so of two identical rows with one selected, exactly one is
                    ' deleted; it also stops the index walk once Remove has shifted the rows.
                    If selektierteZeilen(i)("Kategorie") = Tabelle.Rows(ii)("Kategorie") And selektierteZeilen(i)("Unterkategorie") = Tabelle.Rows(ii)("Unterkategorie") And selektierteZeilen(i)("Datum") = Tabelle.Rows(ii)("Datum") And selektierteZeilen(i)("Betrag") = Tabelle.Rows(ii)("Betrag") And selektierteZeilen(i)("Waehrung") = Tabelle.Rows(ii)("Waehrung") Then
                        ZeileTemp = Tabelle.Rows(ii)
                        Tabelle.Rows.Remove(ZeileTemp)
                        Exit For
                    End If
                Next ii
            Next i
        End If
        ' Runs even when no row was selected.
        Einstellen_DatenTabellen_Haupt()
    End Sub
    ''' <summary>
    ''' Refills the income categories and preselects the first one. When KategEin is Nothing, the
    ''' combo box is left empty.
    ''' </summary>
    Private Sub Output_KatEin()
        Dim r As Integer
        cmbEinKat.Items.Clear()
        cmbEinKat.Text = ""
        If Not IsNothing(KategEin) Then
            For r = 0 To UBound(KategEin)
                cmbEinKat.Items.Add(KategEin(r).Name)
            Next r
            cmbEinKat.Text = cmbEinKat.Items(0)
        End If
    End Sub
    ''' <summary>
    ''' The list depends on which radio button is checked, so it must be called again after the
    ''' fixed/variable choice changes. If neither button is checked, or the matching array is
    ''' Nothing, the combo box stays empty.
    ''' </summary>
    Private Sub Output_KatAus()
        Dim r As Integer
        cmbAusKat.Items.Clear()
        cmbAusKat.Text = ""
        If rdbAusFix.Checked And Not IsNothing(KategAusFix) Then
            For r = 0 To UBound(KategAusFix)
                cmbAusKat.Items.Add(KategAusFix(r).Name)
            Next r
            cmbAusKat.Text = cmbAusKat.Items(0)
        ElseIf rdbAusVar.Checked And Not IsNothing(KategAusVar) Then
            For r = 0 To UBound(KategAusVar)
                cmbAusKat.Items.Add(KategAusVar(r).Name)
            Next r
            cmbAusKat.Text = cmbAusKat.Items(0)
        End If
    End Sub
End Class
