Module mdlBerechnung

    ''' <summary>
    ''' Sums column 3 of every row, converted from the currency named in column 4 into the default
    ''' currency. An empty table gives 0. A row whose currency is not in Waehrung stops the sum and
    ''' returns -1, discarding the partial total.
    ''' </summary>
    Public Sub GesamtSumme(ByVal Tabelle As DataTable, ByRef Ergebnis As Single)

        Dim Faktor As Single

        Ergebnis = 0

        'Prüfen, ob Elemente in der Tabelle vorhanden sind.
        If Tabelle.Rows.Count > 0 Then
            'Alle Elemente durchgehen
            For i As Integer = 0 To Tabelle.Rows.Count - 1
                ' Reset for each row so that a missing currency is not covered by the previous
                ' row's rate.
                Faktor = 0
                'Wechselkurs ermitteln
                For j As Integer = 0 To UBound(Waehrung)
                    ' The first matching name is used. For example, 100 in a currency with factor
                    ' 2 and a default currency factor of 1 gives factor 2 and adds 200.
                    If Waehrung(j).Name = Tabelle.Rows(i)(4) Then
                        'Ermittelten Wechselkurs der Variable zuweisen und die Schleife verlassen.
                        Faktor = Waehrung(j).Faktor / StandardEinstellungen.StWaehrung.Faktor
                        Exit For
                    End If
                Next
                'Prüfen, ob für die Umrechnung ein Wechselkurs ermittelt wurde
                If Faktor = 0 Then
                    'Wenn nicht abbrechen, Rückgabewert=-1
                    Ergebnis = -1
                    Exit Sub
                End If
                'Umgerechneten Wert zur Summe addieren, die später unverändert übergeben wird.
                Ergebnis = Ergebnis + Tabelle.Rows(i)(3) * Faktor
            Next
        End If

    End Sub

    ''' <summary>
    ''' Works like GesamtSumme, but only for selected grid rows, reading amount and currency from
    ''' cells 3 and 4. With no selection the result is 0.
    ''' </summary>
    Public Sub ZwischenSumme(ByVal Grid As DataGridView, ByRef Ergebnis As Single)

        Dim Faktor As Single

        Ergebnis = 0

        'Alle Elemente durchgehen
        For i As Integer = 0 To Grid.Rows.Count - 1
            'Nur markierte Zeilen berücksichtigen
            If Grid.Rows(i).Selected = True Then
                Faktor = 0
                'Wechselkurs ermitteln
                For j As Integer = 0 To UBound(Waehrung)
                    If Waehrung(j).Name = CStr(Grid(4, i).Value) Then
                        'Ermittelten Wechselkurs der Variable zuweisen und die Schleife verlassen.
                        Faktor = Waehrung(j).Faktor / StandardEinstellungen.StWaehrung.Faktor
                        Exit For
                    End If
                Next
                'Prüfen, ob für die Umrechnung ein Wechselkurs ermittelt wurde
                If Faktor = 0 Then
                    'Wenn nicht abbrechen, , Rückgabewert=-1
                    Ergebnis = -1
                    Exit Sub
                End If
                'Umgerechneten Wert zur Summe addieren, die später unverändert übergeben wird.
                Ergebnis = Ergebnis + CSng(Grid(3, i).Value) * Faktor
            End If
        Next

    End Sub

    ''' <summary>
    ''' Month - 1 maps January to 0 and December to 11. The currency name is stored because all sums
    ''' are in the current default currency.
    ''' </summary>
    Public Sub JahresUebersicht_Aktualisieren()

        'Zusammenfassung der Einnahmen und Ausgaben aktualisieren
        JahresUebersicht(Datum.Month - 1).SummeEin = SummeEinnahmen
        JahresUebersicht(Datum.Month - 1).SummeAusFix = SummeAusgabenFix
        JahresUebersicht(Datum.Month - 1).SummeAusVar = SummeAusgabenVar
        JahresUebersicht(Datum.Month - 1).Waehrung = StandardEinstellungen.StWaehrung.Name

        'Alte Werte für Dynamischeredimensionierung löschen
        ReDim JahresEntwicklung(Datum.Month - 1).KategorieEin(0)
        ' Each category array restarts with one empty slot that Gruppiere_Ausgaben_Prozent fills
        ' first. Without this reset the old entries would be added to again.
        ReDim JahresEntwicklung(Datum.Month - 1).BetragEin(0)
        ReDim JahresEntwicklung(Datum.Month - 1).KategorieAusFix(0)
        ReDim JahresEntwicklung(Datum.Month - 1).BetragAusFix(0)
        ReDim JahresEntwicklung(Datum.Month - 1).KategorieAusVar(0)
        ReDim JahresEntwicklung(Datum.Month - 1).BetragAusVar(0)

        'EinnahmenSummenarraygenerieren
        Gruppiere_Ausgaben_Prozent(TabelleEinnahmen, JahresEntwicklung(Datum.Month - 1).KategorieEin, JahresEntwicklung(Datum.Month - 1).BetragEin, False)

        'FixeAusgabenSummenarraygenerieren
        Gruppiere_Ausgaben_Prozent(TabelleAusgabenFix, JahresEntwicklung(Datum.Month - 1).KategorieAusFix, JahresEntwicklung(Datum.Month - 1).BetragAusFix, False)

        'VariableAusgabenSummenarraygenerieren
        Gruppiere_Ausgaben_Prozent(TabelleAusgabenVar, JahresEntwicklung(Datum.Month - 1).KategorieAusVar, JahresEntwicklung(Datum.Month - 1).BetragAusVar, False)

    End Sub

    ''' <summary>
    ''' Groups rows by column 0, or by column 1 when UnterKateg is True, sums column 3 in the
    ''' default currency and sorts largest first. Both arrays need at least one element and are
    ''' paired by index. A category with an unconvertible row keeps -1.
    ''' </summary>
    Public Sub Gruppiere_Ausgaben_Prozent(ByVal Tabelle As DataTable, ByRef SummeAusg_Name() As String, ByRef SummeAusg_Betrag() As Single, ByVal UnterKateg As Boolean)
        Dim Kat As String
        Dim KatBetrag As Single
        Dim Ende As Boolean
        Dim Umrechnungsfaktor As Single

        'Summen zusammenfassen
        For i As Integer = 0 To Tabelle.Rows.Count - 1

            'Prüfen, welche Kategorie zusammengefasst werden soll
            If UnterKateg = False Then
                Kat = Tabelle.Rows(i)(0)
            Else
                Kat = Tabelle.Rows(i)(1)
            End If
            'Umrechnungsfaktor für Währung ermitteln
            Umrechnungsfaktor = 0
            ' Umrechnungsfaktor stays 0 when the row's currency is not found.
            For h As Integer = 0 To UBound(Waehrung)
                If Waehrung(h).Name = Tabelle.Rows(i)(4) Then
                    Umrechnungsfaktor = Waehrung(h).Faktor / StandardEinstellungen.StWaehrung.Faktor
                    Exit For
                End If
            Next

            'Prüfen, ob Kategorie in der Summentabelle existiert
            For j As Integer = 0 To UBound(SummeAusg_Name)
                ' Ende ends as True only when no name matched, because a match leaves the loop
                ' right after setting it to False.
                If Kat = SummeAusg_Name(j) Then
                    'Prüfen, ob Umrechnungsfaktor Umrechnung ermittelt wurde
                    If Umrechnungsfaktor = 0 Then
                        'Wenn nicht abbrechen, Betrag=-1 = Keine Umrechnung möglich
                        SummeAusg_Betrag(j) = -1
                    Else
                        'Prüfen, ob vorher ein Fehler festgestellt wurde
                        If SummeAusg_Betrag(j) > -1 Then
                            'Wenn alles okay ist, Betrag der neuen Ausgabe zur Ausgabe in der Summentabelle addieren
                            SummeAusg_Betrag(j) = SummeAusg_Betrag(j) + Tabelle.Rows(i)(3) * Umrechnungsfaktor
                        Else
                            'Wenn ein Umrechnungsfehler festgestellt wurde, letzten Stand beibehalten und mit der nächsten Ausgabe fortfahren.
                            SummeAusg_Betrag(j) = -1
                        End If
                    End If
                    'Wenn Ausgabe zugeordnet wurde, Ende=False = Zuordnung nicht erforderlich
                    Ende = False
                    Exit For
                Else
                    'Wenn Ausgabe nicht zugeordnet wurde, Ende=True
                    Ende = True
                End If
            Next
            'Wenn bis zum Ende der Summentabelle keine Übereinstimmung mit der Kaegorie gefunden wurde, dann neue kategorie anlegen
            If Ende = True Then
                'Neue Kategorie 'Zuordnung nicht zugeordneter Kategorien verhindern
                If UBound(SummeAusg_Name) = 0 AndAlso String.IsNullOrEmpty(SummeAusg_Name(0)) AndAlso SummeAusg_Betrag(0) = 0 Then
                    'Prüfen, ob Umrechnungsfaktor Umrechnung ermittelt wurde
                    If Umrechnungsfaktor = 0 Then
                        'Wenn nicht abbrechen, Betrag=-1 = Keine Umrechnung möglich
                        SummeAusg_Name(UBound(SummeAusg_Name)) = Kat
                        SummeAusg_Betrag(UBound(SummeAusg_Betrag)) = -1
                    Else
                        ' A single slot 0 with no name and a zero amount is taken as the empty slot
                        ' left by ReDim (0), so that slot is filled instead of growing the arrays.
                        SummeAusg_Name(UBound(SummeAusg_Name)) = Kat
                        SummeAusg_Betrag(UBound(SummeAusg_Betrag)) = Tabelle.Rows(i)(3) * Umrechnungsfaktor
                    End If
                Else
                    'Summentabelle um Array erweitern
                    ReDim Preserve SummeAusg_Name(UBound(SummeAusg_Name) + 1)
                    ' Both arrays grow together so that they keep the same length.
                    ReDim Preserve SummeAusg_Betrag(UBound(SummeAusg_Betrag) + 1)
                    'Prüfen, ob Umrechnungsfaktor Umrechnung ermittelt wurde
                    If Umrechnungsfaktor = 0 Then
                        'Wenn nicht abbrechen, Betrag=-1 = Keine Umrechnung möglich
                        SummeAusg_Name(UBound(SummeAusg_Name)) = Kat
                        SummeAusg_Betrag(UBound(SummeAusg_Betrag)) = -1
                    Else
                        SummeAusg_Name(UBound(SummeAusg_Name)) = Kat
                        SummeAusg_Betrag(UBound(SummeAusg_Betrag)) = Tabelle.Rows(i)(3) * Umrechnungsfaktor
                    End If
                End If
            End If
        Next

        'Summen absteigend sortieren
        For i As Integer = 0 To UBound(SummeAusg_Name)
            ' Exchange sort, largest first, which puts -1 entries after all positive sums. For
            ' example, 5, 20, -1, 10 becomes 20, 10, 5, -1.
            For j As Integer = i To UBound(SummeAusg_Name)
                ' Name and amount are swapped together to keep each pair intact.
                If SummeAusg_Betrag(i) < SummeAusg_Betrag(j) Then
                    Kat = SummeAusg_Name(i)
                    KatBetrag = SummeAusg_Betrag(i)
                    SummeAusg_Name(i) = SummeAusg_Name(j)
                    SummeAusg_Betrag(i) = SummeAusg_Betrag(j)
                    SummeAusg_Name(j) = Kat
                    SummeAusg_Betrag(j) = KatBetrag
                End If
            Next
        Next

    End Sub

End Module
