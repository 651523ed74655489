''' <summary>
''' Lets the user review, change and delete the stored income entries and fixed-expense entries,
''' each shown in its own grid. On load the form places itself in a shared variable, sets German or
''' English captions, and builds a display copy of each source table through
''' Anzeige_Tabellen_EinAusFixVerw, which is rebuilt after every change. Changing opens a modal
''' dialog only when a grid row is selected. Deleting matches the selected grid rows back to source
''' rows by their values and removes them after a confirmation, then refreshes both grids.
''' </summary>
Public Class frmEinAusFixVerw

    Private Sub frmEinAusFixVerw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The form is placed in this shared variable first, before the grids are built, so code
        ' outside this form can reach it.
        FormEinAusFixVerw = Me

        Sprache_Einstellen_EinAusFixVerw()
        ' The display table and view are passed ByRef, so each call replaces the shared display
        ' variables with new objects.
        Anzeige_Tabellen_EinAusFixVerw(grdEinnahmen, TabelleEinnahmenUebernahme, TabelleEinnahmenUebernahmeAnzeige, ViewTabEinnahmenUebernahmeAnzeige)
        Anzeige_Tabellen_EinAusFixVerw(grdAusFix, TabelleAusgabenFixUebernahme, TabelleAusgabenFixUebernahmeAnzeige, ViewTabAusgabenFixUebernahmeAnzeige)

    End Sub

    Private Sub cmdEinAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEinAendern.Click

        Dim AendernFormular As New frmEinAusFixAend
        Dim ZEile As Integer
        Dim RowSel As Boolean = False

        ' The scan only checks that at least one row is selected; the dialog gets neither the row
        ' nor the table from here.
        If grdEinnahmen.Rows.Count > 0 Then
            For ZEile = 0 To grdEinnahmen.Rows.Count - 1
                If grdEinnahmen.Rows(ZEile).Selected = True Then
                    RowSel = True
                    Exit For
                End If
            Next
            If RowSel = True Then
                ' ShowDialog blocks until the dialog closes, so the rebuild on the next line shows
                ' whatever it changed.
                AendernFormular.ShowDialog()
                Anzeige_Tabellen_EinAusFixVerw(grdEinnahmen, TabelleEinnahmenUebernahme, TabelleEinnahmenUebernahmeAnzeige, ViewTabEinnahmenUebernahmeAnzeige)
            End If
        End If
        ' Disposed on every path, including when no row was selected and the dialog was never
        ' shown.
        AendernFormular.Dispose()

    End Sub

    Private Sub cmdEinEntfernen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEinEntfernen.Click
        Entfernen_EinAusFixVerw(TabelleEinnahmenUebernahme, grdEinnahmen)
    End Sub

    ''' <summary>
    ''' Works like the income handler, but on the fixed-expense grid and its tables.
    ''' </summary>
    Private Sub cmdAusFixAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAusFixAendern.Click

        Dim AendernFormular As New frmEinAusFixAend
        Dim ZEile As Integer
        Dim RowSel As Boolean = False

        If grdAusFix.Rows.Count > 0 Then
            For ZEile = 0 To grdAusFix.Rows.Count - 1
                If grdAusFix.Rows(ZEile).Selected = True Then
                    RowSel = True
                    Exit For
                End If
            Next
            If RowSel = True Then
                AendernFormular.ShowDialog()
                Anzeige_Tabellen_EinAusFixVerw(grdAusFix, TabelleAusgabenFixUebernahme, TabelleAusgabenFixUebernahmeAnzeige, ViewTabAusgabenFixUebernahmeAnzeige)
            End If
        End If
        AendernFormular.Dispose()

    End Sub

    Private Sub cmdAusFixEntfernen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAusFixEntfernen.Click
        Entfernen_EinAusFixVerw(TabelleAusgabenFixUebernahme, grdAusFix)
    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub

    Private Sub Sprache_Einstellen_EinAusFixVerw()

        ' Any value other than "English" falls back to the German captions.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Einnahmen und fixe Ausgaben verwalten..."
                tabEin.Text = "Einnahmen"
                tabAusFix.Text = "Fixe Ausgaben"
                cmdEinAendern.Text = "Ändern"
                cmdEinEntfernen.Text = "Entfernen"
                cmdAusFixAendern.Text = "Ändern"
                cmdAusFixEntfernen.Text = "Entfernen"
                cmdSchliessen.Text = "Schließen"
            Case "English"
                Me.Text = "Manage income and fix expenses..."
                tabEin.Text = "Income"
                tabAusFix.Text = "Fix expenses"
                cmdEinAendern.Text = "Change"
                cmdEinEntfernen.Text = "Remove"
                cmdAusFixAendern.Text = "Change"
                cmdAusFixEntfernen.Text = "Remove"
                cmdSchliessen.Text = "Close"
            Case Else
                Me.Text = "Einnahmen und fixe Ausgaben verwalten..."
                tabEin.Text = "Einnahmen"
                tabAusFix.Text = "Fixe Ausgaben"
                cmdEinAendern.Text = "Ändern"
                cmdEinEntfernen.Text = "Entfernen"
                cmdAusFixAendern.Text = "Ändern"
                cmdAusFixEntfernen.Text = "Entfernen"
                cmdSchliessen.Text = "Schließen"
        End Select

    End Sub

    ''' <summary>
    ''' Throws away the previous display table and builds a new one from the source rows, turning
    ''' interval month counts into words before binding it to the grid through a DataView.
    ''' </summary>
    Private Sub Anzeige_Tabellen_EinAusFixVerw(ByRef Grid As DataGridView, ByRef Tabelle As DataTable, ByRef TabelleAnzeige As DataTable, ByRef ViewTabelleAnzeige As DataView)

        ' Holds the five named interval words in slots 0 to 4, then the prefix and suffix used to
        ' spell out any other month count.
        Dim str(6) As String
        TabelleAnzeige = New DataTable
        ViewTabelleAnzeige = New DataView(TabelleAnzeige)
        Dim Index As Integer
        Dim Zeile As DataRow

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                TabelleAnzeige.Columns.Add("Kategorie")
                TabelleAnzeige.Columns.Add("Unterkategorie")
                TabelleAnzeige.Columns.Add("Startdatum")
                TabelleAnzeige.Columns.Add("Betrag")
                TabelleAnzeige.Columns.Add("Währung")
                TabelleAnzeige.Columns.Add("Intervall")
                str(0) = "einmalig"
                str(1) = "monatlich"
                str(2) = "vierteljährlich"
                str(3) = "halbjährlich"
                str(4) = "jährlich"
                str(5) = "alle "
                str(6) = " Monate"
            Case "English"
                TabelleAnzeige.Columns.Add("Category")
                TabelleAnzeige.Columns.Add("Sub category")
                TabelleAnzeige.Columns.Add("Starting date")
                TabelleAnzeige.Columns.Add("Amount")
                TabelleAnzeige.Columns.Add("Currency")
                TabelleAnzeige.Columns.Add("Interval")
                str(0) = "once"
                str(1) = "monthly"
                str(2) = "quarterly"
                str(3) = "half-yearly"
                str(4) = "yearly"
                str(5) = "every "
                str(6) = " months"
            Case Else
                TabelleAnzeige.Columns.Add("Kategorie")
                TabelleAnzeige.Columns.Add("Unterkategorie")
                TabelleAnzeige.Columns.Add("Startdatum")
                TabelleAnzeige.Columns.Add("Betrag")
                TabelleAnzeige.Columns.Add("Währung")
                TabelleAnzeige.Columns.Add("Intervall")
                str(0) = "einmalig"
                str(1) = "monatlich"
                str(2) = "vierteljährlich"
                str(3) = "halbjährlich"
                str(4) = "jährlich"
                str(5) = "alle "
                str(6) = " Monate"
        End Select
        ' Types are set after the columns exist but before any row is added; Date keeps sorting
        ' chronological and Single keeps amounts numeric for the "0.00" format.
        TabelleAnzeige.Columns(2).DataType = GetType(Date)
        TabelleAnzeige.Columns(3).DataType = GetType(Single)

        If Tabelle.Rows.Count > 0 Then
            For Index = 0 To Tabelle.Rows.Count - 1
                Zeile = TabelleAnzeige.NewRow
                ' Source columns are copied by position, so the source table must hold category,
                ' subcategory, date, amount, currency and interval in that order.
                Zeile(0) = Tabelle.Rows(Index)(0)
                Zeile(1) = Tabelle.Rows(Index)(1)
                Zeile(2) = Tabelle.Rows(Index)(2)
                Zeile(3) = Tabelle.Rows(Index)(3)
                Zeile(4) = Tabelle.Rows(Index)(4)
                ' The interval is a count of months: 0 is once, 1 monthly, 3 quarterly, 6
                ' half-yearly, 12 yearly; any other count is spelled out, so 2 in English becomes
                ' "every 2 months".
                If Tabelle.Rows(Index)(5) = 0 Then
                    Zeile(5) = str(0)
                ElseIf Tabelle.Rows(Index)(5) = 1 Then
                    Zeile(5) = str(1)
                ElseIf Tabelle.Rows(Index)(5) = 3 Then
                    Zeile(5) = str(2)
                ElseIf Tabelle.Rows(Index)(5) = 6 Then
                    Zeile(5) = str(3)
                ElseIf Tabelle.Rows(Index)(5) = 12 Then
                    Zeile(5) = str(4)
                Else
                    Zeile(5) = str(5) & Tabelle.Rows(Index)(5) & str(6)
                End If
                TabelleAnzeige.Rows.Add(Zeile)
            Next
        End If

        'DataGrid füllen und formatieren
        Grid.DataSource = ViewTabelleAnzeige
        ' Grid columns are addressed by position, matching the display table; with this format an
        ' amount of 12.5 shows as "12.50".
        Grid.Columns(3).DefaultCellStyle.Format = "0.00"
        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns(2).Width = 70
        Grid.Columns(3).Width = 70
        Grid.Columns(4).Width = 55

    End Sub

    ''' <summary>
    ''' Collects the values of every selected grid row, asks for confirmation, then deletes the
    ''' matching source rows and rebuilds both grids.
    ''' </summary>
    Private Sub Entfernen_EinAusFixVerw(ByRef Tabelle As DataTable, ByVal Grid As DataGridView)

        Dim Text As String
        Dim ZEile, Index As Integer
        Dim EntferneDaten() As DataRow = Nothing
        Dim rowToDelete As DataRow

        ' The loop runs over the source table's row count but indexes the grid, so it relies on
        ' the grid holding one row for each source row.
        For ZEile = 0 To Tabelle.Rows.Count - 1
            If Grid.Rows(ZEile).Selected = True Then
                If IsNothing(EntferneDaten) = True Then
                    ReDim EntferneDaten(0)
                Else
                    ReDim Preserve EntferneDaten(UBound(EntferneDaten) + 1)
                End If
                ' NewRow gives a detached row with the table's schema; it only carries the values
                ' to compare and is never added to the table.
                EntferneDaten(UBound(EntferneDaten)) = Tabelle.NewRow
                EntferneDaten(UBound(EntferneDaten))("Kategorie") = Grid.Item(0, ZEile).Value
                EntferneDaten(UBound(EntferneDaten))("Unterkategorie") = Grid.Item(1, ZEile).Value
                ' Date and amount are converted back from the grid cells so that they compare as
                ' the same types as the stored values.
                EntferneDaten(UBound(EntferneDaten))("Datum") = CDate(Grid.Item(2, ZEile).Value)
                EntferneDaten(UBound(EntferneDaten))("Betrag") = CSng(Grid.Item(3, ZEile).Value)
                EntferneDaten(UBound(EntferneDaten))("Waehrung") = Grid.Item(4, ZEile).Value
                ' Intervall gets a constant here because the interval is not part of the match
                ' below.
                EntferneDaten(UBound(EntferneDaten))("Intervall") = 1
            End If
        Next

        If IsNothing(EntferneDaten) = False Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    Text = "Möchten Sie die selektierten Daten wirklich löschen?"
                Case "English"
                    Text = "Do you really want to delete the selected items?"
                Case Else
                    Text = "Möchten Sie die selektierten Daten wirklich löschen?"
            End Select
            ' Answering No leaves the method before the refresh, so the tables and grids stay as
            ' they were.
            If MsgBox(Text, MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.No Then Exit Sub

            For ZEile = 0 To UBound(EntferneDaten)
                For Index = 0 To Tabelle.Rows.Count - 1
                    ' A source row matches when its category, subcategory, date, amount and
                    ' currency are equal; among rows that differ only in interval, the first one
                    ' in table order is the one removed.
                    If EntferneDaten(ZEile)("Kategorie") = Tabelle.Rows(Index)("Kategorie") And EntferneDaten(ZEile)("Unterkategorie") = Tabelle.Rows(Index)("Unterkategorie") And EntferneDaten(ZEile)("Datum") = Tabelle.Rows(Index)("Datum") And EntferneDaten(ZEile)("Betrag") = Tabelle.Rows(Index)("Betrag") And EntferneDaten(ZEile)("Waehrung") = Tabelle.Rows(Index)("Waehrung") Then
                        rowToDelete = Tabelle.Rows(Index)
                        ' Leaving the inner loop right after Remove means each selected row
                        ' deletes at most one source row, so two selected identical rows delete
                        ' two rows, and the loop never keeps running over the shrunken collection.
                        Tabelle.Rows.Remove(rowToDelete)
                        Exit For
                    End If
                Next
            Next
        End If

        ' Both grids are rebuilt whichever table was passed in, and also when nothing was
        ' selected.
        Anzeige_Tabellen_EinAusFixVerw(grdEinnahmen, TabelleEinnahmenUebernahme, TabelleEinnahmenUebernahmeAnzeige, ViewTabEinnahmenUebernahmeAnzeige)
        Anzeige_Tabellen_EinAusFixVerw(grdAusFix, TabelleAusgabenFixUebernahme, TabelleAusgabenFixUebernahmeAnzeige, ViewTabAusgabenFixUebernahmeAnzeige)

    End Sub

End Class
