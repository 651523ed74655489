Imports System.Reflection

''' <summary>
''' Startet das Programm wie ein Benutzer in einem eigenen Datenordner und beantwortet seine Dialoge.
''' </summary>
Friend Module Hilfe

    Friend ReadOnly Antworten As New Queue(Of Action(Of Form))
    Friend ReadOnly Erledigt As New HashSet(Of Form)

    ''' <summary>
    ''' Neuer leerer Datenordner (HomePfad), dazu die Kategorien, die dort vor dem Start liegen sollen.
    ''' </summary>
    Friend Sub NeuerOrdner(Optional ByVal Kategorien As Boolean = True)
        HomePfad = Path.Combine(Path.GetTempPath(), "hbtest_" & Guid.NewGuid.ToString("N")) & "\"
        Create_Ordner()
        KategEin = Nothing : KategAusFix = Nothing : KategAusVar = Nothing
        If Kategorien Then
            Kat_Write({Kat("Gehalt", "Lohn", "Bonus"), Kat("Zinsen", "Konto")}, "KategEin.hb")
            Kat_Write({Kat("Wohnung", "Miete", "Strom")}, "KategAusFix.hb")
            Kat_Write({Kat("Essen", "Markt", "Bäcker"), Kat("Auto", "Benzin")}, "KategAusVar.hb")
        End If
    End Sub

    Friend Function Kat(ByVal Name As String, ByVal ParamArray UnterKateg() As String) As Kateg
        Dim k As New Kateg
        k.Name = Name
        k.UnterKateg = UnterKateg.Concat({"break"}).ToArray
        ReDim k.DefWert(UBound(k.UnterKateg))
        Return k
    End Function

    ''' <summary>
    ''' Öffnet das Hauptfenster wie beim Programmstart (Load läuft) im aktuellen HomePfad.
    ''' </summary>
    Friend Function Starte() As frmHaushaltsbuch_50
        Dim f As New frmHaushaltsbuch_50
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Legt fest, was mit dem nächsten modalen Fenster (MsgBox oder ShowDialog) geschieht.
    ''' </summary>
    Friend Sub BeimDialog(ByVal Aktion As Action(Of Form))
        Antworten.Enqueue(Aktion)
        Dim t As New Timer With {.Interval = 30}
        AddHandler t.Tick, Sub()
                               Dim Dlg As Form = Nothing
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.Visible AndAlso Not Erledigt.Contains(f) Then Dlg = f
                               Next
                               If Dlg Is Nothing OrElse Antworten.Count = 0 Then Return
                               t.Stop()
                               Erledigt.Add(Dlg)
                               Antworten.Dequeue()(Dlg)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Beantwortet die nächste Meldung mit Antwort und merkt sich ihren Text in Meldungen.
    ''' </summary>
    Friend Meldungen As New List(Of String)
    Friend Sub Antworte(ByVal Antwort As DialogResult)
        BeimDialog(Sub(f)
                       Meldungen.Add(MeldungsText(f))
                       f.DialogResult = Antwort
                   End Sub)
    End Sub

    Friend Function MeldungsText(ByVal f As Form) As String
        Dim Feld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(Feld Is Nothing, f.Text, CStr(Feld.GetValue(f)))
    End Function

    ''' <summary>
    ''' Löst ein Ereignis eines Steuerelements aus, wie es eine Eingabe täte (z.B. "OnKeyPress").
    ''' </summary>
    Friend Sub Ereignis(ByVal Ziel As Object, ByVal Methode As String, ByVal Args As EventArgs)
        Ziel.GetType().GetMethod(Methode, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {Args.GetType()}, Nothing).Invoke(Ziel, {Args})
    End Sub

    ''' <summary>
    ''' Schaltet im Speicher die Vollversion ein (nie über eine Datei) und lässt das Fenster seine
    ''' Einstellungen dafür neu vornehmen, wie es sein Load in der Vollversion tut.
    ''' </summary>
    Friend Sub Vollversion(ByVal f As Form, ByVal ParamArray Einstellen() As String)
        StandardEinstellungen.Vollversion = True
        For Each Methode In Einstellen
            f.GetType().GetMethod(Methode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Ein Betrag als Text mit dem Dezimaltrennzeichen der laufenden Kultur, wie ihn ein Benutzer tippt.
    ''' </summary>
    Friend Function Betrag(ByVal Wert As Single) As String
        Return CStr(Wert)
    End Function

    ''' <summary>
    ''' Druckt ein Dokument über den Druckdialog des Programms in eine Vorschau und zählt die Seiten.
    ''' </summary>
    Friend Function Drucke(ByVal Dokument As Drawing.Printing.PrintDocument, ByVal Start As Action) As Integer
        Dim Seiten As Integer = 0
        Dokument.PrintController = New Drawing.Printing.PreviewPrintController
        AddHandler Dokument.PrintPage, Sub(s, e)
                                           Seiten += 1
                                           If Seiten >= 50 Then e.Cancel = True
                                       End Sub
        Antworte(DialogResult.OK)
        Start()
        Return Seiten
    End Function

    ''' <summary>
    ''' Trägt im offenen Datei-Dialog den Dateinamen ein und klickt Öffnen/Speichern, wie ein Benutzer.
    ''' </summary>
    Friend Sub DateiWaehlen(ByVal Dialog As FileDialog, ByVal Datei As String)
        Dim Feld = Function(Name As String) GetType(FileDialog).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Dialog)
        DirectCast(Feld("fileNameComboBox"), ComboBox).Text = Datei
        DirectCast(Feld("openSaveButton"), Button).PerformClick()
    End Sub

    Friend Sub Klick(ByVal Ziel As Control)
        Ereignis(Ziel, "OnClick", EventArgs.Empty)
    End Sub

    Friend Sub Enter(ByVal Ziel As Control)
        Ereignis(Ziel, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

End Module

''' <summary>
''' Schließt nach jedem Test alle noch offenen Fenster, wie beim Beenden des Programms.
''' </summary>
Public MustInherit Class FensterTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        StandardEinstellungen.Vollversion = False
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            f.Close()
        Next
        Antworten.Clear()
        ' Geschlossene Dialoge freigeben, damit Mono sie nicht erst im Finalizer aufräumt.
        For Each f In Erledigt
            f.Dispose()
        Next
        Erledigt.Clear()
    End Sub

    ''' <summary>
    ''' Gibt im Hauptfenster einen Betrag ein wie ein Benutzer: Kategorie, Unterkategorie, Betrag, Enter.
    ''' </summary>
    Protected Sub Eingabe(ByVal f As frmHaushaltsbuch_50, ByVal Art As String, ByVal Kat As Integer, ByVal UntKat As Integer, ByVal Betrag As String)
        If Art = "Einnahmen" Then
            f.cmbEinKat.SelectedIndex = Kat : f.cmbEinUntKat.SelectedIndex = UntKat
            f.txtEinBetrag.Text = Betrag : Enter(f.txtEinBetrag)
        Else
            If Art = "Fix" Then f.rdbAusFix.PerformClick() Else f.rdbAusVar.PerformClick()
            f.cmbAusKat.SelectedIndex = Kat : f.cmbAusUntKat.SelectedIndex = UntKat
            f.txtAusBetrag.Text = Betrag : Enter(f.txtAusBetrag)
        End If
    End Sub

    Protected Function MonatsDatei(ByVal Praefix As String, ByVal Tag As Date) As String
        Return HomePfad & "HBDaten\" & Praefix & "_" & Tag.Year & "_" & Tag.Month & ".hb"
    End Function

End Class
