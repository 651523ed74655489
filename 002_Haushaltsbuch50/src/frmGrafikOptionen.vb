''' <summary>
''' Form for editing the chart settings of three tabs (overviews, income/expenses, development) on a
''' working copy of the shared GrafikStandardEinstellungen. On load, the shared settings are copied
''' into TempGrafikStEinst and shown on the controls, and the captions are set in the current
''' language. The handlers for this form's own colour buttons, check boxes and radio buttons write
''' only to that copy. OK copies it back into the shared settings, while Cancel just closes, so none
''' of those edits reach the shared settings without OK. Three further buttons open a separate
''' colour form, set the shared AktuelleFarbenAuswahl first, and do so only when the relevant tables
''' hold positive amounts.
''' </summary>
Public Class frmGrafikOptionen

    ''' <summary>
    ''' Working copy of the chart settings; every edit made on this form lands here and reaches
    ''' GrafikStandardEinstellungen only through cmdOK_Click.
    ''' </summary>
    Private TempGrafikStEinst As GrfkStEinst

#Region " Programmcode "

    ''' <summary>
    ''' The copy must be filled before Anzeige_Fenster, which reads it into the controls. Setting
    ''' Checked there may raise the CheckedChanged handlers, which write the same values straight
    ''' back into the copy, so the round trip leaves it unchanged.
    ''' </summary>
    Private Sub frmGrafikOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Swap_GrfkStEinst(GrafikStandardEinstellungen, TempGrafikStEinst)

        Anzeige_Fenster()

        Einstellen_Sprache_GrafikOptionen()

    End Sub

    ''' <summary>
    ''' Closes without copying back, so every change held in TempGrafikStEinst is dropped and the
    ''' shared settings keep the values they had before the form opened.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies all ten settings from the working copy into the shared settings, then closes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Swap_GrfkStEinst(TempGrafikStEinst, GrafikStandardEinstellungen)

        Me.Close()

    End Sub

#Region " Übersichten "

    ''' <summary>
    ''' Each colour button follows the same steps: the dialog is preloaded with the current colour
    ''' so it opens there, and only on OK are both the working copy and the preview label updated;
    ''' on Cancel both stay as they were.
    ''' </summary>
    Private Sub cmdUebersHintergrund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUebersHintergrund.Click

        dlgColor.Color = TempGrafikStEinst.UebersHintergrundFarbe

        If dlgColor.ShowDialog() = DialogResult.OK Then

            TempGrafikStEinst.UebersHintergrundFarbe = dlgColor.Color
            lblUebersHintergrund.BackColor = dlgColor.Color

        End If

    End Sub

    ''' <summary>
    ''' Same preload-and-confirm pattern for the first column colour; the other three column buttons
    ''' differ only in the field and label they touch.
    ''' </summary>
    Private Sub cmdUebersSaeule1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUebersSaeule1.Click

        dlgColor.Color = TempGrafikStEinst.UebersSaeulenFarbe_1

        If dlgColor.ShowDialog() = DialogResult.OK Then

            TempGrafikStEinst.UebersSaeulenFarbe_1 = dlgColor.Color
            lblUebersSaeule1.BackColor = dlgColor.Color

        End If

    End Sub

    Private Sub cmdUebersSaeule2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUebersSaeule2.Click

        dlgColor.Color = TempGrafikStEinst.UebersSaeulenFarbe_2

        If dlgColor.ShowDialog() = DialogResult.OK Then

            TempGrafikStEinst.UebersSaeulenFarbe_2 = dlgColor.Color
            lblUebersSaeule2.BackColor = dlgColor.Color

        End If

    End Sub

    Private Sub cmdUebersSaeule3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUebersSaeule3.Click

        dlgColor.Color = TempGrafikStEinst.UebersSaeulenFarbe_3

        If dlgColor.ShowDialog() = DialogResult.OK Then

            TempGrafikStEinst.UebersSaeulenFarbe_3 = dlgColor.Color
            lblUebersSaeule3.BackColor = dlgColor.Color

        End If

    End Sub

    Private Sub cmdUebersSaeule4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUebersSaeule4.Click

        dlgColor.Color = TempGrafikStEinst.UebersSaeulenFarbe_4

        If dlgColor.ShowDialog() = DialogResult.OK Then

            TempGrafikStEinst.UebersSaeulenFarbe_4 = dlgColor.Color
            lblUebersSaeule4.BackColor = dlgColor.Color

        End If

    End Sub

    ''' <summary>
    ''' Stores the check box state directly; this also runs when Anzeige_Fenster sets Checked during
    ''' load.
    ''' </summary>
    Private Sub chkUebersWerte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUebersWerte.CheckedChanged

        TempGrafikStEinst.UebersWerteAnzeigen = chkUebersWerte.Checked

    End Sub

#End Region

#Region " Einnahmen/Ausgaben "

    ''' <summary>
    ''' Both radio handlers test rdbAusgTorte, so AusgDiagrammTyp is True for pie chart and False
    ''' for column chart, whichever button raised the event.
    ''' </summary>
    Private Sub rdbAusgTorte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusgTorte.CheckedChanged

        If rdbAusgTorte.Checked Then
            TempGrafikStEinst.AusgDiagrammTyp = True
        Else
            TempGrafikStEinst.AusgDiagrammTyp = False
        End If

    End Sub

    ''' <summary>
    ''' Tests rdbAusgTorte rather than its own button, so it always sets the same value as the pie
    ''' handler; when pie is unchecked, both handlers write False.
    ''' </summary>
    Private Sub rdbAusgSaeule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAusgSaeule.CheckedChanged

        If rdbAusgTorte.Checked Then
            TempGrafikStEinst.AusgDiagrammTyp = True
        Else
            TempGrafikStEinst.AusgDiagrammTyp = False
        End If

    End Sub

    Private Sub chkAusgWerte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAusgWerte.CheckedChanged

        TempGrafikStEinst.AusgWerteAnzeigen = chkAusgWerte.Checked

    End Sub

    ''' <summary>
    ''' Preload-and-confirm pattern for the income/expenses chart background.
    ''' </summary>
    Private Sub cmdAusgHintergr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAusgHintergr.Click

        dlgColor.Color = TempGrafikStEinst.AusgHintergrundfarbe

        If dlgColor.ShowDialog() = DialogResult.OK Then

            TempGrafikStEinst.AusgHintergrundfarbe = dlgColor.Color
            lblAusgHintergr.BackColor = dlgColor.Color

        End If

    End Sub

    ''' <summary>
    ''' The colour form is created up front and disposed at the end on both paths, even when it is
    ''' never shown. It opens only when the current month's fixed or variable expense sum is above
    ''' zero; with both at zero or below, a message appears instead.
    ''' </summary>
    Private Sub cmdAusgFarbenMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAusgFarbenMon.Click

        Dim frmFarben As New frmGrafikOptFarben

        If SummeAusgabenFix > 0 Or SummeAusgabenVar > 0 Then

            ' The shared selector is set before ShowDialog, so it holds "AusgabenMonat" for as
            ' long as the colour form is open.
            AktuelleFarbenAuswahl = "AusgabenMonat"

            frmFarben.ShowDialog()

        Else

            ' Any language value other than the two named falls back to the German text, the same
            ' rule used for the captions.
            Select Case StandardEinstellungen.Sprache

                Case "Deutsch"

                    MsgBox("Die Tabellen für diesen Monat sind noch leer. Keine Farbauswahl möglich!", , MsgTitle)

                Case "English"

                    MsgBox("This month's tables are still empty. Color-picking not possible!", , MsgTitle)

                Case Else

                    MsgBox("Die Tabellen für diesen Monat sind noch leer. Keine Farbauswahl möglich!", , MsgTitle)

            End Select

        End If

        frmFarben.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as the monthly button, but the test uses totals of the yearly fixed and variable
    ''' expense tables.
    ''' </summary>
    Private Sub cmdAusgFarbenJahr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAusgFarbenJahr.Click

        Dim frmFarben As New frmGrafikOptFarben
        Dim Formel1 As Single
        Dim Formel2 As Single

        ' Formel1 and Formel2 start at 0 and are passed to GesamtSumme; the test below reads them
        ' after both calls, so the form opens if either total is positive.
        GesamtSumme(TabelleAusgabenFixGesamt, Formel1)
        GesamtSumme(TabelleAusgabenVarGesamt, Formel2)

        If Formel1 > 0 Or Formel2 > 0 Then

            AktuelleFarbenAuswahl = "AusgabenJahr"

            frmFarben.ShowDialog()

        Else

            Select Case StandardEinstellungen.Sprache

                Case "Deutsch"

                    MsgBox("Die Tabellen für dieses Jahr sind noch leer. Keine Farbauswahl möglich!", , MsgTitle)

                Case "English"

                    MsgBox("This year's tables are still empty. Color-picking not possible!", , MsgTitle)

                Case Else

                    MsgBox("Die Tabellen für dieses Jahr sind noch leer. Keine Farbauswahl möglich!", , MsgTitle)

            End Select

        End If

        frmFarben.Dispose()

    End Sub

#End Region

#Region " Entwicklung "

    ''' <summary>
    ''' Preload-and-confirm pattern for the development chart background.
    ''' </summary>
    Private Sub cmdEntwHintergr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntwHintergr.Click

        dlgColor.Color = TempGrafikStEinst.EntwHintergrundfarbe

        If dlgColor.ShowDialog() = DialogResult.OK Then

            TempGrafikStEinst.EntwHintergrundfarbe = dlgColor.Color
            lblEntwHintergr.BackColor = dlgColor.Color

        End If

    End Sub

    ''' <summary>
    ''' Formel starts True, meaning no data found, and is cleared at the first month that holds a
    ''' positive amount.
    ''' </summary>
    Private Sub cmdEntwVerl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntwVerl.Click

        Dim frmFarben As New frmGrafikOptFarben
        Dim Formel As Boolean = True
        Dim i As Integer = 0

        ' Scans indices 0 to 11 of JahresEntwicklung and looks only at element 0 of each amount
        ' array. Example: if only index 3 has BetragAusVar(0) = 50, indices 0 to 3 are checked,
        ' Formel becomes False, the loop exits and the colour form opens.
        Do

            ' Or evaluates all three terms, so each array needs an element 0 even when the first
            ' term is already positive; negative amounts count as empty.
            If JahresEntwicklung(i).BetragEin(0) > 0 Or JahresEntwicklung(i).BetragAusFix(0) > 0 Or JahresEntwicklung(i).BetragAusVar(0) > 0 Then

                Formel = False

                Exit Do

            End If

            i = i + 1

        Loop Until i = 12

        ' Not Formel means at least one month held data.
        If Not Formel Then

            AktuelleFarbenAuswahl = "Entwicklung"

            frmFarben.ShowDialog()

        Else

            Select Case StandardEinstellungen.Sprache

                Case "Deutsch"

                    MsgBox("Die Tabellen für dieses Jahr sind noch leer. Keine Farbauswahl möglich!", , MsgTitle)

                Case "English"

                    MsgBox("This year's tables are still empty. Color-picking not possible!", , MsgTitle)

                Case Else

                    MsgBox("Die Tabellen für dieses Jahr sind noch leer. Keine Farbauswahl möglich!", , MsgTitle)

            End Select

        End If

        frmFarben.Dispose()

    End Sub

#End Region

#End Region

#Region " Funktionen "

    ''' <summary>
    ''' Copies ten settings field by field, one way only, from the first argument into the second;
    ''' Load uses it shared-to-copy and OK uses it copy-to-shared. A field added to GrfkStEinst but
    ''' not listed here is neither shown on the form nor saved back.
    ''' </summary>
    Private Sub Swap_GrfkStEinst( _
                            ByVal StEinst_1 As GrfkStEinst, _
                            ByRef StEinst_2 As GrfkStEinst)

        StEinst_2.UebersHintergrundFarbe = StEinst_1.UebersHintergrundFarbe
        StEinst_2.UebersSaeulenFarbe_1 = StEinst_1.UebersSaeulenFarbe_1
        StEinst_2.UebersSaeulenFarbe_2 = StEinst_1.UebersSaeulenFarbe_2
        StEinst_2.UebersSaeulenFarbe_3 = StEinst_1.UebersSaeulenFarbe_3
        StEinst_2.UebersSaeulenFarbe_4 = StEinst_1.UebersSaeulenFarbe_4
        StEinst_2.UebersWerteAnzeigen = StEinst_1.UebersWerteAnzeigen
        StEinst_2.AusgHintergrundfarbe = StEinst_1.AusgHintergrundfarbe
        StEinst_2.AusgDiagrammTyp = StEinst_1.AusgDiagrammTyp
        StEinst_2.AusgWerteAnzeigen = StEinst_1.AusgWerteAnzeigen
        StEinst_2.EntwHintergrundfarbe = StEinst_1.EntwHintergrundfarbe

    End Sub

    ''' <summary>
    ''' Pushes the working copy onto the controls, with the version check applied between the
    ''' overview part and the income/expenses part.
    ''' </summary>
    Private Sub Anzeige_Fenster()

        ' Übersichten
        lblUebersHintergrund.BackColor = TempGrafikStEinst.UebersHintergrundFarbe
        lblUebersSaeule1.BackColor = TempGrafikStEinst.UebersSaeulenFarbe_1
        lblUebersSaeule2.BackColor = TempGrafikStEinst.UebersSaeulenFarbe_2
        lblUebersSaeule3.BackColor = TempGrafikStEinst.UebersSaeulenFarbe_3
        lblUebersSaeule4.BackColor = TempGrafikStEinst.UebersSaeulenFarbe_4
        chkUebersWerte.Checked = TempGrafikStEinst.UebersWerteAnzeigen

        ' Disables the income/expenses and development tabs outside the full version; their values
        ' are still loaded, shown and copied back on OK.
        Einstellen_Version_GrafikOptionen()

        ' Einnahmen/Ausgaben
        If TempGrafikStEinst.AusgDiagrammTyp Then
            ' Only one radio is set; the handlers then derive AusgDiagrammTyp from rdbAusgTorte,
            ' giving back the stored value.
            rdbAusgTorte.Checked = True
        Else
            rdbAusgSaeule.Checked = True
        End If

        chkAusgWerte.Checked = TempGrafikStEinst.AusgWerteAnzeigen

        lblAusgHintergr.BackColor = TempGrafikStEinst.AusgHintergrundfarbe

        ' Entwicklung

        lblEntwHintergr.BackColor = TempGrafikStEinst.EntwHintergrundfarbe

    End Sub

    ''' <summary>
    ''' Sets captions by StandardEinstellungen.Sprache. Tab pages are addressed by index 0 to 2, so
    ''' reordering the tabs in the designer would put captions on the wrong pages.
    ''' </summary>
    Private Sub Einstellen_Sprache_GrafikOptionen()

        Select Case StandardEinstellungen.Sprache

            Case "Deutsch"

                ' Texte einsetzen
                Me.Text = "Grafik Optionen"

                cmdAbbrechen.Text = "Abbrechen"

                tabGrafikOpt.TabPages(0).Text = "Übersichten"
                lblBezUebersHintergr.Text = "Hintergrundfarbe"
                lblBezUebersSaeulen.Text = "Säulenfarben"
                lblUebersEin.Text = "(Einnahmen)"
                lblUebersAusFix.Text = "(Fixe Ausgaben)"
                lblUebersAusVar.Text = "(Var. Ausgaben)"
                lblUebersUebersch.Text = "(Übersch. / Fehlbetr.)"
                chkUebersWerte.Text = "Werte anzeigen"

                tabGrafikOpt.TabPages(1).Text = "Einnahmen/Ausgaben"
                grpAusgDiagrTyp.Text = "Diagrammtyp"
                rdbAusgTorte.Text = "Tortendiagramm"
                rdbAusgSaeule.Text = "Säulendiagramm"
                chkAusgWerte.Text = "Werte anzeigen"
                lblBezAusgHintergr.Text = "Hintergrundfarbe"
                lblBezAusgFarbenMon.Text = "Farben für monatl. Übersicht"
                lblBezAusgFarbenJahr.Text = "Farben für jährl./benutzerdef. Übersicht"

                tabGrafikOpt.TabPages(2).Text = "Entwicklung"
                lblBezEntwHintergr.Text = "Hintergrundfarbe"
                lblBezEntwVerl.Text = "Verlaufsfarben"

            Case "English"

                ' Texte einsetzen
                Me.Text = "Graphic options"

                cmdAbbrechen.Text = "Cancel"

                tabGrafikOpt.TabPages(0).Text = "Overviews"
                lblBezUebersHintergr.Text = "Backgroundcolor"
                lblBezUebersSaeulen.Text = "Columncolors"
                lblUebersEin.Text = "(Income)"
                lblUebersAusFix.Text = "(Fix expenses)"
                lblUebersAusVar.Text = "(Var. expenses)"
                lblUebersUebersch.Text = "(Profit / loss)"
                chkUebersWerte.Text = "Show values"

                tabGrafikOpt.TabPages(1).Text = "Income/Expenses"
                grpAusgDiagrTyp.Text = "Chart typ"
                rdbAusgTorte.Text = "Pie chart"
                rdbAusgSaeule.Text = "Column chart"
                chkAusgWerte.Text = "Show values"
                lblBezAusgHintergr.Text = "Backgroundcolor"
                lblBezAusgFarbenMon.Text = "Colors for monthly overview"
                lblBezAusgFarbenJahr.Text = "Colors for yearly/userdef. overview"

                tabGrafikOpt.TabPages(2).Text = "Development"
                lblBezEntwHintergr.Text = "Backgroundcolor"
                lblBezEntwVerl.Text = "Tracecolors"

            ' Repeats the German texts so any unrecognised language value still yields complete
            ' captions.
            Case Else

                ' Texte einsetzen
                Me.Text = "Grafik Optionen"

                cmdAbbrechen.Text = "Abbrechen"

                tabGrafikOpt.TabPages(0).Text = "Übersichten"
                lblBezUebersHintergr.Text = "Hintergrundfarbe"
                lblBezUebersSaeulen.Text = "Säulenfarben"
                lblUebersEin.Text = "(Einnahmen)"
                lblUebersAusFix.Text = "(Fixe Ausgaben)"
                lblUebersAusVar.Text = "(Var. Ausgaben)"
                lblUebersUebersch.Text = "(Übersch. / Fehlbetr.)"
                chkUebersWerte.Text = "Werte anzeigen"

                tabGrafikOpt.TabPages(1).Text = "Einnahmen/Ausgaben"
                grpAusgDiagrTyp.Text = "Diagrammtyp"
                rdbAusgTorte.Text = "Tortendiagramm"
                rdbAusgSaeule.Text = "Säulendiagramm"
                chkAusgWerte.Text = "Werte anzeigen"
                lblBezAusgHintergr.Text = "Hintergrundfarbe"
                lblBezAusgFarbenMon.Text = "Farben für monatl. Übersicht"
                lblBezAusgFarbenJahr.Text = "Farben für jährl./benutzerdef. Übersicht"

                tabGrafikOpt.TabPages(2).Text = "Entwicklung"
                lblBezEntwHintergr.Text = "Hintergrundfarbe"
                lblBezEntwVerl.Text = "Verlaufsfarben"

        End Select

    End Sub

    ''' <summary>
    ''' Tabs 1 and 2 are toggled by index; tab 0 (overviews) stays usable in every version.
    ''' </summary>
    Private Sub Einstellen_Version_GrafikOptionen()

        If StandardEinstellungen.Vollversion Then

            tabGrafikOpt.TabPages(1).Enabled = True
            tabGrafikOpt.TabPages(2).Enabled = True

        Else

            tabGrafikOpt.TabPages(1).Enabled = False
            tabGrafikOpt.TabPages(2).Enabled = False

        End If

    End Sub

#End Region

End Class
