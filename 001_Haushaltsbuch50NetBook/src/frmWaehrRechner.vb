''' <summary>
''' Converts an amount typed by the user between two currencies listed in the shared Waehrung array
''' and shows when the rates were set. Load fills both combo boxes and disables the main form's
''' calculator menu entry, and Closed enables it again. Every edit of the amount and every change of
''' either selection runs Umrechnen, which looks up both factors and rewrites the result and info
''' labels.
''' </summary>
Public Class frmWaehrRechner

    Private Sub frmWaehrRechner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormHaupt.mnuWaehrRechner.Enabled = False

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Währungsrechner"

            Case "English"
                Me.Text = "Currency Calculator"

            Case Else
                Me.Text = "Währungsrechner"
        End Select

        For i As Integer = 0 To UBound(Waehrung)
            Me.cmbWaehrEin.Items.Add(Waehrung(i).Name)
            Me.cmbWaehrEin.SelectedIndex = 0
            Me.cmbWaehrAus.Items.Add(Waehrung(i).Name)
            Me.cmbWaehrAus.SelectedIndex = 0
        Next

    End Sub

    Private Sub frmWaehrRechner_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        FormHaupt.mnuWaehrRechner.Enabled = True

    End Sub

    Private Sub txtEingabe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEingabe.TextChanged

        ' The caret position is saved and passed to Kontr_TextBox_Zahl together with the text,
        ' then written back so the caret stays where the user was typing after the input check.
        Dim Pos As Integer = Me.txtEingabe.SelectionStart
        Kontr_TextBox_Zahl(Me.txtEingabe.Text, Pos)
        Me.txtEingabe.SelectionStart = Pos

        Umrechnen()

    End Sub

    Private Sub cmbWaehrEin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWaehrEin.SelectedIndexChanged

        Umrechnen()

    End Sub

    Private Sub cmbWaehrAus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWaehrAus.SelectedIndexChanged

        Umrechnen()

    End Sub

    Private Sub Umrechnen()

        Dim Betrag As Single
        Dim Ausgabe As Single
        Dim WaehrOut, WaehrIn As Waehr

        ' Empty input counts as 0, so the result label still shows 0.00.
        If Me.txtEingabe.Text <> "" Then
            Betrag = CSng(Me.txtEingabe.Text)
        Else
            Betrag = 0
        End If

        ' Both currencies are found in a single pass; because the loop does not exit early, a name
        ' listed twice takes the values of its last entry.
        For i As Integer = 0 To UBound(Waehrung)
            If Me.cmbWaehrEin.Text = Waehrung(i).Name Then
                WaehrIn.Name = Me.cmbWaehrEin.Text
                WaehrIn.Faktor = Waehrung(i).Faktor
                WaehrIn.Datum = Waehrung(i).Datum
            End If
            If Me.cmbWaehrAus.Text = Waehrung(i).Name Then
                WaehrOut.Name = Me.cmbWaehrAus.Text
                WaehrOut.Faktor = Waehrung(i).Faktor
                WaehrOut.Datum = Waehrung(i).Datum
            End If
        Next

        ' Both factors refer to a common base, e.g. 10 with input factor 1.0 and output factor 2.0
        ' gives 10 * 1.0 / 2.0 = 5, shown as "5.00".
        Ausgabe = Betrag * WaehrIn.Faktor / WaehrOut.Faktor
        Me.lblAusgabe.Text = Format(Ausgabe, "0.00")

        ' The earlier of the two rate dates is shown, and any language other than English gets the
        ' German text.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                If WaehrIn.Datum <= WaehrOut.Datum Then
                    Me.lblInfo.Text = "Umrechnungskurs vom " & WaehrIn.Datum
                Else
                    Me.lblInfo.Text = "Umrechnungskurs vom " & WaehrOut.Datum
                End If

            Case "English"
                If WaehrIn.Datum <= WaehrOut.Datum Then
                    Me.lblInfo.Text = "Exchange rate from " & WaehrIn.Datum
                Else
                    Me.lblInfo.Text = "Exchange rate from " & WaehrOut.Datum
                End If

            Case Else
                If WaehrIn.Datum <= WaehrOut.Datum Then
                    Me.lblInfo.Text = "Umrechnungskurs vom " & WaehrIn.Datum
                Else
                    Me.lblInfo.Text = "Umrechnungskurs vom " & WaehrOut.Datum
                End If

        End Select

    End Sub

End Class
