' Lets the user choose a custom chart type and date range, working entirely through the shared
' settings GrafikBenutzTyp, GrafikBenutzStartdatum, GrafikBenutzEnddatum and
' GrafikBenutzAlleDaten. On load it sets the language, copies those settings into the controls,
' and picks a radio button from the stored type or, failing that, from the menu state of
' FormGrafik. The two date pickers correct each other so that start never lies after end. OK
' writes the type code and dates back; Cancel only resets the type to 0.
Imports Haushaltsbuch_5._0.mdlDateiInOut

Public Class frmGrafikBenutzerDef

    Private Sub frmGrafikBenutzerDef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sprache einstellen
        Call Sprache_Einstellen_GrafikBenutzerDef()
        'Datumswerte setzen
        dtpStart.Value = GrafikBenutzStartdatum
        ' Each assignment fires its ValueChanged handler, so a stored start of 1 March with a
        ' stored end of 1 February ends up with both pickers on 1 February.
        dtpEnde.Value = GrafikBenutzEnddatum
        'checkbox setzen
        chkAlleDaten.Checked = GrafikBenutzAlleDaten
        'prüfen, ob gespeicherte Grafik eine Variable größer als 0 wäre und diese als checked setzen
        If GrafikBenutzTyp = 1 Then
            rdbGesamtUebersicht.Checked = True
        ElseIf GrafikBenutzTyp = 2 Then
            rdbEinnahmen.Checked = True
        ElseIf GrafikBenutzTyp = 3 Then
            rdbAusgaben.Checked = True
        ElseIf GrafikBenutzTyp = 4 Then
            rdbEntwicklung.Checked = True
        Else
            'wenn nicht, wird nach den Einstellungen der Hauptform geschaut und es wird das passende als checked gesetzt
            If FormGrafik.mnuMonat.Checked = True Or FormGrafik.mnuJahr.Checked = True Then
                rdbGesamtUebersicht.Checked = True
            ElseIf FormGrafik.mnuAusgabenMon.Checked = True Or FormGrafik.mnuAusgabenJahr.Checked = True Then
                rdbAusgaben.Checked = True
            ElseIf FormGrafik.mnuEntwicklung.Checked = True Then
                rdbEntwicklung.Checked = True
            Else
                rdbGesamtUebersicht.Checked = True
            End If
        End If
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        'wenn Startdatum höher als Endatum ist,...
        If dtpEnde.Value < dtpStart.Value Then
            'Endatum gleichgesetzt mit Startdatum
            dtpEnde.Value = dtpStart.Value
        End If
    End Sub

    Private Sub dtpEnde_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEnde.ValueChanged
        'wenn Enddatum niedriger als Startdatum ist,...
        If dtpEnde.Value < dtpStart.Value Then
            'Startdatum gleichgesetzt mit Enddatum
            dtpStart.Value = dtpEnde.Value
        End If
    End Sub

    Private Sub chkAlleDaten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlleDaten.CheckedChanged
        'wenn der "Alle Daten"-Haken nicht gesetzt ist, sind alle Datumsfelder aktiviert
        If chkAlleDaten.Checked = False Then
            lblVon.Enabled = True
            lblBis.Enabled = True
            dtpStart.Enabled = True
            dtpEnde.Enabled = True
        Else
            lblVon.Enabled = False
            lblBis.Enabled = False
            dtpStart.Enabled = False
            dtpEnde.Enabled = False
        End If
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        'Grafikbenutzertyp gleich 0 setzen
        GrafikBenutzTyp = 0
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'je nachdem, welcher Button angeklickt wurde, Grafiktyp setzen
        If rdbGesamtUebersicht.Checked = True Then
            GrafikBenutzTyp = 1
        ElseIf rdbEinnahmen.Checked = True Then
            GrafikBenutzTyp = 2
        ElseIf rdbAusgaben.Checked = True Then
            GrafikBenutzTyp = 3
        ElseIf rdbEntwicklung.Checked = True Then
            GrafikBenutzTyp = 4
        Else
            GrafikBenutzTyp = 0
        End If
        'Start-, Endatum und die Auswahl aller Daten setzen
        GrafikBenutzStartdatum = dtpStart.Value
        GrafikBenutzEnddatum = dtpEnde.Value
        GrafikBenutzAlleDaten = chkAlleDaten.Checked
        Me.Close()
    End Sub

    Private Sub Sprache_Einstellen_GrafikBenutzerDef()

        ' Any value other than "English" gets the German texts; the OK button's caption is not set
        ' here.
        Dim sLangFile As String = StandardEinstellungen.Sprache

        ' Spracheinstellung anwenden: DEUTSCH
        If sLangFile = "Deutsch" Then
            Me.Text = "Benutzerdefinierte Grafik..."
            lblVon.Text = "Von"
            lblBis.Text = "...bis"
            chkAlleDaten.Text = "Alle Daten"
            rdbGesamtUebersicht.Text = "Gesamtübersicht"
            rdbEinnahmen.Text = "Übersicht Einnahmen"
            rdbAusgaben.Text = "Übersicht Ausgaben"
            rdbEntwicklung.Text = "Entwicklung"
            cmdAbbrechen.Text = "Abbrechen"
            ' Spracheinstellung anwenden: ENGLISCH
        ElseIf sLangFile = "English" Then
            Me.Text = "User defined graphic..."
            lblVon.Text = "From"
            lblBis.Text = "...until"
            chkAlleDaten.Text = "All data"
            rdbGesamtUebersicht.Text = "Overview total"
            rdbEinnahmen.Text = "Overview income"
            rdbAusgaben.Text = "Overview expenses"
            rdbEntwicklung.Text = "Development"
            cmdAbbrechen.Text = "Cancel"
        Else
            Me.Text = "Benutzerdefinierte Grafik..."
            lblVon.Text = "Von"
            lblBis.Text = "...bis"
            chkAlleDaten.Text = "Alle Daten"
            rdbGesamtUebersicht.Text = "Gesamtübersicht"
            rdbEinnahmen.Text = "Übersicht Einnahmen"
            rdbAusgaben.Text = "Übersicht Ausgaben"
            rdbEntwicklung.Text = "Entwicklung"
            cmdAbbrechen.Text = "Abbrechen"
        End If

    End Sub

End Class
