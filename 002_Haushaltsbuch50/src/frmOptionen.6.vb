Partial Public Class frmOptionen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Show_Kateg fills lstKateg with the names from whichever of the three temporary category
    ''' arrays matches the checked radio button. The three branches differ only in the array they
    ''' read.
    ''' </summary>
    Private Sub Show_Kateg()
        Dim i, l1, l2, anz As Integer

        ' Clearing first means that when no array is available, the list ends up empty instead of
        ' keeping names from the previously checked type.
        Me.lstKateg.Items.Clear()

        ' Only the checked type's array is listed; if that array is Nothing, the list stays empty
        ' and nothing is selected.
        If Me.rdbEin.Checked = True And IsNothing(TempKategEin) = False Then

            For i = 0 To UBound(TempKategEin)
                Me.lstKateg.Items.Add(TempKategEin(i).Name)
            Next

        ElseIf Me.rdbAusFix.Checked = True And IsNothing(TempKategAusFix) = False Then

            For i = 0 To UBound(TempKategAusFix)
                Me.lstKateg.Items.Add(TempKategAusFix(i).Name)
            Next

        ElseIf Me.rdbAusVar.Checked = True And IsNothing(TempKategAusVar) = False Then

            For i = 0 To UBound(TempKategAusVar)
                Me.lstKateg.Items.Add(TempKategAusVar(i).Name)
            Next


        End If

        ' The first category is selected only after the list is filled, and only when there is at
        ' least one.
        If Me.lstKateg.Items.Count > 0 Then
            ' Assigning SelectedIndex raises the list box's SelectedIndexChanged event, so any
            ' handler attached to that event also runs at this point.
            Me.lstKateg.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Show_UnterKat lists the subcategories of the category at IndexKateg in the array of the
    ''' checked type, so IndexKateg must be a valid index into that array.
    ''' </summary>
    Private Sub Show_UnterKat()
        Dim i As Integer
        Dim strWert As String

        ' Each subcategory array ends with a "break" entry, which marks the end and is not listed.
        ' The array must contain it, or the loop reads past its end.
        Me.lstUntKat.Items.Clear()

        i = 0

        If Me.rdbEin.Checked = True And IsNothing(TempKategEin) = False Then

            ' Entry 0 is read before the loop starts, so an array whose first entry is "break"
            ' gives an empty list. For {"Miete","Strom","break"}, the loop adds "Miete" and
            ' "Strom", then reads "break" at index 2 and stops.
            strWert = TempKategEin(IndexKateg).UnterKateg(0)
            While strWert <> "break"
                Me.lstUntKat.Items.Add(TempKategEin(IndexKateg).UnterKateg(i))
                i = i + 1
                strWert = TempKategEin(IndexKateg).UnterKateg(i)
            End While

        ElseIf Me.rdbAusFix.Checked = True And IsNothing(TempKategAusFix) = False Then

            strWert = TempKategAusFix(IndexKateg).UnterKateg(0)
            While strWert <> "break"
                Me.lstUntKat.Items.Add(TempKategAusFix(IndexKateg).UnterKateg(i))
                i = i + 1
                strWert = TempKategAusFix(IndexKateg).UnterKateg(i)
            End While

        ElseIf Me.rdbAusVar.Checked = True And IsNothing(TempKategAusVar) = False Then

            strWert = TempKategAusVar(IndexKateg).UnterKateg(0)
            While strWert <> "break"
                Me.lstUntKat.Items.Add(TempKategAusVar(IndexKateg).UnterKateg(i))
                i = i + 1
                strWert = TempKategAusVar(IndexKateg).UnterKateg(i)
            End While

        End If

    End Sub

    ''' <summary>
    ''' Show_Waehr refills both the currency list and the default-currency combo box from
    ''' TempWaehrung, adding each currency once to each control.
    ''' </summary>
    Private Sub Show_Waehr()
        Dim i As Integer

        Me.lstWaehrWaehr.Items.Clear()
        Me.cmbWaehrStdWaehr.Items.Clear()
        ' TempWaehrung must be assigned, because UBound of Nothing throws. The combo box is filled
        ' before its text is set to the default currency's name.
        For i = 0 To UBound(TempWaehrung)
            Me.cmbWaehrStdWaehr.Items.Add(TempWaehrung(i).Name)
        Next
        ' The default currency is read from TempStandardEinst, which is the copy that
        ' Aenderung_Optionen compares against StandardEinstellungen.
        Me.cmbWaehrStdWaehr.Text = TempStandardEinst.StWaehrung.Name
        For i = 0 To UBound(TempWaehrung)
            ' EUR is listed without a date; every other currency shows its rate date in
            ' parentheses.
            If TempWaehrung(i).Name = "EUR" Then
                Me.lstWaehrWaehr.Items.Add(TempWaehrung(i).Name)
            Else
                ' The run of spaces pushes the date to the right of the name so it reads like a
                ' second column. Datum is joined into the text with &, so it appears in its string
                ' form.
                Me.lstWaehrWaehr.Items.Add(TempWaehrung(i).Name & "                 (" & TempWaehrung(i).Datum & ")")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only the Name and Link columns of TempTabPunkte are shown here; Punkte and Datum are not
    ''' listed.
    ''' </summary>
    Private Sub Show_PunkteKonten()
        Dim i As Integer
        Dim myRow As DataRow

        Me.lstPunkteKonten.Items.Clear()

        ' Each account takes two list lines, its name and then its indented link. Row r sits at
        ' items 2r and 2r+1; for example, row 3 is at items 6 and 7.
        If TempTabPunkte.Rows.Count > 0 Then
            For i = 0 To TempTabPunkte.Rows.Count - 1

                myRow = TempTabPunkte.Rows(i)
                Me.lstPunkteKonten.Items.Add(myRow.Item("Name"))
                Me.lstPunkteKonten.Items.Add("       " & myRow.Item("Link"))

            Next
        End If

    End Sub

    '2.Werte
    Private Sub Swap_Kateg(ByVal Kateg_1() As Kateg, ByRef Kateg_2() As Kateg)
        ' Kateg_2 is ByRef, so the caller's own variable can be grown by ReDim Preserve or set to
        ' Nothing.
        Dim i, j As Integer

        ' A source of Nothing clears the target, so "no categories" carries over as well.
        If IsNothing(Kateg_1) = False Then

            For i = 0 To UBound(Kateg_1)

                ' Copies element by element, growing the target one index at a time, so it gets
                ' its own subcategory and default-value arrays. Every source entry needs
                ' non-Nothing UnterKateg and DefWert arrays.
                ReDim Preserve Kateg_2(i)
                Kateg_2(i).Name = Kateg_1(i).Name
                ' The loop runs up to UBound, so the closing "break" entry is copied too, and the
                ' target keeps the end marker that Show_UnterKat relies on.
                For j = 0 To UBound(Kateg_1(i).UnterKateg)
                    ReDim Preserve Kateg_2(i).UnterKateg(j)
                    Kateg_2(i).UnterKateg(j) = Kateg_1(i).UnterKateg(j)
                Next
                For j = 0 To UBound(Kateg_1(i).DefWert)
                    ReDim Preserve Kateg_2(i).DefWert(j)
                    ' Default values are copied one by one into an array grown index by index, the
                    ' same way as the subcategories.
                    Kateg_2(i).DefWert(j) = Kateg_1(i).DefWert(j)
                Next
            Next

        Else
            Kateg_2 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Waehr_2 is ByRef, so ReDim Preserve can enlarge the caller's array. Index i is created
    ''' before its three fields are set.
    ''' </summary>
    Private Sub Swap_Waehr(ByVal Waehr_1() As Waehr, ByRef Waehr_2() As Waehr)
        Dim i As Integer

        ' Copies from Waehr_1 into Waehr_2; Waehr_1 must not be Nothing.
        For i = 0 To UBound(Waehr_1)

            ReDim Preserve Waehr_2(i)
            Waehr_2(i).Name = Waehr_1(i).Name
            Waehr_2(i).Faktor = Waehr_1(i).Faktor
            Waehr_2(i).Datum = Waehr_1(i).Datum

        Next

    End Sub

    ''' <summary>
    ''' Copies field by field into the caller's StEinst_2, which is passed ByRef.
    ''' </summary>
    Private Sub Swap_StEinst(ByVal StEinst_1 As StEinst, ByRef StEinst_2 As StEinst)

        ' Only the fields listed here are carried over; any other member of StEinst keeps whatever
        ' value the target already held. StWaehrung and SpaltenBreite are copied member by member
        ' rather than assigned as a whole.
        StEinst_2.StWaehrung.Name = StEinst_1.StWaehrung.Name
        StEinst_2.StWaehrung.Faktor = StEinst_1.StWaehrung.Faktor
        StEinst_2.StWaehrung.Datum = StEinst_1.StWaehrung.Datum
        StEinst_2.Sprache = StEinst_1.Sprache
        StEinst_2.KategDefWerte = StEinst_1.KategDefWerte
        StEinst_2.EinahmenSpeichern = StEinst_1.EinahmenSpeichern
        StEinst_2.AusgFixSpeichern = StEinst_1.AusgFixSpeichern
        StEinst_2.SpaltBreiteSpeichern = StEinst_1.SpaltBreiteSpeichern
        StEinst_2.SpaltenBreite.BreiteEin_Kateg = StEinst_1.SpaltenBreite.BreiteEin_Kateg
        StEinst_2.SpaltenBreite.BreiteEin_UnterKateg = StEinst_1.SpaltenBreite.BreiteEin_UnterKateg
        StEinst_2.SpaltenBreite.BreiteEin_Datum = StEinst_1.SpaltenBreite.BreiteEin_Datum
        StEinst_2.SpaltenBreite.BreiteEin_Betrag = StEinst_1.SpaltenBreite.BreiteEin_Betrag
        StEinst_2.SpaltenBreite.BreiteEin_Waehr = StEinst_1.SpaltenBreite.BreiteEin_Waehr
        StEinst_2.SpaltenBreite.BreiteAusFix_Kateg = StEinst_1.SpaltenBreite.BreiteAusFix_Kateg
        StEinst_2.SpaltenBreite.BreiteAusFix_UnterKateg = StEinst_1.SpaltenBreite.BreiteAusFix_UnterKateg
        StEinst_2.SpaltenBreite.BreiteAusFix_Datum = StEinst_1.SpaltenBreite.BreiteAusFix_Datum
        StEinst_2.SpaltenBreite.BreiteAusFix_Betrag = StEinst_1.SpaltenBreite.BreiteAusFix_Betrag
        StEinst_2.SpaltenBreite.BreiteAusFix_Waehr = StEinst_1.SpaltenBreite.BreiteAusFix_Waehr
        StEinst_2.SpaltenBreite.BreiteAusVar_Kateg = StEinst_1.SpaltenBreite.BreiteAusVar_Kateg
        StEinst_2.SpaltenBreite.BreiteAusVar_UnterKateg = StEinst_1.SpaltenBreite.BreiteAusVar_UnterKateg
        StEinst_2.SpaltenBreite.BreiteAusVar_Datum = StEinst_1.SpaltenBreite.BreiteAusVar_Datum
        StEinst_2.SpaltenBreite.BreiteAusVar_Betrag = StEinst_1.SpaltenBreite.BreiteAusVar_Betrag
        StEinst_2.SpaltenBreite.BreiteAusVar_Waehr = StEinst_1.SpaltenBreite.BreiteAusVar_Waehr
        StEinst_2.SpaltenBreite.BreitePunkte_Name = StEinst_1.SpaltenBreite.BreitePunkte_Name
        StEinst_2.SpaltenBreite.BreitePunkte_Punkte = StEinst_1.SpaltenBreite.BreitePunkte_Punkte
        StEinst_2.SpaltenBreite.BreitePunkte_Datum = StEinst_1.SpaltenBreite.BreitePunkte_Datum
        StEinst_2.SpaltenBreite.BreitePunkte_Link = StEinst_1.SpaltenBreite.BreitePunkte_Link
        StEinst_2.EinkListeRhf = StEinst_1.EinkListeRhf
        StEinst_2.EinkListeArtikel = StEinst_1.EinkListeArtikel

    End Sub

    ''' <summary>
    ''' The direction is the reverse of the other Swap methods: rows are copied from TabPkt_2 into
    ''' TabPkt_1.
    ''' </summary>
    Private Sub Swap_TabPunkteKonten(ByRef TabPkt_1 As DataTable, ByVal TabPkt_2 As DataTable)
        Dim i As Integer
        Dim myRow_1, myRow_2 As DataRow

        ' Rows are cleared before columns, and then the four columns are rebuilt, so TabPkt_1 ends
        ' up with exactly this schema whatever columns it had before. The caller's table object is
        ' changed in place.
        TabPkt_1.Rows.Clear()
        TabPkt_1.Columns.Clear()

        ' Columns added by name alone are String columns, so copied values are stored as text.
        TabPkt_1.Columns.Add("Name")
        TabPkt_1.Columns.Add("Punkte")
        TabPkt_1.Columns.Add("Datum")
        TabPkt_1.Columns.Add("Link")

        If TabPkt_2.Rows.Count > 0 Then
            For i = 0 To TabPkt_2.Rows.Count - 1

                ' NewRow creates a row with TabPkt_1's schema, but the row is not part of the
                ' table until Rows.Add. Values are copied by column name, so TabPkt_2 must contain
                ' all four columns.
                myRow_1 = TabPkt_1.NewRow
                myRow_2 = TabPkt_2.Rows(i)

                myRow_1.Item("Name") = myRow_2.Item("Name")
                myRow_1.Item("Punkte") = myRow_2.Item("Punkte")
                myRow_1.Item("Datum") = myRow_2.Item("Datum")
                myRow_1.Item("Link") = myRow_2.Item("Link")

                ' Rows are appended in source order, so row positions stay the same in both
                ' tables, which Aenderung_Optionen relies on when it compares rows by index.
                TabPkt_1.Rows.Add(myRow_1)


            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the category whose subcategories match the list box items position by
    ''' position. It returns -1 when KategTyp is Nothing.
    ''' </summary>
    Private Function Get_Kateg_Von_UnterKateg(ByVal KategTyp() As Kateg) As Integer
        Dim i, j As Integer
        ' Gefunden lets the outer loop stop at the first category that matched.
        Dim Gefunden As Boolean = False

        If IsNothing(KategTyp) = False Then
            Get_Kateg_Von_UnterKateg = -1
            For i = 0 To UBound(KategTyp)

                ' Only categories with at least three entries are checked; the last entry is not
                ' compared. For example, {"Miete","Strom","break"} has UBound 2, so items 0 and 1
                ' are compared.
                If UBound(KategTyp(i).UnterKateg) > 1 Then
                    For j = 0 To UBound(KategTyp(i).UnterKateg) - 1
                        ' The j < Count test keeps the lookup within the list. A category matches
                        ' only when every compared entry equals the list item at the same
                        ' position; list items beyond the compared range are not checked. For
                        ' example, the list {"Miete","Strom"} matches a category holding
                        ' {"Miete","Strom","break"}, while {"Strom","Miete"} fails at j = 0.
                        If j < Me.lstUntKat.Items.Count AndAlso KategTyp(i).UnterKateg(j) = Me.lstUntKat.Items(j) Then
                            Gefunden = True
                            Get_Kateg_Von_UnterKateg = i
                        Else
                            Gefunden = False
                            ' On a mismatch the result goes back to -1 and the inner loop ends, so
                            ' the outer loop moves on to the next category.
                            Get_Kateg_Von_UnterKateg = -1
                            Exit For
                        End If
                    Next
                End If

                If Gefunden = True Then
                    Exit For
                End If

            Next

        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Captions follow StandardEinstellungen.Sprache, the stored setting, not TempStandardEinst.
    ''' Only the value "English" selects English text; any other value gives German. An ampersand in
    ''' a caption marks the next letter as that control's keyboard access key.
    ''' </summary>
    Private Sub Sprache_Einstellen_Optionen()

        Select Case StandardEinstellungen.Sprache
            Case "English"
                Me.Text = "Options"
                TabKateg.Text = "Categories"
                grpKateg.Text = "Add / remove categories"
                cmdKatAendern.Text = "Change"
                cmdKatEntf.Text = "&Remove"
                cmdKatHinzfg.Text = "&Add"
                lblNeueKateg.Text = "New category"
                lblUnterKateg.Text = "Sub categories"
                lblKateg.Text = "Categories"
                rdbEin.Text = "Income"
                rdbAusFix.Text = "Fix expenses"
                rdbAusVar.Text = "Variable expenses"
                tabWaehr.Text = "Currency"
                grpWaehr.Text = "Add / remove currency"
                lnkKurse.Text = "current exchange rates from the internet (www.google.de)"
                cmdWaehrEntf.Text = "&Remove"
                cmdWaehrHinzfg.Text = "&Add"
                lblFaktWaehr.Text = "Conversion factor"
                lblNameWaehr.Text = "Name (abbreviation)"
                lblStdWaehr.Text = "Standard currency"
                tabAllgem.Text = "General"
                cmdEinAusFixSpeichernVerw.Text = "Manage"
                chkEinnahmenSpeichern.Text = "Apply income automatically"
                chkAusgFixSpeichern.Text = "Apply fix expenses automatically"
                chkDefSpeichern.Text = "Save default values for income and fix expenses"
                cmdSpaltenBreiteZurueck.Text = "Reset"
                chkSpaltBreiteSpeichern.Text = "Save column width automatically"
                lblSprache.Text = "Language"
                tabPunkte.Text = "Bonus accounts"
                lnkPunkteInfo.Text = "Information about current bonus accounts from the internet (www.google.de)"
                cmdPunkteEntfernen.Text = "&Remove"
                cmdPunkteHinzufuegen.Text = "&Add"
                lblLinkPkt.Text = "www link"
                lblNamePkt.Text = "Name"
                tabEinkListe.Text = "Shopping list"
                cmdEinkListeArtikelSpeichernZurueck.Text = "Reset"
                cmdEinkListeRhfZurueck.Text = "Reset"
                chkEinkListeArtikelSpeichern.Text = "Save articles and suggest them automatically"
                chkEinkListeRhfSpeichern.Text = "Save the order of the shopping list"
                cmdOK.Text = "&OK"
                cmdAbbrechen.Text = "Cancel"
            Case Else ' Deutsch und jede andere Sprache
                Me.Text = "Optionen"
                TabKateg.Text = "Kategorien"
                grpKateg.Text = "Kategorien hinzufügen / entfernen"
                cmdKatAendern.Text = "Ändern"
                cmdKatEntf.Text = "&Entfernen"
                cmdKatHinzfg.Text = "&Hinzufügen"
                lblNeueKateg.Text = "Neue Kategorie"
                lblUnterKateg.Text = "Unterkategorien"
                lblKateg.Text = "Kategorien"
                rdbEin.Text = "Einnahmen"
                rdbAusFix.Text = "Fixe Ausgaben"
                rdbAusVar.Text = "Variable Ausgaben"
                tabWaehr.Text = "Währung"
                grpWaehr.Text = "Währung hinzufügen / entfernen"
                lnkKurse.Text = "aktuelle Umrechnungskurse aus dem Internet (www.google.de)"
                cmdWaehrEntf.Text = "&Entfernen"
                cmdWaehrHinzfg.Text = "&Hinzufügen"
                lblFaktWaehr.Text = "Umrechnungsfaktor"
                lblNameWaehr.Text = "Name (Kurzzeichen)"
                lblStdWaehr.Text = "Standardwährung"
                tabAllgem.Text = "Allgemein"
                cmdEinAusFixSpeichernVerw.Text = "Verwalten"
                chkEinnahmenSpeichern.Text = "Einnahmen automatisch übernehmen"
                chkAusgFixSpeichern.Text = "Fixe Kosten automatisch übernehmen"
                chkDefSpeichern.Text = "Default-Werte für Einnahmen und fixe Ausgaben speichern"
                cmdSpaltenBreiteZurueck.Text = "Zurücksetzen"
                chkSpaltBreiteSpeichern.Text = "Spaltenbreite automatisch speichern"
                lblSprache.Text = "Sprache"
                tabPunkte.Text = "Punktekonten"
                lnkPunkteInfo.Text = "Informationen zu aktuellen Punktekonten aus dem Internet (www.google.de)"
                cmdPunkteEntfernen.Text = "&Entfernen"
                cmdPunkteHinzufuegen.Text = "&Hinzufügen"
                lblLinkPkt.Text = "www-Link"
                lblNamePkt.Text = "Name"
                tabEinkListe.Text = "Einkaufsliste"
                cmdEinkListeArtikelSpeichernZurueck.Text = "Zurücksetzen"
                cmdEinkListeRhfZurueck.Text = "Zurücksetzen"
                chkEinkListeArtikelSpeichern.Text = "Artikel speichern und automatisch vorschlagen"
                chkEinkListeRhfSpeichern.Text = "Reihenfolge der Einkaufsliste speichern"
                cmdOK.Text = "&OK"
                cmdAbbrechen.Text = "&Abbrechen"
        End Select

    End Sub

    ''' <summary>
    ''' True, sobald die Temp-Daten des Dialogs von den aktuellen Daten abweichen.
    ''' </summary>
    Private Function Aenderung_Optionen() As Boolean
        ' Aenderung_Optionen checks categories, then general settings, then currencies, then bonus
        ' accounts, then pending resets, and returns True at the first difference it finds.
        Dim i As Integer

        ' Or evaluates all three category comparisons even when the first one already reports a
        ' change.
        If Aenderung_Kateg(TempKategEin, KategEin) Or Aenderung_Kateg(TempKategAusFix, KategAusFix) Or Aenderung_Kateg(TempKategAusVar, KategAusVar) Then
            Return True
        End If

        'Einstellungen (Vollversion wird von Swap_StEinst nicht übernommen)
        If TempStandardEinst.Sprache <> StandardEinstellungen.Sprache Or _
           TempStandardEinst.KategDefWerte <> StandardEinstellungen.KategDefWerte Or _
           TempStandardEinst.EinahmenSpeichern <> StandardEinstellungen.EinahmenSpeichern Or _
           TempStandardEinst.AusgFixSpeichern <> StandardEinstellungen.AusgFixSpeichern Or _
           TempStandardEinst.SpaltBreiteSpeichern <> StandardEinstellungen.SpaltBreiteSpeichern Or _
           TempStandardEinst.EinkListeRhf <> StandardEinstellungen.EinkListeRhf Or _
           TempStandardEinst.EinkListeArtikel <> StandardEinstellungen.EinkListeArtikel Or _
           TempStandardEinst.StWaehrung.Name <> StandardEinstellungen.StWaehrung.Name Or _
           TempStandardEinst.StWaehrung.Faktor <> StandardEinstellungen.StWaehrung.Faktor Then
            Return True
        End If

        'Währungen
        If UBound(TempWaehrung) <> UBound(Waehrung) Then Return True
        ' Both currency arrays must be assigned, because UBound of Nothing throws. Equal bounds
        ' let one index walk both arrays. Order matters, so the same currencies in a different
        ' order count as a change.
        For i = 0 To UBound(Waehrung)
            If TempWaehrung(i).Name <> Waehrung(i).Name Or TempWaehrung(i).Faktor <> Waehrung(i).Faktor Or TempWaehrung(i).Datum <> Waehrung(i).Datum Then
                Return True
            End If
        Next

        'Punktekonten (nur in der Vollversion geladen)
        If StandardEinstellungen.Vollversion = True Then
            ' Rows are matched by position, and cells are compared as text through ToString. A
            ' value copied into the String columns built by Swap_TabPunkteKonten therefore still
            ' counts as equal to its original when both print the same.
            If TempTabPunkte.Rows.Count <> TabellePunkteKonten.Rows.Count Then Return True
            For i = 0 To TabellePunkteKonten.Rows.Count - 1
                For Each Spalte As String In New String() {"Name", "Punkte", "Datum", "Link"}
                    If TempTabPunkte.Rows(i).Item(Spalte).ToString <> TabellePunkteKonten.Rows(i).Item(Spalte).ToString Then
                        Return True
                    End If
                Next
            Next
        End If

        ' The three reset flags make a pending reset count as a change even when all the data
        ' compared above is equal.
        Return EinkListeRhf_Reset Or EinkListeArt_Reset Or SpaltenBreite_Reset
    End Function

    ''' <summary>
    ''' True, wenn sich zwei Kategoriesätze in Anzahl, Namen, Unterkategorien oder Default-Werten unterscheiden.
    ''' </summary>
    Private Function Aenderung_Kateg(ByVal Kateg_1() As Kateg, ByVal Kateg_2() As Kateg) As Boolean
        Dim i, j As Integer

        ' Two Nothing arrays give False, and exactly one Nothing gives True; the element
        ' comparison runs only when both arrays are assigned.
        If IsNothing(Kateg_1) Or IsNothing(Kateg_2) Then
            Return IsNothing(Kateg_1) <> IsNothing(Kateg_2)
        End If
        If UBound(Kateg_1) <> UBound(Kateg_2) Then Return True

        For i = 0 To UBound(Kateg_1)
            If Kateg_1(i).Name <> Kateg_2(i).Name Then Return True
            ' Or evaluates both UBound calls, so every category on both sides needs assigned
            ' UnterKateg and DefWert arrays. Sizes are compared before contents, so the loops
            ' below can use one index for both arrays.
            If UBound(Kateg_1(i).UnterKateg) <> UBound(Kateg_2(i).UnterKateg) Or UBound(Kateg_1(i).DefWert) <> UBound(Kateg_2(i).DefWert) Then Return True
            For j = 0 To UBound(Kateg_1(i).UnterKateg)
                If Kateg_1(i).UnterKateg(j) <> Kateg_2(i).UnterKateg(j) Then Return True
            Next
            For j = 0 To UBound(Kateg_1(i).DefWert)
                If Kateg_1(i).DefWert(j) <> Kateg_2(i).DefWert(j) Then Return True
            Next
        Next

        ' Reaching this line means both sets matched in category count and order, and in every
        ' name, subcategory and default value.
        Return False
    End Function

End Class
