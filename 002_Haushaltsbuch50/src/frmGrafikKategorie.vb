''' <summary>
''' Shows one selected category's entries as a pie or bar chart, split by subcategory, both on
''' screen and on paper. On load the form fills its category drop-down menus from the expense or
''' income tables picked by FormGrafik's check marks. It then draws the chart for the kind and index
''' already held in AktuelleGrafikKateg, and each menu click stores a new kind and index and
''' redraws. Screen drawing filters the chosen table to one category, totals and groups it through
''' shared helpers, and paints picGrafik in a 212 by 100 logical space. Printing builds header and
''' diagram boxes in PrintPage and stores them in form fields that the print routines read, so those
''' fields must be set before the routines run.
''' </summary>
Public Class frmGrafikKategorie
    ' *** Form-Variablen ***
    Dim RelKopfHoehe, ZeilenAbstMittel As Single
    ''' <summary>
    ''' Page size and margins in the units of the print document's page settings. They are
    ''' recomputed on every PrintPage, so a landscape setting can swap width and height.
    ''' </summary>
    Dim Breite, Hoehe, RandLinks, RandRechts, RandOben, RandUnten As Integer
    ''' <summary>
    ''' Header and diagram boxes on the printed page. PrintPage fills them, and
    ''' Drucken_EinAus_Torte_Kateg and Drucken_EinAus_Saeule_Kateg place everything relative to
    ''' Rahmen_Diagramm. Those routines must therefore run only after PrintPage has set it.
    ''' </summary>
    Dim Rahmen_Kopf, Rahmen_Diagramm As Rectangle
    ''' <summary>
    ''' Print fonts are created once in Load and kept for the form's lifetime. The header title uses
    ''' the bold 16-point font and the printed legend uses the 10-point regular font.
    ''' </summary>
    Dim DruckFontGross, DruckFontGross_Fett, DruckFontMittel, DruckFontMittel_Fett, DruckFontKlein As Font
    ''' <summary>
    ''' Brushes and pen for the printed page, also created in Load. The header is filled grey and
    ''' outlined black, and legend text is drawn with the black brush.
    ''' </summary>
    Dim Brush_Schwarz, Brush_Grau, Brush_Weiss As SolidBrush
    Dim Pen_Schwarz As Pen

    ''' <summary>
    ''' Creates the print objects first, because PrintPage and the print routines read these fields
    ''' without creating them. The language setup runs before the category menus are filled, so the
    ''' title it writes uses the menu texts as they are at that moment. The closing call to
    ''' Zeichne_EinAus_Kateg ends with another Sprache_Einstellen_GrafikKateg call, which refreshes
    ''' the title from the entries just filled.
    ''' </summary>
    Private Sub frmGrafikKategorie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' *** Druckobjekte (Kopfhöhe in Zeilen der großen fetten Schrift) ***
        DruckFontGross = New Font("Arial", 16)
        DruckFontGross_Fett = New Font("Arial", 16, FontStyle.Bold)
        DruckFontMittel = New Font("Arial", 10)
        DruckFontMittel_Fett = New Font("Arial", 10, FontStyle.Bold)
        DruckFontKlein = New Font("Arial", 8)
        Brush_Schwarz = New SolidBrush(Color.Black) : Brush_Grau = New SolidBrush(Color.Gray) : Brush_Weiss = New SolidBrush(Color.White)
        ' The pen keeps its default width and outlines the printed header box, diagram box,
        ' slices, bars and legend swatches.
        Pen_Schwarz = New Pen(Color.Black)
        ' The header is two lines high. PrintPage multiplies the height of an X in the bold
        ' 16-point font by this value, so a line height of 25 gives a header box 50 high.
        RelKopfHoehe = 2

        ' *** Sprachauswahl für Form GrafikKategorie ***
        Sprache_Einstellen_GrafikKateg()

        ' *** Kategorien einstellen ***
        If FormGrafik.mnuAusgabenMon.Checked = True Then                            ' Einnahmen und Ausgaben Monat
            ' Month view fills the fixed and variable expense menus from the monthly tables. The
            ' third argument is read only when the first is Ausgaben.
            Anzeige_SubMenu_Kategorien("Ausgaben", TabelleAusgabenFix, TabelleAusgabenVar)
        ElseIf FormGrafik.mnuAusgabenJahr.Checked = True Then                       ' Einnahmen und Ausgaben Jahr
            ' Year view uses the accumulated tables ending in Gesamt instead of the monthly ones,
            ' with the same menu layout.
            Anzeige_SubMenu_Kategorien("Ausgaben", TabelleAusgabenFixGesamt, TabelleAusgabenVarGesamt)
        ElseIf FormGrafik.mnuBenutzerDef.Checked = True Then                        ' Einnahmen und Ausgaben Benutzerdefiniert
            ' In the user-defined view, GrafikBenutzTyp 2 selects income and 3 selects expenses.
            ' Any other value leaves the category menus as designed, and only the draw call below
            ' runs.
            If GrafikBenutzTyp = 2 Then         ' Einnahmen
                ' For income the first table supplies the categories that appear in mnuKategorien
                ' from entry 2 onward.
                Anzeige_SubMenu_Kategorien("Einnahmen", GrafikBenutzTabelleEinnahmen, GrafikBenutzTabelleAusgabenVar)
            ElseIf GrafikBenutzTyp = 3 Then     ' Ausgaben
                Anzeige_SubMenu_Kategorien("Ausgaben", GrafikBenutzTabelleAusgabenFix, GrafikBenutzTabelleAusgabenVar)
            End If
        End If

        ' Zeichne Diagramme
        Zeichne_EinAus_Kateg()
    End Sub

    ''' <summary>
    ''' Re-enables the category menu on FormGrafik when this window closes, so that menu can be used
    ''' again once this window is gone.
    ''' </summary>
    Private Sub frmGrafikKategorie_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' *** Untermenü Kategorien freigeben ***
        FormGrafik.mnuKategorien.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds the print job's DocumentName from a kind prefix in the chosen language plus the
    ''' selected entry's text, then prints only if the user confirms the dialog. The entry is looked
    ''' up the same way the drawing code does it. Fixed and variable expenses are read from their
    ''' own sub-menus, and income is read at 2 + Index in mnuKategorien. For example, a fixed entry
    ''' reading Miete gives FixeAusgaben_Miete in German and FixExpenses_Miete in English.
    ''' </summary>
    Private Sub mnuDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrucken.Click
        ' *** Druckdialog-Grafik öffnen ***
        Dim Sprache As String

        ' *** Einstellung des Grafik-Namen ***
        If AktuelleGrafikKateg.KategArt = "Fix" Then
            ' Sprache is read again in each branch. The three branches differ only in the prefix
            ' and in which menu supplies the entry text.
            Sprache = StandardEinstellungen.Sprache
            ' Any language other than English falls back to the German prefix. The same rule holds
            ' in all three branches.
            Select Case Sprache
                Case "Deutsch"
                    docPrintGrafikKateg.DocumentName = "FixeAusgaben_" & mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text
                Case "English"
                    docPrintGrafikKateg.DocumentName = "FixExpenses_" & mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text
                Case Else
                    docPrintGrafikKateg.DocumentName = "FixeAusgaben_" & mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text
            End Select
        ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
            Sprache = StandardEinstellungen.Sprache
            Select Case Sprache
                Case "Deutsch"
                    docPrintGrafikKateg.DocumentName = "VariableAusgaben_" & mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text
                Case "English"
                    docPrintGrafikKateg.DocumentName = "VariableExpenses_" & mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text
                Case Else
                    docPrintGrafikKateg.DocumentName = "VariableAusgaben_" & mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text
            End Select
        Else
            ' Every kind other than Fix and Variabel, including Einnahmen, takes the income prefix
            ' and the offset lookup in mnuKategorien.
            Sprache = StandardEinstellungen.Sprache
            Select Case Sprache
                Case "Deutsch"
                    docPrintGrafikKateg.DocumentName = "Einnahmen_" & mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text
                Case "English"
                    docPrintGrafikKateg.DocumentName = "Income_" & mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text
                Case Else
                    docPrintGrafikKateg.DocumentName = "Einnahmen_" & mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text
            End Select
        End If

        ' *** Druckdialog-Grafik öffnen ***
        dlgPrintGrafikKateg.Document = docPrintGrafikKateg
        ' The dialog is bound to the document before it is shown, so the printer and page choices
        ' made there apply to docPrintGrafikKateg. Print then raises PrintPage, which never sets
        ' HasMorePages, so the job ends after one page.
        If dlgPrintGrafikKateg.ShowDialog = DialogResult.OK Then
            docPrintGrafikKateg.Print()
        End If
    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        ' *** Menüpunkte Beenden ***
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of the twelve fixed-expense entries stores Fix and its zero-based position (entry 01
    ''' gives 0, entry 12 gives 11) and then redraws. The index must match the entry's position in
    ''' mnuAusgFix.DropDownItems, because the drawing, title and print code all read the label back
    ''' from that position.
    ''' </summary>
    Private Sub mnuAusgFix_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_01.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 0
        ' Redrawing ends with Sprache_Einstellen_GrafikKateg, so the window title also switches to
        ' the newly chosen category.
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_02.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 1
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_03.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 2
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_04.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 3
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_05.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 4
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_06.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 5
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_07.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 6
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_08.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 7
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_09.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 8
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_10.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 9
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_11.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 10
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgFix_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgFix_12.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Fix"
        AktuelleGrafikKateg.Index = 11
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    ''' <summary>
    ''' The variable-expense entries follow the same pattern with kind Variabel and index into
    ''' mnuAusgVar.DropDownItems from 0 to 11.
    ''' </summary>
    Private Sub mnuAusgVar_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_01.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 0
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_02.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 1
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_03.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 2
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_04.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 3
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_05.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 4
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_06.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 5
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_07.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 6
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_08.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 7
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_09.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 8
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_10.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 9
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_11.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 10
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuAusgVar_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAusgVar_12.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Variabel"
        AktuelleGrafikKateg.Index = 11
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    ''' <summary>
    ''' Income entries store Einnahmen. Every reader adds 2 to the index when it looks into
    ''' mnuKategorien.DropDownItems, so index 0 reads entry 2 of that menu.
    ''' </summary>
    Private Sub mnuEin_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_01.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 0
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_02.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 1
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_03.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 2
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_04.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 3
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_05.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 4
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_06.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 5
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_07.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 6
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_08.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 7
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_09.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 8
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_10.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 9
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_11.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 10
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    Private Sub mnuEin_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEin_12.Click
        ' *** Menüpunkt Programm und Speicher-Wert einstellen ***
        AktuelleGrafikKateg.KategArt = "Einnahmen"
        AktuelleGrafikKateg.Index = 11
        Zeichne_EinAus_Kateg()                  ' Neuzeichnen der Diagramme
    End Sub

    ''' <summary>
    ''' Writes the window title and the menu captions in the chosen language, with German texts for
    ''' any value other than Deutsch or English. The title is a kind prefix followed by the selected
    ''' entry's label, read the same way as in the drawing code. It therefore needs
    ''' AktuelleGrafikKateg to hold an index that exists in the menu: at least Index + 1 entries for
    ''' expenses, or Index + 3 for income.
    ''' </summary>
    Private Sub Sprache_Einstellen_GrafikKateg()
        ' *** Die Beschriftung der Ansicht auf die jeweilige Sprache einstellen ***
        Dim Sprache As String

        Sprache = StandardEinstellungen.Sprache
        Select Case Sprache
            Case "Deutsch"
                ' *** Form-Text ***
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    ' For example, kind Fix with Index 2 reads the third fixed-expense entry. If
                    ' that entry shows Versicherung, the title becomes Fixe
                    ' Ausgaben...Versicherung.
                    Me.Text = "Fixe Ausgaben..." & mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text
                ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
                    Me.Text = "Variable Ausgaben..." & mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text
                Else
                    ' Income titles skip the first two entries of mnuKategorien. This matches
                    ' where Anzeige_SubMenu_Kategorien places income categories, starting at
                    ' position 2.
                    Me.Text = "Einnahmen..." & mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text
                End If
                ' *** Menüstruktur ***
                mnuDatei.Text = "Datei"
                ' Only the menu captions are translated here. The category entries keep the texts
                ' taken from the data.
                mnuDrucken.Text = "Grafik drucken"
                mnuBeenden.Text = "Beenden"
                mnuKategorien.Text = "Kategorien"
                mnuAusgFix.Text = "Fixe Ausgaben"
                mnuAusgVar.Text = "Variable Ausgaben"

            Case "English"
                ' *** Form-Text ***
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Me.Text = "Fix expenses..." & mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text
                ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
                    Me.Text = "Variable expenses..." & mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text
                Else
                    Me.Text = "Income..." & mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text
                End If
                ' *** Menüstruktur ***
                mnuDatei.Text = "File"
                mnuDrucken.Text = "Print chart"
                mnuBeenden.Text = "Close"
                mnuKategorien.Text = "Categories"
                mnuAusgFix.Text = "Fix expenses"
                mnuAusgVar.Text = "Variable expenses"

            Case Else
                ' *** Form-Text ***
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Me.Text = "Fixe Ausgaben..." & mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text
                ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
                    Me.Text = "Variable Ausgaben..." & mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text
                Else
                    Me.Text = "Einnahmen..." & mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text
                End If
                ' *** Menüstruktur ***
                mnuDatei.Text = "Datei"
                mnuDrucken.Text = "Grafik drucken"
                mnuBeenden.Text = "Beenden"
                mnuKategorien.Text = "Kategorien"
                mnuAusgFix.Text = "Fixe Ausgaben"
                mnuAusgVar.Text = "Variable Ausgaben"
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the category entries from the data. It first hides every fixed and variable
    ''' sub-entry and every mnuKategorien entry from index 2 on. It then writes up to twelve
    ''' non-empty names from Gruppiere_Ausgaben_Prozent into successive slots and makes them
    ''' visible. For Ausgaben the first table fills mnuAusgFix and the third fills mnuAusgVar; for
    ''' any other TabellenArt the first table fills mnuKategorien from slot 2. The fixed and
    ''' variable sub-menus must hold at least twelve entries.
    ''' </summary>
    Private Sub Anzeige_SubMenu_Kategorien(ByVal TabellenArt As String, ByVal TabelleAusFix_Einnahmen As DataTable, ByVal TabelleVar As DataTable)
        Dim Zeile, Spalte, AnzZeilen As Integer
        Dim SumZeile, SumUnterKateg() As String
        Dim SumBetrag() As Single

        Dim Sprache As String

        ' Both arrays start with one element. The grouping helper receives them, and the loops
        ' below read back whatever bounds they have afterwards.
        ReDim SumUnterKateg(0)
        ReDim SumBetrag(0)

        ' *** Sub-Menüpunkte Ausgaben aktivieren und vorbereiten ***
        mnuAusgFix.Visible = False
        mnuAusgVar.Visible = False
        ' Slots 0 to 11 are hidden so that names from an earlier fill do not stay visible when the
        ' new data has fewer categories.
        For Zeile = 0 To 11
            mnuAusgFix.DropDownItems(Zeile).Visible = False
            mnuAusgVar.DropDownItems(Zeile).Visible = False
        Next Zeile

        ' Only entries from index 2 onward are hidden. The first two entries of mnuKategorien keep
        ' their visibility and are never used as income slots.
        For Zeile = 2 To (mnuKategorien.DropDownItems.Count - 1)
            mnuKategorien.DropDownItems(Zeile).Visible = False
        Next Zeile

        If TabellenArt = "Ausgaben" Then
            ' *** Gruppierung der Ausgaben nach Kategorien ***
            mnuAusgFix.Visible = True
            mnuAusgVar.Visible = True

            ' Fixe Ausgaben
            Call Gruppiere_Ausgaben_Prozent(TabelleAusFix_Einnahmen, SumUnterKateg, SumBetrag, False)
            ' Spalte counts filled slots separately from Zeile, so empty names from the grouping
            ' leave no gaps. For example, the names A, empty, B land in slots 0 and 1.
            Spalte = 0
            For Zeile = 0 To UBound(SumUnterKateg)
                ' Filling stops after twelve slots, because each menu has twelve sub-entries with
                ' click handlers. Any further names are not offered in the menu.
                If Spalte > 11 Then Exit For                            ' Abbruch 
                If SumUnterKateg(Zeile) <> "" Then
                    mnuAusgFix.DropDownItems(Spalte).Text = SumUnterKateg(Zeile)
                    mnuAusgFix.DropDownItems(Spalte).Visible = True
                    Spalte = Spalte + 1
                End If
            Next Zeile

            ' Gruppierung der Ausgaben nach Kategorien ***
            ReDim SumUnterKateg(0)
            ' Both arrays are reset before the second grouping call so that names from the fixed
            ' table cannot carry over into the variable list.
            ReDim SumBetrag(0)
            Call Gruppiere_Ausgaben_Prozent(TabelleVar, SumUnterKateg, SumBetrag, False)
            Spalte = 0
            For Zeile = 0 To UBound(SumUnterKateg)
                If Spalte > 11 Then Exit For                            ' Abbruch 
                If SumUnterKateg(Zeile) <> "" Then
                    mnuAusgVar.DropDownItems(Spalte).Text = SumUnterKateg(Zeile)
                    mnuAusgVar.DropDownItems(Spalte).Visible = True
                    Spalte = Spalte + 1
                End If
            Next Zeile

        Else
            ' *** Gruppierung der Einnahmen nach Kategorien ***
            Call Gruppiere_Ausgaben_Prozent(TabelleAusFix_Einnahmen, SumUnterKateg, SumBetrag, False)
            Spalte = 0
            For Zeile = 0 To UBound(SumUnterKateg)
                ' On the income path, reaching twelve filled slots leaves the procedure. That has
                ' the same effect as Exit For, because nothing follows the loop.
                If Spalte > 11 Then Exit Sub                            ' Abbruch 
                If SumUnterKateg(Zeile) <> "" Then
                    ' Income slot n is menu entry n + 2, the same offset that every reader of
                    ' mnuKategorien adds to AktuelleGrafikKateg.Index.
                    mnuKategorien.DropDownItems(Spalte + 2).Text = SumUnterKateg(Zeile)
                    mnuKategorien.DropDownItems(Spalte + 2).Visible = True
                    Spalte = Spalte + 1
                End If
            Next Zeile
        End If
    End Sub

    ''' <summary>
    ''' Picks the data table from FormGrafik's month, year or user-defined check mark and the label
    ''' from the selected menu entry. It calls the pie routine when AusgDiagrammTyp is True and the
    ''' bar routine otherwise. In the month and year views every kind other than Fix, including
    ''' Einnahmen, uses the variable table; only the user-defined view has an income table.
    ''' docPrintGrafikKateg_PrintPage repeats this same selection, so a change to one should be made
    ''' in the other too.
    ''' </summary>
    Private Sub Zeichne_EinAus_Kateg()
        ' *** Identifikation der Tabelle ***
        If GrafikStandardEinstellungen.AusgDiagrammTyp = True Then        ' Kreisdiagramm
            ' Every branch reads the menu label at AktuelleGrafikKateg.Index. That entry must
            ' exist, or the item collection lookup throws.
            If FormGrafik.mnuAusgabenMon.Checked = True Then                            ' Einnahmen und Ausgaben Monat
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Zeichne_EinAus_Torte_Kateg(TabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text)
                Else
                    Call Zeichne_EinAus_Torte_Kateg(TabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text)
                End If
            ElseIf FormGrafik.mnuAusgabenJahr.Checked = True Then                       ' Einnahmen und Ausgaben Jahr
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Zeichne_EinAus_Torte_Kateg(TabelleAusgabenFixGesamt, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text)
                Else
                    Call Zeichne_EinAus_Torte_Kateg(TabelleAusgabenVarGesamt, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text)
                End If
            Else                                                                    ' Einnahmen und Ausgaben Benutzerdefiniert
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Zeichne_EinAus_Torte_Kateg(GrafikBenutzTabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text)
                ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
                    Call Zeichne_EinAus_Torte_Kateg(GrafikBenutzTabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text)
                Else
                    Call Zeichne_EinAus_Torte_Kateg(GrafikBenutzTabelleEinnahmen, mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text)
                End If
            End If
        Else                                                                ' Saeulendigramm
            If FormGrafik.mnuAusgabenMon.Checked = True Then                            ' Einnahmen und Ausgaben Monat
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Zeichne_EinAus_Saeule_Kateg(TabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text)
                Else
                    Call Zeichne_EinAus_Saeule_Kateg(TabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text)
                End If
            ElseIf FormGrafik.mnuAusgabenJahr.Checked = True Then                       ' Einnahmen und Ausgaben Jahr
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Zeichne_EinAus_Saeule_Kateg(TabelleAusgabenFixGesamt, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text)
                Else
                    Call Zeichne_EinAus_Saeule_Kateg(TabelleAusgabenVarGesamt, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text)
                End If
            Else                                                                    ' Einnahmen und Ausgaben Benutzerdefiniert
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Zeichne_EinAus_Saeule_Kateg(GrafikBenutzTabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text)
                ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
                    Call Zeichne_EinAus_Saeule_Kateg(GrafikBenutzTabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text)
                Else
                    Call Zeichne_EinAus_Saeule_Kateg(GrafikBenutzTabelleEinnahmen, mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text)
                End If
            End If
        End If

        ' *** Sprache wieder einstellen ***
        Call Sprache_Einstellen_GrafikKateg()
    End Sub

#Region "Die Darstellungsroutinen: anzeigen"
    ''' <summary>
    ''' Draws one category's entries as a pie split by subcategory, with a legend, straight onto
    ''' picGrafik. It copies the rows whose first column equals AktKateg into a five-column table
    ''' with typed date and amount columns. GesamtSumme totals that table and
    ''' Gruppiere_Ausgaben_Prozent groups it into names and amounts, and each group's share of the
    ''' total becomes a slice. Drawing goes through CreateGraphics, so picGrafik keeps nothing, and
    ''' the form's OnPaint calls Zeichne_EinAus_Kateg to draw it again.
    ''' </summary>
    Private Sub Zeichne_EinAus_Torte_Kateg(ByVal Tabelle As DataTable, ByVal AktKateg As String)
        ' *** Darstellen der Einnahmen und Ausgaben für die ausgewählte Kategorie als Kreisdiagramm ***
        Dim Gesamt, GesamtGrenze As Single
        Dim i, j, AnzZaehler, AnzZahl, AnzAuswahl As Integer
        Dim WinkelAlt, WinkelNeu As Single
        Dim Meldung() As String
        Dim DiagrammHoehe, DiagrammBreite, ZeilenAbstand, XPos, YPos As Single
        Dim NeueTab As New DataTable
        Dim NeueZeile As DataRow
        Dim GruppAnzeige(), GruppAnzGes, Prozent, GruppGes() As Single
        Dim GruppBez(), GruppNamen, Prozent2 As String
        Dim ZaehlerGes, ZaehlerAus As Integer
        Dim Pen As New Pen(Color.Black)
        Dim Brush As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        Dim Schrift_1 As New Font("Microsoft Sans Serif", 2.7)
        Dim Schrift_2 As New SolidBrush(Color.Black)
        Dim Abbruch, KatNamen As Boolean
        Dim SizeText As SizeF
        Dim SaeulenFarbe(0 To 9) As Color
        Dim AnzKategorien As Integer
        Dim Datum, SortCrit, Sprache As String
        Dim Grafik As Graphics

        ' *** Fenster-Einstellungen ***
        Abbruch = False
        ' GruppBez and GruppAnzeige start with one element and are refilled by the grouping call.
        ' Meldung holds the name, amount and percent texts of one legend row.
        ReDim GruppBez(0)
        ReDim GruppAnzeige(0)
        ReDim Meldung(2)

        ' *** Löschen und Vorbereiten des Formulars ***
        picGrafik.BackColor = GrafikStandardEinstellungen.AusgHintergrundfarbe
        ' Refresh repaints the box at once in the background colour, wiping the previous chart. If
        ' the data check below fails, this empty background is all that remains.
        picGrafik.Refresh()

        ' *** Vorbereiten der neuen Tabelle ***
        NeueTab.Columns.Add("Kategorie")
        NeueTab.Columns.Add("Unterkategorie")
        NeueTab.Columns.Add("Datum")
        NeueTab.Columns.Add("Betrag")
        NeueTab.Columns.Add("Waehrung")

        ' Typing the date and amount columns makes copied values convert to Date and Single when
        ' assigned, so the helpers receive numbers rather than text. A value that cannot be
        ' converted raises an exception on assignment.
        NeueTab.Columns(2).DataType = GetType(Date)
        NeueTab.Columns(3).DataType = GetType(Single)

        ' *** Hole die Einnahmen des Jahres ***
        If Tabelle.Rows.Count > 0 Then
            ' Gesamt is set only inside this block. For an empty input table it keeps its default
            ' 0, which the check below treats as nothing to draw.
            Gesamt = 0
            ' Rows are matched by comparing their first column with the menu label. The label
            ' written by Anzeige_SubMenu_Kategorien must therefore equal the stored category
            ' value.
            For i = 0 To Tabelle.Rows.Count - 1
                ' *** Einfügen der Daten in neue Tabellenstruktur ***
                If Tabelle.Rows(i).Item(0) = AktKateg Then
                    ' *** Zuordnen des Datums und der Sortierkriterien ***
                    NeueZeile = NeueTab.NewRow
                    ' Columns are copied by position, so the source table needs at least five
                    ' columns in the same order as NeueTab.
                    NeueZeile(0) = Tabelle.Rows(i).Item(0)
                    NeueZeile(1) = Tabelle.Rows(i).Item(1)
                    NeueZeile(2) = Tabelle.Rows(i).Item(2)
                    NeueZeile(3) = Tabelle.Rows(i).Item(3)
                    NeueZeile(4) = Tabelle.Rows(i).Item(4)
                    NeueTab.Rows.Add(NeueZeile)
                End If
            Next i
            ' *** Gesamtsumme berechnen ***
            Call GesamtSumme(NeueTab, Gesamt)
        End If

        ' *** Wenn die Anzahl der Daten 0 ist oder der Fehlerwert (-1) vorhanden, dann abbrechen ***
        If Gesamt = -1 Or Gesamt = 0 Or NeueTab.Rows.Count = 0 Then
        Else
            ' A new Graphics is created for each drawing and disposed after the loop. It paints
            ' the control's current surface only.
            Grafik = picGrafik.CreateGraphics()
            ' Maps a logical area 212 wide and 100 high onto the box. A 636 by 300 pixel box gives
            ' a factor of 3 on both axes, so the pie at 10,10 with size 80 covers pixels 30 to
            ' 270. Every coordinate below is in these logical units.
            Grafik.ScaleTransform(picGrafik.Width / 212, picGrafik.Height / 100)

            ' A width of 0.1 logical units keeps outlines thin once the scale factor is applied.
            Pen.Width = 0.1

            ' *** Einstellung der Balkenfarbe: Monatswerte oder Jahreswerte ***
            If FormGrafik.mnuAusgabenMon.Checked = True Then
                ' The month view takes the ten monthly colours and every other view the yearly
                ' ones. Slices use these ten in order.
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
            Else
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10
            End If

            ' *** Gruppierung der Ausgaben nach Kategorien ***
            Call Gruppiere_Ausgaben_Prozent(NeueTab, GruppBez, GruppAnzeige, True)

            ' YPos is the top of the next legend row, GruppAnzGes is the start angle of the next
            ' slice, and AnzZaehler is the palette position.
            YPos = 10
            GruppAnzGes = 0
            Abbruch = False
            AnzZaehler = 0

            ' The loop is bounded by UBound of the grouped names. GruppAnzeige is indexed with the
            ' same i, so it needs at least as many elements.
            For i = 0 To UBound(GruppBez)
                ' The colour index wraps after ten groups, so the eleventh group (i = 10) uses
                ' colour 0 again.
                If AnzZaehler > 9 Then AnzZaehler = 0
                ' WinkelNeu is the cumulative end angle. With a total of 200 and groups of 50 and
                ' 150, the first slice runs from 0 to 90 degrees and the second from 90 to 360.
                ' GDI+ measures these angles clockwise from the positive x axis.
                WinkelNeu = GruppAnzGes + (GruppAnzeige(i) / Gesamt) * 360      ' Winkel eines Kreises beträgt 360 Grad
                Brush.Color = SaeulenFarbe(AnzZaehler)
                ' Both pie calls take the start angle and the sweep, which is the difference
                ' between the new and old cumulative angles.
                Grafik.FillPie(Brush, 10, 10, 80, 80, GruppAnzGes, WinkelNeu - GruppAnzGes)
                Grafik.DrawPie(Pen, 10, 10, 80, 80, GruppAnzGes, WinkelNeu - GruppAnzGes)

                ' *** Zeichnen der Legende (rechts oder unten) ***
                If YPos < 90 Then
                    ' Legend rows are 6 units apart, start at 10, and are drawn only while YPos is
                    ' below 90. That allows rows at 10, 16 up to 88, which is fourteen groups.
                    ' Later groups still get their slice but no legend row.
                    Grafik.FillRectangle(Brush, 105, YPos, 8, 4)
                    Grafik.DrawRectangle(Pen, 105, YPos, 8, 4)
                    Meldung(0) = GruppBez(i) & ": "

                    ' With values shown, a row carries the name, the amount with the currency
                    ' name, and the percentage. Without them it carries the name and percentage
                    ' only.
                    If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                        ' Format with 0.00 gives two decimals using the current culture's
                        ' separator, so 1234.5 appears as 1234.50 or 1234,50.
                        Meldung(1) = Format(GruppAnzeige(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        ' The percentage is taken against the whole category total, so 50 of 200
                        ' gives 25.0%. The visible rows add up to less than 100% once the legend
                        ' is cut off.
                        Meldung(2) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"

                        ' The name starts at x 120. The background-coloured box drawn next starts
                        ' at 145 and covers any part of a long name that ran past that point
                        ' before the amount is written.
                        Grafik.DrawString(Meldung(0), Schrift_1, Schrift_2, 120, YPos)
                        ' The brush switches to the background colour here, so the swatch has to
                        ' be drawn before this line. The next pass of the loop sets the slice
                        ' colour again.
                        Brush.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        Grafik.FillRectangle(Brush, 145, YPos, 85, 6)

                        SizeText = Grafik.MeasureString(Meldung(1), Schrift_1)
                        ' The amount is right-aligned at x 175 by subtracting its measured width.
                        ' The percentage is right-aligned at x 195 the same way, after its own
                        ' area from 180 is cleared.
                        Grafik.DrawString(Meldung(1), Schrift_1, Schrift_2, 175 - SizeText.Width, YPos)

                        Grafik.FillRectangle(Brush, 180, YPos, 15, 6)

                        SizeText = Grafik.MeasureString(Meldung(2), Schrift_1)
                        Grafik.DrawString(Meldung(2), Schrift_1, Schrift_2, 195 - SizeText.Width, YPos)
                    Else
                        ' Without values the percentage takes the amount's place, right-aligned at
                        ' x 175.
                        Meldung(1) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"

                        Grafik.DrawString(Meldung(0), Schrift_1, Schrift_2, 120, YPos)
                        Brush.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        Grafik.FillRectangle(Brush, 145, YPos, 85, 6)

                        SizeText = Grafik.MeasureString(Meldung(1), Schrift_1)
                        Grafik.DrawString(Meldung(1), Schrift_1, Schrift_2, 175 - SizeText.Width, YPos)
                    End If

                    YPos = YPos + 6

                Else
                    ' The first group without room writes a single 'and more' line at the current
                    ' YPos. Abbruch stops it from repeating for later groups, and YPos is not
                    ' advanced further.
                    If Abbruch = False Then
                        ' *** Anzeige eines Textes 'und andere' ***
                        Sprache = StandardEinstellungen.Sprache
                        Select Case Sprache
                            Case "Deutsch"
                                Grafik.DrawString("und weitere...", Schrift_1, Schrift_2, 120, YPos)
                            Case "English"
                                Grafik.DrawString("and more...", Schrift_1, Schrift_2, 120, YPos)
                            Case Else
                                Grafik.DrawString("und weitere...", Schrift_1, Schrift_2, 120, YPos)
                        End Select

                        Abbruch = True
                    End If
                End If

                ' The end angle becomes the next start angle, so slices lie edge to edge and
                ' together cover 360 degrees.
                GruppAnzGes = WinkelNeu
                AnzZaehler = AnzZaehler + 1
            Next i
            Grafik.Dispose()
        End If
        ' Pen, brush, font and text brush are created at the start of every call, so they are
        ' disposed whether or not anything was drawn.
        Pen.Dispose()
        Brush.Dispose()
        Schrift_1.Dispose()
        Schrift_2.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the same category breakdown as a bar chart. The filtered and grouped data, colours,
    ''' legend and 'and more' rule match Zeichne_EinAus_Torte_Kateg, but each group becomes a bar on
    ''' a baseline at y 90 in the 212 by 100 logical space. Heights are scaled so the largest group
    ''' is 75 units tall. Value labels above the bars are shown for all bars or for none, depending
    ''' on the widest label.
    ''' </summary>
    Private Sub Zeichne_EinAus_Saeule_Kateg(ByVal Tabelle As DataTable, ByVal AktKateg As String)
        ' *** Darstellen der Einnahmen und Ausgaben für die ausgewählte Kategorie als Balkendigramm***
        Dim Gesamt, GesamtGrenze, Hoehe_Max, Hoehe_Diff, ZeilenAbstand As Single
        Dim i, j, AnzZaehler, AnzZahl, AnzAuswahl As Integer
        Dim WinkelAlt, WinkelNeu As Single
        Dim Meldung() As String
        Dim DiagrammHoehe, DiagrammBreite As Integer
        Dim NeueTab As New DataTable
        Dim NeueZeile As DataRow
        Dim GruppAnzeige(), GruppAnzGes, Prozent, GruppGes() As Single
        Dim GruppBez(), GruppNamen, Prozent2 As String
        Dim ZaehlerGes, ZaehlerAus As Integer
        Dim Pen As New Pen(Color.Black)
        Dim Brush As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        Dim Schrift_1 As New Font("Microsoft Sans Serif", 2.7)
        Dim Schrift_2 As New SolidBrush(Color.Black)
        Dim Abbruch, KatNamen, AnzeigeAchseY As Boolean
        Dim SizeText As SizeF
        Dim SaeulenFarbe(0 To 9) As Color
        Dim AnzKategorien As Integer
        Dim Grafik As Graphics
        Dim SaeulenBreite, XPos, YPos As Single
        Dim Sprache As String

        ' *** Fenster-Einstellungen ***
        Abbruch = False
        ' AnzeigeAchseY starts True and is cleared by the width check below. It affects only the
        ' value labels above the bars, not the legend.
        AnzeigeAchseY = True
        ReDim GruppBez(0)
        ReDim GruppAnzeige(0)
        ReDim Meldung(2)

        ' *** Löschen und Vorbereiten des Formulars ***
        picGrafik.BackColor = GrafikStandardEinstellungen.AusgHintergrundfarbe
        picGrafik.Refresh()

        ' *** Vorbereiten der neuen Tabelle ***
        NeueTab.Columns.Add("Kategorie")
        NeueTab.Columns.Add("Unterkategorie")
        NeueTab.Columns.Add("Datum")
        NeueTab.Columns.Add("Betrag")
        NeueTab.Columns.Add("Waehrung")

        NeueTab.Columns(2).DataType = GetType(Date)
        NeueTab.Columns(3).DataType = GetType(Single)

        ' *** Hole die Einnahmen des Jahres ***
        If Tabelle.Rows.Count > 0 Then
            Gesamt = 0
            For i = 0 To Tabelle.Rows.Count - 1
                ' *** Einfügen der Daten in neue Tabellenstruktur ***
                If Tabelle.Rows(i).Item(0) = AktKateg Then
                    ' *** Zuordnen des Datums und der Sortierkriterien ***
                    NeueZeile = NeueTab.NewRow
                    NeueZeile(0) = Tabelle.Rows(i).Item(0)
                    NeueZeile(1) = Tabelle.Rows(i).Item(1)
                    NeueZeile(2) = Tabelle.Rows(i).Item(2)
                    NeueZeile(3) = Tabelle.Rows(i).Item(3)
                    NeueZeile(4) = Tabelle.Rows(i).Item(4)
                    NeueTab.Rows.Add(NeueZeile)
                End If
            Next i
            ' *** Gesamtsumme berechnen ***
            Call GesamtSumme(NeueTab, Gesamt)
        End If

        ' *** Wenn die Anzahl der Daten 0 ist oder der Fehlerwert (-1) vorhanden, dann abbrechen ***
        If Gesamt = -1 Or Gesamt = 0 Or NeueTab.Rows.Count = 0 Then
        Else
            ' Again a fresh Graphics on picGrafik, scaled to the 212 by 100 logical space. Every
            ' coordinate in this routine is in those units.
            Grafik = picGrafik.CreateGraphics()
            Grafik.ScaleTransform(picGrafik.Width / 212, picGrafik.Height / 100)

            Pen.Width = 0.1
            ' The baseline runs from x 5 to 100 at y 90. Bars stand on it, and the legend starts
            ' to its right at x 105.
            Grafik.DrawLine(Pen, 5, 90, 100, 90)

            ' *** Einstellung der Balkenfarbe: Monatswerte oder Jahreswerte ***
            If FormGrafik.mnuAusgabenMon.Checked = True Then
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
            Else
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10
            End If

            ' *** Gruppierung der Ausgaben nach Kategorien ***
            Call Gruppiere_Ausgaben_Prozent(NeueTab, GruppBez, GruppAnzeige, True)
            ' The bar width leaves half a bar before the first bar and half a bar of gap between
            ' bars within 95 units. With three groups (UBound 2) the width is 95 / 5 = 19, bars
            ' start at x 14.5, 43 and 71.5, and the last ends at 90.5. A single group gives 95 / 2
            ' = 47.5.
            SaeulenBreite = 95 / (UBound(GruppBez) * 1.5 + 2)

            YPos = 10
            Abbruch = False
            AnzZaehler = 0

            ' Hoehe_Max is the largest group amount and serves as the full 75-unit height for
            ' every bar.
            Hoehe_Max = GruppAnzeige(0)
            For i = 0 To UBound(GruppAnzeige)
                If GruppAnzeige(i) > Hoehe_Max Then Hoehe_Max = GruppAnzeige(i)
            Next i
            ' *** Überprüfung, ob die Breite der Balken ausreicht ***
            For i = 0 To UBound(GruppAnzeige)
                ' Measures each amount label as it would be drawn above its bar. A single label
                ' wider than 1.5 bar widths switches off the labels for every bar.
                SizeText = Grafik.MeasureString(Format(GruppAnzeige(i), "0.00"), Schrift_1)
                If SizeText.Width > 1.5 * SaeulenBreite Then
                    AnzeigeAchseY = False
                    Exit For
                End If
            Next i

            ' Bars, value labels and legend rows are drawn in one pass, in the order the grouping
            ' returned the groups.
            For i = 0 To UBound(GruppBez)
                If AnzZaehler > 9 Then AnzZaehler = 0
                ' Bar i starts half a bar width in, plus one and a half widths for each earlier
                ' bar, matching the layout used to size SaeulenBreite.
                XPos = 5 + 0.5 * SaeulenBreite + i * 1.5 * SaeulenBreite
                Brush.Color = SaeulenFarbe(AnzZaehler)
                ' Hoehe_Diff is the top of the bar. Amounts 40 and 80 with a maximum of 80 give
                ' heights 37.5 and 75, with tops at 52.5 and 15.
                Hoehe_Diff = 90 - (GruppAnzeige(i) / Hoehe_Max) * 75
                Grafik.FillRectangle(Brush, XPos, Hoehe_Diff, SaeulenBreite, (GruppAnzeige(i) / Hoehe_Max) * 75)
                Grafik.DrawRectangle(Pen, XPos, Hoehe_Diff, SaeulenBreite, (GruppAnzeige(i) / Hoehe_Max) * 75)

                ' *** Anzeige der Balkenwerte ***
                If GrafikStandardEinstellungen.AusgWerteAnzeigen = True And AnzeigeAchseY = True Then
                    ' The value label sits 6 units above the bar's top, the same step as one
                    ' legend row.
                    Grafik.DrawString(Format(GruppAnzeige(i), "0.00"), Schrift_1, Schrift_2, XPos, Hoehe_Diff - 6)
                End If

                ' *** Zeichnen der Legende (rechts oder unten) ***
                If YPos < 90 Then
                    ' From here the legend uses the same layout and fourteen-row limit as in the
                    ' pie routine. The swatch takes the bar colour because the brush still holds
                    ' it.
                    Grafik.FillRectangle(Brush, 105, YPos, 8, 4)
                    Grafik.DrawRectangle(Pen, 105, YPos, 8, 4)
                    Meldung(0) = GruppBez(i) & ": "

                    If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                        Meldung(1) = Format(GruppAnzeige(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        Meldung(2) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"

                        Grafik.DrawString(Meldung(0), Schrift_1, Schrift_2, 120, YPos)
                        Brush.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        Grafik.FillRectangle(Brush, 145, YPos, 85, 6)

                        SizeText = Grafik.MeasureString(Meldung(1), Schrift_1)
                        Grafik.DrawString(Meldung(1), Schrift_1, Schrift_2, 175 - SizeText.Width, YPos)

                        Grafik.FillRectangle(Brush, 180, YPos, 15, 6)

                        SizeText = Grafik.MeasureString(Meldung(2), Schrift_1)
                        Grafik.DrawString(Meldung(2), Schrift_1, Schrift_2, 195 - SizeText.Width, YPos)
                    Else
                        Meldung(1) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"

                        Grafik.DrawString(Meldung(0), Schrift_1, Schrift_2, 120, YPos)
                        Brush.Color = GrafikStandardEinstellungen.AusgHintergrundfarbe
                        Grafik.FillRectangle(Brush, 145, YPos, 85, 6)

                        SizeText = Grafik.MeasureString(Meldung(1), Schrift_1)
                        Grafik.DrawString(Meldung(1), Schrift_1, Schrift_2, 175 - SizeText.Width, YPos)
                    End If

                    YPos = YPos + 6

                Else
                    If Abbruch = False Then
                        ' *** Anzeige eines Textes 'und andere' ***
                        Sprache = StandardEinstellungen.Sprache
                        Select Case Sprache
                            Case "Deutsch"
                                Grafik.DrawString("und weitere...", Schrift_1, Schrift_2, 120, YPos)
                            Case "English"
                                Grafik.DrawString("and more...", Schrift_1, Schrift_2, 120, YPos)
                            Case Else
                                Grafik.DrawString("und weitere...", Schrift_1, Schrift_2, 120, YPos)
                        End Select

                        Abbruch = True
                    End If
                End If

                ' No angle is carried in the bar routine; only the colour index advances with each
                ' group.
                AnzZaehler = AnzZaehler + 1
            Next i
            Grafik.Dispose()
        End If
        Pen.Dispose()
        Brush.Dispose()
        Schrift_1.Dispose()
        Schrift_2.Dispose()
    End Sub
#End Region


    ''' <summary>
    ''' Lays out the printed page and then prints the chart for the current selection. It takes the
    ''' paper size and margins from DefaultPageSettings and builds a grey header box holding the
    ''' window title. Below it, after a gap of 2 percent of the page height, comes a diagram box 30
    ''' percent of the page height tall. Table and chart type are chosen as in Zeichne_EinAus_Kateg,
    ''' but the Drucken routines draw onto e.Graphics in page units.
    ''' </summary>
    Private Sub docPrintGrafikKateg_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docPrintGrafikKateg.PrintPage
        ' *** Einstellung der Ränder ***
        Breite = docPrintGrafikKateg.DefaultPageSettings.PaperSize.Width
        Hoehe = docPrintGrafikKateg.DefaultPageSettings.PaperSize.Height

        ' *** Einstellen des Papierformats ***
        If docPrintGrafikKateg.DefaultPageSettings.Landscape = True Then        ' Landscape = True
            ' The paper size does not follow the orientation, so width and height are swapped here
            ' for landscape.
            Dim temp As Integer
            temp = Breite
            Breite = Hoehe
            Hoehe = temp
        End If

        ' Margins are taken as given. The header and diagram boxes span the width between the left
        ' and right margins.
        RandLinks = docPrintGrafikKateg.DefaultPageSettings.Margins.Left
        RandRechts = docPrintGrafikKateg.DefaultPageSettings.Margins.Right
        RandOben = docPrintGrafikKateg.DefaultPageSettings.Margins.Top
        RandUnten = docPrintGrafikKateg.DefaultPageSettings.Margins.Bottom

        ' *** Einstellen der Rahmen ***
        Rahmen_Kopf.X = RandLinks
        Rahmen_Kopf.Y = RandOben
        ' For example, paper 827 wide with margins of 100 on both sides gives a header 627 wide
        ' starting at x 100.
        Rahmen_Kopf.Width = Breite - RandLinks - RandRechts
        ' Measured on the printer's Graphics, so the header height comes out in the same units as
        ' the page.
        Rahmen_Kopf.Height = e.Graphics.MeasureString("X", DruckFontGross_Fett).Height * RelKopfHoehe

        Rahmen_Diagramm.X = RandLinks
        ' Single results are rounded when stored in the integer Rectangle fields. A page 1169 high
        ' gives a gap of 23.38, stored as 23, and a diagram height of 350.7, stored as 351.
        Rahmen_Diagramm.Y = Rahmen_Kopf.Bottom + Hoehe * 0.02
        Rahmen_Diagramm.Width = Rahmen_Kopf.Width
        Rahmen_Diagramm.Height = Hoehe * 0.3

        ' *** Einstellen des Zeilenabstandes ***
        ZeilenAbstMittel = e.Graphics.MeasureString("X", DruckFontMittel).Height * 1.3      ' Mittlerer Zeilenabstand = Zeilenabstand * 30%

        ' *** Zeichnen und Rahmen und deren Inhalt ***
        e.Graphics.FillRectangle(Brush_Grau, Rahmen_Kopf)
        e.Graphics.DrawRectangle(Pen_Schwarz, Rahmen_Kopf)
        ' The title is centred on the full paper width, which matches the header's centre only
        ' when the left and right margins are equal. Vertically, the height of one X is centred
        ' within the header.
        e.Graphics.DrawString(Me.Text, DruckFontGross_Fett, Brush_Schwarz, (Breite / 2) - e.Graphics.MeasureString(Me.Text, DruckFontGross_Fett).Width / 2, Rahmen_Kopf.Top + Rahmen_Kopf.Height / 2 - e.Graphics.MeasureString("X", DruckFontGross_Fett).Height / 2)

        ' Only the outline of the diagram box is drawn here. The print routines draw its contents
        ' relative to its edges.
        e.Graphics.DrawRectangle(Pen_Schwarz, Rahmen_Diagramm)
        ' AusgDiagrammTyp True prints a pie and False a bar chart, the same switch the screen
        ' uses.
        If GrafikStandardEinstellungen.AusgDiagrammTyp = True Then        ' Kreisdiagramm
            If FormGrafik.mnuAusgabenMon.Checked = True Then                            ' Einnahmen und Ausgaben Monat
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Drucken_EinAus_Torte_Kateg(TabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                Else
                    Call Drucken_EinAus_Torte_Kateg(TabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                End If
            ElseIf FormGrafik.mnuAusgabenJahr.Checked = True Then                       ' Einnahmen und Ausgaben Jahr
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Drucken_EinAus_Torte_Kateg(TabelleAusgabenFixGesamt, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                Else
                    Call Drucken_EinAus_Torte_Kateg(TabelleAusgabenVarGesamt, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                End If
            Else                                                                    ' Einnahmen und Ausgaben Benutzerdefiniert
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Drucken_EinAus_Torte_Kateg(GrafikBenutzTabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
                    Call Drucken_EinAus_Torte_Kateg(GrafikBenutzTabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                Else
                    ' Income is reachable only in the user-defined view, and its label is read at
                    ' 2 + Index in mnuKategorien, as on screen.
                    Call Drucken_EinAus_Torte_Kateg(GrafikBenutzTabelleEinnahmen, mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text, e.Graphics)
                End If
            End If
        Else                                                                ' Saeulendigramm
            If FormGrafik.mnuAusgabenMon.Checked = True Then                            ' Einnahmen und Ausgaben Monat
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Drucken_EinAus_Saeule_Kateg(TabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                Else
                    Call Drucken_EinAus_Saeule_Kateg(TabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                End If
            ElseIf FormGrafik.mnuAusgabenJahr.Checked = True Then                       ' Einnahmen und Ausgaben Jahr
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Drucken_EinAus_Saeule_Kateg(TabelleAusgabenFixGesamt, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                Else
                    Call Drucken_EinAus_Saeule_Kateg(TabelleAusgabenVarGesamt, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                End If
            Else                                                                    ' Einnahmen und Ausgaben Benutzerdefiniert
                If AktuelleGrafikKateg.KategArt = "Fix" Then
                    Call Drucken_EinAus_Saeule_Kateg(GrafikBenutzTabelleAusgabenFix, mnuAusgFix.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                ElseIf AktuelleGrafikKateg.KategArt = "Variabel" Then
                    Call Drucken_EinAus_Saeule_Kateg(GrafikBenutzTabelleAusgabenVar, mnuAusgVar.DropDownItems(AktuelleGrafikKateg.Index).Text, e.Graphics)
                Else
                    Call Drucken_EinAus_Saeule_Kateg(GrafikBenutzTabelleEinnahmen, mnuKategorien.DropDownItems(2 + AktuelleGrafikKateg.Index).Text, e.Graphics)
                End If
            End If
        End If
    End Sub

#Region "Die Druckroutinen"
    ''' <summary>
    ''' Prints the pie and legend for one category inside Rahmen_Diagramm on the supplied Graphics.
    ''' Filtering, totalling, grouping, colours and the skip on an empty or failed total work as in
    ''' the screen pie. Sizes come from the diagram box: the pie starts 7 percent of the box width
    ''' in and 15 percent of its height down, with a diameter of 70 percent of its height. It
    ''' depends on Rahmen_Diagramm and ZeilenAbstMittel from PrintPage and on the fonts and brushes
    ''' from Load.
    ''' </summary>
    Private Sub Drucken_EinAus_Torte_Kateg(ByVal Tabelle As DataTable, ByVal AktKateg As String, ByRef Grafik As System.Drawing.Graphics)
        ' *** Darstellen der Einnahmen und Ausgaben für die ausgewählte Kategorie als Kreisdiagramm ***
        Dim Gesamt, GesamtGrenze As Single
        Dim i, j, AnzZahl, AnzAuswahl As Integer
        Dim WinkelAlt, WinkelNeu As Single
        Dim GruppAnzeige(0), GruppAnzGes, Prozent, GruppGes() As Single
        Dim GruppBez(0), GruppNamen, Prozent2 As String
        Dim MaxStrings(), Meldung(), KatNamen As String
        Dim ZaehlerGes, ZaehlerAus As Integer
        Dim BreiteMax, HoeheMax, SpaltenBreite, ZeilenHoehe, ZeilenAbstand, XPos, YPos As Single
        Dim Brush_Grafisch As SolidBrush
        Dim StartRandLinks As Integer
        Dim Abbruch As Boolean
        Dim NeueTab As New DataTable
        Dim NeueZeile As DataRow
        Dim SizeText, SizeText2 As SizeF
        Dim SaeulenFarbe(0 To 9) As Color
        Dim SortCrit As String
        Dim Datum, Sprache As String

        ' Meldung holds the name, amount and percentage texts of one legend row and is reused for
        ' each group.
        ReDim MaxStrings(0)
        ReDim Meldung(2)
        Abbruch = False
        ' This brush is recoloured for every slice, swatch and white strip. The shared black brush
        ' and pen from Load draw the text and outlines.
        Brush_Grafisch = New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)

        ' *** Vorbereiten der neuen Tabelle ***
        NeueTab.Columns.Add("Kategorie")
        NeueTab.Columns.Add("Unterkategorie")
        NeueTab.Columns.Add("Datum")
        NeueTab.Columns.Add("Betrag")
        NeueTab.Columns.Add("Waehrung")

        NeueTab.Columns(2).DataType = GetType(Date)
        NeueTab.Columns(3).DataType = GetType(Single)

        ' *** Hole die Einnahmen des Jahres ***
        If Tabelle.Rows.Count > 0 Then
            Gesamt = 0
            ' As on screen, a row is kept only when its first column equals the label text of the
            ' selected menu entry.
            For i = 0 To Tabelle.Rows.Count - 1
                ' *** Einfügen der Daten in neue Tabellenstruktur ***
                If Tabelle.Rows(i).Item(0) = AktKateg Then
                    ' *** Zuordnen des Datums und der Sortierkriterien ***
                    NeueZeile = NeueTab.NewRow
                    NeueZeile(0) = Tabelle.Rows(i).Item(0)
                    NeueZeile(1) = Tabelle.Rows(i).Item(1)
                    NeueZeile(2) = Tabelle.Rows(i).Item(2)
                    NeueZeile(3) = Tabelle.Rows(i).Item(3)
                    NeueZeile(4) = Tabelle.Rows(i).Item(4)
                    NeueTab.Rows.Add(NeueZeile)
                End If
            Next i
            ' *** Gesamtsumme berechnen ***
            Call GesamtSumme(NeueTab, Gesamt)
        End If

        ' *** Wenn die Anzahl der Daten 0 ist oder der Fehlerwert (-1) vorhanden, dann abbrechen ***
        If Gesamt = -1 Or Gesamt = 0 Or NeueTab.Rows.Count = 0 Then
        Else
            ' *** Einstellung der Balkenfarbe: Monatswerte oder Jahreswerte ***
            If FormGrafik.mnuAusgabenMon.Checked = True Then
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
            Else
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10
            End If


            ' *** Gruppierung der Ausgaben nach Kategorien ***
            Call Gruppiere_Ausgaben_Prozent(NeueTab, GruppBez, GruppAnzeige, True)

            ' ZeilenAbstMittel, set in PrintPage to 1.3 medium-font line heights, places the first
            ' legend row that far below the top of the diagram box.
            YPos = Rahmen_Diagramm.Top + ZeilenAbstMittel
            GruppAnzGes = 0
            Abbruch = False
            AnzAuswahl = 0

            ' *** Legende ermitteln und zeichnen ***
            For i = 0 To UBound(GruppBez)
                ' Colours wrap after ten groups just as on screen, so the printed and on-screen
                ' charts of the same data give each group the same colour.
                If AnzAuswahl > 9 Then AnzAuswahl = 0
                WinkelNeu = GruppAnzGes + (GruppAnzeige(i) / Gesamt) * 360      ' Winkel eines Kreises beträgt 360 Grad
                Brush_Grafisch.Color = SaeulenFarbe(AnzAuswahl)
                ' For example, a box 627 by 351 at x 100 places the pie's left edge at 143.89 with
                ' a diameter of 245.7, so it ends near x 389.6, and its top sits 52.65 below the
                ' box top.
                Grafik.FillPie(Brush_Grafisch, CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07), CSng(Rahmen_Diagramm.Top + Rahmen_Diagramm.Height * 0.15), CSng(Rahmen_Diagramm.Height * 0.7), CSng(Rahmen_Diagramm.Height * 0.7), GruppAnzGes, (WinkelNeu - GruppAnzGes))
                Grafik.DrawPie(Pen_Schwarz, CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07), CSng(Rahmen_Diagramm.Top + Rahmen_Diagramm.Height * 0.15), CSng(Rahmen_Diagramm.Height * 0.7), CSng(Rahmen_Diagramm.Height * 0.7), GruppAnzGes, (WinkelNeu - GruppAnzGes))

                ' *** Zeichnen der Legende (rechts oder unten) ***
                If YPos < (Rahmen_Diagramm.Top + Rahmen_Diagramm.Height) - 2 * ZeilenAbstMittel Then
                    ' Legend rows need room of two medium line heights above the box bottom and
                    ' are spaced 8 percent of the box height apart. The swatch sits 5 percent of
                    ' the box width right of the pie and is 4 percent wide and 3 percent high.
                    Grafik.FillRectangle(Brush_Grafisch, CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.05), YPos, CSng(Rahmen_Diagramm.Width * 0.04), CSng(Rahmen_Diagramm.Height * 0.03))
                    Grafik.DrawRectangle(Pen_Schwarz, CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.05), YPos, CSng(Rahmen_Diagramm.Width * 0.04), CSng(Rahmen_Diagramm.Height * 0.03))
                    Meldung(0) = GruppBez(i) & ": "

                    If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                        Meldung(1) = Format(GruppAnzeige(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        Meldung(2) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"
                        ' The name starts 12 percent of the box width right of the pie's right
                        ' edge, past the swatch.
                        Grafik.DrawString(Meldung(0), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)

                        Brush_Grafisch.Color = Color.White
                        ' A white strip starting 24 percent of the box width before its right edge
                        ' is laid down before the amount. It covers any name text that ran into
                        ' the amount column.
                        Grafik.FillRectangle(Brush_Grafisch, CSng(Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.24), YPos, CSng(Rahmen_Diagramm.Width * 0.235), Grafik.MeasureString("X", DruckFontMittel).Height)
                        ' The amount ends 12 percent of the box width before the right edge, and
                        ' the bracketed percentage starts 10 percent before it, leaving a small
                        ' gap between the two.
                        Grafik.DrawString(Meldung(1), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.12 - Grafik.MeasureString(Meldung(1), DruckFontMittel).Width, YPos)

                        Grafik.DrawString("(" & Meldung(2) & ")", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.1, YPos)
                    Else
                        Meldung(1) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"
                        Grafik.DrawString(Meldung(0), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)

                        Brush_Grafisch.Color = Color.White
                        ' Without values the white strip is narrower, and the percentage starts at
                        ' its left edge, 15 percent of the box width before the right edge.
                        Grafik.FillRectangle(Brush_Grafisch, CSng(Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.15), YPos, CSng(Rahmen_Diagramm.Width * 0.145), Grafik.MeasureString("X", DruckFontMittel).Height)
                        Grafik.DrawString(Meldung(1), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.15, YPos)
                    End If

                    ' With a box 351 high, the rows are about 28 units apart.
                    YPos = YPos + Rahmen_Diagramm.Height * 0.08
                Else
                    ' As on screen, a single 'and more' line marks the first group without room,
                    ' and later groups add nothing more to the legend.
                    If Abbruch = False Then
                        ' *** Anzeige eines Textes 'und andere' ***
                        Sprache = StandardEinstellungen.Sprache
                        Select Case Sprache
                            Case "Deutsch"
                                Grafik.DrawString("und weitere...", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)
                            Case "English"
                                Grafik.DrawString("and more...", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)
                            Case Else
                                Grafik.DrawString("und weitere...", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)
                        End Select
                        Abbruch = True
                    End If
                End If

                GruppAnzGes = WinkelNeu
                AnzAuswahl = AnzAuswahl + 1
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Prints the bar chart for one category inside Rahmen_Diagramm. Data preparation, colours and
    ''' legend layout are the same as in Drucken_EinAus_Torte_Kateg, including a legend position
    ''' measured from where the pie would end. Bars use the box from 5 to 45 percent of its width,
    ''' on a baseline 5 percent of its height above the bottom. The largest group is drawn 80
    ''' percent of the box height tall.
    ''' </summary>
    Private Sub Drucken_EinAus_Saeule_Kateg(ByVal Tabelle As DataTable, ByVal AktKateg As String, ByRef Grafik As Graphics)
        ' *** Darstellen der Einnahmen und Ausgaben für die ausgewählte Kategorie als Balkendigramm***
        Dim Gesamt, GesamtGrenze, SaeulenBreite, HoeheMax, ZeilenAbstand As Single
        Dim i, j, AnzZahl, AnzAuswahl As Integer
        Dim WinkelAlt, WinkelNeu As Single
        Dim Meldung(2), KatNamen As String
        Dim DiagrammHoehe, DiagrammBreite, XPos, YPos, Hoehe_Diff As Single
        Dim NeueTab As New DataTable
        Dim NeueZeile As DataRow
        Dim GruppAnzeige(0), GruppAnzGes, Prozent, GruppGes() As Single
        Dim GruppBez(0), GruppNamen, Prozent2 As String
        Dim ZaehlerGes, ZaehlerAus As Integer
        ' Created on each call and recoloured for every bar, swatch and white strip. The shared
        ' pen from Load draws the outlines and the baseline.
        Dim Brush As New SolidBrush(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1)
        Dim Abbruch As Boolean
        Dim SizeText As SizeF
        Dim SaeulenFarbe(0 To 9) As Color
        Dim AnzKategorien As Integer
        Dim SortCrit As String, Datum As String, Sprache As String

        ReDim Meldung(2)
        Abbruch = False

        ' *** Vorbereiten der neuen Tabelle ***
        NeueTab.Columns.Add("Kategorie")
        NeueTab.Columns.Add("Unterkategorie")
        NeueTab.Columns.Add("Datum")
        NeueTab.Columns.Add("Betrag")
        NeueTab.Columns.Add("Waehrung")

        NeueTab.Columns(2).DataType = GetType(Date)
        NeueTab.Columns(3).DataType = GetType(Single)

        ' *** Hole die Einnahmen des Jahres ***
        If Tabelle.Rows.Count > 0 Then
            Gesamt = 0
            For i = 0 To Tabelle.Rows.Count - 1
                ' *** Einfügen der Daten in neue Tabellenstruktur ***
                If Tabelle.Rows(i).Item(0) = AktKateg Then
                    ' *** Zuordnen des Datums und der Sortierkriterien ***
                    NeueZeile = NeueTab.NewRow
                    NeueZeile(0) = Tabelle.Rows(i).Item(0)
                    NeueZeile(1) = Tabelle.Rows(i).Item(1)
                    NeueZeile(2) = Tabelle.Rows(i).Item(2)
                    NeueZeile(3) = Tabelle.Rows(i).Item(3)
                    NeueZeile(4) = Tabelle.Rows(i).Item(4)
                    NeueTab.Rows.Add(NeueZeile)
                End If
            Next i
            ' *** Gesamtsumme berechnen ***
            Call GesamtSumme(NeueTab, Gesamt)
        End If

        ' *** Wenn die Anzahl der Daten 0 ist oder der Fehlerwert (-1) vorhanden, dann abbrechen ***
        If Gesamt = -1 Or Gesamt = 0 Or NeueTab.Rows.Count = 0 Then
        Else
            ' *** Einstellung der Balkenfarbe: Monatswerte oder Jahreswerte ***
            If FormGrafik.mnuAusgabenMon.Checked = True Then
                ' The palette follows the month check mark on FormGrafik, as in the other three
                ' drawing routines.
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10
            Else
                SaeulenFarbe(0) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1
                SaeulenFarbe(1) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2
                SaeulenFarbe(2) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3
                SaeulenFarbe(3) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4
                SaeulenFarbe(4) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5
                SaeulenFarbe(5) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6
                SaeulenFarbe(6) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7
                SaeulenFarbe(7) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8
                SaeulenFarbe(8) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9
                SaeulenFarbe(9) = GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10
            End If

            ' *** Gruppierung der Ausgaben nach Kategorien ***
            Call Gruppiere_Ausgaben_Prozent(NeueTab, GruppBez, GruppAnzeige, True)
            ' Applies the screen spacing rule to 45 percent of the box width. A box 627 wide with
            ' three groups gives 282.15 / 5 = 56.43 per bar.
            SaeulenBreite = (Rahmen_Diagramm.Width * 0.45) / (UBound(GruppBez) * 1.5 + 2)

            ' The baseline sits 5 percent of the box height above the box bottom and spans the bar
            ' area. Bar heights below are measured up from it.
            Grafik.DrawLine(Pen_Schwarz, CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.05), CSng(Rahmen_Diagramm.Bottom - Rahmen_Diagramm.Height * 0.05), CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.45), CSng(Rahmen_Diagramm.Bottom - Rahmen_Diagramm.Height * 0.05))

            HoeheMax = GruppAnzeige(0)
            For i = 0 To UBound(GruppAnzeige)
                If GruppAnzeige(i) > HoeheMax Then HoeheMax = GruppAnzeige(i)
            Next i

            YPos = Rahmen_Diagramm.Top + ZeilenAbstMittel
            Abbruch = False
            AnzAuswahl = 0

            ' *** Darstellen der Balken ***
            For i = 0 To UBound(GruppBez)
                If AnzAuswahl > 9 Then AnzAuswahl = 0
                Brush.Color = SaeulenFarbe(AnzAuswahl)
                ' Bars start 5 percent of the box width plus half a bar in, and are one and a half
                ' widths apart, as in the sizing above.
                XPos = Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.05 + 0.5 * SaeulenBreite + (i * 1.5 * SaeulenBreite)
                ' With a box 351 high, the tallest bar is 280.8 tall and its top lies 15 percent
                ' of the box height below the box top.
                Hoehe_Diff = Rahmen_Diagramm.Bottom - Rahmen_Diagramm.Height * 0.05 - (GruppAnzeige(i) / HoeheMax) * Rahmen_Diagramm.Height * 0.8
                Grafik.FillRectangle(Brush, XPos, Hoehe_Diff, SaeulenBreite, CSng((GruppAnzeige(i) / HoeheMax) * Rahmen_Diagramm.Height * 0.8))
                Grafik.DrawRectangle(Pen_Schwarz, XPos, Hoehe_Diff, SaeulenBreite, CSng((GruppAnzeige(i) / HoeheMax) * Rahmen_Diagramm.Height * 0.8))

                ' *** Zeichnen der Legende (rechts oder unten) ***
                If YPos < (Rahmen_Diagramm.Top + Rahmen_Diagramm.Height) - 2 * ZeilenAbstMittel Then
                    ' The swatch is placed with the pie's geometry: 7 percent of the width plus 70
                    ' percent of the height plus 5 percent of the width from the left edge. It
                    ' stays right of the bar area only while that sum exceeds 45 percent of the
                    ' width, as with a 627 by 351 box, where it starts at 320.94.
                    Grafik.FillRectangle(Brush, CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.05), YPos, CSng(Rahmen_Diagramm.Width * 0.04), CSng(Rahmen_Diagramm.Height * 0.03))
                    Grafik.DrawRectangle(Pen_Schwarz, CSng(Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.05), YPos, CSng(Rahmen_Diagramm.Width * 0.04), CSng(Rahmen_Diagramm.Height * 0.03))
                    Meldung(0) = GruppBez(i) & ": "

                    If GrafikStandardEinstellungen.AusgWerteAnzeigen = True Then
                        Meldung(1) = Format(GruppAnzeige(i), "0.00") & " " & StandardEinstellungen.StWaehrung.Name
                        Meldung(2) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"
                        Grafik.DrawString(Meldung(0), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)

                        Brush.Color = Color.White
                        Grafik.FillRectangle(Brush, CSng(Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.24), YPos, CSng(Rahmen_Diagramm.Width * 0.235), Grafik.MeasureString("X", DruckFontMittel).Height)
                        Grafik.DrawString(Meldung(1), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.12 - Grafik.MeasureString(Meldung(1), DruckFontMittel).Width, YPos)

                        Grafik.DrawString("(" & Meldung(2) & ")", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.1, YPos)
                    Else
                        Meldung(1) = Format(GruppAnzeige(i) / Gesamt * 100, "0.0") & "%"
                        Grafik.DrawString(Meldung(0), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)

                        Brush.Color = Color.White
                        Grafik.FillRectangle(Brush, CSng(Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.15), YPos, CSng(Rahmen_Diagramm.Width * 0.145), Grafik.MeasureString("X", DruckFontMittel).Height)
                        Grafik.DrawString(Meldung(1), DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Right - Rahmen_Diagramm.Width * 0.15, YPos)
                    End If

                    YPos = YPos + Rahmen_Diagramm.Height * 0.08
                Else
                    If Abbruch = False Then
                        ' *** Anzeige eines Textes 'und andere' ***
                        Sprache = StandardEinstellungen.Sprache
                        Select Case Sprache
                            Case "Deutsch"
                                Grafik.DrawString("und weitere...", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)
                            Case "English"
                                Grafik.DrawString("and more...", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)
                            Case Else
                                Grafik.DrawString("und weitere...", DruckFontMittel, Brush_Schwarz, Rahmen_Diagramm.Left + Rahmen_Diagramm.Width * 0.07 + Rahmen_Diagramm.Height * 0.7 + Rahmen_Diagramm.Width * 0.09 + Rahmen_Diagramm.Width * 0.03, YPos)
                        End Select
                        Abbruch = True
                    End If
                End If

                AnzAuswahl = AnzAuswahl + 1
            Next i
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Redraws the chart whenever the form repaints, because the chart is painted through
    ''' CreateGraphics and picGrafik does not keep it between repaints.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' *** Aufrufen der Zeichen-Routine ***
        Zeichne_EinAus_Kateg()
    End Sub

End Class
