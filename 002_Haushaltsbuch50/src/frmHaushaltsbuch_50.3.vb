' Keeps the household book's summary labels, grid subtotals, points accounts and entry tables in
' step with what the user types and clicks. Hinzufuegen builds a DataRow from the input controls,
' adds it to one of the shared tables, recalculates that table's total with GesamtSumme and writes
' it into a label. Each total label's TextChanged handler then updates the next label in turn: the
' variable-expense total feeds the overall expenses, and the income or expense totals feed the
' surplus. Entfernen copies the selected grid rows, asks for confirmation and deletes the matching
' table rows. Failures show up in two ways: a stored total of -1, or a label reading "Fehler" or
' "Error".
Option Explicit On
Imports Haushaltsbuch_5._0.mdlDateiInOut
Imports Haushaltsbuch_5._0.mdlBerechnung
Partial Public Class frmHaushaltsbuch_50
    Inherits Form

#Region "Tabelle"
    'Berechnung

    'Sum Aus
    Private Sub lblTabAusVarSumme_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTabAusVarSumme.TextChanged
        ' Runs only when both expense totals already hold text, so an empty label during start-up
        ' or reset does nothing instead of failing in the Single conversion.
        If StrComp(lblTabAusFixSumme.Text, "") <> 0 And StrComp(lblTabAusVarSumme.Text, "") <> 0 Then
            'Berechnung
            If StrComp(lblTabAusVarSumme.Text, "Fehler") = 0 Or StrComp(lblTabAusVarSumme.Text, "Error") = 0 Or StrComp(lblTabAusFixSumme.Text, "Fehler") = 0 Or StrComp(lblTabAusFixSumme.Text, "Error") = 0 Then
                lblGesAus.Text = "Fehler"
            Else
                ' Writing lblGesAus here fires lblGesAus_TextChanged, which recomputes the
                ' surplus. For example, fixed "120.50" plus variable "79.50" gives "200.00".
                lblGesAus.Text = Format(CType(lblTabAusFixSumme.Text, Single) + CType(lblTabAusVarSumme.Text, Single), "0.00")
            End If
        End If
    End Sub

    'Sum Ges
    Private Sub lblGesEin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGesEin.TextChanged
        ' Same logic as lblGesAus_TextChanged, so the surplus is recalculated whichever of the two
        ' totals changes last. Both labels must be non-empty, and an error text in either one
        ' spreads to the surplus as "Fehler".
        If StrComp(lblGesEin.Text, "") <> 0 And StrComp(lblGesAus.Text, "") <> 0 Then
            If StrComp(lblGesEin.Text, "Fehler") = 0 Or StrComp(lblGesEin.Text, "Error") = 0 Or StrComp(lblGesAus.Text, "Fehler") = 0 Or StrComp(lblGesAus.Text, "Error") = 0 Then
                lblGesUebersch.Text = "Fehler"
            Else
                ' Income minus expenses, rounded to two decimals. For example, 1500.00 - 1620.25
                ' gives "-120.25", which the next step paints red.
                lblGesUebersch.Text = Format(CType(lblGesEin.Text, Single) - CType(lblGesAus.Text, Single), "0.00")
                ' Reads back the formatted text rather than the raw difference, so the sign check
                ' matches exactly what is displayed; zero stays black.
                If CType(lblGesUebersch.Text, Single) < 0 Then
                    lblGesUebersch.ForeColor = Color.Red
                Else
                    lblGesUebersch.ForeColor = Color.Black
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of lblGesEin_TextChanged for changes to the overall expenses label, including those
    ''' chained from lblTabAusVarSumme_TextChanged.
    ''' </summary>
    Private Sub lblGesAus_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGesAus.TextChanged
        If StrComp(lblGesEin.Text, "") <> 0 And StrComp(lblGesAus.Text, "") <> 0 Then
            If StrComp(lblGesEin.Text, "Fehler") = 0 Or StrComp(lblGesEin.Text, "Error") = 0 Or StrComp(lblGesAus.Text, "Fehler") = 0 Or StrComp(lblGesAus.Text, "Error") = 0 Then
                lblGesUebersch.Text = "Fehler"
            Else
                lblGesUebersch.Text = Format(CType(lblGesEin.Text, Single) - CType(lblGesAus.Text, Single), "0.00")
                If CType(lblGesUebersch.Text, Single) < 0 Then
                    lblGesUebersch.ForeColor = Color.Red
                Else
                    lblGesUebersch.ForeColor = Color.Black
                End If
            End If
        End If
    End Sub

    'Einnahmen
    Private Sub grdEin_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdEin.MouseDown
        ' Works out from the pixel Y of the click which row lies under the pointer, so a
        ' right-click selects that row alone. -1 means no row has been found yet.
        Dim IndexMouseDown As Integer = -1                      'Index der Zelle an der der Mouse-Click erfolgt ist
        Dim X, ZeilenhoeheGes As Single                                'X= Temp wert / ZeilenhoeheGes = Gesamthöhe von Zeilen
        Dim IndexFVis As Integer                                'Index der 1. Sichtbaren Zeile

        ' Any other mouse button is ignored here, so the grid's normal left-click selection is
        ' left alone.
        If e.Button = Windows.Forms.MouseButtons.Right Then      'Rechtsklick
            'Button Right

            If grdEin.Rows.Count > 0 Then

                'wert der Columheader
                X = e.Y - grdEin.ColumnHeadersHeight
                ' ZeilenhoeheGes starts at zero and is moved below the header. It is the running
                ' top edge of each row in the walk that follows.
                ZeilenhoeheGes += grdEin.ColumnHeadersHeight
                IndexFVis = grdEin.FirstDisplayedScrollingRowIndex

                ' The loop is inclusive, so at least row 0's height is added. Worked example:
                ' header 20, rows 22 high, first visible row 0, click at y=50. X = 30 + 22 = 52,
                ' which falls between 42 and 64, so row 1 is picked, the row drawn at y 42 to 64.
                For I = 0 To IndexFVis
                    X += grdEin.Rows(I).Height
                Next
                For I = 0 To grdEin.Rows.Count - 1
                    ' Both bounds are inclusive, so a click exactly on a border between two rows
                    ' matches the upper row first.
                    If X >= ZeilenhoeheGes And X <= ZeilenhoeheGes + grdEin.Rows(I).Height Then
                        IndexMouseDown = I
                        Exit For
                    End If
                    ZeilenhoeheGes += grdEin.Rows(I).Height
                Next

                ' When the click lands below the last row, the first row that is already selected
                ' is used instead, so a right-click on empty space keeps the current selection.
                If IndexMouseDown = -1 Then
                    For I = 0 To grdEin.Rows.Count - 1
                        If grdEin.Rows(I).Selected = True Then
                            IndexMouseDown = I
                            Exit For
                        End If
                    Next
                End If

                ' Clears every row and then selects one, so exactly one row ends up selected. The
                ' change in selection fires grdEin_SelectionChanged, which updates the subtotal
                ' label.
                If IndexMouseDown > -1 Then
                    For I = 0 To grdEin.Rows.Count - 1
                        grdEin.Rows(I).Selected = False
                    Next
                    grdEin.Rows(IndexMouseDown).Selected = True
                End If
            End If
        End If
    End Sub
    Private Sub grdEin_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEin.SelectionChanged
        'Vorhanden?
        Dim ZwSumme As Single

        ' ZwSumme is read after the call as the subtotal of the selected rows. Any value at or
        ' below -1 is treated as a failure and shown as an error word instead of a number.
        Call ZwischenSumme(grdEin, ZwSumme)
        If ZwSumme > -1 Then
            lblTabEinZwischenSumme.Text = Format(ZwSumme, "0.00")
        Else
            ' An unknown language setting falls back to German, so the label always gets a text.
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

    'Ausgaben
    'Fix
    Private Sub grdAusFix_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAusFix.MouseDown
        ' Same row hit-test as grdEin_MouseDown, applied to the fixed-expense grid.
        Dim IndexMouseDown As Integer = -1                      'Index der Zelle an der der Mouse-Click erfolgt ist
        Dim X, ZeilenhoeheGes As Single                                'X= Temp wert / ZeilenhoeheGes = Gesamthöhe von Zeilen
        Dim IndexFVis As Integer                                'Index der 1. Sichtbaren Zeile

        If e.Button = Windows.Forms.MouseButtons.Right Then      'Rechtsklick
            'Button Right

            If grdAusFix.Rows.Count > 0 Then

                'wert der Columheader
                X = e.Y - grdAusFix.ColumnHeadersHeight
                ZeilenhoeheGes += grdAusFix.ColumnHeadersHeight
                IndexFVis = grdAusFix.FirstDisplayedScrollingRowIndex

                For I = 0 To IndexFVis
                    X += grdAusFix.Rows(I).Height
                Next
                For I = 0 To grdAusFix.Rows.Count - 1
                    If X >= ZeilenhoeheGes And X <= ZeilenhoeheGes + grdAusFix.Rows(I).Height Then
                        IndexMouseDown = I
                        Exit For
                    End If
                    ZeilenhoeheGes += grdAusFix.Rows(I).Height
                Next

                ' As in the income grid, a click below the rows falls back to the first row that
                ' is already selected.
                If IndexMouseDown = -1 Then
                    For I = 0 To grdAusFix.Rows.Count - 1
                        If grdAusFix.Rows(I).Selected = True Then
                            IndexMouseDown = I
                            Exit For
                        End If
                    Next
                End If

                If IndexMouseDown > -1 Then
                    For I = 0 To grdAusFix.Rows.Count - 1
                        grdAusFix.Rows(I).Selected = False
                    Next
                    grdAusFix.Rows(IndexMouseDown).Selected = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same subtotal display as grdEin_SelectionChanged, writing to the fixed-expense subtotal
    ''' label.
    ''' </summary>
    Private Sub grdAusFix_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAusFix.SelectionChanged
        'Vorhanden?
        Dim ZwSumme As Single

        Call ZwischenSumme(grdAusFix, ZwSumme)
        If ZwSumme > -1 Then
            lblTabAusFixZwischenSumme.Text = Format(ZwSumme, "0.00")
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

    'Var
    Private Sub grdAusVar_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAusVar.SelectionChanged
        'Vorhanden?
        Dim ZwSumme As Single

        ' Same subtotal display for the variable-expense grid. A sentinel result gives "Fehler",
        ' or "Error" when the language is English.
        Call ZwischenSumme(grdAusVar, ZwSumme)
        If ZwSumme > -1 Then
            lblTabAusVarZwischenSumme.Text = Format(ZwSumme, "0.00")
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
#End Region

#Region "Konten"
    'Konten
    Private Sub grdPunkteKonten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPunkteKonten.Click
        'Look if Mouse is over the Link - Field
        If grdPunkteKonten.HitTest(grdPunkteKonten.PointToClient(Cursor.Position).X, grdPunkteKonten.PointToClient(Cursor.Position).Y).ColumnIndex >= 3 Then
            ' Cursor.Position is in screen coordinates and is mapped into the grid, and the
            ' link column is taken as the column with index 3 or higher under the cursor.
            If grdPunkteKonten.Rows.Count > 0 Then
                For I = 0 To grdPunkteKonten.Rows.Count - 1
                    If grdPunkteKonten.Rows(I).Selected = True Then
                        ' Every selected row with a link opens its column 3 value with the
                        ' shell's default handler.
                        If Not IsDBNull(grdPunkteKonten.Item(3, I).Value) AndAlso CStr(grdPunkteKonten.Item(3, I).Value) <> "" Then
                            System.Diagnostics.Process.Start(CStr(grdPunkteKonten.Item(3, I).Value))
                        End If
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' The cursor is changed on the whole form rather than on the grid. A hand over column 3 or
    ''' higher signals that a click will open the link.
    ''' </summary>
    Private Sub grdPunkteKonten_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPunkteKonten.MouseMove
        'Look if Mouse is over the Link - Field
        If grdPunkteKonten.HitTest(grdPunkteKonten.PointToClient(Cursor.Position).X, grdPunkteKonten.PointToClient(Cursor.Position).Y).ColumnIndex >= 3 Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' The loop does not stop at the first match, so with several rows selected the last selected
    ''' row decides the name and points shown.
    ''' </summary>
    Private Sub grdPunkteKonten_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPunkteKonten.SelectionChanged
        If grdPunkteKonten.Rows.Count > 0 Then
            For I = 0 To grdPunkteKonten.Rows.Count - 1
                If grdPunkteKonten.Rows(I).Selected = True Then
                    ' Column 0 holds the account name and column 1 its points. These fill the
                    ' controls that the "Punkte" branch of Hinzufuegen later reads.
                    lblPunktekontoName.Text = grdPunkteKonten(0, I).Value
                    txtPunkte.Text = grdPunkteKonten(1, I).Value
                End If
            Next
        End If
    End Sub

    'Hinzufügen
    Private Sub Hinzufuegen(ByVal EinAus As String)
        'Hinzufügen
        Dim Zeile As DataRow
        ' EinAus picks the branch: "Einnahmen", "Ausgaben" or "Punkte". Each branch needs
        ' non-empty input; with none of them matching, only the refresh calls at the end run.
        If StrComp(EinAus, "Einnahmen") = 0 And StrComp(txtEinBetrag.Text, "") <> 0 Then
            'Einnahmen
            If CType(txtEinBetrag.Text, Single) = 0 Then
                ' A zero amount clears the field and leaves through Exit Sub, which also skips the
                ' overview and table refresh at the end.
                txtEinBetrag.Text = ""
                'Abbruch
                Exit Sub
            End If
            'Def-Wert Ändern
            If Not IsNothing(KategEin) Then
                ' Stores the entered amount as the default value: DefWert(0) when only a category
                ' is chosen, and DefWert(n) when subcategory index n is chosen.
                If cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex < 0 Then
                    'Kat
                    KategEin(cmbEinKat.SelectedIndex).DefWert(0) = CType(txtEinBetrag.Text, Single)
                ElseIf cmbEinKat.SelectedIndex >= 0 And cmbEinUntKat.SelectedIndex >= 0 Then
                    'UntKat
                    KategEin(cmbEinKat.SelectedIndex).DefWert(cmbEinUntKat.SelectedIndex) = CType(txtEinBetrag.Text, Single)
                End If
            End If

            'Datum Abspeichern
            If StandardEinstellungen.EinahmenSpeichern = True Then
                'DatumÜbernahme
                Call EinAusFixUebernahme_Hinzufuegen(TabelleEinnahmenUebernahme)
            End If

            ' Switches to the income page before adding the row. Tab pages 0, 1 and 2 are income,
            ' fixed expenses and variable expenses.
            tabTabelle.SelectedIndex = 0
            Zeile = TabelleEinnahmen.NewRow
            Zeile("Kategorie") = cmbEinKat.Text
            Zeile("Unterkategorie") = cmbEinUntKat.Text
            Zeile("Datum") = dtpDatum.Value.Date
            ' The amount is stored as text with two decimals. For example, "12.5" becomes "12.50".
            Zeile("Betrag") = Format(CType(txtEinBetrag.Text, Single), "0.00")
            Zeile("Waehrung") = StandardEinstellungen.StWaehrung.Name
            TabelleEinnahmen.Rows.Add(Zeile)
            txtEinBetrag.Text = ""

            'Veändern
            If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
                Exit Sub
            End If

            ' GesamtSumme recomputes the total over the whole table rather than adding the new
            ' amount, and the subtotal label is reset to "0.00".
            Call GesamtSumme(TabelleEinnahmen, SummeEinnahmen)
            lblTabEinSumme.Text = Format(SummeEinnahmen, "0.00")
            lblTabEinZwischenSumme.Text = "0.00"

            'ForcusTab
            txtEinBetrag.Focus()

            'EndIf Einnahmen 
        ElseIf StrComp(EinAus, "Ausgaben") = 0 And StrComp(txtAusBetrag.Text, "") <> 0 Then
            'Ausgaben
            If CType(txtAusBetrag.Text, Single) = 0 Then
                txtAusBetrag.Text = ""
                'Abbruch
                Exit Sub
            End If

            ' Only fixed expenses update category default values and the Uebernahme table.
            ' Variable expenses just add the row. If neither radio button is checked, nothing is
            ' added, yet the amount is still cleared.
            If rdbAusFix.Checked = True Then
                'Def-Wert Ändern
                If Not IsNothing(KategAusFix) Then
                    If cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex < 0 Then
                        'Kat
                        KategAusFix(cmbAusKat.SelectedIndex).DefWert(0) = CType(txtAusBetrag.Text, Single)
                    ElseIf cmbAusKat.SelectedIndex >= 0 And cmbAusUntKat.SelectedIndex >= 0 Then
                        'UntKat
                        KategAusFix(cmbAusKat.SelectedIndex).DefWert(cmbAusUntKat.SelectedIndex) = CType(txtAusBetrag.Text, Single)
                    End If
                End If

                'DatumÜbernahme
                If StandardEinstellungen.AusgFixSpeichern = True Then
                    'DatumÜbernahme
                    Call EinAusFixUebernahme_Hinzufuegen(TabelleAusgabenFixUebernahme)
                End If

                tabTabelle.SelectedIndex = 1
                Zeile = TabelleAusgabenFix.NewRow
                Zeile("Kategorie") = cmbAusKat.Text
                Zeile("Unterkategorie") = cmbAusUntKat.Text
                Zeile("Datum") = dtpDatum.Value.Date
                Zeile("Betrag") = Format(CType(txtAusBetrag.Text, Single), "0.00")
                Zeile("Waehrung") = StandardEinstellungen.StWaehrung.Name
                TabelleAusgabenFix.Rows.Add(Zeile)

                'Veändern
                If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
                    Exit Sub
                End If

                ' Writes the recalculated fixed total into its label and resets the fixed subtotal
                ' to "0.00".
                Call GesamtSumme(TabelleAusgabenFix, SummeAusgabenFix)
                lblTabAusFixSumme.Text = Format(SummeAusgabenFix, "0.00")
                lblTabAusFixZwischenSumme.Text = "0.00"
            ElseIf rdbAusVar.Checked = True Then
                tabTabelle.SelectedIndex = 2
                Zeile = TabelleAusgabenVar.NewRow
                Zeile("Kategorie") = cmbAusKat.Text
                Zeile("Unterkategorie") = cmbAusUntKat.Text
                Zeile("Datum") = dtpDatum.Value.Date
                Zeile("Betrag") = Format(CType(txtAusBetrag.Text, Single), "0.00")
                Zeile("Waehrung") = StandardEinstellungen.StWaehrung.Name
                TabelleAusgabenVar.Rows.Add(Zeile)

                'Veändern
                If SummeEinnahmen = -1 Or SummeAusgabenFix = -1 Or SummeAusgabenVar = -1 Then
                    Exit Sub
                End If

                Call GesamtSumme(TabelleAusgabenVar, SummeAusgabenVar)
                ' Writing this label fires lblTabAusVarSumme_TextChanged, which updates lblGesAus
                ' and, through that label's handler, the surplus.
                lblTabAusVarSumme.Text = Format(SummeAusgabenVar, "0.00")
                lblTabAusVarZwischenSumme.Text = "0.00"
            End If
            txtAusBetrag.Text = ""

            'ForcusTab
            txtAusBetrag.Focus()

        ElseIf StrComp(EinAus, "Punkte") = 0 And StrComp(txtPunkte.Text, "") <> 0 And StrComp(lblPunktekontoName.Text, "") <> 0 Then
            'Punkte
            'Änderungen übernehmen
            For I = 0 To TabellePunkteKonten.Rows.Count - 1
                ' Only the first row whose Name equals the selected account gets the new points
                ' value, which is converted to Single.
                Zeile = TabellePunkteKonten.Rows(I)
                If Zeile("Name") = lblPunktekontoName.Text Then
                    'gefunden
                    Zeile("Punkte") = CType(txtPunkte.Text, Single)
                    Exit For
                End If
            Next

            ' Clearing the points field returns this branch's input to empty, so a second click
            ' without new input falls through to the refresh calls alone.
            txtPunkte.Text = ""

            'ForcusTab
            txtPunkte.Focus()
        End If
        'Jahresübersicht aktualisieren
        JahresUebersicht_Aktualisieren()
        'Einstellen Datentabelle Kontrolle aktualisieren
        Call Einstellen_DatenTabellen_Haupt()
    End Sub
    'Entfernen
    Private Sub Entfernen(ByRef Tabelle As DataTable, ByVal Grid As DataGridView)
        ' Eintrag stays Nothing until a selected row is found, and that is how the later check
        ' knows whether anything was selected.
        Dim Eintrag() As DataRow = Nothing
        Dim Zeile As DataRow
        'Alle Selekierten Einträge Speichern
        For I = 0 To Tabelle.Rows.Count - 1
            If Grid.Rows(I).Selected = True Then
                If IsNothing(Eintrag) Then
                    'Erster Durchlauf
                    ReDim Preserve Eintrag(0)
                Else
                    'Nicht Erstes Mal
                    ReDim Preserve Eintrag(UBound(Eintrag) + 1)
                End If
                'Neue Line
                Eintrag(UBound(Eintrag)) = Tabelle.NewRow
                ' Copies grid columns 0 to 4 in the order Kategorie, Unterkategorie, Datum,
                ' Betrag, Waehrung into a detached row. Date and amount are converted so they
                ' compare against the table values.
                Eintrag(UBound(Eintrag))("Kategorie") = Grid(0, I).Value
                Eintrag(UBound(Eintrag))("Unterkategorie") = Grid(1, I).Value
                Eintrag(UBound(Eintrag))("Datum") = CDate(Grid(2, I).Value)
                Eintrag(UBound(Eintrag))("Betrag") = CSng(Grid(3, I).Value)
                Eintrag(UBound(Eintrag))("Waehrung") = Grid(4, I).Value
            End If
        Next

        If Not IsNothing(Eintrag) Then
            'Fragen ob wirklich Löschen
            Dim Nachfrage As String
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    Nachfrage = "Möchten Sie die selektierten Daten wirklich löschen?"
                Case "English"
                    Nachfrage = "Do you really want to delete the selected items?"
                Case Else
                    Nachfrage = "Möchten Sie die selektierten Daten wirklich löschen?"
            End Select

            ' Answering No leaves without deleting anything and without the refresh at the end.
            If MsgBox(Nachfrage, MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.No Then
                Exit Sub
            End If

            'Übernahme Löschen
            If StrComp(Tabelle.TableName, "Einnahmen") = 0 Then
                ' Uebernahme entries are removed only for the tables named "Einnahmen" and
                ' "AusgabenFix", using the shared table rather than the Tabelle parameter.
                ' Variable expenses have no such step.
                Call EinAusFixUebernahme_Entfernen(TabelleEinnahmen, Eintrag, TabelleEinnahmenUebernahme)
            ElseIf StrComp(Tabelle.TableName, "AusgabenFix") = 0 Then
                Call EinAusFixUebernahme_Entfernen(TabelleAusgabenFix, Eintrag, TabelleAusgabenFixUebernahme)
            End If

            'And löschen
            For I = 0 To UBound(Eintrag)
                For A = 0 To Tabelle.Rows.Count - 1
                    If Eintrag(I)("Kategorie") = Tabelle.Rows(A)("Kategorie") And Eintrag(I)("Unterkategorie") = Tabelle.Rows(A)("Unterkategorie") And Eintrag(I)("Datum") = Tabelle.Rows(A)("Datum") And Eintrag(I)("Betrag") = Tabelle.Rows(A)("Betrag") And Eintrag(I)("Waehrung") = Tabelle.Rows(A)("Waehrung") Then
                        Zeile = Tabelle.Rows(A)
                        Tabelle.Rows.Remove(Zeile)
                        ' Exit For right after Remove leaves the inner loop, whose upper bound was
                        ' fixed before the table shrank, so no index beyond the remaining rows is
                        ' read.
                        Exit For
                    End If
                Next
            Next

        End If

        'Einstellen Datentabelle Kontrolle aktualisieren
        Call Einstellen_DatenTabellen_Haupt()
    End Sub

    'Kategorie
    Private Sub Output_KatEin()
        'Kategorie
        cmbEinKat.Items.Clear()
        ' Clearing both the items and the text first means that with KategEin set to Nothing the
        ' combo box ends up empty.
        cmbEinKat.Text = ""
        If Not IsNothing(KategEin) Then
            For I = 0 To UBound(KategEin)
                cmbEinKat.Items.Add(KategEin(I).Name)
            Next
            ' Shows the first category name so an income category is already filled in when the
            ' list is loaded.
            cmbEinKat.Text = cmbEinKat.Items(0)
        End If
    End Sub
    Private Sub Output_KatAus()
        cmbAusKat.Items.Clear()
        cmbAusKat.Text = ""
        ' The radio buttons choose between fixed and variable categories. If neither is checked,
        ' or the chosen array is Nothing, the combo box stays empty.
        If rdbAusFix.Checked = True And Not IsNothing(KategAusFix) Then
            'Kategorie Fix
            For I = 0 To UBound(KategAusFix)
                cmbAusKat.Items.Add(KategAusFix(I).Name)
            Next
            cmbAusKat.Text = cmbAusKat.Items(0)
        ElseIf rdbAusVar.Checked = True And Not IsNothing(KategAusVar) Then
            'Kategorie Var
            For I = 0 To UBound(KategAusVar)
                cmbAusKat.Items.Add(KategAusVar(I).Name)
            Next
            ' As with the fixed list, the first variable category name is shown once the items are
            ' loaded.
            cmbAusKat.Text = cmbAusKat.Items(0)
        End If
    End Sub

#End Region

End Class
