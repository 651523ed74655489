Imports System.Globalization
Imports Haushaltsbuch_5._0.mdlDateiInOut
Imports Haushaltsbuch_5._0.mdlSuchen

Partial Public Class frmHaushaltsbuch_50
    Inherits System.Windows.Forms.Form

#Region "Menüpunkt Übernahme von fixen Ein- Ausgaben"

    Private Sub EinAusFixUebernahme_Hinzufuegen(ByRef Tabelle As DataTable)
        'Fügt einen neuen Datensatz in eine der beiden Übernahme-Tabellen ein

        'Deklarationen
        Dim Neu As DataRow
        Dim VorhandenIndex As Integer
        Dim Vorhanden As Boolean = False

        'neuen Datensatz erzeugen
        Neu = Tabelle.NewRow()

        'neuen Datensatz mit Inhalten füllen
        If Tabelle.TableName = "EinnahmenUebernahme" Then
            Neu.Item("Kategorie") = cmbEinKat.Text
            Neu.Item("Unterkategorie") = cmbEinUntKat.Text
            ' The amount is kept as culture-formatted text and converted back with CSng when
            ' copied. Text that is not a number throws here.
            Neu.Item("Betrag") = Format(CSng(txtEinBetrag.Text), "0.00")
        Else
            Neu.Item("Kategorie") = cmbAusKat.Text
            Neu.Item("Unterkategorie") = cmbAusUntKat.Text
            Neu.Item("Betrag") = Format(CSng(txtAusBetrag.Text), "0.00")
        End If

        Neu.Item("Datum") = dtpDatum.Value.Date
        Neu.Item("Waehrung") = StandardEinstellungen.StWaehrung.Name
        ' New entries repeat monthly by default. A duplicate is also reset to monthly below.
        Neu.Item("Intervall") = 1

        'Es wird geprüft, ob ein Datensatz mit gleichen Inhalten bereits vorhanden ist
        If Tabelle.Rows.Count > 0 Then
            For i As Integer = 0 To Tabelle.Rows.Count - 1
                ' Datum and Intervall are not compared, so the same entry with a new date updates
                ' the existing row instead of adding a second one.
                If Tabelle.Rows(i).Item(0) = Neu.Item(0) And Tabelle.Rows(i).Item(1) = Neu.Item(1) And Tabelle.Rows(i).Item(3) = Neu.Item(3) And Tabelle.Rows(i).Item(4) = Neu.Item(4) Then
                    Vorhanden = True
                    VorhandenIndex = i
                    Exit For
                End If
            Next
        End If
        If Vorhanden = False Then
            Tabelle.Rows.Add(Neu)
        Else
            Tabelle.Rows(VorhandenIndex).Item(2) = dtpDatum.Value.Date
            Tabelle.Rows(VorhandenIndex).Item(5) = 1
        End If

    End Sub

    Private Sub EinAusFixUebernahme_Entfernen(ByRef Tabelle As DataTable, ByVal SelZeile() As DataRow, ByRef TabelleUebernahme As DataTable)
        'entfernt einen Datensatz aus einer der beiden Übernahme-Tabellen

        'Deklarationen
        Dim Zeile As DataRow

        'gelöschten Datensatz aus Liste entfernen
        If mdlDateiInOut.Datum.Year > Date.Today.Year Or (mdlDateiInOut.Datum.Year = Date.Today.Year And mdlDateiInOut.Datum.Month >= Date.Today.Month) Then
            If TabelleUebernahme.Rows.Count > 0 Then
                For i = 0 To UBound(SelZeile)
                    For ii = 0 To TabelleUebernahme.Rows.Count - 1
                        ' Exit For is required because the loop bound was read once at the start.
                        ' After Remove, going on would index past the last row. Only the first
                        ' matching entry is removed for each selected row.
                        If SelZeile(i).Item(0) = TabelleUebernahme.Rows(ii).Item(0) And SelZeile(i).Item(1) = TabelleUebernahme.Rows(ii).Item(1) And SelZeile(i).Item(3) = TabelleUebernahme.Rows(ii).Item(3) And SelZeile(i).Item(4) = TabelleUebernahme.Rows(ii).Item(4) Then
                            Zeile = TabelleUebernahme.Rows(ii)
                            TabelleUebernahme.Rows.Remove(Zeile)
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every index stays -1 when nothing is found. Only the first selected grid row counts.
    ''' </summary>
    Private Sub Ermitteln_EinAusFixUebernahme_SelIndex(ByRef Grid As DataGridView, ByRef Tabelle As DataTable, ByRef TabelleUebernahme As DataTable, ByRef SelIndexGrid As Integer, ByRef SelIndex As Integer, ByRef SelIndexListe As Integer)
        'Ermitteln der SelIndex

        SelIndex = -1 : SelIndexGrid = -1 : SelIndexListe = -1

        If Grid.Rows.Count > 0 Then

            'Erster Durchlauf: Index der Zeile im Grid
            For i = 0 To Grid.Rows.Count - 1
                If Grid.Rows(i).Selected = True Then
                    SelIndexGrid = i
                    Exit For
                End If
            Next
            'Zweiter Durchlauf: Index der Zeile in der Tabelle
            If SelIndexGrid > -1 Then
                For i = 0 To Tabelle.Rows.Count - 1
                    ' Grid columns are matched to table columns by position, so both must keep the
                    ' same order.
                    If Grid(0, SelIndexGrid).Value = Tabelle.Rows(i).Item(0) And Grid(1, SelIndexGrid).Value = Tabelle.Rows(i).Item(1) And Grid(3, SelIndexGrid).Value = Tabelle.Rows(i).Item(3) And Grid(4, SelIndexGrid).Value = Tabelle.Rows(i).Item(4) Then
                        SelIndex = i
                        Exit For
                    End If
                Next
            End If
            'Dritter Durchlauf: Index der Zeile in der Übernahme-Tabelle
            If SelIndex > -1 And TabelleUebernahme.Rows.Count > 0 Then
                For i = 0 To TabelleUebernahme.Rows.Count - 1
                    If Tabelle.Rows(SelIndex).Item(0) = TabelleUebernahme.Rows(i).Item(0) And Tabelle.Rows(SelIndex).Item(1) = TabelleUebernahme.Rows(i).Item(1) And Tabelle.Rows(SelIndex).Item(3) = TabelleUebernahme.Rows(i).Item(3) And Tabelle.Rows(SelIndex).Item(4) = TabelleUebernahme.Rows(i).Item(4) Then
                        SelIndexListe = i
                        Exit For
                    End If
                Next
            End If
        End If

    End Sub

    Private Sub Uebernahme_EinAusFix(ByRef Tabelle As DataTable, ByRef TabelleUebernahme As DataTable)
        'ruft alle Datensätze der Übernahme-Tabelle ab und schreibt sie in die übergebene Tabelle durch

        'Deklarationen
        Dim fortlaufendeMonate As Integer
        Dim Tag As Date
        Dim Neu As DataRow
        Dim Status As Boolean = False
        Dim gCal As New GregorianCalendar

        'Vergleicht, ob die ausgewählte Kalenderdaten Jahr, Monat größer sind als die Gegenwart. Ist er größer, soll die Übernahme möglich sein.
        If (mdlDateiInOut.Datum.Year > DateTime.Today.Year) Or ((mdlDateiInOut.Datum.Year = DateTime.Today.Year) And (mdlDateiInOut.Datum.Month > DateTime.Today.Month)) Then
            Status = True
        Else
            If (mdlDateiInOut.Datum.Year = DateTime.Today.Year) And (mdlDateiInOut.Datum.Month = DateTime.Today.Month) And (Tabelle.Rows.Count = 0) Then
                'Aktueller Monat und Jahr, wenn keine Daten enthalten machbar
                Status = True
            End If

        End If

        'wenn Übernahme soll passieren, dann:
        If Status = True Then
            'Daten aufräumen, neu anlegen und texte einsetzen
            Tabelle = New DataTable(Tabelle.TableName)
            Tabelle.Columns.Add("Kategorie")
            Tabelle.Columns.Add("Unterkategorie")
            Tabelle.Columns.Add("Datum")
            Tabelle.Columns.Add("Betrag")
            Tabelle.Columns.Add("Waehrung")
            'DataType festlegen
            Tabelle.Columns(2).DataType = GetType(Date)
            ' Datum is typed as Date and Betrag as Single. The remaining columns stay String.
            Tabelle.Columns(3).DataType = GetType(Single)

            'neue Datensätze einsetzen
            If TabelleUebernahme.Rows.Count > 0 Then
                For i As Integer = 0 To TabelleUebernahme.Rows.Count - 1
                    ' The month difference includes the years. Months before the start month are
                    ' skipped. An interval of 0 throws a division error.
                    fortlaufendeMonate = (mdlDateiInOut.Datum.Year - CDate(TabelleUebernahme.Rows(i).Item(2)).Year) * 12 + mdlDateiInOut.Datum.Month - CDate(TabelleUebernahme.Rows(i).Item(2)).Month
                    If fortlaufendeMonate >= 0 AndAlso fortlaufendeMonate Mod TabelleUebernahme.Rows(i).Item(5) = 0 Then
                        Neu = Tabelle.NewRow
                        Neu.Item(0) = TabelleUebernahme.Rows(i).Item(0)
                        Neu.Item(1) = TabelleUebernahme.Rows(i).Item(1)
                        ' The day is capped at the month length: an entry on the 31st lands on 29
                        ' February 2024.
                        If gCal.GetDaysInMonth(mdlDateiInOut.Datum.Year, mdlDateiInOut.Datum.Month) >= CDate(TabelleUebernahme.Rows(i).Item(2)).Day Then
                            Tag = New Date(mdlDateiInOut.Datum.Year, mdlDateiInOut.Datum.Month, CDate(TabelleUebernahme.Rows(i).Item(2)).Day)
                        Else
                            Tag = New Date(mdlDateiInOut.Datum.Year, mdlDateiInOut.Datum.Month, gCal.GetDaysInMonth(mdlDateiInOut.Datum.Year, mdlDateiInOut.Datum.Month))
                        End If
                        Neu.Item(2) = Tag
                        Neu.Item(3) = CSng(TabelleUebernahme.Rows(i).Item(3))
                        Neu.Item(4) = TabelleUebernahme.Rows(i).Item(4)
                        Tabelle.Rows.Add(Neu)
                    End If
                Next
            End If

        End If

    End Sub

#End Region
End Class
