' Lets the user edit categories, subcategories, language and storage options on working copies,
' and commits them only after the OK prompt is confirmed. Load fills the Temp* structures and the
' controls through the Swap_* and Show_* helpers, and the handlers shown here change only the
' Temp* category arrays and the list boxes. cmdOK_Click passes the Temp* data back through the
' same Swap_* helpers with their arguments reversed, applies any requested resets and closes the
' form. Cancel closes without that hand-back. The add handler and the list handlers share the
' selected category through IndexKateg, and selecting in one list clears the selection in the
' other.
Partial Public Class frmOptionen
    Inherits System.Windows.Forms.Form

#Region "frmOptionen: Collect"
#End Region

    '###################################################################################################################
    '### Event Handler #################################################################################################
    '###################################################################################################################

#Region "frmOptionen: Move & Show"
    Private Sub frmOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Publishes this instance in FormOptionen so that code outside the form can reach it while
        ' it is open.
        FormOptionen = Me

        ' Selects the income set before the first Show_Kateg, so that call fills the list from the
        ' income categories.
        rdbEin.Checked = True

        Swap_Kateg(KategEin, TempKategEin)
        Swap_Kateg(KategAusFix, TempKategAusFix)
        Swap_Kateg(KategAusVar, TempKategAusVar)

        Show_Kateg()
        Show_UnterKat()

        cmdAlpOrdnen.Image = imgOptionen.Images.Item(0)

        ' StandardEinstellungen and Waehrung are handed over before Show_Waehr and before the
        ' checkbox and language reads below, which all work from the Temp copies.
        Swap_StEinst(StandardEinstellungen, TempStandardEinst)
        Swap_Waehr(Waehrung, TempWaehrung)

        Show_Waehr()

        cmbSprache.Items.Add("Deutsch")
        cmbSprache.Items.Add("English")

        ' Any stored language other than the two listed falls back to Deutsch.
        Select Case TempStandardEinst.Sprache
            Case "Deutsch"
                cmbSprache.Text = "Deutsch"

            Case "English"
                cmbSprache.Text = "English"

            Case Else
                cmbSprache.Text = "Deutsch"

        End Select

        chkDefSpeichern.Checked = TempStandardEinst.KategDefWerte
        chkEinnahmenSpeichern.Checked = TempStandardEinst.EinahmenSpeichern
        chkAusgFixSpeichern.Checked = TempStandardEinst.AusgFixSpeichern
        chkSpaltBreiteSpeichern.Checked = TempStandardEinst.SpaltBreiteSpeichern

        ' The points-table copy is only made for the full version; the tab pages at indexes 3 and
        ' 4 are disabled otherwise.
        If StandardEinstellungen.Vollversion = True Then
            Swap_TabPunkteKonten(TempTabPunkte, TabellePunkteKonten)
            Show_PunkteKonten()
        End If

        chkEinkListeRhfSpeichern.Checked = TempStandardEinst.EinkListeRhf
        chkEinkListeArtikelSpeichern.Checked = TempStandardEinst.EinkListeArtikel

        If StandardEinstellungen.Vollversion = False Then
            tabOptionen.TabPages.Item(3).Enabled = False
            tabOptionen.TabPages.Item(4).Enabled = False
        End If

        Sprache_Einstellen_Optionen()
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' If Aenderung_Optionen reports no change, nothing is committed and the form simply
        ' closes.
        If Aenderung_Optionen() = True Then
            Dim frage As MsgBoxResult

            'Auswahl treffen
            '###############
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    frage = MsgBox("Die vorgenommenen Änderungen werden dauerhaft gespeichert. Soll der Vorgang fortgesetzt werden?", MsgBoxStyle.YesNo, MsgTitle)

                Case "English"
                    frage = MsgBox("The changes you have made will be saved permanently. Do you want to continue?", MsgBoxStyle.YesNo, MsgTitle)

                Case Else
                    frage = MsgBox("Die vorgenommenen Änderungen werden dauerhaft gespeichert. Soll der Vorgang fortgesetzt werden?", MsgBoxStyle.YesNo, MsgTitle)

            End Select

            ' Answering No leaves by Exit Sub before Me.Close, so the form stays open with all
            ' edits still pending.
            If frage = MsgBoxResult.No Then
                Exit Sub
            Else
                Swap_Kateg(TempKategEin, KategEin)
                Swap_Kateg(TempKategAusFix, KategAusFix)
                Swap_Kateg(TempKategAusVar, KategAusVar)

                Swap_StEinst(TempStandardEinst, StandardEinstellungen)
                Swap_Waehr(TempWaehrung, Waehrung)

                Swap_TabPunkteKonten(TabellePunkteKonten, TempTabPunkte)

                ' Zurückgesetzte Spaltenbreiten übernimmt das Hauptfenster beim nächsten Aufbau der Tabellen.
                If SpaltenBreite_Reset = True Then
                    ' These defaults are written after Swap_StEinst, so they apply to
                    ' StandardEinstellungen as it stands after the hand-back.
                    With StandardEinstellungen.SpaltenBreite
                        .BreiteEin_Kateg = 95 : .BreiteEin_UnterKateg = 95 : .BreiteEin_Datum = 70 : .BreiteEin_Betrag = 70 : .BreiteEin_Waehr = 55
                        .BreiteAusFix_Kateg = 95 : .BreiteAusFix_UnterKateg = 95 : .BreiteAusFix_Datum = 70 : .BreiteAusFix_Betrag = 70 : .BreiteAusFix_Waehr = 55
                        .BreiteAusVar_Kateg = 95 : .BreiteAusVar_UnterKateg = 95 : .BreiteAusVar_Datum = 70 : .BreiteAusVar_Betrag = 70 : .BreiteAusVar_Waehr = 55
                        .BreitePunkte_Name = 105 : .BreitePunkte_Punkte = 70 : .BreitePunkte_Datum = 70 : .BreitePunkte_Link = 145
                    End With
                End If

                If EinkListeRhf_Reset = True Then
                    ' The list is cleared and then written out at once, so the reset takes effect
                    ' without waiting for a later save.
                    EinkListeReihenfolge = Nothing
                    EinkListeReihenfolge_Write()
                End If

                If EinkListeArt_Reset = True Then
                    EinkListeArtikel = Nothing
                    EinkListeArtikel_Write()
                End If
            End If
        End If

        Me.Close()
    End Sub

    Private Sub lstKateg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstKateg.Click
        ' Clearing the other list keeps at most one selection alive, which cmdKatAendern relies on
        ' to know what to edit.
        lstUntKat.SelectedIndex = -1
    End Sub

    Private Sub lstKateg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstKateg.SelectedIndexChanged
        ' Deselecting fires this with -1, which is ignored so IndexKateg keeps the last chosen
        ' category for adding subcategories.
        If lstKateg.SelectedIndex > -1 Then
            IndexKateg = lstKateg.SelectedIndex
            Show_UnterKat()
        End If
    End Sub

    Private Sub lstUntKat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstUntKat.Click
        lstKateg.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Each radio button rebuilds both lists so they show the category set that now matches the
    ''' checked button.
    ''' </summary>
    Private Sub rdbEin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEin.Click
        Show_Kateg()
        Show_UnterKat()
    End Sub

    Private Sub rdbAusFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusFix.Click
        Show_Kateg()
        Show_UnterKat()
    End Sub

    Private Sub rdbAusVar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusVar.Click
        Show_Kateg()
        Show_UnterKat()
    End Sub

    Private Sub txtKateg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKateg.KeyPress
        ' Enter in either text box acts like the add button; KeyPressEventArgs passes as the
        ' EventArgs parameter.
        If e.KeyChar = Chr(Keys.Enter) Then
            cmdKatHinzfg_Click(sender, e)
        End If
    End Sub

    Private Sub txtUntkat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUntkat.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            cmdKatHinzfg_Click(sender, e)
        End If
    End Sub
#End Region

#Region "frmOptionen: Kategorien ändern / eintragen"
    ''' <summary>
    ''' A non-empty txtKateg adds a category, and the subcategory branch runs only when txtKateg is
    ''' empty. If both boxes are filled, only the category is added, and the subcategory text is
    ''' lost when both boxes are cleared at the end.
    ''' </summary>
    Private Sub cmdKatHinzfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKatHinzfg.Click
        If txtKateg.Text <> "" Then
            If rdbEin.Checked = True Then
                If Not IsNothing(TempKategEin) Then
                    ' Every new category starts with UnterKateg(0) = "break" and a matching
                    ' DefWert(0) = 0. That marker always stays the last UnterKateg entry, and
                    ' DefWert is kept at the same upper bound.
                    ReDim Preserve TempKategEin(UBound(TempKategEin) + 1)
                    TempKategEin(UBound(TempKategEin)).Name = txtKateg.Text
                    ReDim Preserve TempKategEin(UBound(TempKategEin)).DefWert(0)
                    TempKategEin(UBound(TempKategEin)).DefWert(0) = 0
                    ReDim Preserve TempKategEin(UBound(TempKategEin)).UnterKateg(0)
                    TempKategEin(UBound(TempKategEin)).UnterKateg(0) = "break"
                Else
                    ' With no categories yet, the array is created with the new entry as its only
                    ' element.
                    ReDim TempKategEin(0)
                    TempKategEin(0).Name = txtKateg.Text
                    ReDim TempKategEin(0).DefWert(0)
                    TempKategEin(0).DefWert(0) = 0
                    ReDim TempKategEin(0).UnterKateg(0)
                    TempKategEin(0).UnterKateg(0) = "break"
                End If
            End If

            If rdbAusFix.Checked = True Then
                If Not IsNothing(TempKategAusFix) Then
                    ReDim Preserve TempKategAusFix(UBound(TempKategAusFix) + 1)
                    TempKategAusFix(UBound(TempKategAusFix)).Name = txtKateg.Text
                    ReDim Preserve TempKategAusFix(UBound(TempKategAusFix)).DefWert(0)
                    TempKategAusFix(UBound(TempKategAusFix)).DefWert(0) = 0
                    ReDim Preserve TempKategAusFix(UBound(TempKategAusFix)).UnterKateg(0)
                    TempKategAusFix(UBound(TempKategAusFix)).UnterKateg(0) = "break"
                Else
                    ReDim TempKategAusFix(0)
                    TempKategAusFix(0).Name = txtKateg.Text
                    ReDim TempKategAusFix(0).DefWert(0)
                    TempKategAusFix(0).DefWert(0) = 0
                    ReDim TempKategAusFix(0).UnterKateg(0)
                    TempKategAusFix(0).UnterKateg(0) = "break"
                End If
            End If

            If rdbAusVar.Checked = True Then
                If Not IsNothing(TempKategAusVar) Then
                    ReDim Preserve TempKategAusVar(UBound(TempKategAusVar) + 1)
                    TempKategAusVar(UBound(TempKategAusVar)).Name = txtKateg.Text
                    ReDim Preserve TempKategAusVar(UBound(TempKategAusVar)).DefWert(0)
                    TempKategAusVar(UBound(TempKategAusVar)).DefWert(0) = 0
                    ReDim Preserve TempKategAusVar(UBound(TempKategAusVar)).UnterKateg(0)
                    TempKategAusVar(UBound(TempKategAusVar)).UnterKateg(0) = "break"
                Else
                    ReDim TempKategAusVar(0)
                    TempKategAusVar(0).Name = txtKateg.Text
                    ReDim TempKategAusVar(0).DefWert(0)
                    TempKategAusVar(0).DefWert(0) = 0
                    ReDim TempKategAusVar(0).UnterKateg(0)
                    TempKategAusVar(0).UnterKateg(0) = "break"
                End If
            End If


            Show_Kateg()
            ' The new category is the last array element, so selecting the last entry makes
            ' SelectedIndexChanged store it in IndexKateg and refresh the subcategory list.
            lstKateg.SelectedIndex = lstKateg.Items.Count - 1
        End If

        If txtKateg.Text = "" And txtUntkat.Text <> "" Then
            ' Without a category selection, the IndexKateg left by the last selection (for example
            ' before a click in lstUntKat cleared lstKateg) decides where the subcategory goes.
            If lstKateg.SelectedIndex > -1 Then 'adjust Listindex Kategorie
                IndexKateg = lstKateg.SelectedIndex
            End If

            If rdbEin.Checked = True Then
                ' An empty set has no category to attach to, so the user is told and the handler
                ' leaves before the text boxes are cleared.
                If IsNothing(TempKategEin) Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            Call MsgBox("Um eine Unterkategorie zu erstellen muss eine Kategorie vorhanden sein!", MsgBoxStyle.OkOnly, MsgTitle)

                        Case "English"
                            Call MsgBox("In order to define a sub category, a category must exist!", MsgBoxStyle.OkOnly, MsgTitle)

                        Case Else
                            Call MsgBox("Um eine Unterkategorie zu erstellen muss eine Kategorie vorhanden sein!", MsgBoxStyle.OkOnly, MsgTitle)

                    End Select
                    Exit Sub
                Else
                    ' The list grows by one and the old "break" slot takes the new name. Example:
                    ' {"Rent","break"} (UBound 1) becomes {"Rent","","break"}, then
                    ' {"Rent",text,"break"}, and DefWert grows to UBound 2 with its last value set
                    ' to 0.
                    ReDim Preserve TempKategEin(IndexKateg).UnterKateg(UBound(TempKategEin(IndexKateg).UnterKateg) + 1)
                    TempKategEin(IndexKateg).UnterKateg(UBound(TempKategEin(IndexKateg).UnterKateg)) = "break"
                    TempKategEin(IndexKateg).UnterKateg(UBound(TempKategEin(IndexKateg).UnterKateg) - 1) = txtUntkat.Text
                    ReDim Preserve TempKategEin(IndexKateg).DefWert(UBound(TempKategEin(IndexKateg).UnterKateg))
                    TempKategEin(IndexKateg).DefWert(UBound(TempKategEin(IndexKateg).UnterKateg)) = 0
                End If
            End If

            If rdbAusFix.Checked = True Then
                If IsNothing(TempKategAusFix) Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            Call MsgBox("Um eine Unterkategorie zu erstellen muss eine Kategorie vorhanden sein!", MsgBoxStyle.OkOnly, MsgTitle)

                        Case "English"
                            Call MsgBox("In order to define a sub category, a category must exist!", MsgBoxStyle.OkOnly, MsgTitle)

                        Case Else
                            Call MsgBox("Um eine Unterkategorie zu erstellen muss eine Kategorie vorhanden sein!", MsgBoxStyle.OkOnly, MsgTitle)

                    End Select
                    Exit Sub
                Else
                    ' Same append as for income: the "break" marker moves one slot up and the new
                    ' text takes its old place.
                    ReDim Preserve TempKategAusFix(IndexKateg).UnterKateg(UBound(TempKategAusFix(IndexKateg).UnterKateg) + 1)
                    TempKategAusFix(IndexKateg).UnterKateg(UBound(TempKategAusFix(IndexKateg).UnterKateg)) = "break"
                    TempKategAusFix(IndexKateg).UnterKateg(UBound(TempKategAusFix(IndexKateg).UnterKateg) - 1) = txtUntkat.Text
                    ReDim Preserve TempKategAusFix(IndexKateg).DefWert(UBound(TempKategAusFix(IndexKateg).UnterKateg))
                    TempKategAusFix(IndexKateg).DefWert(UBound(TempKategAusFix(IndexKateg).UnterKateg)) = 0
                End If
            End If

            If rdbAusVar.Checked = True Then
                If IsNothing(TempKategAusVar) Then
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            Call MsgBox("Um eine Unterkategorie zu erstellen muss eine Kategorie vorhanden sein!", MsgBoxStyle.OkOnly, MsgTitle)

                        Case "English"
                            Call MsgBox("In order to define a sub category, a category must exist!", MsgBoxStyle.OkOnly, MsgTitle)

                        Case Else
                            Call MsgBox("Um eine Unterkategorie zu erstellen muss eine Kategorie vorhanden sein!", MsgBoxStyle.OkOnly, MsgTitle)

                    End Select
                    Exit Sub
                Else
                    ' Same append for variable expenses, again keeping DefWert at the upper bound
                    ' of UnterKateg.
                    ReDim Preserve TempKategAusVar(IndexKateg).UnterKateg(UBound(TempKategAusVar(IndexKateg).UnterKateg) + 1)
                    TempKategAusVar(IndexKateg).UnterKateg(UBound(TempKategAusVar(IndexKateg).UnterKateg)) = "break"
                    TempKategAusVar(IndexKateg).UnterKateg(UBound(TempKategAusVar(IndexKateg).UnterKateg) - 1) = txtUntkat.Text
                    ReDim Preserve TempKategAusVar(IndexKateg).DefWert(UBound(TempKategAusVar(IndexKateg).UnterKateg))
                    TempKategAusVar(IndexKateg).DefWert(UBound(TempKategAusVar(IndexKateg).UnterKateg)) = 0
                End If

            End If

            Show_UnterKat()
            ' Setting -1 is ignored by SelectedIndexChanged, so IndexKateg stays on the category
            ' that just gained the entry.
            lstKateg.SelectedIndex = -1
            lstUntKat.SelectedIndex = lstUntKat.Items.Count - 1
        End If

        txtKateg.Clear()
        txtUntkat.Clear()
    End Sub

    Private Sub cmdKatAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKatAendern.Click
        ' The dialog is created before the check and disposed after it, so it is released whether
        ' or not it was shown.
        Dim ChangeKateg As New frmMiscTextAendern

        ' Requires a selection in either list; otherwise the click does nothing.
        If lstKateg.SelectedIndex > -1 Or lstUntKat.SelectedIndex > -1 Then
            ChangeKateg.ShowDialog()

            ' Both lists are rebuilt after the modal dialog closes, so edits made there appear at
            ' once.
            Show_Kateg()
            Show_UnterKat()
        End If

        ChangeKateg.Dispose()
    End Sub
#End Region

End Class
