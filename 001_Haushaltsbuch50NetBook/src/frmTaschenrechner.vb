''' <summary>
''' A pocket calculator form that builds typed numbers as text in lblErgebnis and evaluates them
''' strictly left to right, without operator precedence. The first operator press stores the display
''' in Wert_1 and marks the operation as pending in [Operator]. Each later operator or equals press
''' reads Wert_2 from the display and calls Berechnung, which folds the pending operation into
''' Wert_1, shows the result and makes the operator just pressed (OperatorNext) the new pending one.
''' The flags OperatorClick, IstGleichClick and ProzentClick mark that the shown value is a result,
''' so the next digit starts a fresh entry. Percent stores a scaled value in Wert_1 or Wert_2
''' without changing the display. Load disables the main form's calculator menu item and Closed
''' enables it again.
''' </summary>
Public Class frmTaschenrechner
    'Deklarationen
    Dim Wert_1 As Single = 0
    ''' <summary>
    ''' Second operand. Berechnung resets it to 0 after each calculation.
    ''' </summary>
    Dim Wert_2 As Single = 0
    ''' <summary>
    ''' Pending operation code: "Add", "Subtr", "Mult" or "Div". An empty value means no operation
    ''' is pending, so the next operator press captures Wert_1 instead of calculating.
    ''' </summary>
    Dim [Operator] As String = ""
    ''' <summary>
    ''' Operator whose press triggered the current Berechnung. It is empty when equals triggers it,
    ''' so the pending operation is cleared after "=".
    ''' </summary>
    Dim OperatorNext As String = ""
    Dim OperatorClick As Boolean = False
    Dim IstGleichClick As Boolean = False
    Dim ProzentClick As Boolean = False
    ''' <summary>
    ''' Current culture's number format. Its decimal separator matches what CSng and Format use, so
    ''' typed decimals parse and display consistently.
    ''' </summary>
    Dim Trennzeichen As System.Globalization.NumberFormatInfo = Globalization.NumberFormatInfo.CurrentInfo

#Region "Load & Close"
    Private Sub frmTaschenrechner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Menü deaktivieren
        mdlDateiInOut.FormHaupt.mnuTaschenrechner.Enabled = False
        'Sprache
        Select Case mdlDateiInOut.StandardEinstellungen.Sprache
            ' Any language other than English falls back to the German title.
            Case "Deutsch"
                Me.Text = "Taschenrechner"
            Case "English"
                Me.Text = "Calculator"
            Case Else
                Me.Text = "Taschenrechner"
        End Select
        ' "0" is treated by every digit handler as replaceable, so the first digit overwrites it.
        lblErgebnis.Text = "0"
    End Sub

    Private Sub frmTaschenrechner_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Menü aktivieren
        mdlDateiInOut.FormHaupt.mnuTaschenrechner.Enabled = True
    End Sub
#End Region

#Region "Eingabe Zahlen 0 bis 9"
    '---------- Funktionen zum drücken der Zahlen 0 bis 9
    '---------- Anfang -------------------------------------------------------
    Private Sub cmdCE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCE.Click
        ' Resets the display, the pending operation and all flags. Wert_2 is left as it is.
        Wert_1 = 0
        lblErgebnis.Text = "0"
        [Operator] = ""
        OperatorNext = ""
        OperatorClick = False
        IstGleichClick = False
        ProzentClick = False
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        ' Appends only while a typed entry is in progress. After an operator, equals or percent
        ' press, or when the display is exactly "0", the digit replaces the text instead, which
        ' avoids leading zeros like "07". Example: display "12", press 3 gives "123"; after
        ' pressing + the display still shows "12", but OperatorClick makes 3 yield "3". The flags
        ' are cleared so that following digits append.
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "0"
        Else
            lblErgebnis.Text = "0"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    ''' <summary>
    ''' Same replace-or-append rule as cmd0. Only the digit differs, here and in the handlers for 2
    ''' to 9.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "1"
        Else
            lblErgebnis.Text = "1"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "2"
        Else
            lblErgebnis.Text = "2"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "3"
        Else
            lblErgebnis.Text = "3"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "4"
        Else
            lblErgebnis.Text = "4"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd5.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "5"
        Else
            lblErgebnis.Text = "5"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd6.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "6"
        Else
            lblErgebnis.Text = "6"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd7.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "7"
        Else
            lblErgebnis.Text = "7"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd8.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "8"
        Else
            lblErgebnis.Text = "8"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmd9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd9.Click
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblErgebnis.Text <> "0" Then
            lblErgebnis.Text = lblErgebnis.Text & "9"
        Else
            lblErgebnis.Text = "9"
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub

    Private Sub cmdPunkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPunkt.Click
        ' A fresh entry starts as "0" plus the culture separator, e.g. "0,". Otherwise the
        ' separator is appended, and lblErgebnis_TextChanged removes it again if the text already
        ' has one.
        If OperatorClick = True Or IstGleichClick = True Or ProzentClick = True Or lblErgebnis.Text = "0" Then
            lblErgebnis.Text = "0" & Trennzeichen.NumberDecimalSeparator
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        ElseIf OperatorClick = False And IstGleichClick = False And ProzentClick = False Then
            lblErgebnis.Text = lblErgebnis.Text & Trennzeichen.NumberDecimalSeparator
        End If
    End Sub
    '-----------------------------------------------Ende---------------------------------------

    Private Sub cmdNeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNeg.Click
        '-----------------------------+/- Wert negativ machen-------------------------Anfang
        If CSng(lblErgebnis.Text) <> 0 And lblErgebnis.Text <> "" Then
            ' Toggles a leading minus sign, e.g. "-5" becomes "5" and "5" becomes "-5". A zero
            ' value is skipped by the outer check, so "-0" never appears.
            If lblErgebnis.Text.Substring(0, 1) = "-" Then
                lblErgebnis.Text = lblErgebnis.Text.Substring(1, lblErgebnis.Text.Length - 1)
            Else
                lblErgebnis.Text = "-" & lblErgebnis.Text
            End If
        End If
        '-----------------------------+/- Wert negativ machen-------------------------Ende
    End Sub
#End Region

#Region "Klick auf Operationszeichen"
    '------------------------------Operationszeichen---------------------------------Anfang
    Private Sub cmdAddition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddition.Click
        ' Ignored right after another operator press, so a second operator press in a row changes
        ' nothing and the first operator stays pending.
        If OperatorClick = False Then
            ' No pending operation: the display becomes the first operand.
            If [Operator] = "" Then
                If ProzentClick = False Then
                    Wert_1 = CSng(lblErgebnis.Text)
                Else
                    ' After a percent press without a pending operation, Wert_1 already holds
                    ' display/100. Here it is shown, e.g. 50 % + shows 0.5 instead of 50.
                    lblErgebnis.Text = Wert_1
                    ProzentClick = False
                End If
                [Operator] = "Add"
            Else
                ' With a pending operation, the display is the second operand, unless a percent
                ' press already computed Wert_2. Example: 2 + 3 + leaves Wert_1=2 and Operator
                ' "Add", then Wert_2=3, Berechnung gives 5.00 and "Add" stays pending.
                If ProzentClick = False Then
                    Wert_2 = CSng(lblErgebnis.Text)
                Else
                    ProzentClick = False
                End If
                OperatorNext = "Add"
                Berechnung()
            End If
            ' Marks the display as a result, so the next digit starts a new number.
            OperatorClick = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as addition, with the code "Subtr".
    ''' </summary>
    Private Sub cmdSubtrakt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubtrakt.Click
        If OperatorClick = False Then
            If [Operator] = "" Then
                If ProzentClick = False Then
                    Wert_1 = CSng(lblErgebnis.Text)
                Else
                    lblErgebnis.Text = Wert_1
                    ProzentClick = False
                End If
                [Operator] = "Subtr"
            Else
                If ProzentClick = False Then
                    Wert_2 = CSng(lblErgebnis.Text)
                Else
                    ProzentClick = False
                End If
                OperatorNext = "Subtr"
                Berechnung()
            End If
            OperatorClick = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as addition, with the code "Mult".
    ''' </summary>
    Private Sub cmdMultipl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultipl.Click
        If OperatorClick = False Then
            If [Operator] = "" Then
                If ProzentClick = False Then
                    Wert_1 = CSng(lblErgebnis.Text)
                Else
                    lblErgebnis.Text = Wert_1
                    ProzentClick = False
                End If
                [Operator] = "Mult"
            Else
                If ProzentClick = False Then
                    Wert_2 = CSng(lblErgebnis.Text)
                Else
                    ProzentClick = False
                End If
                OperatorNext = "Mult"
                Berechnung()
            End If
            OperatorClick = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as addition, with the code "Div". A zero divisor is handled in Berechnung.
    ''' </summary>
    Private Sub cmdDivision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDivision.Click
        If OperatorClick = False Then
            If [Operator] = "" Then
                If ProzentClick = False Then
                    Wert_1 = CSng(lblErgebnis.Text)
                Else
                    lblErgebnis.Text = Wert_1
                    ProzentClick = False
                End If
                [Operator] = "Div"
            Else
                If ProzentClick = False Then
                    Wert_2 = CSng(lblErgebnis.Text)
                Else
                    ProzentClick = False
                End If
                OperatorNext = "Div"
                Berechnung()
            End If
            OperatorClick = True
        End If
    End Sub
#End Region

#Region "Sonstiges: % Gleich NegUN Komma"
    Private Sub cmdProzent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProzent.Click
        ' Ignored right after an operator press.
        If OperatorClick = False Then
            If [Operator] = "" Then
                ' Without a pending operation the display is simply divided by 100, e.g. 50 gives
                ' Wert_1 = 0.5.
                Wert_1 = CSng(lblErgebnis.Text) / 100
            Else
                ' With a pending operation the percentage is taken of the first operand, e.g. 200
                ' + 10 % sets Wert_2 = 20, so "=" then gives 220.
                Wert_2 = (Wert_1 * CSng(lblErgebnis.Text)) / 100
            End If
            ' Tells the next operator or equals press to use the stored value instead of
            ' re-reading the display.
            ProzentClick = True
        End If
    End Sub

    Private Sub cmdGleich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGleich.Click
        ' Calculates only when an operation is pending and a number was entered after it; equals
        ' right after an operator press does nothing. Berechnung runs with OperatorNext empty,
        ' which clears the pending operation.
        If [Operator] <> "" And OperatorClick = False Then
            If ProzentClick = False Then
                Wert_2 = CSng(lblErgebnis.Text)
            Else
                ProzentClick = False
            End If
            Berechnung()
            IstGleichClick = True
        ElseIf [Operator] = "" Then
            ' A percent press with no pending operation is shown here, e.g. 50 % = displays 0.50
            ' in the culture's format.
            If ProzentClick = True Then
                lblErgebnis.Text = Format(Wert_1, "0.00")
                ProzentClick = False
                IstGleichClick = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the first decimal separator in the display by scanning it one character at a
    ''' time.
    ''' </summary>
    Private Sub lblErgebnis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblErgebnis.TextChanged
        If lblErgebnis.Text <> "" Then
            Dim Stelle As Integer = 0
            Dim Trenner As Boolean = False
            Do While Stelle < lblErgebnis.Text.Length
                Dim str As String = lblErgebnis.Text.Substring(Stelle, 1)
                Select Case str
                    Case Trennzeichen.NumberDecimalSeparator
                        If Trenner = False Then
                            Stelle = Stelle + 1
                            Trenner = True
                        Else
                            ' Stelle is not advanced after a removal, because the next character
                            ' moves into this position. Setting Text raises this handler again on
                            ' the shortened text.
                            lblErgebnis.Text = lblErgebnis.Text.Remove(Stelle, 1)
                        End If
                    Case Else
                        Stelle = Stelle + 1
                End Select
            Loop
        End If
    End Sub
    '--------------------------------------------------Ende--------------------------------

    Private Sub Berechnung()
        ' Applies the pending operation to Wert_1 and Wert_2, with the result kept in Wert_1. With
        ' no pending code, Wert_1 is left unchanged.
        Select Case [Operator]
            Case "Add"
                Wert_1 = Wert_1 + Wert_2
            Case "Subtr"
                Wert_1 = Wert_1 - Wert_2
            Case "Mult"
                Wert_1 = Wert_1 * Wert_2
            Case "Div"
                ' On a zero divisor only a message is shown. Wert_1 keeps its value and the steps
                ' below still run.
                If Wert_2 <> 0 Then
                    Wert_1 = Wert_1 / Wert_2
                Else
                    MsgBox("Fehler: Division durch Null nicht möglich!", , "Taschenrechner")
                End If
        End Select
        ' The operator that triggered this call becomes the pending one, so chained presses like 2
        ' + 3 * 4 calculate left to right: (2+3)*4.
        [Operator] = OperatorNext
        OperatorNext = ""
        ' Only the display is rounded to two decimals. A later operator press after "=" reads
        ' Wert_1 back from this text, so 1 / 3 = then + continues with 0.33.
        lblErgebnis.Text = Format(Wert_1, "0.00")
        ' Cleared so the next operand is always assigned fresh before the next calculation.
        Wert_2 = 0
    End Sub
#End Region 
End Class
