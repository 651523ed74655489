' Shows and prints the charts of the household book: a short monthly overview, monthly and yearly
' expenses, a yearly overview, a development chart and user-defined variants of these. On load the
' form builds its printing fonts, brushes and pens, sets up language and the development lists,
' and then replays the menu handler named by AktuelleGrafik, or closes at once if that key is
' unknown. Each chart handler checks its own menu item and clears the other five, stores its
' number in LetzterMenuPunkt, adjusts the window and the side controls, redraws, and hides or
' refills the category submenu. The checked menu item is the form's record of the current chart,
' which the print and options handlers read later. Every figure is taken from mdlDateiInOut, where
' a sum of -1 means no usable data. The category submenu items write a kind and a zero-based index
' into mdlDateiInOut.AktuelleGrafikKateg and then open the category view.
Option Explicit On

Partial Public Class frmGrafik
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The drawing objects are created before the dispatch at the end of this handler, so they
    ''' already exist when the selected chart handler runs and draws for the first time.
    ''' </summary>
    Private Sub frmGrafik_Load(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles MyBase.Load

        'Dient zum Anzeigen if frmHauptfenster, if Form skaliert wurde
        mdlDateiInOut.FormGrafik = Me

        'Druckobjekte (Kopfhöhe in Zeilen der großen fetten Schrift)
        DruckFontGross = New Font("Arial", 16)
        ' Fonts built with only a family and a size are measured in points, so the three sizes 16,
        ' 10 and 8 are point sizes.
        DruckFontGross_Fett = New Font("Arial", 16, FontStyle.Bold)
        DruckFontMittel = New Font("Arial", 10)
        DruckFontMittel_Fett = New Font("Arial", 10, FontStyle.Bold)
        DruckFontKlein = New Font("Arial", 8)
        ' The colon lets each line hold two declarations. One black and one grey pen are created,
        ' along with black, grey, red and white brushes.
        Brush_Schwarz = New SolidBrush(Color.Black) : Brush_Grau = New SolidBrush(Color.Gray)
        Brush_Rot = New SolidBrush(Color.Red) : Brush_Weiss = New SolidBrush(Color.White)
        Pen_Schwarz = New Pen(Color.Black) : Pen_Grau = New Pen(Color.Gray)
        RelKopfHoehe = 2

        'Stellt die Sprache ein
        Call Einstellen_Sprache_Grafik()

        ' This runs after the language setup and before the development lists are initialised and
        ' filled.
        Call Einstellen_Version_Grafik()

        'Initialisiert Entwicklungsliste
        Call Initialisiere_CheckEntwListen(mdlDateiInOut.JahresEntwicklung)

        'Default-Einstellung
        rdbEinnahmen.Checked = True

        'Jahresentwicklung befüllen
        Call Befuelle_EntwicklungsListe(mdlDateiInOut.JahresEntwicklung)

        'Kategorien "ausblenden"
        Call Ausblenden_SubMenu_Kategorien()

        'Benutzerdef. Grafik
        Select Case AktuelleGrafik
            ' Each recognised key calls the matching menu handler with the load event's own sender
            ' and e, so the first chart is built exactly as if the user had clicked it. Any other
            ' value closes the form right away. Closed then clears AktuelleGrafik again, so a
            ' caller must set one of these five keys before every showing.
            Case "MonatsUebers" : Call mnuMonat_Click(sender, e)
            Case "AusgabenUebersMon" : Call mnuAusgabenMon_Click(sender, e)
            Case "JahresUebers" : Call mnuJahr_Click(sender, e)
            Case "AusgabenUebersJahr" : Call mnuAusgabenJahr_Click(sender, e)
            Case "Entwicklung" : Call mnuEntwicklung_Click(sender, e)
            Case Else : Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' This handler runs however the form closes, whether through mnuBeenden, through the Close
    ''' call at the end of Load or through the window itself. In each case AktuelleGrafik is
    ''' cleared.
    ''' </summary>
    Private Sub frmGrafik_Closed(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles Me.Closed

        'HINWEIS (muss für Hauptfenster gelten! Andernfalls Fehler!)

        'Grafik-Typ (BenutzDef) wird zurückgesetzt
        AktuelleGrafik = ""

    End Sub

    ''' <summary>
    ''' Printing is refused silently when the figures behind the current chart hold a -1 marker. The
    ''' document name depends on which chart menu is checked, and the print dialog decides whether
    ''' Print is called at all.
    ''' </summary>
    Private Sub mnuDrucken_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles mnuDrucken.Click

        ' Zaehler is the month index, 0 to 11, into JahresUebersicht.
        Dim Zaehler As Integer

        'Kontrolle, ob Daten vorhanden sind
        If mnuJahr.Checked = True Or mnuEntwicklung.Checked = True Then
            ' Only the yearly overview and the development chart are checked month by month. A
            ' single month with a -1 in any of its three sums ends the handler with no message.
            For Zaehler = 0 To 11 Step 1
                If mdlDateiInOut.JahresUebersicht(Zaehler).SummeEin = -1 _
                Or mdlDateiInOut.JahresUebersicht(Zaehler).SummeAusFix = -1 _
                Or mdlDateiInOut.JahresUebersicht(Zaehler).SummeAusVar = -1 Then
                    Exit Sub
                End If
            Next
        Else
            ' All other charts, including the yearly expenses and the user-defined chart, are
            ' checked against the current month's three sums only.
            If mdlDateiInOut.SummeAusgabenFix = -1 _
            Or mdlDateiInOut.SummeAusgabenVar = -1 _
            Or mdlDateiInOut.SummeEinnahmen = -1 Then
                Exit Sub
            End If
        End If

        If (mnuMonat.Checked = True Or mnuAusgabenMon.Checked = True) Then

            ' Format with "00" pads the month to two digits. For year Y and month 3 the name is
            ' "Haushaltsbuch_Y_03".
            prtDocGrafik.DocumentName = ("Haushaltsbuch_" _
            & mdlDateiInOut.Datum.Year & "_" _
            & Format(mdlDateiInOut.Datum.Month, "00"))
        Else
            If (mnuJahr.Checked = True Or mnuAusgabenJahr.Checked = True _
            Or mnuEntwicklung.Checked = True) Then
                ' The three yearly charts carry only the year in the name, for example
                ' "Haushaltsbuch_Y".
                prtDocGrafik.DocumentName = ("Haushaltsbuch_" _
                & mdlDateiInOut.Datum.Year)
            Else
                ' This branch is reached only when none of the five standard chart items is
                ' checked, which in practice means the user-defined chart is shown.
                prtDocGrafik.DocumentName = ("Haushaltsbuch")
            End If
        End If
        ' The dialog is bound to the document so that the printer and settings the user picks
        ' apply to it. Print runs only when the dialog returns OK, and cancelling leaves
        ' everything unchanged.
        dlgPrintGrafik.Document = prtDocGrafik
        If dlgPrintGrafik.ShowDialog() = DialogResult.OK Then
            prtDocGrafik.Print()
        End If

    End Sub

    ''' <summary>
    ''' Closing this form also fires the Closed handler above, which clears AktuelleGrafik.
    ''' </summary>
    Private Sub mnuBeenden_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles mnuBeenden.Click

        'Form grafik wird geschlossen (Kategorien bleiben geladen)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Monthly short overview. The handler numbers are 0 for month, 1 for monthly expenses, 2 for
    ''' year, 3 for yearly expenses, 4 for development and 5 for user-defined. mnuBenutzerDef_Click
    ''' reads LetzterMenuPunkt to restore the previous chart when its dialog is cancelled, and the
    ''' checked item is what mnuDrucken and mnuOptionen later read.
    ''' </summary>
    Private Sub mnuMonat_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles mnuMonat.Click

        'Menüeinstellungen
        mnuMonat.Checked = True
        ' Exactly one chart item stays checked. The printing and redrawing handlers test these
        ' flags in a fixed order, so a second checked item would be overridden by whichever is
        ' tested first.
        mnuAusgabenMon.Checked = False
        mnuJahr.Checked = False
        mnuAusgabenJahr.Checked = False
        mnuEntwicklung.Checked = False
        mnuBenutzerDef.Checked = False

        'Letzten Menüpunkt merken
        LetzterMenuPunkt = 0

        'Fensterbreite einstellen
        Call Einstellen_FensterGroesse()

        'Übersicht einstellen
        grpUebersicht.Visible = True

        'Sprache einstellen
        Call Einstellen_Sprache_Grafik()

        'Diagramm-Auswahl unsichtbar
        grpDiagrAusw.Visible = False

        'Listbox invisible
        lstKateg.Visible = False

        'Buttton invisible
        cmdSelekt.Visible = False

        'Textfelder befüllen
        If (mdlDateiInOut.SummeEinnahmen = -1 _
        Or mdlDateiInOut.SummeAusgabenFix = -1 _
        Or mdlDateiInOut.SummeAusgabenVar = -1) Then
            ' A -1 in any of the three sums means the month has no valid data, so all four labels
            ' show "Fehler" and the label colour is left as it was. Drawing below still runs with
            ' these same values.
            lblEin.Text = "Fehler"
            lblAusFix.Text = "Fehler"
            lblAusVar.Text = "Fehler"
            lblUebersch.Text = "Fehler"
        Else
            lblEin.Text = Format(mdlDateiInOut.SummeEinnahmen, "0.00")
            lblAusFix.Text = Format(mdlDateiInOut.SummeAusgabenFix, "0.00")
            lblAusVar.Text = Format(mdlDateiInOut.SummeAusgabenVar, "0.00")
            ' The surplus is income minus the two expense sums. For example, 2000 − (800 + 450)
            ' gives "750.00".
            lblUebersch.Text = Format((mdlDateiInOut.SummeEinnahmen - _
            (mdlDateiInOut.SummeAusgabenFix + _
             mdlDateiInOut.SummeAusgabenVar)), "0.00")
            ' The sign is read back from the rounded text, not from the raw sum. A value that
            ' rounds to zero parses as zero and is therefore shown in black.
            If CSng(lblUebersch.Text) < 0 Then
                lblUebersch.ForeColor = Color.Red
            Else
                lblUebersch.ForeColor = Color.Black
            End If
        End If

        'Währungs-Anzeige
        lblUeberWaehr1.Text = StandardEinstellungen.StWaehrung.Name
        lblUeberWaehr2.Text = StandardEinstellungen.StWaehrung.Name
        lblUeberWaehr3.Text = StandardEinstellungen.StWaehrung.Name
        lblUeberWaehr4.Text = StandardEinstellungen.StWaehrung.Name

        'Zeichnen
        Call Zeichne_UebersichtKurz(mdlDateiInOut.SummeEinnahmen, _
                                    mdlDateiInOut.SummeAusgabenFix, _
                                    mdlDateiInOut.SummeAusgabenVar)
        'Submenü ausblemden
        Call Ausblenden_SubMenu_Kategorien()

    End Sub

    ''' <summary>
    ''' Monthly expense chart. The overview group is hidden and the chart is drawn from the current
    ''' month's fixed and variable expense tables.
    ''' </summary>
    Private Sub mnuAusgabenMon_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles mnuAusgabenMon.Click

        'Menüeinstellungen
        mnuMonat.Checked = False
        ' The same exclusive checking as in mnuMonat_Click applies, here with number 1.
        mnuAusgabenMon.Checked = True
        mnuJahr.Checked = False
        mnuAusgabenJahr.Checked = False
        mnuEntwicklung.Checked = False
        mnuBenutzerDef.Checked = False

        'Letzten Menüpunkt merken
        LetzterMenuPunkt = 1

        'Fensterbreite einstellen
        Call Einstellen_FensterGroesse()

        'Übersicht einstellen
        grpUebersicht.Visible = False

        'Diagramm-Auswahl unsichtbar
        grpDiagrAusw.Visible = False

        'Listbox invisible
        lstKateg.Visible = False

        'Buttton invisible
        cmdSelekt.Visible = False

        'Sprache einstellen
        Call Einstellen_Sprache_Grafik()

        'Zeichnen
        Call Zeichne_Ausgaben(mdlDateiInOut.TabelleAusgabenFix, _
                              mdlDateiInOut.TabelleAusgabenVar)

        'Submenü ausblemden
        Call Ausblenden_SubMenu_Kategorien()

        'Submenü füllen (kein Default!)
        Call Anzeige_SubMenu_Kategorien("Ausgaben", _
                                        mdlDateiInOut.TabelleAusgabenFix, _
                                        mdlDateiInOut.TabelleAusgabenVar)

    End Sub

    ''' <summary>
    ''' Yearly overview. The twelve monthly sums are converted into the default currency, added up
    ''' and shown in the overview labels. The chart itself is drawn from JahresUebersicht.
    ''' </summary>
    Private Sub mnuJahr_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles mnuJahr.Click

        ' WaehrFaktor converts one month's amounts into the default currency. A value of 0 marks a
        ' month whose currency could not be found.
        Dim WaehrFaktor As Single

        ' Locals in VB start at zero on every call, so the three totals begin at 0 each time the
        ' menu item is clicked.
        Dim AusgFixGesDez As Single
        Dim AusgVarGesDez As Single
        Dim EinnahmenGesDez As Single

        'Menüeinstellungen
        mnuMonat.Checked = False
        mnuAusgabenMon.Checked = False
        mnuJahr.Checked = True
        mnuAusgabenJahr.Checked = False
        mnuEntwicklung.Checked = False
        mnuBenutzerDef.Checked = False

        'Letzten Menüpunkt merken
        LetzterMenuPunkt = 2

        'Fensterbreite einstellen
        Call Einstellen_FensterGroesse()

        'Übersicht einstellen
        grpUebersicht.Visible = True

        'Diagramm-Auswahl unsichtbar
        grpDiagrAusw.Visible = False

        'Listbox invisible
        lstKateg.Visible = False

        'Buttton invisible
        cmdSelekt.Visible = False

        'Sprache einstellen
        Call Einstellen_Sprache_Grafik()

        For i = 0 To 11 Step 1
            ' A -1 in any sum of month i stops the whole summation. The labels show "Fehler", the
            ' long chart is still drawn, and Exit Sub skips the currency labels and the submenu
            ' hiding that the normal path does below.
            If (mdlDateiInOut.JahresUebersicht(i).SummeEin = -1 Or _
                mdlDateiInOut.JahresUebersicht(i).SummeAusFix = -1 Or _
                mdlDateiInOut.JahresUebersicht(i).SummeAusVar = -1) Then
                lblEin.Text = "Fehler"
                lblAusFix.Text = "Fehler"
                lblAusVar.Text = "Fehler"
                lblUebersch.Text = "Fehler"

                Call Zeichne_UebersichtLang(mdlDateiInOut.JahresUebersicht, _
                                            1, mdlDateiInOut.Datum.Year)
                Exit Sub
            End If

            'Jahres-Übersicht wird in die Default-Währung umgerechnet
            WaehrFaktor = 0
            ' This is a linear search by name through the currency table, taking the first match.
            ' The factor is the month currency's Faktor divided by the default currency's Faktor.
            ' With 2 and 1 the factor is 2, so a month income of 100 adds 200 to the total.
            For j = 0 To UBound(mdlDateiInOut.Waehrung, 1) Step 1
                If (mdlDateiInOut.JahresUebersicht(i).Waehrung = _
                    mdlDateiInOut.Waehrung(j).Name) Then
                    WaehrFaktor = (mdlDateiInOut.Waehrung(j).Faktor / _
                                   mdlDateiInOut.StandardEinstellungen.StWaehrung.Faktor)
                    Exit For
                End If
            Next j
            ' The factor stays 0 when no currency name matches, or when the matching Faktor is
            ' itself 0. Both cases take the same error path as a -1 sum.
            If (WaehrFaktor = 0) Then     'in mdlDateiInOut.Waehrung nicht vorhanden
                lblEin.Text = "Fehler"
                lblAusFix.Text = "Fehler"
                lblAusVar.Text = "Fehler"
                lblUebersch.Text = "Fehler"

                Call Zeichne_UebersichtLang(mdlDateiInOut.JahresUebersicht, _
                                            1, mdlDateiInOut.Datum.Year)
                Exit Sub
            Else
                ' Each converted month is added to its running total, so after the twelfth pass
                ' the totals cover the whole year.
                EinnahmenGesDez = EinnahmenGesDez + _
                   (mdlDateiInOut.JahresUebersicht(i).SummeEin * WaehrFaktor)
                AusgFixGesDez = AusgFixGesDez + _
                   (mdlDateiInOut.JahresUebersicht(i).SummeAusFix * WaehrFaktor)
                AusgVarGesDez = AusgVarGesDez + _
                   (mdlDateiInOut.JahresUebersicht(i).SummeAusVar * WaehrFaktor)
            End If
        Next

        ' The labels get the converted totals, so in this chart they are in the default currency,
        ' unlike the monthly overview.
        lblEin.Text = Format(EinnahmenGesDez, "0.00")
        lblAusFix.Text = Format(AusgFixGesDez, "0.00")
        lblAusVar.Text = Format(AusgVarGesDez, "0.00")
        lblUebersch.Text = Format((EinnahmenGesDez - _
        (AusgFixGesDez + AusgVarGesDez)), "0.00")

        ' As in the monthly overview, the sign check uses the formatted two-decimal text.
        If CSng(lblUebersch.Text) < 0 Then
            lblUebersch.ForeColor = Color.Red
        Else
            lblUebersch.ForeColor = Color.Black
        End If

        'Währungs-Anzeige
        lblUeberWaehr1.Text = StandardEinstellungen.StWaehrung.Name
        lblUeberWaehr2.Text = StandardEinstellungen.StWaehrung.Name
        lblUeberWaehr3.Text = StandardEinstellungen.StWaehrung.Name
        lblUeberWaehr4.Text = StandardEinstellungen.StWaehrung.Name

        ' The chart receives the unconverted monthly array. The currency conversion above feeds
        ' only the four labels.
        Call Zeichne_UebersichtLang(mdlDateiInOut.JahresUebersicht, _
                                    1, mdlDateiInOut.Datum.Year)
        'Submenü ausblemden
        Call Ausblenden_SubMenu_Kategorien()

    End Sub

    ''' <summary>
    ''' Yearly expense chart. It draws from the year totals TabelleAusgabenFixGesamt and
    ''' TabelleAusgabenVarGesamt and fills the expenses submenu from the same tables, with no check
    ''' for -1 markers.
    ''' </summary>
    Private Sub mnuAusgabenJahr_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles mnuAusgabenJahr.Click

        'Menüeinstellungen
        mnuMonat.Checked = False
        mnuAusgabenMon.Checked = False
        mnuJahr.Checked = False
        mnuAusgabenJahr.Checked = True
        mnuEntwicklung.Checked = False
        mnuBenutzerDef.Checked = False

        'Letzten Menüpunkt merken
        LetzterMenuPunkt = 3

        'Fensterbreite einstellen
        Call Einstellen_FensterGroesse()

        'Übersicht einstellen
        grpUebersicht.Visible = False

        'Diagramm-Auswahl unsichtbar
        grpDiagrAusw.Visible = False

        'Listbox invisible
        lstKateg.Visible = False

        'Buttton invisible
        cmdSelekt.Visible = False

        'Sprache einstellen
        Call Einstellen_Sprache_Grafik()

        'Zeichnen
        Call Zeichne_Ausgaben(TabelleAusgabenFixGesamt, _
                              TabelleAusgabenVarGesamt)

        'Submenü ausblemden
        Call Ausblenden_SubMenu_Kategorien()

        'Submenü füllen (kein Default!)
        Call Anzeige_SubMenu_Kategorien("Ausgaben", _
                                        mdlDateiInOut.TabelleAusgabenFixGesamt, _
                                        mdlDateiInOut.TabelleAusgabenVarGesamt)


    End Sub

    ''' <summary>
    ''' Development chart. The diagram selection group takes the place of the hidden overview group.
    ''' The category list and the select button are stacked beneath it, and the lists are rebuilt
    ''' from JahresEntwicklung before drawing.
    ''' </summary>
    Private Sub mnuEntwicklung_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles mnuEntwicklung.Click

        'Menüeinstellungen
        mnuMonat.Checked = False
        mnuAusgabenMon.Checked = False
        mnuJahr.Checked = False
        mnuAusgabenJahr.Checked = False
        mnuEntwicklung.Checked = True
        mnuBenutzerDef.Checked = False

        'Letzten Menüpunkt merken
        LetzterMenuPunkt = 4

        'Fensterbreite einstellen
        Call Einstellen_FensterGroesse()

        'Übersicht einstellen
        grpUebersicht.Visible = False

        'Diagramm-Auswahl sichtbar
        grpDiagrAusw.Top = grpUebersicht.Top
        grpDiagrAusw.Left = grpUebersicht.Left
        ' Income is selected again on every click, so an earlier radio-button choice does not
        ' carry over.
        rdbEinnahmen.Checked = True
        grpDiagrAusw.Visible = True

        'Listbox invisible
        lstKateg.Top = grpDiagrAusw.Top + grpDiagrAusw.Height + 10
        lstKateg.Visible = True

        'Buttton invisible
        cmdSelekt.Top = lstKateg.Top + lstKateg.Height + 10
        cmdSelekt.Visible = True

        'Sprache einstellen
        Call Einstellen_Sprache_Grafik()

        'CheckListen initialisieren
        Call Initialisiere_CheckEntwListen(mdlDateiInOut.JahresEntwicklung)

        'Entwicklung befüllen
        Call Befuelle_EntwicklungsListe(mdlDateiInOut.JahresEntwicklung)

        'Zeichnen
        Call Zeichne_Entwicklung()

        'Submenü ausblemden
        Call Ausblenden_SubMenu_Kategorien()

    End Sub

    ''' <summary>
    ''' User-defined chart. A modal dialog runs first, and GrafikBenutzTyp is read only after it
    ''' closes. A value above 0 chooses one of four layouts, and any other value restores the chart
    ''' that was shown before.
    ''' </summary>
    Private Sub mnuBenutzerDef_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles mnuBenutzerDef.Click

        ' SprachCode selects the error text, which only this handler translates.
        Dim SprachCode As String

        'Grafik-Dialog anzeigen
        Dim FormGrafikBenutzerDef As New frmGrafikBenutzerDef
        ' ShowDialog blocks until the dialog closes, so all the GrafikBenutz* values below are
        ' read after the user has finished with it.
        FormGrafikBenutzerDef.ShowDialog()

        'Erst jetzt können die Grafik-Daten ermittelt werden!
        If mdlDateiInOut.GrafikBenutzTyp > 0 Then

            'Menüeinstellungen
            mnuMonat.Checked = False
            mnuAusgabenMon.Checked = False
            mnuJahr.Checked = False
            mnuAusgabenJahr.Checked = False
            mnuEntwicklung.Checked = False
            mnuBenutzerDef.Checked = True

            'Letzten Menüpunkt merken
            LetzterMenuPunkt = 5

            'Grafikdaten ermitteln
            Call Ermitteln_GrafikDaten()

            'Mit Fallunterscheidung grafik zeichnen
            If mdlDateiInOut.GrafikBenutzTyp = 1 Then

                'Fensterbreite einstellen
                Call Einstellen_FensterGroesse()

                'Übersicht einstellen
                grpUebersicht.Visible = True

                'Sprache einstellen
                Call Einstellen_Sprache_Grafik()

                'Diagramm-Auswahl unsichtbar
                grpDiagrAusw.Visible = False

                'Listbox invisible
                lstKateg.Visible = False

                'Buttton invisible
                cmdSelekt.Visible = False

                ' Any -1 among the three user-defined sums switches all four labels to error text.
                If (mdlDateiInOut.GrafikBenutzSummeEinnahmen = -1 _
                Or mdlDateiInOut.GrafikBenutzSummeAusgabenFix = -1 _
                Or mdlDateiInOut.GrafikBenutzSummeAusgabenVar = -1) Then

                    'Sprachcode ermitteln
                    SprachCode = mdlDateiInOut.StandardEinstellungen.Sprache

                    ' "English" gives "Error", while "Deutsch" and any other language give
                    ' "Fehler".
                    Select Case SprachCode
                        Case "Deutsch"
                            lblEin.Text = "Fehler"
                            lblAusFix.Text = "Fehler"
                            lblAusVar.Text = "Fehler"
                            lblUebersch.Text = "Fehler"
                        Case "English"
                            lblEin.Text = "Error"
                            lblAusFix.Text = "Error"
                            lblAusVar.Text = "Error"
                            lblUebersch.Text = "Error"
                        Case Else
                            lblEin.Text = "Fehler"
                            lblAusFix.Text = "Fehler"
                            lblAusVar.Text = "Fehler"
                            lblUebersch.Text = "Fehler"

                    End Select
                Else
                    ' The surplus works as in the monthly view, for example 1500 − (600 + 300) =
                    ' "600.00".
                    lblEin.Text = Format(mdlDateiInOut.GrafikBenutzSummeEinnahmen, "0.00")
                    lblAusFix.Text = Format(mdlDateiInOut.GrafikBenutzSummeAusgabenFix, "0.00")
                    lblAusVar.Text = Format(mdlDateiInOut.GrafikBenutzSummeAusgabenVar, "0.00")
                    lblUebersch.Text = Format((mdlDateiInOut.GrafikBenutzSummeEinnahmen - _
                    (mdlDateiInOut.GrafikBenutzSummeAusgabenFix + _
                    mdlDateiInOut.GrafikBenutzSummeAusgabenVar)), "0.00")

                    'Übersch-Wert
                    If CSng(lblUebersch.Text) < 0 Then
                        lblUebersch.ForeColor = Color.Red
                    Else
                        lblUebersch.ForeColor = Color.Black
                    End If
                End If

                'Währungs-Anzeige
                lblUeberWaehr1.Text = StandardEinstellungen.StWaehrung.Name
                lblUeberWaehr2.Text = StandardEinstellungen.StWaehrung.Name
                lblUeberWaehr3.Text = StandardEinstellungen.StWaehrung.Name
                lblUeberWaehr4.Text = StandardEinstellungen.StWaehrung.Name

                'Zeichnen
                Call Zeichne_UebersichtKurz(mdlDateiInOut.GrafikBenutzSummeEinnahmen, _
                                            mdlDateiInOut.GrafikBenutzSummeAusgabenFix, _
                                            mdlDateiInOut.GrafikBenutzSummeAusgabenVar)
                'Submenü ausblemden
                Call Ausblenden_SubMenu_Kategorien()

            ElseIf mdlDateiInOut.GrafikBenutzTyp = 2 Then

                'Fensterbreite einstellen
                Call Einstellen_FensterGroesse()

                'Übersicht einstellen
                grpUebersicht.Visible = False

                'Diagramm-Auswahl unsichtbar
                grpDiagrAusw.Visible = False

                'Listbox invisible
                lstKateg.Visible = False

                'Buttton invisible
                cmdSelekt.Visible = False

                'Sprache einstellen
                Call Einstellen_Sprache_Grafik()

                'Submenüs ausgrauen
                Call Ausblenden_SubMenu_Kategorien()

                'Zeichnen
                Call Zeichne_Einnahmen(mdlDateiInOut.GrafikBenutzTabelleEinnahmen)

                'Submenüs füllen (Default!)
                Call Anzeige_SubMenu_Kategorien("Einnahmen", _
                                                mdlDateiInOut.GrafikBenutzTabelleEinnahmen, _
                                                mdlDateiInOut.GrafikBenutzTabelleAusgabenVar)

            ElseIf mdlDateiInOut.GrafikBenutzTyp = 3 Then

                'Fensterbreite einstellen
                Call Einstellen_FensterGroesse()

                'Übersicht einstellen
                grpUebersicht.Visible = False

                'Diagramm-Auswahl unsichtbar
                grpDiagrAusw.Visible = False

                'Listbox invisible
                lstKateg.Visible = False

                'Buttton invisible
                cmdSelekt.Visible = False

                'Sprache einstellen
                Call Einstellen_Sprache_Grafik()

                'Submenüs ausgrauen
                Call Ausblenden_SubMenu_Kategorien()

                'Zeichnen
                Call Zeichne_Ausgaben(mdlDateiInOut.GrafikBenutzTabelleAusgabenFix, _
                                      mdlDateiInOut.GrafikBenutzTabelleAusgabenVar)

                'Submenüs füllen (Default!)
                Call Anzeige_SubMenu_Kategorien("Ausgaben", _
                                                mdlDateiInOut.GrafikBenutzTabelleAusgabenFix, _
                                                mdlDateiInOut.GrafikBenutzTabelleAusgabenVar)

            ElseIf mdlDateiInOut.GrafikBenutzTyp = 4 Then

                'Fensterbreite einstellen
                Call Einstellen_FensterGroesse()

                'Übersicht einstellen
                grpUebersicht.Visible = False

                'Diagramm-Auswahl sichtbar
                grpDiagrAusw.Top = grpUebersicht.Top
                grpDiagrAusw.Left = grpUebersicht.Left
                rdbEinnahmen.Checked = True
                grpDiagrAusw.Visible = True

                'Listbox invisible
                lstKateg.Top = grpDiagrAusw.Top + grpDiagrAusw.Height + 10
                lstKateg.Visible = True

                'Buttton invisible
                cmdSelekt.Top = lstKateg.Top + lstKateg.Height + 10
                cmdSelekt.Visible = True

                'Sprache einstellen
                Call Einstellen_Sprache_Grafik()

                'CheckListen initialisieren
                Call Initialisiere_CheckEntwListen(mdlDateiInOut.GrafikBenutzEntwicklung)

                'Entwicklung befüllen
                Call Befuelle_EntwicklungsListe(mdlDateiInOut.GrafikBenutzEntwicklung)

                'Zeichnen
                Call Zeichne_Entwicklung()

                'Submenü ausblemden
                Call Ausblenden_SubMenu_Kategorien()

            End If
        Else
            ' The dialog was left without a type, so the previous chart is rebuilt by replaying
            ' its handler. For 5 a user-defined chart was already shown and stays as it is:
            ' nothing is redrawn and the menu checks are untouched. Any unexpected value falls
            ' back to the monthly overview.
            Select Case LetzterMenuPunkt
                Case 0 : Call mnuMonat_Click(sender, e)
                Case 1 : Call mnuAusgabenMon_Click(sender, e)
                Case 2 : Call mnuJahr_Click(sender, e)
                Case 3 : Call mnuAusgabenJahr_Click(sender, e)
                Case 4 : Call mnuEntwicklung_Click(sender, e)
                Case 5 : Exit Sub
                Case Else : Call mnuMonat_Click(sender, e)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' After the options dialog closes, the window size is set again and the current chart is
    ''' redrawn. Which chart that is comes from the checked menu items, tested in a fixed order.
    ''' Labels, lists and submenus are left as they are.
    ''' </summary>
    Private Sub mnuOptionen_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles mnuOptionen.Click

        Dim GrafikOptionen As New frmGrafikOptionen

        GrafikOptionen.ShowDialog()

        ' The window size is set before drawing, so the chart is laid out in the new size.
        Call Einstellen_FensterGroesse()
        If mnuMonat.Checked = True Then
            Call Zeichne_UebersichtKurz(mdlDateiInOut.SummeEinnahmen, _
                                        mdlDateiInOut.SummeAusgabenFix, _
                                        mdlDateiInOut.SummeAusgabenVar)
        Else
            If mnuAusgabenMon.Checked = True Then
                Call Zeichne_Ausgaben(mdlDateiInOut.TabelleAusgabenFix, _
                                      mdlDateiInOut.TabelleAusgabenVar)
            Else
                If mnuJahr.Checked Then
                    Call Zeichne_UebersichtLang(mdlDateiInOut.JahresUebersicht, _
                                                1, mdlDateiInOut.Datum.Year)
                Else
                    If mnuAusgabenJahr.Checked Then
                        Call Zeichne_Ausgaben(mdlDateiInOut.TabelleAusgabenFixGesamt, _
                                              mdlDateiInOut.TabelleAusgabenVarGesamt)
                    Else
                        If mnuEntwicklung.Checked Then
                            Call Zeichne_Entwicklung()
                        Else
                            ' The user-defined charts are picked by GrafikBenutzTyp, not by
                            ' mnuBenutzerDef.Checked. These tests are reached only when none of
                            ' the five standard items is checked.
                            If mdlDateiInOut.GrafikBenutzTyp = 1 Then
                                Call Zeichne_UebersichtKurz(mdlDateiInOut.GrafikBenutzSummeEinnahmen, _
                                                            mdlDateiInOut.GrafikBenutzSummeAusgabenFix, _
                                                            mdlDateiInOut.GrafikBenutzSummeAusgabenVar)
                            Else
                                If mdlDateiInOut.GrafikBenutzTyp = 2 Then
                                    Call Zeichne_Einnahmen(mdlDateiInOut.GrafikBenutzTabelleEinnahmen)
                                Else
                                    If mdlDateiInOut.GrafikBenutzTyp = 3 Then
                                        Call Zeichne_Ausgaben(mdlDateiInOut.GrafikBenutzTabelleAusgabenFix, _
                                                              mdlDateiInOut.GrafikBenutzTabelleAusgabenVar)
                                    Else
                                        ' Type 4 draws through Zeichne_Entwicklung, like the
                                        ' standard development chart, without rebuilding its lists
                                        ' here.
                                        If mdlDateiInOut.GrafikBenutzTyp = 4 Then
                                            Call Zeichne_Entwicklung()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

#Region "Menü-Einstellungen --> Kategorie-Fenster aufrufen"

    ''' <summary>
    ''' Each category item stores a kind and a zero-based index in the shared AktuelleGrafikKateg
    ''' before calling Aufrufen_GrafikKateg. Both fields are written first because that shared
    ''' record is all the call receives. Here item 01 maps to index 0.
    ''' </summary>
    Private Sub mnuAusgFix_01_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_01.Click

        ' "Fix" selects the fixed-expense categories.
        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 0
        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' The suffix minus one gives the index, so item 02 maps to 1.
    ''' </summary>
    Private Sub mnuAusgFix_02_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_02.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 1
        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 03 maps to index 2.
    ''' </summary>
    Private Sub mnuAusgFix_03_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_03.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 2

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 04 maps to index 3.
    ''' </summary>
    Private Sub mnuAusgFix_04_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_04.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 3

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 05 maps to index 4.
    ''' </summary>
    Private Sub mnuAusgFix_05_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_05.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 4

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 06 maps to index 5.
    ''' </summary>
    Private Sub mnuAusgFix_06_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_06.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 5

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 07 maps to index 6.
    ''' </summary>
    Private Sub mnuAusgFix_07_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_07.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 6

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 08 maps to index 7.
    ''' </summary>
    Private Sub mnuAusgFix_08_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_08.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 7

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 09 maps to index 8.
    ''' </summary>
    Private Sub mnuAusgFix_09_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_09.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 8

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 10 maps to index 9.
    ''' </summary>
    Private Sub mnuAusgFix_10_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_10.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 9

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 11 maps to index 10.
    ''' </summary>
    Private Sub mnuAusgFix_11_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_11.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 10

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' The twelfth fixed item maps to the highest index, 11.
    ''' </summary>
    Private Sub mnuAusgFix_12_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgFix_12.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Fix"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 11

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' The variable-expense items follow the same pattern with kind "Variabel". Item 01 maps to
    ''' index 0.
    ''' </summary>
    Private Sub mnuAusgVar_01_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_01.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 0

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 02 maps to index 1.
    ''' </summary>
    Private Sub mnuAusgVar_02_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_02.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 1

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 03 maps to index 2.
    ''' </summary>
    Private Sub mnuAusgVar_03_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_03.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 2

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 04 maps to index 3.
    ''' </summary>
    Private Sub mnuAusgVar_04_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_04.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 3

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 05 maps to index 4.
    ''' </summary>
    Private Sub mnuAusgVar_05_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_05.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 4

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 06 maps to index 5.
    ''' </summary>
    Private Sub mnuAusgVar_06_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_06.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 5

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 07 maps to index 6.
    ''' </summary>
    Private Sub mnuAusgVar_07_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_07.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 6

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 08 maps to index 7.
    ''' </summary>
    Private Sub mnuAusgVar_08_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_08.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 7

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 09 maps to index 8.
    ''' </summary>
    Private Sub mnuAusgVar_09_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_09.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 8

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 10 maps to index 9.
    ''' </summary>
    Private Sub mnuAusgVar_10_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_10.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 9

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' Item 11 maps to index 10.
    ''' </summary>
    Private Sub mnuAusgVar_11_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_11.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 10

        Call Aufrufen_GrafikKateg()

    End Sub

    ''' <summary>
    ''' The twelfth variable item maps to index 11, the last of the twelve.
    ''' </summary>
    Private Sub mnuAusgVar_12_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuAusgVar_12.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Variabel"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 11

        Call Aufrufen_GrafikKateg()

    End Sub


    ''' <summary>
    ''' The income categories use kind "Einnahmen". Only four items exist, covering indexes 0 to 3.
    ''' </summary>
    Private Sub mnuEin_01_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles mnuEin_01.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Einnahmen"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 0

        Call Aufrufen_GrafikKateg()

    End Sub


    ''' <summary>
    ''' Item 02 maps to index 1.
    ''' </summary>
    Private Sub mnuEin_02_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles mnuEin_02.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Einnahmen"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 1

        Call Aufrufen_GrafikKateg()

    End Sub


    ''' <summary>
    ''' Item 03 maps to index 2.
    ''' </summary>
    Private Sub mnuEin_03_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles mnuEin_03.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Einnahmen"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 2

        Call Aufrufen_GrafikKateg()

    End Sub


    ''' <summary>
    ''' The fourth income item maps to index 3, the highest income index.
    ''' </summary>
    Private Sub mnuEin_04_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles mnuEin_04.Click

        mdlDateiInOut.AktuelleGrafikKateg.KategArt = "Einnahmen"
        mdlDateiInOut.AktuelleGrafikKateg.Index = 3

        Call Aufrufen_GrafikKateg()

    End Sub

#End Region

End Class
