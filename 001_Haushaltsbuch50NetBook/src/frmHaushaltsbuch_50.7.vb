' Keeps a list of recurring income or expense entries in step with the form and expands it into
' one month's table. Entries are added or refreshed from the income or expense inputs, removed to
' match selected rows, and located from a grid selection. In every case a row is identified by its
' columns 0, 1, 3 and 4. Uebernahme_EinAusFix then rebuilds a month table from that list for the
' month in Datum, placing each due entry on its start day. Removal and rebuilding act only when
' Datum is not in an earlier month than today.
Imports System.Globalization
Imports System.Math
Imports System.Data.OleDb
Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a candidate row from the form. It appends the row, or, when a row with equal columns
    ''' 0, 1, 3 and 4 exists, sets that row's column 2 to the picked date and its column 5 to 1
    ''' instead of adding a duplicate.
    ''' </summary>
    Private Sub EinAusFixUebernahme_Hinzufuegen(ByRef Tabelle As DataTable)

        Dim i As Integer
        Dim iZeile As Integer
        Dim bVorhanden As Boolean = False
        Dim NeueZeile As DataRow = Tabelle.NewRow()

        ' The table name alone picks the controls: any name other than EinnahmenUebernahme uses
        ' the expense inputs. CSng throws if the amount text is not a number, before any row is
        ' added.
        If Tabelle.TableName = "EinnahmenUebernahme" Then
            NeueZeile.Item("Kategorie") = cmbEinKat.Text
            NeueZeile.Item("Unterkategorie") = cmbEinUntKat.Text
            ' The amount is stored as text with two decimals, so 12.5 becomes "12.50" with the
            ' current culture's decimal separator.
            NeueZeile.Item("Betrag") = Format(CSng(txtEinBetrag.Text), "0.00")
        Else
            NeueZeile.Item("Kategorie") = cmbAusKat.Text
            NeueZeile.Item("Unterkategorie") = cmbAusUntKat.Text
            NeueZeile.Item("Betrag") = Format(CSng(txtAusBetrag.Text), "0.00")
        End If

        NeueZeile.Item("Datum") = dtpDatum.Value.Date
        NeueZeile.Item("Waehrung") = StandardEinstellungen.StWaehrung.Name
        ' A new entry recurs every month.
        NeueZeile.Item("Intervall") = 1

        ' Only the first match counts. After Exit For, iZeile still holds the matching index, and
        ' the Else branch below relies on it.
        If Tabelle.Rows.Count > 0 Then
            For iZeile = 0 To Tabelle.Rows.Count - 1
                If Tabelle.Rows(iZeile).Item(0) = NeueZeile.Item(0) _
                    And Tabelle.Rows(iZeile).Item(1) = NeueZeile.Item(1) _
                    And Tabelle.Rows(iZeile).Item(3) = NeueZeile.Item(3) _
                    And Tabelle.Rows(iZeile).Item(4) = NeueZeile.Item(4) Then
                    bVorhanden = True
                    i = iZeile
                    Exit For
                End If
            Next iZeile
        End If

        If Not bVorhanden Then
            Tabelle.Rows.Add(NeueZeile)
        Else
            ' Refreshing the start date resets the month from which the interval is counted, and
            ' the interval goes back to 1.
            Tabelle.Rows(iZeile).Item(2) = dtpDatum.Value.Date
            Tabelle.Rows(iZeile).Item(5) = 1
        End If

    End Sub
    ''' <summary>
    ''' For each selected row, removes the first row of TabelleUebernahme that is equal in columns
    ''' 0, 1, 3 and 4. A selected row with no match is skipped. Tabelle is not read.
    ''' </summary>
    Private Sub EinAusFixUebernahme_Entfernen _
                (ByRef Tabelle As DataTable, _
                 ByVal SelZeile() As DataRow, _
                 ByRef TabelleUebernahme As DataTable)
        Dim iZeileSel As Integer
        Dim iZeile As Integer
        Dim LoeschZeile As DataRow

        ' When Datum lies in an earlier month than today, nothing is removed.
        If Datum.Year > Date.Today.Year Or _
            (Datum.Year = Date.Today.Year And Datum.Month >= Date.Today.Month) Then

            If TabelleUebernahme.Rows.Count > 0 Then

                For iZeileSel = 0 To UBound(SelZeile)

                    For iZeile = 0 To TabelleUebernahme.Rows.Count - 1

                        If SelZeile(iZeileSel).Item(0) = TabelleUebernahme.Rows(iZeile).Item(0) _
                            And SelZeile(iZeileSel).Item(1) = TabelleUebernahme.Rows(iZeile).Item(1) _
                            And SelZeile(iZeileSel).Item(3) = TabelleUebernahme.Rows(iZeile).Item(3) _
                            And SelZeile(iZeileSel).Item(4) = TabelleUebernahme.Rows(iZeile).Item(4) Then

                            ' The inner loop exits right after the removal, so the row indices
                            ' shifted by Remove are never used again for the same selected row.
                            LoeschZeile = TabelleUebernahme.Rows(iZeile)
                            TabelleUebernahme.Rows.Remove(LoeschZeile)
                            Exit For

                        End If

                    Next iZeile

                Next iZeileSel

            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns three indices through its ByRef parameters: the first selected grid row, the Tabelle
    ''' row matching that grid row's cells 0, 1, 3 and 4, and the TabelleUebernahme row matching
    ''' that Tabelle row. Each index stays -1 when its step finds nothing, and a later step runs
    ''' only after the earlier one found a row.
    ''' </summary>
    Private Sub Ermitteln_EinAusFixUebernahme_SelIndex _
                (ByRef Grid As DataGridView, _
                 ByRef Tabelle As DataTable, _
                 ByRef TabelleUebernahme As DataTable, _
                 ByRef SelIndexGrid As Integer, _
                 ByRef SelIndex As Integer, _
                 ByRef SelIndexListe As Integer)
        Dim iZeile As Integer
        Dim iZeileListe As Integer

        ' Resetting first gives callers -1 for an empty grid or when nothing is selected.
        SelIndex = -1 : SelIndexGrid = -1 : SelIndexListe = -1

        If Grid.Rows.Count > 0 Then
            For iZeile = 0 To Grid.Rows.Count - 1
                ' Only the first selected row is used, even when several are selected.
                If Grid.Rows(iZeile).Selected = True Then
                    SelIndexGrid = iZeile
                    Exit For
                End If
            Next

            If SelIndexGrid > -1 Then
                For iZeileListe = 0 To Tabelle.Rows.Count - 1
                    If Grid.Item(0, SelIndexGrid).Value = Tabelle.Rows(iZeileListe).Item(0) _
                        And Grid.Item(1, SelIndexGrid).Value = Tabelle.Rows(iZeileListe).Item(1) _
                        And Grid.Item(3, SelIndexGrid).Value = Tabelle.Rows(iZeileListe).Item(3) _
                        And Grid.Item(4, SelIndexGrid).Value = Tabelle.Rows(iZeileListe).Item(4) Then
                        SelIndex = iZeileListe
                        Exit For
                    End If
                Next iZeileListe
            End If

            If SelIndex > -1 And TabelleUebernahme.Rows.Count > 0 Then
                For iZeileListe = 0 To TabelleUebernahme.Rows.Count - 1
                    If Tabelle.Rows(SelIndex).Item(0) = TabelleUebernahme.Rows(iZeileListe).Item(0) _
                        And Tabelle.Rows(SelIndex).Item(1) = TabelleUebernahme.Rows(iZeileListe).Item(1) _
                        And Tabelle.Rows(SelIndex).Item(3) = TabelleUebernahme.Rows(iZeileListe).Item(3) _
                        And Tabelle.Rows(SelIndex).Item(4) = TabelleUebernahme.Rows(iZeileListe).Item(4) Then
                        SelIndexListe = iZeileListe
                        Exit For
                    End If
                Next iZeileListe
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds Tabelle from the recurring list for the month of Datum. Because Tabelle is passed
    ''' ByRef, the caller's variable ends up pointing at a new table, and the old rows are discarded
    ''' rather than edited.
    ''' </summary>
    Private Sub Uebernahme_EinAusFix _
        (ByRef Tabelle As DataTable, ByRef TabelleUebernahme As DataTable)

        Dim i As Integer
        Dim iZeile As Integer
        Dim bAktMonat As Boolean = False
        Dim NeueZeile As DataRow
        Dim KalendarAktuell As New GregorianCalendar

        ' A later month is always rebuilt. The current month is rebuilt only while its table is
        ' still empty, so rows already present for this month are kept. Earlier months are left
        ' unchanged.
        If Datum.Year > Date.Today.Year _
            Or (Datum.Year = Date.Today.Year _
            And Datum.Month > Date.Today.Month) Then
            bAktMonat = True
        ElseIf Datum.Year = Date.Today.Year And Datum.Month = Date.Today.Month _
            And Tabelle.Rows.Count = 0 Then
            bAktMonat = True
        End If

        If bAktMonat Then

            Tabelle = New DataTable(Tabelle.TableName)

            Tabelle.Columns.Add("Kategorie")
            Tabelle.Columns.Add("Unterkategorie")
            Tabelle.Columns.Add("Datum")
            Tabelle.Columns.Add("Betrag")
            Tabelle.Columns.Add("Waehrung")

            ' Kategorie, Unterkategorie and Waehrung keep the default string type.
            Tabelle.Columns(2).DataType = GetType(Date)
            Tabelle.Columns(3).DataType = GetType(Single)

            If TabelleUebernahme.Rows.Count > 0 Then
                For iZeile = 0 To TabelleUebernahme.Rows.Count - 1

                    ' Months are counted from the start date, years included, and months before
                    ' the start are skipped. Example:
                    ' start in March, interval 3, Datum in September gives 6, and 6 Mod 3 = 0, so
                    ' the item is due. The interval in column 5 must not be 0.
                    i = (Datum.Year - CDate(TabelleUebernahme.Rows(iZeile).Item(2)).Year) * 12 _
                        + Datum.Month - CDate(TabelleUebernahme.Rows(iZeile).Item(2)).Month
                    ' AndAlso skips the Mod test for months before the start, such as i = -2.
                    If i >= 0 AndAlso i Mod TabelleUebernahme.Rows(iZeile).Item(5) = 0 Then
                        NeueZeile = Tabelle.NewRow
                        NeueZeile.Item(0) = TabelleUebernahme.Rows(iZeile).Item(0)
                        NeueZeile.Item(1) = TabelleUebernahme.Rows(iZeile).Item(1)
                        ' Clamps the start day to the month's length, so a start on the 31st lands
                        ' on 30 April, or on 28 or 29 February.
                        If KalendarAktuell.GetDaysInMonth(Datum.Year, Datum.Month) >= CDate(TabelleUebernahme.Rows(iZeile).Item(2)).Day Then _
                            NeueZeile.Item(2) = New Date(Datum.Year, Datum.Month, CDate(TabelleUebernahme.Rows(iZeile).Item(2)).Day) _
                        Else _
                            NeueZeile.Item(2) = New Date(Datum.Year, Datum.Month, KalendarAktuell.GetDaysInMonth(Datum.Year, Datum.Month))
                        ' The amount text is converted back to Single for the typed column. The
                        ' list's start date and interval are not copied.
                        NeueZeile.Item(3) = CSng(TabelleUebernahme.Rows(iZeile).Item(3))
                        NeueZeile.Item(4) = TabelleUebernahme.Rows(iZeile).Item(4)
                        Tabelle.Rows.Add(NeueZeile)
                    End If

                Next iZeile
            End If

        End If

    End Sub

End Class
