''' <summary>
''' Shows the dialog for buying or activating the premium edition, with every caption and message in
''' German or English according to StandardEinstellungen.Sprache. The Load handler sets the captions
''' first. An activation attempt, started by the button or by the Enter key, compares the typed code
''' against a fixed list. A match sets StandardEinstellungen.Vollversion to True and closes the
''' form, and a miss selects the entry so it can be retyped. The buy button opens a local HTML page
''' in the matching language.
''' </summary>
Public Class frmAnmeldung

    Private Sub frmAnmeldung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are filled in at load, so the texts set in the designer are overwritten each
        ' time the form opens.
        Sprache_Einstellen_Anmeldung()

    End Sub

    ' ******************************************************************************************************
    Private Sub cmdAnmelden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnmelden.Click
        Dim SpracheStandard As String
        ' Ten accepted codes, indices 0 to 9, which match the bounds of the loop below.
        Dim Pruefung(0 To 9) As String
        Dim Angemeldet As Boolean = False

        Pruefung(0) = "<ANMELDECODE_0>"
        Pruefung(1) = "<ANMELDECODE_1>"
        Pruefung(2) = "<ANMELDECODE_2>"
        Pruefung(3) = "<ANMELDECODE_3>"
        Pruefung(4) = "<ANMELDECODE_4>"
        Pruefung(5) = "<ANMELDECODE_5>"
        Pruefung(6) = "<ANMELDECODE_6>"
        Pruefung(7) = "<ANMELDECODE_7>"
        Pruefung(8) = "<ANMELDECODE_8>"
        Pruefung(9) = "<ANMELDECODE_9>"

        ' Nothing happens, and no message is shown, when the box is empty or the full version is
        ' already active.
        If txtCode.Text <> "" And Not mdlDateiInOut.StandardEinstellungen.Vollversion Then
            ' Linear search over all ten entries with exact string equality; Exit For stops at the
            ' first match, so duplicates in the list do no harm.
            For i As Integer = 0 To 9
                If txtCode.Text = Pruefung(i) Then
                    Angemeldet = True
                    Exit For
                End If
            Next i

            If Angemeldet Then
                SpracheStandard = StandardEinstellungen.Sprache

                ' Same language choice as in every handler here: "Deutsch" and "English" pick
                ' their text, and any other value falls back to German.
                If SpracheStandard = "Deutsch" Then
                    MsgBox("Anmeldung erfolgreich. Ihnen steht ab nun der volle Umfang des Programms als PREMIUM Version zur Verfügung!", , MsgTitle)
                ElseIf SpracheStandard = "English" Then
                    MsgBox("Activation completed. From now on you can use all functions of this software via the PREMIUM edition!", , MsgTitle)
                Else
                    MsgBox("Anmeldung erfolgreich. Ihnen steht ab nun der volle Umfang des Programms als PREMIUM Version zur Verfügung!", , MsgTitle)

                End If
                ' The flag is set only after the confirmation box is dismissed, because MsgBox
                ' blocks until then; the form closes directly afterwards.
                StandardEinstellungen.Vollversion = True
                Me.Close()

            Else
                SpracheStandard = StandardEinstellungen.Sprache

                If SpracheStandard = "Deutsch" Then
                    MsgBox("Anmeldung fehlgeschlagen. Bitte überprüfen Sie den eingegebenen Code! Bei Fragen wenden Sie sich bitte an den Autor unter www.autor-seite.example!", , MsgTitle)
                ElseIf SpracheStandard = "English" Then
                    MsgBox("Activation was not successfull. Please check the entered code for errors! For any questions, please contact the author at www.autor-seite.example!", , MsgTitle)
                Else
                    MsgBox("Anmeldung fehlgeschlagen. Bitte überprüfen Sie den eingegebenen Code! Bei Fragen wenden Sie sich bitte an den Autor unter www.autor-seite.example!", , MsgTitle)
                End If

                ' After a failed attempt the whole entry is selected, so typing replaces it; for a
                ' 12-character entry SelectionStart is 0 and SelectionLength is 12.
                txtCode.Focus()
                txtCode.SelectionStart = 0
                txtCode.SelectionLength = txtCode.Text.Length
            End If
        End If

    End Sub

    ' ******************************************************************************************************
    Private Sub txtCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        ' Chr(13) is the Enter key, so pressing it runs the same activation logic as the button;
        ' KeyPressEventArgs derives from EventArgs, so it can be passed on.
        If e.KeyChar = Chr(13) Then  ' Return key pressed 
            cmdAnmelden_Click(sender, e)
        End If
    End Sub

    ' ******************************************************************************************************
    Private Sub cmdKaufen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKaufen.Click
        Dim SpracheStandard As String = StandardEinstellungen.Sprache

        If SpracheStandard = "Deutsch" Then
            ' The relative path resolves against the current working directory, and Process.Start
            ' opens the page with the program associated with .html files.
            System.Diagnostics.Process.Start("Source\Hilfe\vollvers.html")
        ElseIf SpracheStandard = "English" Then
            System.Diagnostics.Process.Start("Source\Hilfe\vollvers_eng.html")
        Else
            System.Diagnostics.Process.Start("Source\Hilfe\vollvers.html")
        End If

    End Sub

    ' ******************************************************************************************************
    Private Sub Sprache_Einstellen_Anmeldung()
        Dim SpracheStandard As String = StandardEinstellungen.Sprache

        If SpracheStandard = "Deutsch" Then
            Me.Text = "Vollversion kaufen / anmelden"
            ' Preis is shown with two decimals, so a value of 9.5 appears as "9.50".
            lblOben.Text = "Um die Vollversion 'Haushaltsbuch 5.0 Premium' für nur " & Format(Preis, "0.00") & " € zu kaufen, klicken Sie bitte hier..."
            lblUnten.Text = "Um eine bereits gekaufte Version anzumelden, geben Sie bitte hier Ihren Anmeldecode ein und klicken Sie auf 'Anmelden'..."
            cmdKaufen.Text = "Haushaltsbuch 5.0 PREMIUM  kaufen"
            cmdAnmelden.Text = "Anmelden"
        ElseIf SpracheStandard = "English" Then
            Me.Text = "Buy / activate full version"
            lblOben.Text = "To buy the full version 'Household Accounting Book 5.0 Premium' for only " & Format(Preis, "0.00") & " €, please click here..."
            lblUnten.Text = "To activate an already obtained full version, enter your access code here and press 'Activate'..."
            cmdKaufen.Text = "Buy Household Accounting Book 5.0 PREMIUM"
            cmdAnmelden.Text = "Activate"
            ' Standardmäßig deutsch
        Else
            ' Any unrecognised language setting gets the German captions.
            Me.Text = "Vollversion kaufen / anmelden"
            lblOben.Text = "Um die Vollversion 'Haushaltsbuch 5.0 Premium' für nur " & Format(Preis, "0.00") & " € zu kaufen, klicken Sie bitte hier..."
            lblUnten.Text = "Um eine bereits gekaufte Version anzumelden, geben Sie bitte hier Ihren Anmeldecode ein und klicken Sie auf 'Anmelden'..."
            cmdKaufen.Text = "Haushaltsbuch 5.0 PREMIUM  kaufen"
            cmdAnmelden.Text = "Anmelden"
        End If
    End Sub
End Class
