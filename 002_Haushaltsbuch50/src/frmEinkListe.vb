''' <summary>
''' Shopping-list window. TabelleEinkaufsListe holds the entries, with the item in column 0 and the
''' remark or amount in column 1. EinkListeReihenfolge holds the learned buying order, and
''' EinkListeArtikel holds the item names offered as suggestions. The grid only shows a copy,
''' rebuilt after every change.
''' </summary>
Public Class frmEinkListe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True after a Backspace until an entry is added. While it is True no suggestion is
    ''' filled in, so deleting a suggested tail does not bring it straight back.
    ''' </summary>
    Dim BemZeigenAbbr As Boolean = False                             'True nach [Backspace] im Artikeleingabefeld; dann kein Artikel-Vorschlag mehr

#Region "Form"

    ''' <summary>
    ''' The three stores are read before Anzeige_Tabelle_EinkListe, which builds the grid from
    ''' TabelleEinkaufsListe.
    ''' </summary>
    Private Sub frmEinkListe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EinkListe_Read()                                                'Einkaufsliste-Tabelle einlesen
        EinkListeArtikel_Read()                                         'zugehörigen Artikelnamen einlesen
        EinkListeReihenfolge_Read()                                     'und zugehörige Einfügereihenfolge einlesen            
        FormHaupt.mnuEinkliste.Enabled = False                          'Menu-Button ausgrauen, damit sich das Fenster nicht mehrfach öffnen lässt
        Sprache_Einstellen_EinkListe()                                  'Sprache einstellen
        Anzeige_Tabelle_EinkListe()                                     'die Einkaufsliste-Tabelle im Grid anzeigen
    End Sub

    ''' <summary>
    ''' Writes the list, the names and the order however the window was closed, then re-enables the
    ''' menu entry.
    ''' </summary>
    Private Sub frmEinkListe_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        EinkListe_Write()                                               'Einkaufsliste-Tabelle speichern
        EinkListeArtikel_Write()                                        'zugehörigen Artikelnamen speichern
        EinkListeReihenfolge_Write()                                    'und zugehörige Einfügereihenfolge speichern
        FormHaupt.mnuEinkliste.Enabled = True                           'Menu-Button wieder enablen
    End Sub

#End Region

#Region "Controls"

    ''' <summary>
    ''' Moves the first selected entry up one place. Nothing happens with fewer than two entries,
    ''' with no selection (index -1), or when the selection is already on top (index 0).
    ''' </summary>
    Private Sub cmdRauf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRauf.Click
        Dim Cnt As Integer                                              'Zählvariable
        Dim Eintr1 As System.Data.DataRow                               'allg. Arbeitsspeicher
        Dim Eintr2 As System.Data.DataRow                               'allg. Arbeitsspeicher
        Dim IndexEintrSel As Integer = -1                               'Index des ausgewählten Eintrags

        If TabelleEinkaufsListe.Rows.Count > 1 Then                     'nur wenn mehr als ein Eintrag vorhanden ist, brauch man hier was tun
            For Cnt = 0 To TabelleEinkaufsListe.Rows.Count - 1          'ausgewählten Eintrag suchen
                If grdEinkListe.Rows.Item(Cnt).Selected Then
                    IndexEintrSel = Cnt
                    Exit For
                End If
            Next

            If IndexEintrSel > 0 Then                                   'aber nur, wenn der erste selektierte Eintrag nicht als Erster in der Tabelle steht
                'ausgewählten Eintrag mit dem darüber austauschen
                Eintr1 = TabelleEinkaufsListe.NewRow()                  'neuen Eintrag erzeugen
                ' Only the two columns are carried over. The original row is removed and the copy
                ' is inserted one place higher.
                Eintr1(0) = TabelleEinkaufsListe.Rows(IndexEintrSel)(0) 'in die neue Zeile kopieren
                Eintr1(1) = TabelleEinkaufsListe.Rows(IndexEintrSel)(1) 'in die neue Zeile kopieren
                Eintr2 = TabelleEinkaufsListe.Rows(IndexEintrSel)       'selekt. Eintrag löschen
                TabelleEinkaufsListe.Rows.Remove(Eintr2)                'selekt. Eintrag löschen
                TabelleEinkaufsListe.Rows.InsertAt(Eintr1, (IndexEintrSel - 1)) 'einfügen
                Anzeige_Tabelle_EinkListe()                             'Tabelle neu einlesen
                ' The rebuild leaves row 0 selected. Without clearing it, two rows would be
                ' selected and the next move would act on row 0.
                grdEinkListe.Rows.Item(0).Selected = False              'erste Zeile (wird automatisch selektiert) deselektieren
                grdEinkListe.Rows.Item(IndexEintrSel - 1).Selected = True 'selektieren des aktuellen (da versetzten) Eintrags
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors cmdRauf_Click: moves the first selected entry down one place unless it is already
    ''' last.
    ''' </summary>
    Private Sub cmdRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunter.Click
        Dim Cnt As Integer                                              'Zählvariable
        Dim Eintr1 As System.Data.DataRow                               'allg. Arbeitsspeicher
        Dim Eintr2 As System.Data.DataRow                               'allg. Arbeitsspeicher
        Dim IndexEintrSel As Integer = -1                               'Index des ausgewählten Eintrags

        If TabelleEinkaufsListe.Rows.Count > 1 Then                     'nur wenn mehr als ein Eintrag vorhanden ist, brauch man hier was tun
            For Cnt = 0 To TabelleEinkaufsListe.Rows.Count - 1          'ausgewählten Eintrag suchen
                If grdEinkListe.Rows.Item(Cnt).Selected Then
                    IndexEintrSel = Cnt
                    Exit For
                End If
            Next

            If (IndexEintrSel > -1) And (IndexEintrSel < TabelleEinkaufsListe.Rows.Count - 1) Then 'aber nur, wenn ein Eintrag selektiert ist und nicht als Letzter in der Tabelle steht
                'ausgewählten Eintrag mit dem darunter austauschen
                Eintr1 = TabelleEinkaufsListe.NewRow()                  'neuen Eintrag erzeugen
                Eintr1(0) = TabelleEinkaufsListe.Rows(IndexEintrSel)(0) 'in die neue Zeile kopieren
                Eintr1(1) = TabelleEinkaufsListe.Rows(IndexEintrSel)(1) 'in die neue Zeile kopieren
                Eintr2 = TabelleEinkaufsListe.Rows(IndexEintrSel)       'selekt. Eintrag löschen
                TabelleEinkaufsListe.Rows.Remove(Eintr2)                'selekt. Eintrag löschen
                TabelleEinkaufsListe.Rows.InsertAt(Eintr1, (IndexEintrSel + 1)) 'einfügen
                Anzeige_Tabelle_EinkListe()                             'Tabelle neu einlesen
                grdEinkListe.Rows.Item(0).Selected = False              'erste Zeile (wird automatisch selektiert) deselektieren
                grdEinkListe.Rows.Item(IndexEintrSel + 1).Selected = True 'selektieren des aktuellen (da versetzten) Eintrags
            End If
        End If
    End Sub

    Private Sub txtNeuerEintr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNeuerEintr.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then                              'als Backspace gedrückt wurde, nur anzeigen
            BemZeigenAbbr = True
        ElseIf e.KeyChar = Chr(Keys.Enter) Then                         'bei [Eingabe] gleich den Eintrag hinzufügen...wie Klick [Hinzufügen]
            Call cmdHinzufuegen_Click(sender, e)
        End If
    End Sub

    Private Sub txtNeuerEintr_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNeuerEintr.KeyUp
        ' Runs after every key release while the field is not empty and suggestions are switched
        ' on in the settings.
        If (txtNeuerEintr.Text <> "") And StandardEinstellungen.EinkListeArtikel Then 'beim Tippen Vorschlagtext anzeigen
            Call Artikel_Vorschlagen(txtNeuerEintr)                     'wenn schon was im Textfeld eingegeben wurde
        End If
    End Sub

    Private Sub txtBemerkung_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBemerkung.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then                             'bei [Eingabe] gleich den Eintrag hinzufügen...wie Klick [Hinzufügen]
            Call cmdHinzufuegen_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Deletes all selected entries after a Yes/No prompt. The selected values are first copied
    ''' into detached rows, because removing rows shifts the indices the grid selection refers to.
    ''' </summary>
    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click
        Dim Cnt1 As Integer                                             'allg. Zählvariable
        Dim Cnt2 As Integer                                             'allg. Zählvariable
        Dim MsgRet As MsgBoxResult                                      'allg. Arbeitsspeicher
        Dim EinkListAuswahl() As System.Data.DataRow = Nothing          'allg. Arbeitsspeicher
        Dim LoeschenZeile As System.Data.DataRow                        'allg. Arbeitsspeicher
        Dim IdxEintr As Integer                                         'allg. Index speicher
        Dim Sprache As String                                           'Sprachspeicher
        Dim Cnt3 As Integer                                             'allg. Zählvariable
        Dim Cnt4 As Integer                                             'allg. Zählvariable

        If TabelleEinkaufsListe.Rows.Count > 0 Then
            'zuerst die Anzahl der selektierten Zeilen feststellen...mit Muster "RowsSel = TabelleEinkaufsListe.Select(sWhere)" geht es leider nicht, da identische Einträge selektiert werden
            IdxEintr = 0
            For Cnt1 = 0 To TabelleEinkaufsListe.Rows.Count - 1
                If grdEinkListe.Rows.Item(Cnt1).Selected Then
                    If IdxEintr = 0 Then                                'noch keine Arrayelemente vorhanden
                        ReDim EinkListAuswahl(0)                        'erstes Arrayelement
                    Else
                        ReDim Preserve EinkListAuswahl(IdxEintr)
                    End If
                    EinkListAuswahl(UBound(EinkListAuswahl)) = TabelleEinkaufsListe.NewRow()
                    EinkListAuswahl(UBound(EinkListAuswahl))(0) = TabelleEinkaufsListe.Rows(Cnt1)(0)
                    EinkListAuswahl(UBound(EinkListAuswahl))(1) = TabelleEinkaufsListe.Rows(Cnt1)(1)
                    IdxEintr = IdxEintr + 1                             'Anzahl der selektierten Zeilen
                End If
            Next

            ' EinkListAuswahl stays Nothing when no row is selected, so no prompt is shown.
            If Not (IsNothing(EinkListAuswahl)) Then                    'Zeile wurde selektiert
                'Nachfrage, ob wirklich gelöscht werden soll
                Sprache = StandardEinstellungen.Sprache                 'aktuelle Sprache feststellen
                ' Any language value other than "Deutsch" or "English" falls back to German, here
                ' and in the other language switches.
                If Sprache = "Deutsch" Then                             'bzw. Standardsprache auswählen
                    MsgRet = MsgBox("Möchten Sie die selektierten Einträge wirklich löschen?", MsgBoxStyle.YesNo, MsgTitle)
                ElseIf Sprache = "English" Then                         'bzw. Standardsprache auswählen
                    MsgRet = MsgBox("Do you really want to remove the selected items?", MsgBoxStyle.YesNo, MsgTitle)
                Else
                    MsgRet = MsgBox("Möchten Sie die selektierten Einträge wirklich löschen?", MsgBoxStyle.YesNo, MsgTitle)
                End If
                If MsgRet = MsgBoxResult.Yes Then

                    For Cnt1 = 0 To UBound(EinkListAuswahl)            'die selektierten Artikel löschen
                        If TabelleEinkaufsListe.Rows.Count > 0 Then
                            For Cnt2 = 0 To TabelleEinkaufsListe.Rows.Count - 1
                                ' Removes the first row that matches both columns, then goes on
                                ' with the next copy. With identical entries the row removed may
                                ' not be the one that was selected, but as many rows are removed
                                ' as were selected.
                                If (TabelleEinkaufsListe.Rows(Cnt2)(0) = EinkListAuswahl(Cnt1)(0)) And (TabelleEinkaufsListe.Rows(Cnt2)(1) = EinkListAuswahl(Cnt1)(1)) Then
                                    LoeschenZeile = TabelleEinkaufsListe.Rows(Cnt2)
                                    TabelleEinkaufsListe.Rows.Remove(LoeschenZeile)
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                End If
            End If

            ' Runs even when nothing was deleted or the prompt was answered No.
            Anzeige_Tabelle_EinkListe()                                 'neu einlesen
        End If
    End Sub

    ''' <summary>
    ''' Shows the print dialog and prints only on OK; the pages themselves are drawn in
    ''' prtDocEinkListe_PrintPage. An empty list shows a message instead.
    ''' </summary>
    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        Dim Sprache As String                                           'Sprachspeicher
        If TabelleEinkaufsListe.Rows.Count > 0 Then                     'nur wenn Daten zum drucken vorhanden...
            Sprache = StandardEinstellungen.Sprache                     'aktuelle Sprache feststellen
            If Sprache = "Deutsch" Then                                 'bzw. Standardsprache auswählen
                prtDocEinkListe.DocumentName = "Einkaufsliste"
            ElseIf Sprache = "English" Then                             'bzw. Standardsprache auswählen
                prtDocEinkListe.DocumentName = "ShoppingList"
            Else
                prtDocEinkListe.DocumentName = "Einkaufsliste"
            End If
            dlgPrintEinkListe.Document = prtDocEinkListe                'Printdokument zuweisen
            If dlgPrintEinkListe.ShowDialog() = System.Windows.Forms.DialogResult.OK Then 'PrintDialog öffnen und bei Ok drucken
                prtDocEinkListe.Print()                                 'drucken
            End If
        Else                                                            'sonst Fehlermeldung
            Sprache = StandardEinstellungen.Sprache                     'aktuelle Sprache feststellen
            If Sprache = "Deutsch" Then                                 'bzw. Standardsprache auswählen
                MsgBox("Keine Daten zum drucken vorhanden.", MsgBoxStyle.OkOnly, MsgTitle)
            ElseIf Sprache = "English" Then                             'bzw. Standardsprache auswählen
                MsgBox("No data available for printing.", MsgBoxStyle.OkOnly, MsgTitle)
            Else
                MsgBox("Keine Daten zum drucken vorhanden.", MsgBoxStyle.OkOnly, MsgTitle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the typed item with its remark at the position given by the learned order, or at the
    ''' end. An empty item field does nothing. An empty remark is allowed, and duplicate items are
    ''' not checked.
    ''' </summary>
    Private Sub cmdHinzufuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinzufuegen.Click
        Dim IdxEinf As Integer                                          'Einfügeindex
        Dim NeuerEintr As System.Data.DataRow                           'Neuer Listeneintrag

        If txtNeuerEintr.Text <> "" Then                                'wenn Artikelname drin steht, kann eingefügt werden
            IdxEinf = IndexArtikelEinfg(txtNeuerEintr.Text)             'Index für den Einfügeeintrag suchen
            If IdxEinf > -1 Then                                        'Einfügeposition gefunden
                NeuerEintr = TabelleEinkaufsListe.NewRow()              'neue Zeile erstellen
                NeuerEintr(0) = txtNeuerEintr.Text                      'Artikelname eintragen
                NeuerEintr(1) = txtBemerkung.Text                       'Bemerkung eintragen
                If TabelleEinkaufsListe.Rows.Count > 0 Then             'wirklich einfügen
                    TabelleEinkaufsListe.Rows.InsertAt(NeuerEintr, IdxEinf)
                Else
                    TabelleEinkaufsListe.Rows.Add(NeuerEintr)           'wirklich einfügen
                End If
            Else                                                        'keine Einfügeposition gefunden...anhängen
                NeuerEintr = TabelleEinkaufsListe.NewRow()              'neue Zeile erstellen
                NeuerEintr(0) = txtNeuerEintr.Text                      'Artikelname eintragen
                NeuerEintr(1) = txtBemerkung.Text                       'Bemerkung eintragen
                TabelleEinkaufsListe.Rows.Add(NeuerEintr)               'wirklich einfügen
            End If
            ' Names are only collected while EinkListeArtikel is on, so items added with it off
            ' are never suggested.
            If StandardEinstellungen.EinkListeArtikel Then              'nur wenns eingeschaltet ist
                Call Speichern_ArtikelNamen(txtNeuerEintr.Text)         'Artikelname dazuspeichern
            End If
            Anzeige_Tabelle_EinkListe()                                 'Einkaufsliste-Tabelle im Grid anzeigen
            txtNeuerEintr.Text = ""                                     'vormaligen Wert löschen
            txtBemerkung.Text = ""                                      'vormaligen Wert löschen
            txtNeuerEintr.Focus()                                       'Focus aufs Eintragsfeld setzen
            BemZeigenAbbr = False                                       'Artikel-Vorschläge wieder einschalten
        End If
    End Sub

    ''' <summary>
    ''' Saves and closes. Closing also raises the Closed event, which writes all three stores again.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' This is the only place the learned order is updated. Closing the window any other way
        ' keeps the previous order.
        If StandardEinstellungen.EinkListeRhf Then                      'auf die Einstellung reagieren
            Call ReihenfolgeSpeichern_EinkListe()                       'Reihenfolgen-Array speichern
            EinkListeReihenfolge_Write()                                'und die Reihenfolge speichern
        End If
        If StandardEinstellungen.EinkListeArtikel Then                  'auf die Einstellung reagieren
            EinkListeArtikel_Write()                                    'das muss nicht unbedingt gemacht werden; wird aber dennoch gemacht, damit bei absturzunabhängig gleich alles gespeichert ist
        End If
        EinkListe_Write()                                               'speichern
        Me.Close()                                                      'Formular schließen
    End Sub

#End Region

#Region "Sprache einstellen"

    Private Sub Sprache_Einstellen_EinkListe()
        Dim Sprache As String                                           'Sprachspeicher

        Sprache = StandardEinstellungen.Sprache                         'aktuelle Sprache feststellen
        If Sprache = "Deutsch" Then                                     'bzw. Standardsprache auswählen
            Me.Text = "Einkaufsliste"
            cmdDrucken.Text = "Drucken"
            cmdHinzufuegen.Text = "Hinzufügen"
            cmdLoeschen.Text = "Löschen"
            grpEintrag.Text = "Neuer Eintrag"
            lblBemerkung.Text = "Bemerkung / Menge:"
            ttpHilfe.SetToolTip(pnlHilfe, _
            "Diese Einkaufsliste merkt sich die von Ihnen eingegebene " & vbLf & _
            "Reihenfolge der Artikel und ordnet die Einträge zu späteren " & vbLf & _
            "Zeitpunkten dann automatisch...")
        ElseIf Sprache = "English" Then                                 'bzw. Standardsprache auswählen
            Me.Text = "Shopping list"
            cmdDrucken.Text = "Print"
            cmdHinzufuegen.Text = "Add"
            cmdLoeschen.Text = "Remove"
            grpEintrag.Text = "New entry"
            lblBemerkung.Text = "Remark / Amount:"
            ttpHilfe.SetToolTip(pnlHilfe, _
            "This shopping list saves the sequence of " & vbLf & _
            "items you enter and arranges the list " & vbLf & _
            "accordingly at a later point in time...")
        Else
            Me.Text = "Einkaufsliste"
            cmdDrucken.Text = "Drucken"
            cmdHinzufuegen.Text = "Hinzufügen"
            cmdLoeschen.Text = "Löschen"
            grpEintrag.Text = "Neuer Eintrag"
            lblBemerkung.Text = "Bemerkung / Menge:"
            ttpHilfe.SetToolTip(pnlHilfe, _
            "Diese Einkaufsliste merkt sich die von Ihnen eingegebene " & vbLf & _
            "Reihenfolge der Artikel und ordnet die Einträge zu späteren " & vbLf & _
            "Zeitpunkten dann automatisch...")
        End If
    End Sub

#End Region

#Region "Datagrid Anzeigefunktionen"

    ''' <summary>
    ''' Rebuilds the display table from TabelleEinkaufsListe and binds a new view to the grid, with
    ''' headers in the current language. Every call resets the grid's selection, so callers that
    ''' need a selection must set it again afterwards.
    ''' </summary>
    Private Sub Anzeige_Tabelle_EinkListe()

        Dim Cnt As Integer                                              'Zählvariable
        Dim Eintrag As System.Data.DataRow                              'allg. Arbeitsspeicher
        Dim Sprache As String                                           'Sprachspeicher

        'Tabelle ohne DB
        TabelleEinkaufsListeAnzeige = New System.Data.DataTable("EinkaufslisteAnzeige") 'DB anlegen
        ViewTabEinkaufsListeAnzeige = New System.Data.DataView(TabelleEinkaufsListeAnzeige) 'ViewTabelle

        'Tabellenspalten erzeugen
        Sprache = StandardEinstellungen.Sprache                         'aktuelle Sprache feststellen
        If Sprache = "Deutsch" Then                                     'bzw. Standardsprache auswählen
            TabelleEinkaufsListeAnzeige.Columns.Add("Artikel")
            TabelleEinkaufsListeAnzeige.Columns.Add("Bemerk./Menge")
        ElseIf Sprache = "English" Then                                 'bzw. Standardsprache auswählen
            TabelleEinkaufsListeAnzeige.Columns.Add("Item")
            TabelleEinkaufsListeAnzeige.Columns.Add("Rem./Amount")
        Else
            TabelleEinkaufsListeAnzeige.Columns.Add("Artikel")
            TabelleEinkaufsListeAnzeige.Columns.Add("Bemerk./Menge")
        End If

        'Tabelleninhalt anzeigen
        If TabelleEinkaufsListe.Rows.Count > 0 Then                     'nur wenn mindestens eine Zeile vorhanden ist
            For Cnt = 0 To TabelleEinkaufsListe.Rows.Count - 1
                Eintrag = TabelleEinkaufsListeAnzeige.NewRow()          'DB-Zeile auf Anzeige-Tabelle kopieren
                Eintrag(0) = TabelleEinkaufsListe.Rows(Cnt)(0)          'die kopierte Zeile in die ViewTabelle kopieren
                Eintrag(1) = TabelleEinkaufsListe.Rows(Cnt)(1)          'die kopierte Zeile in die ViewTabelle kopieren
                TabelleEinkaufsListeAnzeige.Rows.Add(Eintrag)           'die kopierte Zeile in die ViewTabelle einfügen
            Next
        End If

        'Spalten anzeigen
        grdEinkListe.DataSource = ViewTabEinkaufsListeAnzeige
        grdEinkListe.Columns(0).Width = 185
        grdEinkListe.Columns(1).Width = 110
        ' Sorting stays off so that grid row n is always table row n. cmdRauf, cmdRunter and
        ' cmdLoeschen map grid selections straight to table indices.
        grdEinkListe.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable 'Sortierung disablen
        grdEinkListe.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable 'Sortierung disablen
    End Sub

#End Region

#Region "Sortierfunktionen"

    ''' <summary>
    ''' Returns the table index before which a new item belongs, or -1 to append. It looks up the
    ''' item in the learned order and takes the first later name that is already in the list; the
    ''' new row goes in front of that row. Example: with the order Milch, Brot, Käse, Wein and the
    ''' list Wein, Brot, adding Milch finds Brot at row 1, so the list becomes Wein, Milch, Brot.
    ''' Unknown items, the last name in the order, an empty list and a missing order all give -1.
    ''' </summary>
    Private Function IndexArtikelEinfg(ByRef Artikel As String) As Integer
        Dim Cnt As Integer                                              'Zählvariable
        Dim Cnt2 As Integer                                             'Zählvariable
        Dim Cnt3 As Integer                                             'Zählvariable
        Dim IdxEinf As Integer = -1                                     'Index wo aktuell eingefügt wird
        Dim IdxRhf As Integer = -1                                      'Index des aktuellen Artikels in der Einfügereihenfolgeliste

        If Not (IsNothing(EinkListeReihenfolge)) And TabelleEinkaufsListe.Rows.Count > 0 Then 'bei mehreren Störfaktoren macht's keinen Sinn, suchen
            For Cnt = 0 To UBound(EinkListeReihenfolge)                 'Arikel suchen
                If Artikel = EinkListeReihenfolge(Cnt) Then
                    IdxRhf = Cnt                                        'Index des gesuchten Eintrags
                    Exit For
                End If
            Next

            If (IdxRhf > -1) And (IdxRhf < UBound(EinkListeReihenfolge)) Then 'jetzt wo weiß man ja, welcher Eintrag davor eingefügt werden soll
                ' The outer loop runs in order sequence, so the nearest later name in the order
                ' wins, not the topmost row in the list.
                For Cnt = IdxRhf + 1 To UBound(EinkListeReihenfolge)    'weitere Artikel suchen bis ws schon gibt
                    For Cnt2 = 0 To TabelleEinkaufsListe.Rows.Count - 1 'schauen, ob der Artikel bereits in der Tabelle steht
                        ' With several rows of the same name, the first one in the table is used.
                        If TabelleEinkaufsListe.Rows(Cnt2)(0) = EinkListeReihenfolge(Cnt) Then
                            IdxEinf = Cnt2
                            Exit For
                        End If
                    Next
                    If IdxEinf > -1 Then Exit For
                Next
            End If

        End If
        IndexArtikelEinfg = IdxEinf                                     'Ergebnis liefern
    End Function

    ''' <summary>
    ''' Learns the buying order from the current list. It is called only from cmdOK_Click, and only
    ''' when EinkListeRhf is on. With no order yet, the item names are taken over in list order.
    ''' Otherwise each row is placed just before the earliest-ordered name among the rows that
    ''' follow it. Example: with the order Brot, Käse and the list Milch, Käse, Milch is new and
    ''' Käse sits at position 1, so Milch goes in at 1 and the order becomes Brot, Milch, Käse.
    ''' </summary>
    Private Sub ReihenfolgeSpeichern_EinkListe()
        Dim Cnt As Integer                                              'Zählvariable
        Dim Cnt2 As Integer                                             'Zählvariable
        Dim Cnt3 As Integer                                             'Zählvariable
        Dim Cnt4 As Integer                                             'Zählvariable
        Dim Cnt5 As Integer                                             'Zählvariable
        Dim Cnt6 As Integer                                             'Zählvariable
        Dim Idx As Integer                                              'Index
        Dim IdxRhf As Integer                                           'Index des aktuellen Artikels in der Einfügereihenfolgeliste

        If TabelleEinkaufsListe.Rows.Count > 0 Then
            If IsNothing(EinkListeReihenfolge) Then                     'initial
                For Cnt = 0 To TabelleEinkaufsListe.Rows.Count - 1
                    If Cnt = 0 Then                                     'erster Eintrag
                        ReDim EinkListeReihenfolge(0)
                    Else
                        ReDim Preserve EinkListeReihenfolge(UBound(EinkListeReihenfolge) + 1)
                    End If
                    EinkListeReihenfolge(UBound(EinkListeReihenfolge)) = TabelleEinkaufsListe.Rows(Cnt)(0)
                Next
            Else                                                        'nachzügliche
                ' Rows are processed top to bottom, and each step sees the order as changed by the
                ' steps before it.
                For Cnt = 0 To TabelleEinkaufsListe.Rows.Count - 1      'Neueinträge vorausgesetzt
                    IdxRhf = -1
                    Idx = -1
                    For Cnt4 = 0 To UBound(EinkListeReihenfolge)
                        If TabelleEinkaufsListe.Rows(Cnt)(0) = EinkListeReihenfolge(Cnt4) Then 'wird "gedanklich" eingefügt...Index ist egal
                            IdxRhf = Cnt4
                            Exit For
                        End If
                    Next

                    ' The last row has no followers, so Idx stays -1 for it.
                    If Cnt < (TabelleEinkaufsListe.Rows.Count - 1) Then 'die Elemente nur bis zum vorletzten durchlaufen
                        For Cnt2 = Cnt + 1 To TabelleEinkaufsListe.Rows.Count - 1 'alle nachfolgenden durchlaufen...welches kommt als nächstes
                            For Cnt3 = 0 To UBound(EinkListeReihenfolge)   'das Array durchsuchen
                                If TabelleEinkaufsListe.Rows(Cnt2)(0) = EinkListeReihenfolge(Cnt3) Then 'Eintrag wurde gefunden?
                                    If Idx = -1 Or (Cnt3 < Idx) Then Idx = Cnt3 'einfügen
                                    Exit For
                                End If
                            Next
                        Next
                    End If

                    If IdxRhf > -1 Then                                 'Eintrag schon vorhanden...umsortieren
                        ' A known row that already comes before all its followers is left in
                        ' place. With Idx = -1 this test is true for any known row, so that row is
                        ' moved to the end of the order. A single-row list is excluded from this.
                        If (IdxRhf > Idx) And (TabelleEinkaufsListe.Rows.Count > 1) Then 'wenn nächstes kommt nach vorigen; nichts anhängen
                            Call Reihenfolge_Umsortieren(IdxRhf, Idx, TabelleEinkaufsListe.Rows(Cnt)(0)) 'Reihenfolge umsortieren
                        End If
                    Else                                                'Eintrag nicht vorhanden...einfügen
                        ' A new name goes in at Idx, or at the end when no following row has a
                        ' known position.
                        Call Reihenfolge_Umsortieren(-1, Idx, TabelleEinkaufsListe.Rows(Cnt)(0)) 'Reihenfolge umsortieren
                    End If

                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds EinkListeReihenfolge without the entry at IdxErsetzen when that is above -1. It
    ''' then inserts EintragName before position IdxEinf, or appends it when IdxEinf is -1. IdxEinf
    ''' is a position in the order as it was before the removal, so callers must pass an IdxErsetzen
    ''' greater than IdxEinf. ReihenfolgeSpeichern_EinkListe keeps this with its IdxRhf &gt; Idx
    ''' test.
    ''' </summary>
    Private Sub Reihenfolge_Umsortieren(ByVal IdxErsetzen As Integer, ByVal IdxEinf As Integer, ByVal EintragName As String)
        Dim Cnt6 As Integer                                             'Zählvariable
        Dim EinkListRef(0) As String                                    'Referenz-Arbeitsspeicher
        Dim Cnt7 As Integer                                             'Zählvariable
        Dim Cnt8 As Integer                                             'Zählvariable
        Dim Cnt9 As Integer                                             'Zählvariable
        Dim Cnt10 As Integer                                            'Zählvariable
        Dim Cnt11 As Integer                                            'Zählvariable
        Dim Cnt12 As Integer                                            'Zählvariable

        If IdxErsetzen > -1 Then                                        'muss der alte Eintrag entfernt werden
            For Cnt6 = 0 To UBound(EinkListeReihenfolge)
                If Not (IdxErsetzen = Cnt6) Then                        'diesen nicht speichern
                    If Cnt6 = 0 Or (Cnt6 = 1 And IdxErsetzen = 0) Then  'erster behaltener Eintrag
                        ReDim EinkListRef(0)
                    Else
                        ReDim Preserve EinkListRef(UBound(EinkListRef) + 1)
                    End If
                    EinkListRef(UBound(EinkListRef)) = EinkListeReihenfolge(Cnt6)
                End If
            Next

            ' After this loop EinkListRef and EinkListeReihenfolge hold the same entries, which
            ' the insert below relies on.
            For Cnt7 = 0 To UBound(EinkListRef)                         'Array reinitialisieren...aktuellen Stand speichern
                If Cnt7 = 0 Then                                        'erster Eintrag
                    ReDim EinkListeReihenfolge(0)
                Else
                    ReDim Preserve EinkListeReihenfolge(Cnt7)
                End If
                EinkListeReihenfolge(Cnt7) = EinkListRef(Cnt7)          'Array füllen
            Next
        Else                                                            'kann der alte Eintrag drinnen bleiben
            For Cnt7 = 0 To UBound(EinkListeReihenfolge)
                If Cnt7 = 0 Then                                        'erster Eintrag
                    ReDim EinkListRef(0)
                Else
                    ReDim Preserve EinkListRef(UBound(EinkListRef) + 1)
                End If
                EinkListRef(UBound(EinkListRef)) = EinkListeReihenfolge(Cnt7)
            Next
        End If

        If IdxEinf > -1 Then                                            'muss der neue Eintrag eingefügt werden
            If IdxEinf > 0 Then                                         'die Einfügereihenfolge wenn nötig umstellen
                ' ReDim Preserve keeps the first IdxEinf entries plus one slot for the new name.
                ' The loop then re-adds the rest from EinkListRef, shifted one place back.
                ' Example: EinkListRef A, B, C with IdxEinf 1 gives A, new, B, C.
                ReDim Preserve EinkListeReihenfolge(IdxEinf)
                EinkListeReihenfolge(IdxEinf) = EintragName
                For Cnt8 = IdxEinf To UBound(EinkListRef)
                    ReDim Preserve EinkListeReihenfolge(Cnt8 + 1)
                    EinkListeReihenfolge(Cnt8 + 1) = EinkListRef(Cnt8)
                Next
            Else
                ReDim EinkListeReihenfolge(0)
                EinkListeReihenfolge(0) = EintragName
                For Cnt9 = 0 To UBound(EinkListRef)
                    ReDim Preserve EinkListeReihenfolge(Cnt9 + 1)
                    EinkListeReihenfolge(UBound(EinkListeReihenfolge)) = EinkListRef(Cnt9)
                Next
            End If

        Else                                                            'kann der neue Eintrag am Ende angehängt werden
            ReDim Preserve EinkListeReihenfolge(UBound(EinkListeReihenfolge) + 1)
            EinkListeReihenfolge(UBound(EinkListeReihenfolge)) = EintragName
        End If

    End Sub

#End Region

#Region "Artikelnamen in Datei speichern"

    ''' <summary>
    ''' Adds a name to the suggestion list unless it is already there. The first name creates the
    ''' array.
    ''' </summary>
    Private Sub Speichern_ArtikelNamen(ByVal ArtikelName As String)
        Dim Cnt As Integer                                              'Zählvariable
        Dim Exist As Boolean = False                                    'Logische Variable ob schon vorhanden
        If Not (IsNothing(EinkListeArtikel)) Then
            For Cnt = 0 To UBound(EinkListeArtikel)                     'das Array durchlaufen
                If EinkListeArtikel(Cnt) = ArtikelName Then
                    Exist = True
                    Exit For
                End If
            Next
            If Exist = False Then                                       'aber nur, wenn der Eintrag noch nicht vorhanden ist
                ReDim Preserve EinkListeArtikel(UBound(EinkListeArtikel) + 1)
                EinkListeArtikel(UBound(EinkListeArtikel)) = ArtikelName
            End If
        Else
            ReDim EinkListeArtikel(0)
            EinkListeArtikel(0) = ArtikelName
        End If
    End Sub

#End Region

#Region "Anzeigen von Vorschlagtext"

    ''' <summary>
    ''' Fills in the first stored name that starts with the typed text and is longer than it, then
    ''' selects the added part so the next key typed replaces it. Example: typing "Mi" with "Milch"
    ''' stored gives "Milch" with "lch" selected (start 2, length 3).
    ''' </summary>
    Private Sub Artikel_Vorschlagen(ByRef txtText As System.Windows.Forms.TextBox)

        Dim Cnt As Integer                                              'Zählvariable
        Dim SpeicherTxt As String                                       'Temorärer Textspeicher

        SpeicherTxt = txtText.Text                                      'aktuellen Wert merken
        If BemZeigenAbbr = False Then                                   'nur dann vorschlagen, wenn nicht mit Backspace gelöscht wurde
            If Not (IsNothing(EinkListeArtikel)) Then
                For Cnt = 0 To UBound(EinkListeArtikel)
                    ' Matches are tried in the order the names were first stored.
                    If (txtText.Text = Mid(EinkListeArtikel(Cnt), 1, Len(txtText.Text))) And (txtText.Text <> EinkListeArtikel(Cnt)) Then
                        txtText.Text = EinkListeArtikel(Cnt)            'Vorschlagtext eintragen
                        txtText.SelectionStart = Len(SpeicherTxt)       'erst nach Zuweisung vom Text geht SelectionStart
                        txtText.SelectionLength = Len(txtText.Text) - txtText.SelectionStart
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

#End Region

#Region "Drucken"

    ''' <summary>
    ''' Draws a grey header box with the title across the printable width, then the entries in two
    ''' columns below it. Sizes come from PaperSize and Margins, in hundredths of an inch.
    ''' </summary>
    Private Sub prtDocEinkListe_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocEinkListe.PrintPage
        Dim PageBreite As Integer                                       'Arbeitsspeicher
        Dim PageHoehe As Integer                                        'Arbeitsspeicher
        Dim RectCurr As New Rectangle(1, 1, 1, 1)                       'Bereich der Überschrift
        Dim RectEink As New Rectangle(1, 1, 1, 1)                       'Bereich der Einkaufsliste
        Dim TxtSchriftFeinR As New Font("Arial", 10, FontStyle.Regular) 'Schrift; Normal
        Dim TxtSchriftFeinB As New Font("Arial", 10, FontStyle.Bold)    'Schrift; Bold
        Dim SbrShrift As New SolidBrush(Color.Black)                    'Schriftfarbe
        Dim SbrGrau As New SolidBrush(Color.Gray)                       'Hintergrund der Überschrift
        Dim SbrWeiss As New SolidBrush(Color.White)                     'Blindfarbe
        Dim Stift As New Pen(Color.Black)                               'Stift
        Dim Cnt As Integer                                              'Zählvariable
        ' Static, so the next PrintPage call continues with the row after the last one printed. It
        ' is reset to 0 when the list is done, so the next print starts at the top.
        Static Cnt2 As Integer                                          'Zählvariable; Zeilenzähler über mehrere Seiten
        Dim Breite As Single = 0                                        'Breite des breitesten Eintrags
        Dim PosX As Single                                              'Position des Textes; x
        Dim PosY As Single                                              'Position des Textes; y
        Dim DocTit As String                                            'Titel
        Dim Text_1 As String                                            'Bemerkung/Menge
        Dim Sprache As String                                           'Sprache


        'das Grundlayout erstellen; 
        '------------------------------------------------------------------------------

        PageBreite = prtDocEinkListe.DefaultPageSettings.PaperSize.Width 'Seitengröße Breite in Vorbereitung
        PageHoehe = prtDocEinkListe.DefaultPageSettings.PaperSize.Height 'Seitengröße Höhe in Vorbereitung

        'bei Papierausrichtung Querformat Breite und Höhe tauschen
        If prtDocEinkListe.DefaultPageSettings.Landscape = True Then
            Dim Tausch As Single                                        'Arbeitsspeicher
            Tausch = PageBreite
            PageBreite = PageHoehe
            PageHoehe = Tausch
        End If

        'Seitenränder ermitteln

        'einfachheitshalber, nur in einer Richtung
        Dim MargLeft As Integer = prtDocEinkListe.DefaultPageSettings.Margins.Left
        Dim MargRight As Integer = prtDocEinkListe.DefaultPageSettings.Margins.Right
        Dim MargTop As Integer = prtDocEinkListe.DefaultPageSettings.Margins.Top
        Dim MargBottom As Integer = prtDocEinkListe.DefaultPageSettings.Margins.Bottom

        'ausdruckbereiche als Recktangle festlegen
        RectCurr.X = MargLeft
        RectCurr.Y = MargTop
        RectCurr.Width = PageBreite - MargLeft - MargRight
        ' The header is 1.3 line heights of the bold font. The list area starts 1% of the page
        ' height below it and ends at the bottom margin.
        RectCurr.Height = e.Graphics.MeasureString("X", TxtSchriftFeinB).Height * 1.3

        RectEink.X = MargLeft
        RectEink.Y = RectCurr.Bottom + PageHoehe * 0.01
        RectEink.Width = RectCurr.Width
        RectEink.Height = PageHoehe - MargBottom - RectCurr.Bottom - PageHoehe * 0.01

        'Kopfdaten ausdrucken
        '------------------------------------------------------------------------------

        'Hintergründe drucken
        e.Graphics.FillRectangle(SbrGrau, RectCurr)                     'Hintergrund der Überschrift
        e.Graphics.DrawRectangle(Stift, RectCurr)                       'Umrahmung der Überschrift

        'Titel ausdrucken 
        Sprache = StandardEinstellungen.Sprache                         'aktuelle Sprache feststellen
        If Sprache = "Deutsch" Then                                     'bzw. Standardsprache auswählen
            DocTit = "Einkaufsliste" & " (" & Datum.Date & ")"          'angezeigte Zeit des Ausdrucks ermitteln und dem Text anhängen
        ElseIf Sprache = "English" Then                                 'bzw. Standardsprache auswählen
            DocTit = "Shoppinglist" & " (" & Datum.Date & ")"           'angezeigte Zeit des Ausdrucks ermitteln und dem Text anhängen
        Else
            DocTit = "Einkaufsliste" & " (" & Datum.Date & ")"          'angezeigte Zeit des Ausdrucks ermitteln und dem Text anhängen
        End If
        ' Centred on the page width and within the header box.
        e.Graphics.DrawString(DocTit, TxtSchriftFeinB, SbrShrift, _
                            (PageBreite / 2 - e.Graphics.MeasureString(DocTit, TxtSchriftFeinB).Width / 2), _
                            (RectCurr.Top + (RectCurr.Height / 2) - e.Graphics.MeasureString("X", TxtSchriftFeinB).Height / 2))

        'Daten ausdrucken
        '------------------------------------------------------------------------------

        'um die Breite des Textes zu erhalten, den breitesten Eintrag ermittel
        For Cnt = 0 To TabelleEinkaufsListe.Rows.Count - 1
            ' The remark column starts after the widest item name plus the width of "XXX". It is
            ' measured over all rows on every page, so the column lines up across pages.
            If e.Graphics.MeasureString(TabelleEinkaufsListe.Rows(Cnt)(0), TxtSchriftFeinR).Width > Breite Then
                Breite = e.Graphics.MeasureString(TabelleEinkaufsListe.Rows(Cnt)(0), TxtSchriftFeinR).Width
            End If
        Next
        Breite = Breite + e.Graphics.MeasureString("XXX", TxtSchriftFeinR).Width 'X wird als Abstand eingefügt
        PosX = MargLeft
        PosY = RectEink.Top

        Do
            ' The end-of-list test comes first, so a list that ends exactly at the bottom of a
            ' page does not ask for an extra page.
            If Cnt2 > (TabelleEinkaufsListe.Rows.Count - 1) Then
                Cnt2 = 0                                                'für den nächsten Ausdruck wieder von vorne beginnen
                e.HasMorePages = False
                Exit Do
            ElseIf PosY > RectEink.Bottom Then
                e.HasMorePages = True
                Exit Do
            Else
                e.Graphics.DrawString(TabelleEinkaufsListe.Rows(Cnt2)(0), TxtSchriftFeinR, SbrShrift, PosX, PosY)
                e.Graphics.DrawString(TabelleEinkaufsListe.Rows(Cnt2)(1), TxtSchriftFeinR, SbrShrift, PosX + Breite, PosY)
                ' Rows are 1.5 line heights of the regular font apart.
                PosY = PosY + e.Graphics.MeasureString("X", TxtSchriftFeinR).Height * 1.5
                Cnt2 = Cnt2 + 1
            End If
        Loop

    End Sub

#End Region

End Class
