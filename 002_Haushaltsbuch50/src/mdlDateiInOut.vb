' Holds the application's shared state (DataTables, DataViews, settings structures and form
' references) and does all reading and writing of its data files under Documents\Haushaltsbuch.
' Income, fixed expenses and variable expenses are stored as one file per kind and month, each row
' being five length-prefixed strings written by BinaryWriter. Loaders rebuild typed DataTables
' from these files, and writers overwrite the whole file from a table. Month-based loaders and
' writers build their file names from the global Datum, so Datum must be set before they run.
' Opening a file in HBDaten or EinkListe fails while the folder is missing, so Create_Ordner has
' to run first.
Imports System.IO
Imports System.Globalization

Module mdlDateiInOut

    'Tabelle für Einnahmen/Ausgaben fest
    Public TabelleEinnahmen As DataTable = New DataTable("Einnahmen")
    ''' <summary>
    ''' EinnahmenAusgaben_ReadIn assigns new DataTable instances to this field and its two siblings,
    ''' so anything that kept a reference to an earlier instance (a binding or a view) keeps seeing
    ''' the old rows and not the reloaded month.
    ''' </summary>
    Public TabelleAusgabenFix As DataTable = New DataTable("AusgabenFix")
    Public TabelleAusgabenVar As DataTable = New DataTable("AusgabenVar")
    Public TabellePunkteKonten As DataTable = New DataTable("PunkteKonten")

    'Anzeige der Tabellen
    Public TabelleEinnahmenAnzeige As DataTable = New DataTable("EinnahmenAnzeige")
    Public TabelleAusgabenFixAnzeige As DataTable = New DataTable("AusgabenFixAnzeige")
    Public TabelleAusgabenVarAnzeige As DataTable = New DataTable("AusgabenVarAnzeige")
    Public TabellePunkteKontenAnzeige As DataTable = New DataTable("PunkteKontenAnzeige")

    'Exporttabelle
    Public TabelleExportDaten As DataTable = New DataTable("Exportdaten")

    'Tabelle für Einkaufsliste
    Public TabelleEinkaufsListe As DataTable = New DataTable("Einkaufsliste")
    ''' <summary>
    ''' The file is the source for TabelleEinkaufsListe, which EinkListe_Read replaces with a fresh
    ''' two-column table on every call. This display copy is not touched by this module's file code.
    ''' </summary>
    Public TabelleEinkaufsListeAnzeige As DataTable = New DataTable("EinkaufslisteAnzeige")

    'Tabelle für Artikelnamen überführung 
    Public TabelleEinnahmenUebernahme As DataTable = New DataTable("EinnahmenUebernahme")
    ''' <summary>
    ''' Read_EinAusgFixUebernahme picks its file by table name, so these tables keep the names given
    ''' here. Only the exact name "EinnahmenUebernahme" selects EinUebern.hb, and any other name
    ''' selects AusgFixUebern.hb.
    ''' </summary>
    Public TabelleAusgabenFixUebernahme As DataTable = New DataTable("AusgabenFixUebernahme")
    Public TabelleEinnahmenUebernahmeAnzeige As DataTable = New DataTable("EinnahmenUebernahmeAnzeige")
    Public TabelleAusgabenFixUebernahmeAnzeige As DataTable = New DataTable("AusgabenFixUebernahmeAnzeige")

    ''' <summary>
    ''' Each view wraps the display table instance that exists when the module is initialised. If a
    ''' display-table field were later assigned a new DataTable, the view would stay bound to the
    ''' old one.
    ''' </summary>
    Public ViewTabEinnahmenAnzeige As DataView = New DataView(TabelleEinnahmenAnzeige)
    Public ViewTabAusgabenFixAnzeige As DataView = New DataView(TabelleAusgabenFixAnzeige)
    Public ViewTabAusgabenVarAnzeige As DataView = New DataView(TabelleAusgabenVarAnzeige)
    Public ViewTabPunkteKontenAnzeige As DataView = New DataView(TabellePunkteKontenAnzeige)
    Public ViewTabEinkaufsListeAnzeige As DataView = New DataView(TabelleEinkaufsListeAnzeige)
    Public ViewTabEinnahmenUebernahmeAnzeige As DataView = New DataView(TabelleEinnahmenUebernahmeAnzeige)
    Public ViewTabAusgabenFixUebernahmeAnzeige As DataView = New DataView(TabelleAusgabenFixUebernahmeAnzeige)


    'Tabellen WertErhöhungen
    Public TabelleEinnahmenGesamt As DataTable = New DataTable("EinGesamt")
    ''' <summary>
    ''' JahresEinAus_ReadIn replaces all three yearly tables with new instances and fills them from
    ''' all twelve monthly files of Datum's year.
    ''' </summary>
    Public TabelleAusgabenFixGesamt As DataTable = New DataTable("AusgFixGes")
    Public TabelleAusgabenVarGesamt As DataTable = New DataTable("AusgVarGes")
    Public Preis As Single = 3.89 'in Euro
    ''' <summary>
    ''' The bound 11 gives twelve elements, indexed 0 to 11 for months 1 to 12.
    ''' JahresUebersicht_ReadIn and JahresUebersicht_Write always process all twelve.
    ''' </summary>
    Public JahresUebersicht(11) As Uebers
    ''' <summary>
    ''' Twelve per-month entries, indexed Monat - 1. JahresEntwicklung_ReadIn rebuilds the category
    ''' and amount arrays inside each entry on every call.
    ''' </summary>
    Public JahresEntwicklung(11) As Entw

    Public MsgTitle As String = "Haushaltsbuch 5.0"

    ''' <summary>
    ''' Ends with a backslash, so every path in this module is built by plain concatenation, such as
    ''' HomePfad + "HBDaten\PK.hb".
    ''' </summary>
    Public HomePfad As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\Haushaltsbuch\"
    ''' <summary>
    ''' Filled by Kat_ReadIn. It stays Nothing when the category file does not exist, because
    ''' Kat_ReadIn then returns without touching the array.
    ''' </summary>
    Public KategEin() As Kateg
    Public KategAusFix() As Kateg
    Public KategAusVar() As Kateg
    Public TempKategEin() As Kateg
    Public TempKategAusFix() As Kateg
    Public TempKategAusVar() As Kateg
    ''' <summary>
    ''' Selects the month that the monthly loaders and writers work on. Year and month go into the
    ''' file name without padding, so month 3 gives HBDaten\E_&lt;year&gt;_3.hb and month 11 gives
    ''' HBDaten\E_&lt;year&gt;_11.hb.
    ''' </summary>
    Public Datum As Date
    Public SummeEinnahmen As Single
    Public SummeAusgabenFix As Single
    Public SummeAusgabenVar As Single
    ''' <summary>
    ''' After Waehr_ReadIn, index 0 always holds EUR with factor 1, and entries from index 1 come
    ''' from Waehrung.hb.
    ''' </summary>
    Public Waehrung() As Waehr
    Public AktuelleGrafikKateg As GrafikKateg
    Public EinkListe As String
    Public AktuelleTabelle As String
    Public AktuelleGrafik As String
    Public AktuelleFarbenAuswahl As String
    Public StandardEinstellungen As StEinst
    Public GrafikStandardEinstellungen As GrfkStEinst
    ''' <summary>
    ''' Stays Nothing when ArtikelNamen.hb is empty, which is why EinkListeArtikel_Write checks
    ''' IsNothing before looping.
    ''' </summary>
    Public EinkListeArtikel() As String     'Speichert alle Artikelnahmen für die Einkaufliste 
    Public EinkListeReihenfolge() As String  'Speichert den letzten bearbeiteten Artikel

    ''' <summary>
    ''' StEinst_Write reads the grids' sort state and column widths from this form, so the field
    ''' must refer to a loaded main form before settings are saved.
    ''' </summary>
    Public FormHaupt As frmHaushaltsbuch_50
    Public FormTaschenrechner As frmTaschenrechner
    Public FormWaerhrungsrechner As frmWaehrRechner
    Public FormGrafik As frmGrafik
    Public FormOptionen As frmOptionen
    Public FormEinAusFixVerw As frmEinAusFixVerw

    'Speichert die benutzerdefinierten Grafikeinstellungen
    Public GrafikBenutzSummeEinnahmen As Single
    ''' <summary>
    ''' The custom-chart totals are kept here in module fields and are not persisted by any of the
    ''' file routines in this module.
    ''' </summary>
    Public GrafikBenutzSummeAusgabenFix As Single
    Public GrafikBenutzSummeAusgabenVar As Single
    Public GrafikBenutzStartdatum As Date = Date.Today
    Public GrafikBenutzEnddatum As Date = Date.Today
    Public GrafikBenutzAlleDaten As Boolean = False
    Public GrafikBenutzEntwicklung() As Entw
    Public GrafikBenutzEntwicklStartMonat As Integer
    Public GrafikBenutzTyp As Integer = 0

    Public GrafikBenutzTabelleEinnahmen As DataTable = New DataTable("EinGrafikBenutz")
    Public GrafikBenutzTabelleAusgabenFix As DataTable = New DataTable("AusFixGrafikBenutz")
    Public GrafikBenutzTabelleAusgabenVar As DataTable = New DataTable("AusVarGrafikBenutz")

    'Speichert, ob und was ausgedruckt werden soll
    Structure DruckOpt
        ''' <summary>
        ''' StEinst_Write persists each print flag as the string from CStr(Boolean), and
        ''' StEinst_ReadIn converts it back implicitly on assignment.
        ''' </summary>
        Dim DruckTabUebers As Boolean
        Dim DruckTabGesamt As Boolean
        Dim DruckMonUebers As Boolean
        Dim DruckAusgaben As Boolean
        Dim DruckAusgTorte As Boolean
    End Structure

    'Legt die einzelnen Kategorie- und Unterkategoriebezeichnungen fest
    Structure Kateg
        ''' <summary>
        ''' Name is the category label. UnterKateg and DefWert are parallel arrays of equal length,
        ''' and after Kat_ReadIn the last element of UnterKateg is the terminator "break".
        ''' </summary>
        Dim Name As String
        Dim UnterKateg() As String
        Dim DefWert() As Single
    End Structure

    'Monatssummen der Jahresübersicht
    Structure Uebers
        ''' <summary>
        ''' One month's totals for the yearly overview. JahresUebersicht_Write stores the three sums
        ''' as strings via CStr, followed by the currency name.
        ''' </summary>
        Dim SummeEin As Single
        Dim SummeAusFix As Single
        Dim SummeAusVar As Single
        Dim Waehrung As String
    End Structure

    'Anteile der Kategorien je Monat
    Structure Entw
        ''' <summary>
        ''' Each Kategorie array is passed to Gruppiere_Ausgaben_Prozent together with the Betrag
        ''' array of the same kind, once per month.
        ''' </summary>
        Dim KategorieEin() As String
        Dim BetragEin() As Single
        Dim KategorieAusFix() As String
        Dim BetragAusFix() As Single
        Dim KategorieAusVar() As String
        Dim BetragAusVar() As Single
    End Structure

    'Legt die einzelnen Währungsbezeichnungen fest 
    Structure Waehr
        ''' <summary>
        ''' Faktor and Datum are written to Waehrung.hb as strings and converted back on reading, so
        ''' both directions depend on the same current culture.
        ''' </summary>
        Dim Name As String
        Dim Faktor As Single
        Dim Datum As Date
    End Structure
    Structure GrafikKateg
        ''' <summary>
        ''' Holds a chart-selection index and a kind string; nothing in this module reads or writes
        ''' it.
        ''' </summary>
        Dim Index As Integer
        Dim KategArt As String
    End Structure
    'Speichert festgelegt Standarteinstellungen
    Structure StEinst
        ''' <summary>
        ''' The field order here does not define the file layout. StEinst_ReadIn and StEinst_Write
        ''' fix that order independently, and the two must stay in step.
        ''' </summary>
        Dim StWaehrung As Waehr
        Dim KategDefWerte As Boolean
        Dim Vollversion As Boolean
        Dim Sprache As String
        Dim Sortierung As Sort
        Dim DruckenMonat As DruckOpt
        Dim DefaultAusg As String
        Dim SpaltBreiteSpeichern As Boolean
        Dim SpaltenBreite As SpaltBr
        'Einkaufliste
        Dim EinkListeRhf As Boolean
        Dim EinkListeArtikel As Boolean
        'Übernehme lsite
        Dim EinahmenSpeichern As Boolean
        Dim AusgFixSpeichern As Boolean
    End Structure
    ''' <summary>
    ''' Colours are persisted as HTML colour strings and the three Booleans as single raw bytes, in
    ''' the order used by GrfkStEinst_ReadIn and GrfkStEinst_Write.
    ''' </summary>
    Structure GrfkStEinst
        'Grafik
        Dim UebersHintergrundFarbe As Color
        Dim UebersSaeulenFarbe_1 As Color
        Dim UebersSaeulenFarbe_2 As Color
        Dim UebersSaeulenFarbe_3 As Color
        Dim UebersSaeulenFarbe_4 As Color
        Dim UebersWerteAnzeigen As Boolean
        Dim AusgHintergrundfarbe As Color
        Dim AusgDiagrammTyp As Boolean
        Dim AusgWerteAnzeigen As Boolean
        Dim AusgMonSaeulenFarbe_1 As Color
        Dim AusgMonSaeulenFarbe_2 As Color
        Dim AusgMonSaeulenFarbe_3 As Color
        Dim AusgMonSaeulenFarbe_4 As Color
        Dim AusgMonSaeulenFarbe_5 As Color
        Dim AusgMonSaeulenFarbe_6 As Color
        Dim AusgMonSaeulenFarbe_7 As Color
        Dim AusgMonSaeulenFarbe_8 As Color
        Dim AusgMonSaeulenFarbe_9 As Color
        Dim AusgMonSaeulenFarbe_10 As Color
        Dim AusgJahrSaeulenFarbe_1 As Color
        Dim AusgJahrSaeulenFarbe_2 As Color
        Dim AusgJahrSaeulenFarbe_3 As Color
        Dim AusgJahrSaeulenFarbe_4 As Color
        Dim AusgJahrSaeulenFarbe_5 As Color
        Dim AusgJahrSaeulenFarbe_6 As Color
        Dim AusgJahrSaeulenFarbe_7 As Color
        Dim AusgJahrSaeulenFarbe_8 As Color
        Dim AusgJahrSaeulenFarbe_9 As Color
        Dim AusgJahrSaeulenFarbe_10 As Color
        Dim EntwHintergrundfarbe As Color
        Dim EntwFarbe_1 As Color
        Dim EntwFarbe_2 As Color
        Dim EntwFarbe_3 As Color
        Dim EntwFarbe_4 As Color
        Dim EntwFarbe_5 As Color
        Dim EntwFarbe_6 As Color
        Dim EntwFarbe_7 As Color
        Dim EntwFarbe_8 As Color
        Dim EntwFarbe_9 As Color
        Dim EntwFarbe_10 As Color
    End Structure
    'Legt die Anordnung der Spalten fest
    Structure SpaltBr
        'Eingabefenster
        Dim BreiteEin_Kateg As Single
        ''' <summary>
        ''' There are 19 width fields in total (5 each for income, fixed and variable expenses, plus
        ''' 4 for points). StEinst_ReadIn and StEinst_Write rely on that count.
        ''' </summary>
        Dim BreiteEin_UnterKateg As Single
        Dim BreiteEin_Datum As Single
        Dim BreiteEin_Betrag As Single
        Dim BreiteEin_Waehr As Single
        Dim BreiteAusFix_Kateg As Single
        Dim BreiteAusFix_UnterKateg As Single
        Dim BreiteAusFix_Datum As Single
        Dim BreiteAusFix_Betrag As Single
        Dim BreiteAusFix_Waehr As Single
        Dim BreiteAusVar_Kateg As Single
        Dim BreiteAusVar_UnterKateg As Single
        Dim BreiteAusVar_Datum As Single
        Dim BreiteAusVar_Betrag As Single
        Dim BreiteAusVar_Waehr As Single
        Dim BreitePunkte_Name As Single
        Dim BreitePunkte_Punkte As Single
        Dim BreitePunkte_Datum As Single
        Dim BreitePunkte_Link As Single
    End Structure
    'Ordner erstelln die eventl. nicht vorhandne sind
    Public Sub Create_Ordner()
        ' When the root folder is missing, both subfolders are created at once. Otherwise each
        ' subfolder is checked on its own, so a deleted HBDaten or EinkListe is recreated even
        ' while the root already exists.
        If Not Directory.Exists(HomePfad) Then
            Directory.CreateDirectory(HomePfad)
            Directory.CreateDirectory(HomePfad + "HBDaten")
            Directory.CreateDirectory(HomePfad + "EinkListe")
        Else
            If Not Directory.Exists(HomePfad + "HBDaten") Then
                Directory.CreateDirectory(HomePfad + "HBDaten")
            End If
            If Not Directory.Exists(HomePfad + "EinkListe") Then
                Directory.CreateDirectory(HomePfad + "EinkListe")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads categories from HomePfad + Path into Kat. Each category is stored as its name followed
    ''' by pairs of strings (default value first, then subcategory name), and a pair whose name is
    ''' "break" ends the category. Reading goes on until PeekChar reports the end of the stream. A
    ''' truncated file raises EndOfStreamException, which stops reading quietly and keeps whatever
    ''' was read so far.
    ''' </summary>
    Public Sub Kat_ReadIn(ByRef Kat() As Kateg, ByVal Path As String)
        Dim FileKat As FileStream
        Dim Reader As BinaryReader
        'Pfad für die Datei
        Dim FilePath As String = HomePfad + Path
        'Hilfsvariablen
        Dim KatZeile As String
        Dim KateNam As String
        Dim Index As Integer, KateIndex As Integer

        'Kontrolle ob Datei existiert 
        If Not System.IO.File.Exists(FilePath) Then
            ' A missing file leaves the caller's array exactly as it was. It is neither cleared
            ' nor set to Nothing.
            Exit Sub
        End If

        'Datei giltet zum Lesen
        FileKat = New FileStream(FilePath, FileMode.Open, FileAccess.Read)
        Reader = New BinaryReader(FileKat)

        Try
            Index = 0
            ' PeekChar returns -1 at the end of the stream, which separates a clean end between
            ' categories from one inside a record.
            Do While Reader.PeekChar <> -1
                'einlesen 
                KateNam = Reader.ReadString
                ' The category array grows by one entry per category read, so its upper bound ends
                ' at the number of categories minus one.
                ReDim Preserve Kat(Index)
                Kat(Index).Name = KateNam
                KateIndex = 0
                Do
                    ' Both subcategory arrays are grown together, which keeps UnterKateg and
                    ' DefWert the same length at every step.
                    ReDim Preserve Kat(Index).UnterKateg(KateIndex)
                    ReDim Preserve Kat(Index).DefWert(KateIndex)
                    ' The default value is stored before the name and read as a string. Assigning
                    ' it to the Single field converts it with the current culture, the same
                    ' culture CStr used when Kat_Write saved it.
                    Kat(Index).DefWert(KateIndex) = Reader.ReadString
                    KatZeile = Reader.ReadString
                    Kat(Index).UnterKateg(KateIndex) = KatZeile
                    ' The terminator is checked only after it has been stored, so "break" and its
                    ' default value remain as the last elements. That keeps Kat_Write able to
                    ' write the array back unchanged and still produce a valid file.
                    If KatZeile = "break" Then
                        Exit Do
                    End If
                    KateIndex += 1
                Loop
                Index += 1
            Loop
        Catch ex As EndOfStreamException
        Finally
            Reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes Kat back in the format Kat_ReadIn expects. For a category Wohnen whose arrays hold
    ''' Miete with default 500 and then break with default 0, the strings written are "Wohnen",
    ''' "500", "Miete", "0", "break". No terminator is added here; the arrays must already end with
    ''' the "break" entry.
    ''' </summary>
    Public Sub Kat_Write(ByVal Kat() As Kateg, ByVal Path As String)
        Dim FileKat As FileStream
        Dim Writer As BinaryWriter
        'Pfad für die Datei
        Dim FilePath As String = HomePfad + Path
        'Hilfsvariablen
        Dim z As Integer, y As Integer

        ' FileMode.Create truncates an existing file, so the category file always holds exactly
        ' the current array. When Kat is Nothing, the result is an empty file.
        FileKat = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileKat)

        If Not IsNothing(Kat) Then
            For z = 0 To UBound(Kat)
                'Namen der Kategorie abspeichern 
                Writer.Write(Kat(z).Name)
                ' The loop runs over UnterKateg and indexes DefWert with the same index, so
                ' DefWert must have at least as many elements as UnterKateg.
                For y = 0 To UBound(Kat(z).UnterKateg)
                    'Unterkategorien mit Defaults abspeichern 
                    Writer.Write(CStr(Kat(z).DefWert(y)))
                    Writer.Write(Kat(z).UnterKateg(y))
                Next y
            Next z
        End If
        Writer.Close()
    End Sub
    'Funktion zum Einlesen der Währung
    Public Sub Waehr_ReadIn()
        ' Rebuilds the currency list. Euro is always placed at index 0, and each further currency
        ' follows as a triple of name, factor and date strings read from Waehrung.hb.
        Dim FileWaehr As FileStream
        Dim Reader As BinaryReader
        'Pfad für die Datei
        Dim FilePath As String = HomePfad + "Waehrung.hb"
        'Hilfsvariablen
        Dim Index As Integer

        'DateiStream und EinlesenStream erstellen 
        FileWaehr = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        ' OpenOrCreate creates an empty file on first run. PeekChar then returns -1 at once, and
        ' the list holds only the euro entry.
        Reader = New BinaryReader(FileWaehr)
        'Standartwährung immer Euro
        ReDim Waehrung(0)
        Waehrung(0).Name = "EUR"
        Waehrung(0).Faktor = 1
        Waehrung(0).Datum = Today()
        Try
            Index = 1
            Do While Reader.PeekChar <> -1
                ReDim Preserve Waehrung(Index)
                Waehrung(Index).Name = Reader.ReadString
                ' Factor and date come back as strings and are converted implicitly with the
                ' current culture on assignment, matching CStr in Waehr_Write.
                Waehrung(Index).Faktor = Reader.ReadString
                Waehrung(Index).Datum = Reader.ReadString
                Index += 1
            Loop
        Catch ex As EndOfStreamException
        Finally
            Reader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the entries from index 1 on. For a list EUR, USD, the file holds just the USD
    ''' name, factor and date, and Waehr_ReadIn puts EUR back at index 0.
    ''' </summary>
    Public Sub Waehr_Write()
        Dim FileWaehr As FileStream
        Dim Writer As BinaryWriter
        'Pfad für die Datei
        Dim FilePath As String = HomePfad + "Waehrung.hb"
        'Hilfsvariable
        Dim Index As Integer
        'DateiStream und Schreibstream erzeugen
        FileWaehr = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileWaehr)
        ' When the list holds only EUR, the upper bound is 0 and the truncated file stays empty.
        If UBound(Waehrung) > 0 Then
            For Index = 1 To UBound(Waehrung)
                Writer.Write(Waehrung(Index).Name)
                Writer.Write(CStr(Waehrung(Index).Faktor))
                ' The .Date part drops the time, so only the day is stored for a rate.
                Writer.Write(CStr(Waehrung(Index).Datum.Date))
            Next
        End If
        Writer.Close()
    End Sub

    'Standardeinstellungen einlesen
    Public Sub StEinst_ReadIn()
        ' Reads the general settings from StEinst.hb in the fixed order that StEinst_Write
        ' produces. Every value is stored as a string and converted implicitly into the target
        ' field's type. Any exception during reading, including the end of an empty or short file,
        ' falls through to a block that resets every field to built-in defaults.
        Dim FileStEinst As FileStream
        Dim Reader As BinaryReader
        Dim FilePath As String = HomePfad + "StEinst.hb"

        ' On first run OpenOrCreate yields an empty file. The first ReadString then throws
        ' EndOfStreamException, which the general Catch turns into the default settings.
        FileStEinst = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileStEinst)

        Try
            ' The sort direction integers hold the numeric SortOrder values written by
            ' StEinst_Write, where 1 is ascending.
            StandardEinstellungen.StWaehrung.Name = Reader.ReadString
            StandardEinstellungen.StWaehrung.Faktor = Reader.ReadString
            StandardEinstellungen.StWaehrung.Datum = Reader.ReadString
            StandardEinstellungen.KategDefWerte = Reader.ReadString
            StandardEinstellungen.Vollversion = Reader.ReadString
            StandardEinstellungen.Sprache = Reader.ReadString
            StandardEinstellungen.Sortierung.SortEinnahmenSpalte = Reader.ReadString
            StandardEinstellungen.Sortierung.SortEinnahmenRichtung = Reader.ReadString
            StandardEinstellungen.Sortierung.SortAusFixSpalte = Reader.ReadString
            StandardEinstellungen.Sortierung.SortAusFixRichtung = Reader.ReadString
            StandardEinstellungen.Sortierung.SortAusVarSpalte = Reader.ReadString
            StandardEinstellungen.Sortierung.SortAusVarRichtung = Reader.ReadString
            StandardEinstellungen.Sortierung.SortPunkteSpalte = Reader.ReadString
            StandardEinstellungen.Sortierung.SortPunkteRichtung = Reader.ReadString
            StandardEinstellungen.DruckenMonat.DruckTabUebers = Reader.ReadString
            StandardEinstellungen.DruckenMonat.DruckTabGesamt = Reader.ReadString
            StandardEinstellungen.DruckenMonat.DruckMonUebers = Reader.ReadString
            StandardEinstellungen.DruckenMonat.DruckAusgaben = Reader.ReadString
            StandardEinstellungen.DruckenMonat.DruckAusgTorte = Reader.ReadString
            StandardEinstellungen.DefaultAusg = Reader.ReadString
            StandardEinstellungen.SpaltBreiteSpeichern = Reader.ReadString
            ' The file always holds the 19 column widths. They are used only when
            ' SpaltBreiteSpeichern is True; otherwise they are skipped and the fixed widths below
            ' are used.
            If StandardEinstellungen.SpaltBreiteSpeichern Then
                StandardEinstellungen.SpaltenBreite.BreiteEin_Kateg = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteEin_UnterKateg = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteEin_Datum = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteEin_Betrag = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteEin_Waehr = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Kateg = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_UnterKateg = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Datum = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Betrag = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Waehr = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Kateg = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_UnterKateg = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Datum = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Betrag = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Waehr = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Name = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Punkte = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Datum = Reader.ReadString
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Link = Reader.ReadString
            Else
                ' Skipping exactly 19 strings keeps the reader aligned, so the shopping-list and
                ' carry-over flags that follow are still read from the right place.
                For Spalte As Integer = 1 To 19
                    Reader.ReadString()
                Next
                ' These fixed widths are the same as the ones applied in the Catch block below.
                StandardEinstellungen.SpaltenBreite.BreiteEin_Kateg = 95
                StandardEinstellungen.SpaltenBreite.BreiteEin_UnterKateg = 95
                StandardEinstellungen.SpaltenBreite.BreiteEin_Datum = 70
                StandardEinstellungen.SpaltenBreite.BreiteEin_Betrag = 70
                StandardEinstellungen.SpaltenBreite.BreiteEin_Waehr = 55
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Kateg = 95
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_UnterKateg = 95
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Datum = 70
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Betrag = 70
                StandardEinstellungen.SpaltenBreite.BreiteAusFix_Waehr = 55
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Kateg = 95
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_UnterKateg = 95
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Datum = 70
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Betrag = 70
                StandardEinstellungen.SpaltenBreite.BreiteAusVar_Waehr = 55
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Name = 105
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Punkte = 70
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Datum = 70
                StandardEinstellungen.SpaltenBreite.BreitePunkte_Link = 145
            End If

            'Einkaufliste
            StandardEinstellungen.EinkListeRhf = Reader.ReadString
            StandardEinstellungen.EinkListeArtikel = Reader.ReadString
            'Übernehme lsite
            StandardEinstellungen.EinahmenSpeichern = Reader.ReadString
            StandardEinstellungen.AusgFixSpeichern = Reader.ReadString

        Catch ex As Exception
            ' The Catch assigns every field, so a file that fails halfway through does not leave a
            ' mix of read and default values. All values read before the failure are overwritten
            ' here as well.
            StandardEinstellungen.StWaehrung.Name = "EUR"
            StandardEinstellungen.StWaehrung.Faktor = 1
            StandardEinstellungen.StWaehrung.Datum = Today.Date
            StandardEinstellungen.KategDefWerte = True
            StandardEinstellungen.Vollversion = False
            StandardEinstellungen.Sprache = "Deutsch"
            StandardEinstellungen.Sortierung.SortEinnahmenSpalte = 0
            StandardEinstellungen.Sortierung.SortEinnahmenRichtung = 1
            StandardEinstellungen.Sortierung.SortAusFixSpalte = 0
            StandardEinstellungen.Sortierung.SortAusFixRichtung = 1
            StandardEinstellungen.Sortierung.SortAusVarSpalte = 0
            StandardEinstellungen.Sortierung.SortAusVarRichtung = 1
            StandardEinstellungen.Sortierung.SortPunkteSpalte = 0
            StandardEinstellungen.Sortierung.SortPunkteRichtung = 1
            StandardEinstellungen.DruckenMonat.DruckTabUebers = True
            StandardEinstellungen.DruckenMonat.DruckTabGesamt = True
            StandardEinstellungen.DruckenMonat.DruckMonUebers = True
            StandardEinstellungen.DruckenMonat.DruckAusgaben = True
            StandardEinstellungen.DruckenMonat.DruckAusgTorte = True
            StandardEinstellungen.DefaultAusg = "Fixe Ausgaben"
            ' The fallback turns width saving on, so the next StEinst_Write followed by a read
            ' uses the saved grid widths.
            StandardEinstellungen.SpaltBreiteSpeichern = True
            StandardEinstellungen.SpaltenBreite.BreiteEin_Kateg = 95
            StandardEinstellungen.SpaltenBreite.BreiteEin_UnterKateg = 95
            StandardEinstellungen.SpaltenBreite.BreiteEin_Datum = 70
            StandardEinstellungen.SpaltenBreite.BreiteEin_Betrag = 70
            StandardEinstellungen.SpaltenBreite.BreiteEin_Waehr = 55
            StandardEinstellungen.SpaltenBreite.BreiteAusFix_Kateg = 95
            StandardEinstellungen.SpaltenBreite.BreiteAusFix_UnterKateg = 95
            StandardEinstellungen.SpaltenBreite.BreiteAusFix_Datum = 70
            StandardEinstellungen.SpaltenBreite.BreiteAusFix_Betrag = 70
            StandardEinstellungen.SpaltenBreite.BreiteAusFix_Waehr = 55
            StandardEinstellungen.SpaltenBreite.BreiteAusVar_Kateg = 95
            StandardEinstellungen.SpaltenBreite.BreiteAusVar_UnterKateg = 95
            StandardEinstellungen.SpaltenBreite.BreiteAusVar_Datum = 70
            StandardEinstellungen.SpaltenBreite.BreiteAusVar_Betrag = 70
            StandardEinstellungen.SpaltenBreite.BreiteAusVar_Waehr = 55
            StandardEinstellungen.SpaltenBreite.BreitePunkte_Name = 105
            StandardEinstellungen.SpaltenBreite.BreitePunkte_Punkte = 70
            StandardEinstellungen.SpaltenBreite.BreitePunkte_Datum = 70
            StandardEinstellungen.SpaltenBreite.BreitePunkte_Link = 145
            'Einkaufliste
            StandardEinstellungen.EinkListeRhf = True
            StandardEinstellungen.EinkListeArtikel = True
            'Übernehme lsite
            StandardEinstellungen.EinahmenSpeichern = False
            StandardEinstellungen.AusgFixSpeichern = False
        Finally
            Reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the settings in the order StEinst_ReadIn expects. The sort state and column widths
    ''' are taken live from the grids on FormHaupt, not from StandardEinstellungen, so what gets
    ''' saved is the state on screen.
    ''' </summary>
    Public Sub StEinst_Write()
        Dim FileStEinst As FileStream
        Dim Writer As BinaryWriter
        Dim FilePath As String = HomePfad + "StEinst.hb"

        ' FileMode.Create truncates the old file, so a failure while writing leaves a shortened
        ' file. StEinst_ReadIn answers that with its full default set.
        FileStEinst = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileStEinst)

        Writer.Write(StandardEinstellungen.StWaehrung.Name)
        Writer.Write(CStr(StandardEinstellungen.StWaehrung.Faktor))
        Writer.Write(CStr(StandardEinstellungen.StWaehrung.Datum))
        Writer.Write(CStr(StandardEinstellungen.KategDefWerte))
        Writer.Write(CStr(StandardEinstellungen.Vollversion))
        Writer.Write(StandardEinstellungen.Sprache)
        Try
            ' SortedColumn is Nothing while a grid is unsorted, so reading .Index throws. The
            ' Catch then writes column 0 and direction 1, which keeps the pair count fixed at two
            ' per grid.
            Writer.Write(CStr(FormHaupt.grdEin.SortedColumn.Index))
            ' CStr of the SortOrder enum yields its numeric value, which StEinst_ReadIn reads back
            ' into an Integer.
            Writer.Write(CStr(FormHaupt.grdEin.SortOrder))
        Catch ex As Exception
            Writer.Write(CStr(0))
            Writer.Write(CStr(1))
        End Try
        Try
            Writer.Write(CStr(FormHaupt.grdAusFix.SortedColumn.Index))
            Writer.Write(CStr(FormHaupt.grdAusFix.SortOrder))
        Catch ex As Exception
            Writer.Write(CStr(0))
            Writer.Write(CStr(1))
        End Try
        Try
            Writer.Write(CStr(FormHaupt.grdAusVar.SortedColumn.Index))
            Writer.Write(CStr(FormHaupt.grdAusVar.SortOrder))
        Catch ex As Exception
            Writer.Write(CStr(0))
            Writer.Write(CStr(1))
        End Try
        Try
            Writer.Write(CStr(FormHaupt.grdPunkteKonten.SortedColumn.Index))
            Writer.Write(CStr(FormHaupt.grdPunkteKonten.SortOrder))
        Catch ex As Exception
            Writer.Write(CStr(0))
            Writer.Write(CStr(1))
        End Try
        Writer.Write(CStr(StandardEinstellungen.DruckenMonat.DruckTabUebers))
        Writer.Write(CStr(StandardEinstellungen.DruckenMonat.DruckTabGesamt))
        Writer.Write(CStr(StandardEinstellungen.DruckenMonat.DruckMonUebers))
        Writer.Write(CStr(StandardEinstellungen.DruckenMonat.DruckAusgaben))
        Writer.Write(CStr(StandardEinstellungen.DruckenMonat.DruckAusgTorte))
        Writer.Write(StandardEinstellungen.DefaultAusg)
        ' The 19 widths that follow are written even when SpaltBreiteSpeichern is False. This is
        ' why StEinst_ReadIn reads and discards 19 strings in that case.
        Writer.Write(CStr(StandardEinstellungen.SpaltBreiteSpeichern))
        ' Each of the three entry grids must have at least five columns here, because indices 0 to
        ' 4 are read directly.
        Writer.Write(CStr(FormHaupt.grdEin.Columns(0).Width))
        Writer.Write(CStr(FormHaupt.grdEin.Columns(1).Width))
        Writer.Write(CStr(FormHaupt.grdEin.Columns(2).Width))
        Writer.Write(CStr(FormHaupt.grdEin.Columns(3).Width))
        Writer.Write(CStr(FormHaupt.grdEin.Columns(4).Width))

        Writer.Write(CStr(FormHaupt.grdAusFix.Columns(0).Width))
        Writer.Write(CStr(FormHaupt.grdAusFix.Columns(1).Width))
        Writer.Write(CStr(FormHaupt.grdAusFix.Columns(2).Width))
        Writer.Write(CStr(FormHaupt.grdAusFix.Columns(3).Width))
        Writer.Write(CStr(FormHaupt.grdAusFix.Columns(4).Width))

        Writer.Write(CStr(FormHaupt.grdAusVar.Columns(0).Width))
        Writer.Write(CStr(FormHaupt.grdAusVar.Columns(1).Width))
        Writer.Write(CStr(FormHaupt.grdAusVar.Columns(2).Width))
        Writer.Write(CStr(FormHaupt.grdAusVar.Columns(3).Width))
        Writer.Write(CStr(FormHaupt.grdAusVar.Columns(4).Width))

        ' The points grid can have no columns yet. The widths already held in the settings are
        ' then written instead, so the file always contains four points widths.
        If FormHaupt.grdPunkteKonten.Columns.Count > 0 Then
            Writer.Write(CStr(FormHaupt.grdPunkteKonten.Columns(0).Width))
            Writer.Write(CStr(FormHaupt.grdPunkteKonten.Columns(1).Width))
            Writer.Write(CStr(FormHaupt.grdPunkteKonten.Columns(2).Width))
            Writer.Write(CStr(FormHaupt.grdPunkteKonten.Columns(3).Width))
        Else
            Writer.Write(CStr(StandardEinstellungen.SpaltenBreite.BreitePunkte_Name))
            Writer.Write(CStr(StandardEinstellungen.SpaltenBreite.BreitePunkte_Punkte))
            Writer.Write(CStr(StandardEinstellungen.SpaltenBreite.BreitePunkte_Datum))
            Writer.Write(CStr(StandardEinstellungen.SpaltenBreite.BreitePunkte_Link))
        End If

        'Einkaufliste
        Writer.Write(CStr(StandardEinstellungen.EinkListeRhf))
        Writer.Write(CStr(StandardEinstellungen.EinkListeArtikel))
        'Übernehme lsite
        Writer.Write(CStr(StandardEinstellungen.EinahmenSpeichern))
        Writer.Write(CStr(StandardEinstellungen.AusgFixSpeichern))

        Writer.Close()

    End Sub

    'Standardeinstellungen für Grafiken einlesen
    Public Sub GrfkStEinst_ReadIn()
        ' Reads the chart settings from GrfkStEinst.hb in the order GrfkStEinst_Write produces
        ' them. Colours are parsed from HTML colour strings. Any exception, including the end of
        ' an empty file, resets every chart field to the fixed palette in the Catch block.
        Dim FileGrfkStEinst As FileStream
        Dim Reader As BinaryReader
        Dim FilePath As String = HomePfad + "GrfkStEinst.hb"
        FileGrfkStEinst = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileGrfkStEinst)

        Try
            ' ColorTranslator.FromHtml turns the stored string back into a Color. A string it
            ' cannot parse throws, which also leads to the defaults.
            GrafikStandardEinstellungen.UebersHintergrundFarbe = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.UebersSaeulenFarbe_1 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.UebersSaeulenFarbe_2 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.UebersSaeulenFarbe_3 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.UebersSaeulenFarbe_4 = ColorTranslator.FromHtml(Reader.ReadString)
            ' Booleans in this file are single bytes written by Writer.Write(Boolean), unlike
            ' StEinst.hb, which stores them as strings. Reading them with ReadString would break
            ' alignment.
            GrafikStandardEinstellungen.UebersWerteAnzeigen = Reader.ReadBoolean
            GrafikStandardEinstellungen.AusgHintergrundfarbe = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgDiagrammTyp = Reader.ReadBoolean
            GrafikStandardEinstellungen.AusgWerteAnzeigen = Reader.ReadBoolean
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwHintergrundfarbe = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_1 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_2 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_3 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_4 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_5 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_6 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_7 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_8 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_9 = ColorTranslator.FromHtml(Reader.ReadString)
            GrafikStandardEinstellungen.EntwFarbe_10 = ColorTranslator.FromHtml(Reader.ReadString)

        Catch ex As Exception
            ' The fallback palette repeats the same ten-colour sequence for the monthly bars, the
            ' yearly bars and the trend chart.
            GrafikStandardEinstellungen.UebersHintergrundFarbe = Color.Gray
            GrafikStandardEinstellungen.UebersSaeulenFarbe_1 = Color.Red
            GrafikStandardEinstellungen.UebersSaeulenFarbe_2 = Color.Blue
            GrafikStandardEinstellungen.UebersSaeulenFarbe_3 = Color.Green
            GrafikStandardEinstellungen.UebersSaeulenFarbe_4 = Color.Yellow
            GrafikStandardEinstellungen.UebersWerteAnzeigen = True
            GrafikStandardEinstellungen.AusgHintergrundfarbe = Color.Gray
            GrafikStandardEinstellungen.AusgDiagrammTyp = True
            GrafikStandardEinstellungen.AusgWerteAnzeigen = True
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1 = Color.Red
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2 = Color.Blue
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3 = Color.Green
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4 = Color.Yellow
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5 = Color.Black
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6 = Color.Orange
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7 = Color.Violet
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8 = Color.Chocolate
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9 = Color.Cyan
            GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10 = Color.Gray
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1 = Color.Red
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2 = Color.Blue
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3 = Color.Green
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4 = Color.Yellow
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5 = Color.Black
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6 = Color.Orange
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7 = Color.Violet
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8 = Color.Chocolate
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9 = Color.Cyan
            GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10 = Color.Gray
            GrafikStandardEinstellungen.EntwHintergrundfarbe = Color.Gray
            GrafikStandardEinstellungen.EntwFarbe_1 = Color.Red
            GrafikStandardEinstellungen.EntwFarbe_2 = Color.Blue
            GrafikStandardEinstellungen.EntwFarbe_3 = Color.Green
            GrafikStandardEinstellungen.EntwFarbe_4 = Color.Yellow
            GrafikStandardEinstellungen.EntwFarbe_5 = Color.Black
            GrafikStandardEinstellungen.EntwFarbe_6 = Color.Orange
            GrafikStandardEinstellungen.EntwFarbe_7 = Color.Violet
            GrafikStandardEinstellungen.EntwFarbe_8 = Color.Chocolate
            GrafikStandardEinstellungen.EntwFarbe_9 = Color.Cyan
            GrafikStandardEinstellungen.EntwFarbe_10 = Color.Gray
        Finally
            Reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes every chart setting in exactly the order GrfkStEinst_ReadIn reads it.
    ''' ColorTranslator.ToHtml gives the colour string, and the three Booleans are written as raw
    ''' bytes at their fixed positions.
    ''' </summary>
    Public Sub GrfkStEinst_Write()
        Dim FileGrfkStEinst As FileStream
        Dim Writer As BinaryWriter
        Dim FilePath As String = HomePfad + "GrfkStEinst.hb"

        ' FileMode.Create replaces the previous file completely on every save.
        FileGrfkStEinst = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileGrfkStEinst)

        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.UebersHintergrundFarbe))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.UebersSaeulenFarbe_1))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.UebersSaeulenFarbe_2))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.UebersSaeulenFarbe_3))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.UebersSaeulenFarbe_4))
        Writer.Write(GrafikStandardEinstellungen.UebersWerteAnzeigen)
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgHintergrundfarbe))
        Writer.Write(GrafikStandardEinstellungen.AusgDiagrammTyp)
        Writer.Write(GrafikStandardEinstellungen.AusgWerteAnzeigen)
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_1))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_2))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_3))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_4))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_5))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_6))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_7))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_8))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_9))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgMonSaeulenFarbe_10))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_1))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_2))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_3))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_4))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_5))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_6))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_7))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_8))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_9))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.AusgJahrSaeulenFarbe_10))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwHintergrundfarbe))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_1))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_2))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_3))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_4))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_5))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_6))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_7))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_8))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_9))
        Writer.Write(ColorTranslator.ToHtml(GrafikStandardEinstellungen.EntwFarbe_10))

        Writer.Close()
    End Sub

    'Einkaufsliste einlesen
    Public Sub EinkListe_Read()
        ' Rebuilds the shopping list from a text file with one line per item. Each line is split
        ' by Zerlege_CSV_Zeile, and elements 0 and 1 of the result become Artikel and Bemerkung.
        ' Any exception ends reading silently and keeps the rows added so far.
        Dim FileEinkListe As FileStream
        Dim Reader As StreamReader
        Dim FilePath As String = HomePfad + "EinkListe\Einkaufsliste.txt"
        'Hilfsvariable 
        Dim ZeilParts(0) As String
        Dim Zeile As String
        Dim EinkNeu As DataRow
        Dim NeuDaten As Integer = 0

        'Anlegen einer Datatable
        TabelleEinkaufsListe = New DataTable("Einkaufsliste")

        ' Both columns are untyped, so article and remark are kept as plain strings.
        TabelleEinkaufsListe.Columns.Add("Artikel")
        TabelleEinkaufsListe.Columns.Add("Bemerkung")

        ' OpenOrCreate creates an empty list file if none exists, which gives an empty table.
        FileEinkListe = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New StreamReader(FileEinkListe)

        Try
            Do
                Zeile = Reader.ReadLine
                ' ReadLine returns Nothing at the end of the file, and in Visual Basic Nothing =
                ' "" is True, so this test stops both at the end of the file and at the first
                ' empty line. Lines after a blank line are never read.
                If Zeile = "" Then
                    Exit Do
                End If
                'Artikelname und Bemerkung
                '- Zerlegte Zeile 
                Call Zerlege_CSV_Zeile(ZeilParts, Zeile)
                ' A new row is built per line and added only after both fields are set, so an
                ' exception in the middle adds no half-filled row.
                EinkNeu = TabelleEinkaufsListe.NewRow
                EinkNeu(0) = ZeilParts(0)
                EinkNeu(1) = ZeilParts(1)
                TabelleEinkaufsListe.Rows.Add(EinkNeu)
            Loop
        Catch ex As Exception
        Finally
            Reader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the shopping list as one text line per row, overwriting the file. A row with Artikel
    ''' Milch and Bemerkung 2 Liter becomes the line "Milch ; 2 Liter".
    ''' </summary>
    Public Sub EinkListe_Write()
        Dim FileEinkListe As FileStream
        Dim Writer As StreamWriter
        Dim FilePath As String = HomePfad + "EinkListe\Einkaufsliste.txt"
        'Hilfsvariable 
        Dim Zeile As String
        Dim Index As Integer
        'Anlegen des Writer
        FileEinkListe = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New StreamWriter(FileEinkListe)

        If TabelleEinkaufsListe.Rows.Count > 0 Then
            For Index = 0 To TabelleEinkaufsListe.Rows.Count - 1
                ' The separator is " ; " with spaces on both sides, and EinkListe_Read relies on
                ' Zerlege_CSV_Zeile to take the line apart again.
                Zeile = TabelleEinkaufsListe.Rows(Index)(0) & " ; " & TabelleEinkaufsListe.Rows(Index)(1) 'Artikel ; Bemerkung
                Writer.WriteLine(Zeile)
            Next
        End If
        Writer.Close()
    End Sub

    'Liste aller Artikelnamen einlesen 
    Public Sub EinkListeArtikel_Read()
        ' Loads all known article names into EinkListeArtikel, one length-prefixed string each,
        ' until the end of the file.
        Dim FileEinkListeArtikel As FileStream
        Dim Reader As BinaryReader
        Dim FilePath As String = HomePfad + "EinkListe\ArtikelNamen.hb"

        Dim Index As Integer
        ' Reset first, so an empty or new file leaves the array as Nothing, not holding the
        ' previous names.
        EinkListeArtikel = Nothing

        FileEinkListeArtikel = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileEinkListeArtikel)

        Try
            Index = 0
            Do While Reader.PeekChar <> -1
                ' The first name creates a one-element array; later names grow it with Preserve.
                If Index = 0 Then
                    ReDim EinkListeArtikel(0)
                Else
                    ReDim Preserve EinkListeArtikel(Index)
                End If
                'Einlesen 
                EinkListeArtikel(Index) = Reader.ReadString
                Index += 1
            Loop
        Catch ex As Exception

        Finally
            Reader.Close()
        End Try

    End Sub
    'Liste aller Artikelnamen speichern 
    Public Sub EinkListeArtikel_Write()
        ' Writes every article name as a length-prefixed string, replacing the file. When
        ' EinkListeArtikel is Nothing, an empty file is produced.
        Dim FileEinkListeArtikel As FileStream
        Dim Writer As BinaryWriter
        Dim FilePath As String = HomePfad + "EinkListe\ArtikelNamen.hb"
        'Hilfsvariable 
        Dim Index As Integer
        'Anlegen des Writers 
        FileEinkListeArtikel = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileEinkListeArtikel)
        'Speichern 
        If Not IsNothing(EinkListeArtikel) Then
            For Index = 0 To UBound(EinkListeArtikel)
                'Namen abspeichern 
                Writer.Write(EinkListeArtikel(Index))
            Next
        End If

        Writer.Close()
    End Sub
    'Ermittelt welcher Artikel als erstens bzw. letztes bearbeitet wurde
    Public Sub EinkListeReihenfolge_Read()
        ' Loads the stored item order into EinkListeReihenfolge in the same one-string-per-entry
        ' format as the article names.
        Dim FileEinkListeReihenfolge As FileStream
        Dim Reader As BinaryReader
        Dim FilePath As String = HomePfad + "EinkListe\EinkaufslisteReihenfolge.hb"
        Dim Index As Integer

        ' OpenOrCreate creates an empty file on first use. The loop then never runs, and the array
        ' is not assigned here at all.
        FileEinkListeReihenfolge = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileEinkListeReihenfolge)

        Try
            Index = 0
            Do While Reader.PeekChar <> -1
                If Index = 0 Then
                    ReDim EinkListeReihenfolge(0)
                Else
                    ReDim Preserve EinkListeReihenfolge(Index)
                End If

                EinkListeReihenfolge(Index) = Reader.ReadString
                Index += 1
            Loop
        Catch ex As Exception

        Finally
            Reader.Close()
        End Try

    End Sub
    'Speichert welcher Artikel als erstens bzw. letztes bearbeitet wurde
    Public Sub EinkListeReihenfolge_Write()
        ' Writes EinkListeReihenfolge entry by entry, replacing the file. Nothing produces an
        ' empty file.
        Dim FileEinkListeReihenfolge As FileStream
        Dim Writer As BinaryWriter
        Dim FilePath As String = HomePfad + "EinkListe\EinkaufslisteReihenfolge.hb"
        'Hilfsvariable 
        Dim Index As Integer

        FileEinkListeReihenfolge = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileEinkListeReihenfolge)
        If Not IsNothing(EinkListeReihenfolge) Then
            For Index = 0 To UBound(EinkListeReihenfolge)
                Writer.Write(EinkListeReihenfolge(Index))
            Next
        End If
        Writer.Close()
    End Sub

    ''' <summary>
    ''' Loads the month selected by Datum into the three main tables: income (E_), fixed expenses
    ''' (AF_) and variable expenses (AV_). Each table is created anew with Datum as DateTime and
    ''' Betrag as Single. Each file is read as repeated groups of five strings, and a truncated last
    ''' group is dropped through EndOfStreamException.
    ''' </summary>
    Public Sub EinnahmenAusgaben_ReadIn()
        Dim FileEinnahmen As FileStream
        Dim FileAusgabenFix As FileStream
        Dim FileAusgabenVar As FileStream
        Dim FilePath As String
        Dim ReaderEin As BinaryReader
        Dim ReaderAusFix As BinaryReader
        Dim ReaderAusVar As BinaryReader
        'Hilfsvariablen
        Dim Ein As DataRow, AusFix As DataRow, AusVar As DataRow


        'Anlegen der Datatables und ihrer Spaltennamen 
        'Einnahmen
        TabelleEinnahmen = New DataTable("Einnahmen")
        ' Columns are added as strings first and their types changed afterwards. That works
        ' because the table is still empty, and it makes Datum sort as a date and Betrag compare
        ' as a number.
        TabelleEinnahmen.Columns.Add("Kategorie")
        TabelleEinnahmen.Columns.Add("Unterkategorie")
        TabelleEinnahmen.Columns.Add("Datum")
        TabelleEinnahmen.Columns.Add("Betrag")
        TabelleEinnahmen.Columns.Add("Waehrung")
        TabelleEinnahmen.Columns(2).DataType = GetType(DateTime)
        TabelleEinnahmen.Columns(3).DataType = GetType(Single)

        'Einnehmen datei inlesen --------
        FilePath = HomePfad + "HBDaten\E_" & Datum.Year & "_" & Datum.Month & ".hb"

        ' OpenOrCreate creates an empty monthly file for a month without data, so the loop simply
        ' ends with an empty table.
        FileEinnahmen = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        ReaderEin = New BinaryReader(FileEinnahmen)

        Try
            Do While ReaderEin.PeekChar <> -1
                Ein = TabelleEinnahmen.NewRow
                Ein("Kategorie") = ReaderEin.ReadString
                Ein("Unterkategorie") = ReaderEin.ReadString
                ' CDate parses the date with the current culture, the same culture CStr used when
                ' the row was written.
                Ein("Datum") = CDate(ReaderEin.ReadString)
                ' The amount is rounded to two decimals before it is stored. For example, a stored
                ' 3.456 becomes the string "3.46", and the Single column holds 3.46.
                Ein("Betrag") = Format(CSng(ReaderEin.ReadString), "0.00")
                Ein("Waehrung") = ReaderEin.ReadString
                TabelleEinnahmen.Rows.Add(Ein)
            Loop
        Catch ex As EndOfStreamException
        Finally
            ReaderEin.Close()
        End Try

        'AusgabenFix
        TabelleAusgabenFix = New DataTable("AusgabenFix")
        ' The fixed-expense table gets the same five columns and types as the income table, so
        ' rows can be copied between them by position.
        TabelleAusgabenFix.Columns.Add("Kategorie")
        TabelleAusgabenFix.Columns.Add("Unterkategorie")
        TabelleAusgabenFix.Columns.Add("Datum")
        TabelleAusgabenFix.Columns.Add("Betrag")
        TabelleAusgabenFix.Columns.Add("Waehrung")
        TabelleAusgabenFix.Columns(2).DataType = GetType(DateTime)
        TabelleAusgabenFix.Columns(3).DataType = GetType(Single)

        'Ausgabe fix datei inlesen -----------------------------------
        FilePath = HomePfad + "HBDaten\AF_" & Datum.Year & "_" & Datum.Month & ".hb"

        ' Same read pattern as for income, with the AF_ prefix for the same year and month.
        FileAusgabenFix = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        ReaderAusFix = New BinaryReader(FileAusgabenFix)

        Try
            Do While ReaderAusFix.PeekChar <> -1
                AusFix = TabelleAusgabenFix.NewRow
                AusFix("Kategorie") = ReaderAusFix.ReadString
                AusFix("Unterkategorie") = ReaderAusFix.ReadString
                AusFix("Datum") = CDate(ReaderAusFix.ReadString)
                AusFix("Betrag") = Format(CSng(ReaderAusFix.ReadString), "0.00")
                AusFix("Waehrung") = ReaderAusFix.ReadString
                TabelleAusgabenFix.Rows.Add(AusFix)
            Loop
        Catch ex As EndOfStreamException
        Finally
            ReaderAusFix.Close()
        End Try

        'AusgabenVar
        TabelleAusgabenVar = New DataTable("AusgabenVar")
        TabelleAusgabenVar.Columns.Add("Kategorie")
        TabelleAusgabenVar.Columns.Add("Unterkategorie")
        TabelleAusgabenVar.Columns.Add("Datum")
        TabelleAusgabenVar.Columns.Add("Betrag")
        TabelleAusgabenVar.Columns.Add("Waehrung")
        TabelleAusgabenVar.Columns(2).DataType = GetType(DateTime)
        TabelleAusgabenVar.Columns(3).DataType = GetType(Single)

        'Ausgabe var datei inlesen -----------------------------------
        FilePath = HomePfad + "HBDaten\AV_" & Datum.Year & "_" & Datum.Month & ".hb"

        ' Same read pattern again, with the AV_ prefix for the same year and month.
        FileAusgabenVar = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        ReaderAusVar = New BinaryReader(FileAusgabenVar)

        Try
            Do While ReaderAusVar.PeekChar <> -1
                AusVar = TabelleAusgabenVar.NewRow
                AusVar("Kategorie") = ReaderAusVar.ReadString
                AusVar("Unterkategorie") = ReaderAusVar.ReadString
                AusVar("Datum") = CDate(ReaderAusVar.ReadString)
                AusVar("Betrag") = Format(CSng(ReaderAusVar.ReadString), "0.00")
                AusVar("Waehrung") = ReaderAusVar.ReadString
                TabelleAusgabenVar.Rows.Add(AusVar)
            Loop
        Catch ex As EndOfStreamException
        Finally
            ReaderAusVar.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the three main tables back to the monthly files named from Datum, replacing each
    ''' file. If Datum has changed since EinnahmenAusgaben_ReadIn, the rows land in the new month's
    ''' files, so Datum has to stay on the loaded month until saving.
    ''' </summary>
    Public Sub EinnahmenAusgaben_Write()
        Dim FileEinnahmen As FileStream
        Dim FileAusgabenFix As FileStream
        Dim FileAusgabenVar As FileStream
        Dim FilePath As String
        Dim WriterEin As BinaryWriter
        Dim WriterAusFix As BinaryWriter
        Dim WriterAusVar As BinaryWriter
        'Hilfsvariable 
        Dim Index As Integer

        'Einnahmdatei herstellen -------------------------------------------
        FilePath = HomePfad + "HBDaten\E_" & Datum.Year & "_" & Datum.Month & ".hb"

        ' The file is created even when the table has no rows, which leaves an empty file that the
        ' readers treat as a month without data.
        FileEinnahmen = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        WriterEin = New BinaryWriter(FileEinnahmen)

        If TabelleEinnahmen.Rows.Count > 0 Then
            For Index = 0 To TabelleEinnahmen.Rows.Count - 1
                ' The field value is passed as Object, so the BinaryWriter overload is resolved at
                ' run time from the value's actual type. A string value therefore gets the
                ' length-prefixed string format the readers expect.
                WriterEin.Write(TabelleEinnahmen.Rows(Index)("Kategorie"))
                WriterEin.Write(TabelleEinnahmen.Rows(Index)("Unterkategorie"))
                ' CStr formats the date with the current culture; the reader parses it with CDate
                ' in the same culture.
                WriterEin.Write(CStr(TabelleEinnahmen.Rows(Index)("Datum")))
                WriterEin.Write(CStr(TabelleEinnahmen.Rows(Index)("Betrag")))
                WriterEin.Write(TabelleEinnahmen.Rows(Index)("Waehrung"))
            Next
        End If
        WriterEin.Close()

        'AusgabenFix herstellen ---------------------------------------------
        FilePath = HomePfad + "HBDaten\AF_" & Datum.Year & "_" & Datum.Month & ".hb"

        ' The fixed-expense table is written the same way, column by column, to the AF_ file of
        ' Datum's month.
        FileAusgabenFix = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        WriterAusFix = New BinaryWriter(FileAusgabenFix)

        If TabelleAusgabenFix.Rows.Count > 0 Then
            For Index = 0 To TabelleAusgabenFix.Rows.Count - 1
                WriterAusFix.Write(TabelleAusgabenFix.Rows(Index)("Kategorie"))
                WriterAusFix.Write(TabelleAusgabenFix.Rows(Index)("Unterkategorie"))
                WriterAusFix.Write(CStr(TabelleAusgabenFix.Rows(Index)("Datum")))
                WriterAusFix.Write(CStr(TabelleAusgabenFix.Rows(Index)("Betrag")))
                WriterAusFix.Write(TabelleAusgabenFix.Rows(Index)("Waehrung"))
            Next
        End If
        WriterAusFix.Close()

        'AusgabenVar herstellen ---------------------------------------------
        FilePath = HomePfad + "HBDaten\AV_" & Datum.Year & "_" & Datum.Month & ".hb"

        ' The variable-expense table is written the same way to the AV_ file of Datum's month.
        FileAusgabenVar = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        WriterAusVar = New BinaryWriter(FileAusgabenVar)

        If TabelleAusgabenVar.Rows.Count > 0 Then
            For Index = 0 To TabelleAusgabenVar.Rows.Count - 1
                WriterAusVar.Write(TabelleAusgabenVar.Rows(Index)("Kategorie"))
                WriterAusVar.Write(TabelleAusgabenVar.Rows(Index)("Unterkategorie"))
                WriterAusVar.Write(CStr(TabelleAusgabenVar.Rows(Index)("Datum")))
                WriterAusVar.Write(CStr(TabelleAusgabenVar.Rows(Index)("Betrag")))
                WriterAusVar.Write(TabelleAusgabenVar.Rows(Index)("Waehrung"))
            Next
        End If
        WriterAusVar.Close()

    End Sub


    'Funktion zum Hinzufügen einzelnder Einträge bei den Einnahmen oder Ausgaben
    Public Sub EinAus_WertSpeichern(ByRef TabellenName As String, ByRef ZeileNeu As DataRow)
        ' Appends a single row to the monthly file that matches the row's own date, not Datum. It
        ' reads that file completely into a temporary table, adds the new row, and rewrites the
        ' file, so the result equals the old contents plus one record. "Einnahmen" selects E_,
        ' "AusgabenFix" selects AF_, and any other name selects AV_.
        Dim FileEinAus As FileStream
        Dim FilePath As String
        Dim Reader As BinaryReader
        Dim TempTabelle As DataTable = New DataTable("Temporaer")
        Dim ZeilNeu As DataRow 'Neue Zeile
        Dim Index As Integer

        TempTabelle.Columns.Add("Kategorie")
        TempTabelle.Columns.Add("Unterkategorie")
        TempTabelle.Columns.Add("Datum")
        TempTabelle.Columns.Add("Betrag")
        TempTabelle.Columns.Add("Waehrung")
        TempTabelle.Columns(2).DataType = GetType(DateTime)
        TempTabelle.Columns(3).DataType = GetType(Single)


        'FilePath festlegen 
        If TabellenName = "Einnahmen" Then
            ' The month comes from column 2 of the new row, so a row dated in another month is
            ' saved to that month's file, whichever month is loaded.
            FilePath = HomePfad + "HBDaten\E_" & CDate(ZeileNeu(2)).Year & "_" & CDate(ZeileNeu(2)).Month & ".hb"
        ElseIf TabellenName = "AusgabenFix" Then
            FilePath = HomePfad + "HBDaten\AF_" & CDate(ZeileNeu(2)).Year & "_" & CDate(ZeileNeu(2)).Month & ".hb"
        Else
            FilePath = HomePfad + "HBDaten\AV_" & CDate(ZeileNeu(2)).Year & "_" & CDate(ZeileNeu(2)).Month & ".hb"
        End If
        'Alle schon vorhandenen Daten in die Datatable laden
        FileEinAus = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileEinAus)

        Try
            ' The existing rows are passed through the same two-decimal rounding as in the other
            ' loaders before being written back.
            Do While Reader.PeekChar <> -1
                ZeilNeu = TempTabelle.NewRow
                ZeilNeu("Kategorie") = Reader.ReadString
                ZeilNeu("Unterkategorie") = Reader.ReadString
                ZeilNeu("Datum") = CDate(Reader.ReadString)
                ZeilNeu("Betrag") = Format(CSng(Reader.ReadString), "0.00")
                ZeilNeu("Waehrung") = Reader.ReadString
                TempTabelle.Rows.Add(ZeilNeu)
            Loop
        Catch ex As EndOfStreamException
        Finally
            Reader.Close()
        End Try
        'Neue Zeile hinzufügen 
        ZeilNeu = TempTabelle.NewRow
        ' Values are copied by position, so the incoming row must have Kategorie, Unterkategorie,
        ' Datum, Betrag and Waehrung in that column order.
        ZeilNeu(0) = ZeileNeu(0)
        ZeilNeu(1) = ZeileNeu(1)
        ZeilNeu(2) = ZeileNeu(2)
        ZeilNeu(3) = ZeileNeu(3)
        ZeilNeu(4) = ZeileNeu(4)
        TempTabelle.Rows.Add(ZeilNeu)
        'Datei überschreiben 
        Dim FileEinAus2 As FileStream
        Dim Writer As BinaryWriter
        ' The second stream is opened only after the reader has been closed in Finally, since
        ' FileMode.Create truncates the same file.
        FileEinAus2 = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileEinAus2)

        If TempTabelle.Rows.Count > 0 Then
            For Index = 0 To TempTabelle.Rows.Count - 1
                Writer.Write(TempTabelle.Rows(Index)("Kategorie"))
                Writer.Write(TempTabelle.Rows(Index)("Unterkategorie"))
                Writer.Write(CStr(TempTabelle.Rows(Index)("Datum")))
                Writer.Write(CStr(TempTabelle.Rows(Index)("Betrag")))
                Writer.Write(TempTabelle.Rows(Index)("Waehrung"))
            Next
        End If
        Writer.Close()

    End Sub

    'Punkteverwaltung:

    'Einlesen:
    Public Sub PunkteKonten_ReadIn()
        ' Loads the points accounts from HBDaten\PK.hb, four strings per row (name, points, date,
        ' link), into a freshly created TabellePunkteKonten with typed Punkte and Datum columns.
        Dim FileP_Konto As FileStream
        Dim FilePath As String = HomePfad + "HBDaten\PK.hb"
        Dim PK As DataRow
        Dim Reader As BinaryReader

        'DataTable erstellen
        TabellePunkteKonten = New DataTable("PunkteKonten")
        TabellePunkteKonten.Columns.Add("Name")
        TabellePunkteKonten.Columns.Add("Punkte")
        TabellePunkteKonten.Columns.Add("Datum")
        TabellePunkteKonten.Columns.Add("Link")
        ' Punkte is a Single and Datum a Date, so CSng and CDate convert the stored strings before
        ' they are assigned.
        TabellePunkteKonten.Columns(1).DataType = GetType(Single)
        TabellePunkteKonten.Columns(2).DataType = GetType(Date)

        FileP_Konto = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileP_Konto)

        Try
            Do While Reader.PeekChar <> -1
                PK = TabellePunkteKonten.NewRow
                PK("Name") = Reader.ReadString
                PK("Punkte") = CSng(Reader.ReadString)
                PK("Datum") = CDate(Reader.ReadString)
                PK("Link") = Reader.ReadString

                TabellePunkteKonten.Rows.Add(PK)
            Loop
        Catch ex As EndOfStreamException
        Finally
            Reader.Close()
        End Try
    End Sub
    'Speichern:
    Public Sub PunkteKonten_Write()
        ' Rewrites PK.hb from TabellePunkteKonten in the order PunkteKonten_ReadIn expects.
        Dim FileP_Konto As FileStream
        Dim FilePath As String = HomePfad + "HBDaten\PK.hb"
        Dim Writer As BinaryWriter
        Dim Index As Integer

        FileP_Konto = New FileStream(FilePath, FileMode.Create, FileAccess.Write)

        Writer = New BinaryWriter(FileP_Konto)

        If TabellePunkteKonten.Rows.Count > 0 Then
            For Index = 0 To TabellePunkteKonten.Rows.Count - 1
                Writer.Write(TabellePunkteKonten.Rows(Index)("Name"))
                Writer.Write(CStr(TabellePunkteKonten.Rows(Index)("Punkte")))
                Writer.Write(CStr(TabellePunkteKonten.Rows(Index)("Datum")))
                ' ToString turns an empty (DBNull) link into an empty string, so every row still
                ' writes exactly four strings and the reader stays aligned.
                Writer.Write(TabellePunkteKonten.Rows(Index)("Link").ToString)
            Next
        End If
        Writer.Close()
    End Sub

    'Einnahmen Ausgabenverwaltung:
    'Jahresübersicht einlesen 
    Public Sub JahresUebersicht_ReadIn()
        ' Reads the twelve monthly totals of Datum's year from Uebers_<year>.hb, four strings per
        ' month. If the file ends early, including an empty file just created by OpenOrCreate, all
        ' twelve months are reset to zero with the default currency, even those already read.
        Dim FileUeb As FileStream
        Dim FilePath As String = HomePfad + "HBDaten\Uebers_" + CStr(Datum.Year) + ".hb"
        Dim Reader As BinaryReader
        Dim Index As Integer

        FileUeb = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileUeb)

        Try

            'Immer alle 12 Monate, auch wenn wenig Daten vorhanden sind--------
            For Index = 0 To 11

                JahresUebersicht(Index).SummeEin = CSng(Reader.ReadString)
                JahresUebersicht(Index).SummeAusFix = CSng(Reader.ReadString)
                JahresUebersicht(Index).SummeAusVar = CSng(Reader.ReadString)
                JahresUebersicht(Index).Waehrung = Reader.ReadString
            Next
        Catch ex As EndOfStreamException
            For Index = 0 To 11
                JahresUebersicht(Index).SummeEin = 0
                JahresUebersicht(Index).SummeAusFix = 0
                JahresUebersicht(Index).SummeAusVar = 0
                ' The currency for empty months comes from the default settings, so StEinst_ReadIn
                ' should run before this method.
                JahresUebersicht(Index).Waehrung = StandardEinstellungen.StWaehrung.Name
            Next

        Finally
            Reader.Close()
        End Try
    End Sub
    'Jahresübersicht speichern 
    Public Sub JahresUebersicht_Write()
        ' Stores the twelve monthly totals of Datum's year. When all totals add up to zero, the
        ' file is truncated and left empty, and JahresUebersicht_ReadIn turns that empty file back
        ' into zeros.
        Dim FileUeb As FileStream
        Dim FilePath As String = HomePfad + "HBDaten\Uebers_" + CStr(Datum.Year) + ".hb"
        Dim Writer As BinaryWriter
        Dim Index As Integer
        Dim Summe As Single = 0


        FileUeb = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileUeb)

        ' Adds income, fixed and variable totals over all months. For example, a year whose only
        ' value is 120 in one month gives 120 and is written, while a year of zeros gives 0 and is
        ' not.
        For Index = 0 To 11
            Summe += JahresUebersicht(Index).SummeEin + JahresUebersicht(Index).SummeAusFix + JahresUebersicht(Index).SummeAusVar
        Next

        If Summe = 0 Then
            Writer.Close()
            Exit Sub
        End If

        'Immer alle 12 Monate auch wenn kein Wert vorhanden----------------
        For Index = 0 To 11
            ' Always twelve groups of four strings, so the reader can loop a fixed twelve times.
            Writer.Write(CStr(JahresUebersicht(Index).SummeEin))
            Writer.Write(CStr(JahresUebersicht(Index).SummeAusFix))
            Writer.Write(CStr(JahresUebersicht(Index).SummeAusVar))
            Writer.Write(JahresUebersicht(Index).Waehrung)
        Next

        Writer.Close()
    End Sub
    'Alle Einnahmen und Ausgaben des aktuellen Jahres einlesen 
    Public Sub JahresEinAus_ReadIn()
        ' Collects every row of Datum's year into the three yearly tables by reading the E_, AF_
        ' and AV_ files of months 1 to 12 in turn. Files that do not exist are created empty by
        ' OpenOrCreate. Rows are appended in month order, each with the same two-decimal rounding
        ' as the monthly loader.
        Dim FileEinnahmen As FileStream
        Dim FileAusgabenFix As FileStream
        Dim FileAusgabenVar As FileStream
        Dim FilePath As String
        Dim ReaderEin As BinaryReader
        Dim ReaderAusFix As BinaryReader
        Dim ReaderAusVar As BinaryReader
        'Hilfsvariablen
        Dim Ein As DataRow, AusFix As DataRow, AusVar As DataRow
        Dim Monat As Integer

        'Anlegen der Datatables und ihrer Spaltennamen 
        'Einnahmen
        TabelleEinnahmenGesamt = New DataTable("EinGesamt")
        ' All three yearly tables are replaced before reading, so repeated calls do not add up
        ' rows from earlier calls.
        TabelleAusgabenFixGesamt = New DataTable("AusgFixGes")
        TabelleAusgabenVarGesamt = New DataTable("AusgVarGes")
        TabelleEinnahmenGesamt.Columns.Add("Kategorie")
        TabelleEinnahmenGesamt.Columns.Add("Unterkategorie")
        TabelleEinnahmenGesamt.Columns.Add("Datum")
        TabelleEinnahmenGesamt.Columns.Add("Betrag")
        TabelleEinnahmenGesamt.Columns.Add("Waehrung")
        TabelleEinnahmenGesamt.Columns(2).DataType = GetType(DateTime)
        TabelleEinnahmenGesamt.Columns(3).DataType = GetType(Single)

        'AusgabenFix
        TabelleAusgabenFixGesamt.Columns.Add("Kategorie")
        TabelleAusgabenFixGesamt.Columns.Add("Unterkategorie")
        TabelleAusgabenFixGesamt.Columns.Add("Datum")
        TabelleAusgabenFixGesamt.Columns.Add("Betrag")
        TabelleAusgabenFixGesamt.Columns.Add("Waehrung")
        TabelleAusgabenFixGesamt.Columns(2).DataType = GetType(DateTime)
        TabelleAusgabenFixGesamt.Columns(3).DataType = GetType(Single)

        'AusgabenVar
        TabelleAusgabenVarGesamt.Columns.Add("Kategorie")
        TabelleAusgabenVarGesamt.Columns.Add("Unterkategorie")
        TabelleAusgabenVarGesamt.Columns.Add("Datum")
        TabelleAusgabenVarGesamt.Columns.Add("Betrag")
        TabelleAusgabenVarGesamt.Columns.Add("Waehrung")
        TabelleAusgabenVarGesamt.Columns(2).DataType = GetType(DateTime)
        TabelleAusgabenVarGesamt.Columns(3).DataType = GetType(Single)

        ' The loop opens 36 files (three kinds times twelve months), each closed in its own
        ' Finally before the next is opened.
        For Monat = 1 To 12
            'Einnehmen datei inlesen --------
            FilePath = HomePfad + "HBDaten\E_" + CStr(Datum.Year) & "_" & CStr(Monat) & ".hb"

            FileEinnahmen = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
            ReaderEin = New BinaryReader(FileEinnahmen)

            Try
                Do While ReaderEin.PeekChar <> -1
                    Ein = TabelleEinnahmenGesamt.NewRow
                    Ein("Kategorie") = ReaderEin.ReadString
                    Ein("Unterkategorie") = ReaderEin.ReadString
                    Ein("Datum") = CDate(ReaderEin.ReadString)
                    Ein("Betrag") = Format(CSng(ReaderEin.ReadString), "0.00")
                    Ein("Waehrung") = ReaderEin.ReadString
                    TabelleEinnahmenGesamt.Rows.Add(Ein)
                Loop
            Catch ex As EndOfStreamException
            Finally
                ReaderEin.Close()
            End Try


            'Ausgabe fix datei inlesen -----------------------------------
            FilePath = HomePfad + "HBDaten\AF_" + CStr(Datum.Year) & "_" & CStr(Monat) & ".hb"

            FileAusgabenFix = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
            ReaderAusFix = New BinaryReader(FileAusgabenFix)

            Try
                Do While ReaderAusFix.PeekChar <> -1
                    AusFix = TabelleAusgabenFixGesamt.NewRow
                    AusFix("Kategorie") = ReaderAusFix.ReadString
                    AusFix("Unterkategorie") = ReaderAusFix.ReadString
                    AusFix("Datum") = CDate(ReaderAusFix.ReadString)
                    AusFix("Betrag") = Format(CSng(ReaderAusFix.ReadString), "0.00")
                    AusFix("Waehrung") = ReaderAusFix.ReadString
                    TabelleAusgabenFixGesamt.Rows.Add(AusFix)
                Loop
            Catch ex As EndOfStreamException
            Finally
                ReaderAusFix.Close()
            End Try

            'Ausgabe var datei inlesen -----------------------------------
            FilePath = HomePfad + "HBDaten\AV_" + CStr(Datum.Year) & "_" & CStr(Monat) & ".hb"

            FileAusgabenVar = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
            ReaderAusVar = New BinaryReader(FileAusgabenVar)

            Try
                Do While ReaderAusVar.PeekChar <> -1
                    AusVar = TabelleAusgabenVarGesamt.NewRow
                    AusVar("Kategorie") = ReaderAusVar.ReadString
                    AusVar("Unterkategorie") = ReaderAusVar.ReadString
                    AusVar("Datum") = CDate(ReaderAusVar.ReadString)
                    AusVar("Betrag") = Format(CSng(ReaderAusVar.ReadString), "0.00")
                    AusVar("Waehrung") = ReaderAusVar.ReadString
                    TabelleAusgabenVarGesamt.Rows.Add(AusVar)
                Loop
            Catch ex As EndOfStreamException
            Finally
                ReaderAusVar.Close()
            End Try
        Next Monat

    End Sub

    'Entwicklungsgrafik für die einzelnen Monate berechnen 
    Public Sub JahresEntwicklung_ReadIn()
        ' For each month of Datum's year, reads the income, fixed and variable files into a
        ' temporary table and passes it to Gruppiere_Ausgaben_Prozent. Each call fills the
        ' matching category and amount arrays of JahresEntwicklung(Monat - 1).
        Dim FileEinnahmen As FileStream
        Dim FileAusgabenFix As FileStream
        Dim FileAusgabenVar As FileStream
        Dim FilePath As String
        Dim ReaderEin As BinaryReader
        Dim ReaderAusFix As BinaryReader
        Dim ReaderAusVar As BinaryReader
        'Hilfsvariablen
        Dim Ein As DataRow, AusFix As DataRow, AusVar As DataRow
        Dim Monat As Integer
        Dim TableTemp As DataTable

        For Monat = 1 To 12
            'Anlegen der Arrays für einzelnen Monate-------
            ReDim JahresEntwicklung(Monat - 1).KategorieEin(0)
            ReDim JahresEntwicklung(Monat - 1).KategorieAusFix(0)
            ReDim JahresEntwicklung(Monat - 1).KategorieAusVar(0)
            ReDim JahresEntwicklung(Monat - 1).BetragEin(0)
            ReDim JahresEntwicklung(Monat - 1).BetragAusFix(0)
            ReDim JahresEntwicklung(Monat - 1).BetragAusVar(0)


            'Einnehmen datei inlesen --------
            TableTemp = New DataTable
            ' Unlike the main tables, these temporary columns keep their default string type, so
            ' Datum and Betrag reach Gruppiere_Ausgaben_Prozent as strings, Betrag already
            ' formatted with two decimals.
            TableTemp.Columns.Add("Kategorie")
            TableTemp.Columns.Add("Unterkategorie")
            TableTemp.Columns.Add("Datum")
            TableTemp.Columns.Add("Betrag")
            TableTemp.Columns.Add("Waehrung")
            FilePath = HomePfad + "HBDaten\E_" + CStr(Datum.Year) & "_" & CStr(Monat) & ".hb"

            FileEinnahmen = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
            ReaderEin = New BinaryReader(FileEinnahmen)

            Try
                Do While ReaderEin.PeekChar <> -1
                    Ein = TableTemp.NewRow
                    Ein("Kategorie") = ReaderEin.ReadString
                    Ein("Unterkategorie") = ReaderEin.ReadString
                    Ein("Datum") = CDate(ReaderEin.ReadString)
                    Ein("Betrag") = Format(CSng(ReaderEin.ReadString), "0.00")
                    Ein("Waehrung") = ReaderEin.ReadString
                    TableTemp.Rows.Add(Ein)
                Loop
            Catch ex As EndOfStreamException
            Finally
                ReaderEin.Close()
            End Try

            'Anteil berechnen 
            Gruppiere_Ausgaben_Prozent(TableTemp, JahresEntwicklung(Monat - 1).KategorieEin, JahresEntwicklung(Monat - 1).BetragEin, False)

            'Ausgabe fix datei inlesen -----------------------------------
            TableTemp = New DataTable
            ' A new temporary table is built for each kind, so income rows never mix with expense
            ' rows in the grouping.
            TableTemp.Columns.Add("Kategorie")
            TableTemp.Columns.Add("Unterkategorie")
            TableTemp.Columns.Add("Datum")
            TableTemp.Columns.Add("Betrag")
            TableTemp.Columns.Add("Waehrung")
            FilePath = HomePfad + "HBDaten\AF_" + CStr(Datum.Year) & "_" & CStr(Monat) & ".hb"

            FileAusgabenFix = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
            ReaderAusFix = New BinaryReader(FileAusgabenFix)

            Try
                Do While ReaderAusFix.PeekChar <> -1
                    AusFix = TableTemp.NewRow
                    AusFix("Kategorie") = ReaderAusFix.ReadString
                    AusFix("Unterkategorie") = ReaderAusFix.ReadString
                    AusFix("Datum") = CDate(ReaderAusFix.ReadString)
                    AusFix("Betrag") = Format(CSng(ReaderAusFix.ReadString), "0.00")
                    AusFix("Waehrung") = ReaderAusFix.ReadString
                    TableTemp.Rows.Add(AusFix)
                Loop
            Catch ex As EndOfStreamException
            Finally
                ReaderAusFix.Close()
            End Try

            'Anteil berechnen
            Gruppiere_Ausgaben_Prozent(TableTemp, JahresEntwicklung(Monat - 1).KategorieAusFix, JahresEntwicklung(Monat - 1).BetragAusFix, False)

            'Ausgabe var datei inlesen -----------------------------------
            TableTemp = New DataTable
            ' The variable-expense rows of the same month get their own table in the same way.
            TableTemp.Columns.Add("Kategorie")
            TableTemp.Columns.Add("Unterkategorie")
            TableTemp.Columns.Add("Datum")
            TableTemp.Columns.Add("Betrag")
            TableTemp.Columns.Add("Waehrung")
            FilePath = HomePfad + "HBDaten\AV_" + CStr(Datum.Year) & "_" & CStr(Monat) & ".hb"

            FileAusgabenVar = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
            ReaderAusVar = New BinaryReader(FileAusgabenVar)

            Try
                Do While ReaderAusVar.PeekChar <> -1
                    AusVar = TableTemp.NewRow
                    AusVar("Kategorie") = ReaderAusVar.ReadString
                    AusVar("Unterkategorie") = ReaderAusVar.ReadString
                    AusVar("Datum") = CDate(ReaderAusVar.ReadString)
                    AusVar("Betrag") = Format(CSng(ReaderAusVar.ReadString), "0.00")
                    AusVar("Waehrung") = ReaderAusVar.ReadString
                    TableTemp.Rows.Add(AusVar)
                Loop
            Catch ex As EndOfStreamException
            Finally
                ReaderAusVar.Close()
            End Try

            'Anteil berechnen 
            Gruppiere_Ausgaben_Prozent(TableTemp, JahresEntwicklung(Monat - 1).KategorieAusVar, JahresEntwicklung(Monat - 1).BetragAusVar, False)
        Next Monat
    End Sub

    'Die Daten einer beliebigen Datei herausfinden und speichern
    Public Sub Read_ExportDaten(ByVal TabellenName As String, ByVal StartDatum() As Integer, ByVal EndDatum() As Integer)
        ' Fills TabelleExportDaten for the export. StartDatum and EndDatum are arrays of year,
        ' month and day, and a bound of -1, -1, -1 leaves that side open in the file-based branch.
        ' "Punkte" copies all points accounts without any date filter. The other names export
        ' income ("Einnahmen"), fixed expenses ("AusgabenFix") or, for any other name, variable
        ' expenses.
        Dim DateiRoot As String
        Dim DateiNeme As String
        Dim Index As Integer
        ' Only used to get the number of days in Datum's month for the fast-path check.
        Dim Gregorian As GregorianCalendar = New GregorianCalendar
        'Anlegen der Tabelle
        TabelleExportDaten = New DataTable("ExportDaten")
        Dim ZeilNeu As DataRow 'Neue Zeile

        'Punkteverwaltung
        If TabellenName = "Punkte" Then
            ' The points export keeps the points-table column order, with Punkte as Single and
            ' Datum as DateTime.
            TabelleExportDaten.Columns.Add("Name")
            TabelleExportDaten.Columns.Add("Punkte")
            TabelleExportDaten.Columns.Add("Datum")
            TabelleExportDaten.Columns.Add("Link")
            TabelleExportDaten.Columns(1).DataType = GetType(Single)
            TabelleExportDaten.Columns(2).DataType = GetType(DateTime)

            If TabellePunkteKonten.Rows.Count > 0 Then
                For Index = 0 To TabellePunkteKonten.Rows.Count - 1
                    ZeilNeu = TabelleExportDaten.NewRow
                    ZeilNeu(0) = TabellePunkteKonten.Rows(Index)(0)
                    ZeilNeu(1) = TabellePunkteKonten.Rows(Index)(1)
                    ZeilNeu(2) = TabellePunkteKonten.Rows(Index)(2)
                    ZeilNeu(3) = TabellePunkteKonten.Rows(Index)(3)
                    TabelleExportDaten.Rows.Add(ZeilNeu)
                Next
            End If

            ' Leaves early so that the income/expense columns and the date handling below never
            ' apply to points.
            Exit Sub
        Else
            'Spaltennamen definieren
            TabelleExportDaten.Columns.Add("Kategorie")
            TabelleExportDaten.Columns.Add("Unterkategorie")
            TabelleExportDaten.Columns.Add("Datum")
            TabelleExportDaten.Columns.Add("Betrag")
            TabelleExportDaten.Columns.Add("Waehrung")

            TabelleExportDaten.Columns(2).DataType = GetType(DateTime)
            TabelleExportDaten.Columns(3).DataType = GetType(Single)
        End If

        ' When the whole range lies inside Datum's month, the rows come from the in-memory tables,
        ' including unsaved edits, and are filtered by day only. For example, with Datum in month
        ' 5 of year Y, a start of Y, 5, 10 and an end of Y, 5, 20 export the rows dated on days 10
        ' to 20. An end day beyond the month's length falls through to the file-based branch.
        If StartDatum(0) = Datum.Year And StartDatum(1) = Datum.Month And StartDatum(2) >= 1 And EndDatum(0) = Datum.Year And EndDatum(1) = Datum.Month And EndDatum(2) <= Gregorian.GetDaysInMonth(Datum.Year, Datum.Month) Then
            'Einnahmen oder Ausgaben im aktuellen Monat
            If TabellenName = "Einnahmen" Then
                'Einnahmen ... 
                If TabelleEinnahmen.Rows.Count > 0 Then
                    ' Only the day is compared here, since the check above already fixed year and
                    ' month.
                    For Index = 0 To TabelleEinnahmen.Rows.Count - 1
                        If CDate(TabelleEinnahmen.Rows(Index)(2)).Day >= StartDatum(2) And CDate(TabelleEinnahmen.Rows(Index)(2)).Day <= EndDatum(2) Then
                            ZeilNeu = TabelleExportDaten.NewRow
                            ZeilNeu(0) = TabelleEinnahmen.Rows(Index)(0)
                            ZeilNeu(1) = TabelleEinnahmen.Rows(Index)(1)
                            ZeilNeu(2) = TabelleEinnahmen.Rows(Index)(2)
                            ZeilNeu(3) = TabelleEinnahmen.Rows(Index)(3)
                            ZeilNeu(4) = TabelleEinnahmen.Rows(Index)(4)
                            TabelleExportDaten.Rows.Add(ZeilNeu)
                        End If
                    Next
                End If
            ElseIf TabellenName = "AusgabenFix" Then
                'AusgabenFix....
                If TabelleAusgabenFix.Rows.Count > 0 Then
                    For Index = 0 To TabelleAusgabenFix.Rows.Count - 1
                        If CDate(TabelleAusgabenFix.Rows(Index)(2)).Day >= StartDatum(2) And CDate(TabelleAusgabenFix.Rows(Index)(2)).Day <= EndDatum(2) Then
                            ZeilNeu = TabelleExportDaten.NewRow
                            ZeilNeu(0) = TabelleAusgabenFix.Rows(Index)(0)
                            ZeilNeu(1) = TabelleAusgabenFix.Rows(Index)(1)
                            ZeilNeu(2) = TabelleAusgabenFix.Rows(Index)(2)
                            ZeilNeu(3) = TabelleAusgabenFix.Rows(Index)(3)
                            ZeilNeu(4) = TabelleAusgabenFix.Rows(Index)(4)
                            TabelleExportDaten.Rows.Add(ZeilNeu)
                        End If
                    Next
                End If
            Else
                'AusgabenVar....
                If TabelleAusgabenVar.Rows.Count > 0 Then
                    For Index = 0 To TabelleAusgabenVar.Rows.Count - 1
                        If CDate(TabelleAusgabenVar.Rows(Index)(2)).Day >= StartDatum(2) And CDate(TabelleAusgabenVar.Rows(Index)(2)).Day <= EndDatum(2) Then
                            ZeilNeu = TabelleExportDaten.NewRow
                            ZeilNeu(0) = TabelleAusgabenVar.Rows(Index)(0)
                            ZeilNeu(1) = TabelleAusgabenVar.Rows(Index)(1)
                            ZeilNeu(2) = TabelleAusgabenVar.Rows(Index)(2)
                            ZeilNeu(3) = TabelleAusgabenVar.Rows(Index)(3)
                            ZeilNeu(4) = TabelleAusgabenVar.Rows(Index)(4)
                            TabelleExportDaten.Rows.Add(ZeilNeu)
                        End If
                    Next
                End If
            End If
        Else
            'Einnahmen oder Ausgaben im beleibigen Monat

            Dim TempTable As DataTable = New DataTable
            'Spaltennamen definieren
            TempTable.Columns.Add("Kategorie")
            TempTable.Columns.Add("Unterkategorie")
            TempTable.Columns.Add("Datum")
            TempTable.Columns.Add("Betrag")
            TempTable.Columns.Add("Waehrung")
            TempTable.Columns(2).DataType = GetType(DateTime)
            TempTable.Columns(3).DataType = GetType(Single)

            'Alle Daten ermitteln
            If TabellenName = "Einnahmen" Then
                ' The prefix has no underscore, so the pattern is E*.hb, AF*.hb or AV*.hb over
                ' HBDaten.
                DateiRoot = "E"
            ElseIf TabellenName = "AusgabenFix" Then
                DateiRoot = "AF"
            Else
                DateiRoot = "AV"
            End If
            'Alle Daten ermitteln----------------------------
            DateiNeme = Dir(HomePfad + "HBDaten\" & DateiRoot & "*.hb")

            ' Dir returns an empty string when no file matches. The method then returns with a
            ' table that has columns but no rows.
            If Not DateiNeme = "" Then
                'DateiStream und EinlesenStream erstellen
                Dim FileEinAus As FileStream
                Dim Reader As BinaryReader
                ' Any exception while reading one file only stops reading that file; rows already
                ' added from it remain in TempTable.
                FileEinAus = New FileStream(HomePfad + "HBDaten\" & DateiNeme, FileMode.OpenOrCreate, FileAccess.Read)
                Reader = New BinaryReader(FileEinAus)

                Try
                    Do While Reader.PeekChar <> -1
                        ZeilNeu = TempTable.NewRow
                        ZeilNeu("Kategorie") = Reader.ReadString
                        ZeilNeu("Unterkategorie") = Reader.ReadString
                        ZeilNeu("Datum") = CDate(Reader.ReadString)
                        ZeilNeu("Betrag") = Format(CSng(Reader.ReadString), "0.00")
                        ZeilNeu("Waehrung") = Reader.ReadString
                        TempTable.Rows.Add(ZeilNeu)
                    Loop
                Catch ex As Exception
                Finally
                    Reader.Close()
                End Try
            Else
                'Keine Daten vorhanden 
                Exit Sub
            End If

            ' Dir() without arguments continues the enumeration started above with the pattern, so
            ' no other Dir call with a pattern may happen inside this loop.
            Do
                DateiNeme = Dir()
                If DateiNeme = "" Then
                    Exit Do
                Else
                    'DateiStream und EinlesenStream erstellen
                    Dim FileEinAus As FileStream
                    Dim Reader As BinaryReader
                    FileEinAus = New FileStream(HomePfad + "HBDaten\" & DateiNeme, FileMode.OpenOrCreate, FileAccess.Read)
                    Reader = New BinaryReader(FileEinAus)

                    Try
                        Do While Reader.PeekChar <> -1
                            ZeilNeu = TempTable.NewRow
                            ZeilNeu("Kategorie") = Reader.ReadString
                            ZeilNeu("Unterkategorie") = Reader.ReadString
                            ZeilNeu("Datum") = CDate(Reader.ReadString)
                            ZeilNeu("Betrag") = Format(CSng(Reader.ReadString), "0.00")
                            ZeilNeu("Waehrung") = Reader.ReadString
                            TempTable.Rows.Add(ZeilNeu)
                        Loop
                    Catch ex As Exception
                    Finally
                        Reader.Close()
                    End Try
                End If
            Loop

            ' Every row from every matching file is tested against both bounds. For a start of Y,
            ' 3, 15, a row dated in month 4 of Y passes through the month comparison, while a row
            ' dated Y, 3, 10 fails. A bound of -1, -1, -1 lets every row pass on that side.
            If TempTable.Rows.Count > 0 Then
                For Index = 0 To TempTable.Rows.Count - 1
                    'Prüfen ob Datum nach StartDatum und vor EndDatum liegt
                    If ((CDate(TempTable.Rows(Index)(2)).Year > StartDatum(0)) Or (CDate(TempTable.Rows(Index)(2)).Year = StartDatum(0) And CDate(TempTable.Rows(Index)(2)).Month > StartDatum(1))) Or
                               (CDate(TempTable.Rows(Index)(2)).Year = StartDatum(0) And CDate(TempTable.Rows(Index)(2)).Month = StartDatum(1) And CDate(TempTable.Rows(Index)(2)).Day >= StartDatum(2)) Or
                               (StartDatum(0) = -1 And StartDatum(1) = -1 And StartDatum(2) = -1) Then
                        ' The end bound mirrors the start test: earlier year, earlier month of the
                        ' same year, or the same month with a day not after EndDatum(2).
                        If ((CDate(TempTable.Rows(Index)(2)).Year < EndDatum(0)) Or (CDate(TempTable.Rows(Index)(2)).Year = EndDatum(0) And CDate(TempTable.Rows(Index)(2)).Month < EndDatum(1))) Or
                               (CDate(TempTable.Rows(Index)(2)).Year = EndDatum(0) And CDate(TempTable.Rows(Index)(2)).Month = EndDatum(1) And CDate(TempTable.Rows(Index)(2)).Day <= EndDatum(2)) Or
                               (EndDatum(0) = -1 And EndDatum(1) = -1 And EndDatum(2) = -1) Then
                            ZeilNeu = TabelleExportDaten.NewRow
                            ZeilNeu(0) = TempTable.Rows(Index)(0)
                            ZeilNeu(1) = TempTable.Rows(Index)(1)
                            ZeilNeu(2) = TempTable.Rows(Index)(2)
                            ZeilNeu(3) = TempTable.Rows(Index)(3)
                            ZeilNeu(4) = TempTable.Rows(Index)(4)
                            TabelleExportDaten.Rows.Add(ZeilNeu)
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Column index and direction per grid, as StEinst_Write writes them from SortedColumn.Index
    ''' and the numeric SortOrder.
    ''' </summary>
    Public Structure Sort
        Dim SortEinnahmenSpalte As Integer
        Dim SortEinnahmenRichtung As Integer
        Dim SortAusFixSpalte As Integer
        Dim SortAusFixRichtung As Integer
        Dim SortAusVarSpalte As Integer
        Dim SortAusVarRichtung As Integer
        Dim SortPunkteSpalte As Integer
        Dim SortPunkteRichtung As Integer
    End Structure

    ''' <summary>
    ''' Reloads a carry-over table from EinUebern.hb or AusgFixUebern.hb, depending on the table's
    ''' name, six strings per row including the Intervall integer. The ByRef parameter is replaced
    ''' by a new table with the same name, so the caller must pass a table that is not Nothing and
    ''' its variable then refers to the new instance.
    ''' </summary>
    Public Sub Read_EinAusgFixUebernahme(ByRef Tabelle As DataTable)
        'Tabelle neu anlegen mit Spaltennamen 
        Tabelle = New DataTable(Tabelle.TableName)
        Tabelle.Columns.Add("Kategorie")
        Tabelle.Columns.Add("Unterkategorie")
        Tabelle.Columns.Add("Datum")
        Tabelle.Columns.Add("Betrag")
        Tabelle.Columns.Add("Waehrung")
        Tabelle.Columns.Add("Intervall")
        Tabelle.Columns(2).DataType = GetType(DateTime)
        Tabelle.Columns(3).DataType = GetType(Single)
        ' Intervall is typed Integer, so CInt converts the stored string when a row is filled.
        Tabelle.Columns(5).DataType = GetType(Integer)

        Dim FilePath As String
        Dim FileEinUeber As FileStream
        Dim Reader As BinaryReader
        Dim Zeile As DataRow

        ' Only the exact name "EinnahmenUebernahme" selects the income file; every other name
        ' selects the fixed-expense file.
        If Tabelle.TableName = "EinnahmenUebernahme" Then
            FilePath = HomePfad + "EinUebern.hb"
        Else
            FilePath = HomePfad + "AusgFixUebern.hb"
        End If
        'File Stream und Reader erstellen
        FileEinUeber = New FileStream(FilePath, FileMode.OpenOrCreate, FileAccess.Read)
        Reader = New BinaryReader(FileEinUeber)

        Try
            Do While Reader.PeekChar <> -1
                Zeile = Tabelle.NewRow
                Zeile("Kategorie") = Reader.ReadString
                Zeile("Unterkategorie") = Reader.ReadString
                Zeile("Datum") = CDate(Reader.ReadString)
                ' Here the amount is stored as read, without the two-decimal rounding used by the
                ' monthly loaders.
                Zeile("Betrag") = CSng(Reader.ReadString)
                Zeile("Waehrung") = Reader.ReadString
                Zeile("Intervall") = CInt(Reader.ReadString)
                Tabelle.Rows.Add(Zeile)
            Loop
        Catch ex As Exception

        End Try

        ' The reader is closed after the Try block; any exception while reading simply ends the
        ' row loop first.
        Reader.Close()
    End Sub

    ''' <summary>
    ''' Writes the six columns of a carry-over table by position to the file chosen by its name,
    ''' replacing the old file, in the order Read_EinAusgFixUebernahme reads them.
    ''' </summary>
    Public Sub Write_EinAusgFixUebernahme(ByRef Tabelle As DataTable)
        Dim FilePath As String
        Dim FileEinUeber As FileStream
        Dim Writer As BinaryWriter
        Dim Index As Integer

        If Tabelle.TableName = "EinnahmenUebernahme" Then
            FilePath = HomePfad + "EinUebern.hb"
        Else
            FilePath = HomePfad + "AusgFixUebern.hb"
        End If

        FileEinUeber = New FileStream(FilePath, FileMode.Create, FileAccess.Write)
        Writer = New BinaryWriter(FileEinUeber)

        If Tabelle.Rows.Count > 0 Then
            For Index = 0 To Tabelle.Rows.Count - 1
                ' The text columns are passed as Object, so the BinaryWriter overload is chosen at
                ' run time from each value's actual type.
                Writer.Write(Tabelle.Rows(Index)(0))
                Writer.Write(Tabelle.Rows(Index)(1))
                Writer.Write(CStr(Tabelle.Rows(Index)(2)))
                Writer.Write(CStr(Tabelle.Rows(Index)(3)))
                Writer.Write(Tabelle.Rows(Index)(4))
                ' The interval is written as a string, so it reads back as the same integer
                ' through CInt.
                Writer.Write(CStr(Tabelle.Rows(Index)(5)))
            Next
        End If

        Writer.Close()

    End Sub

    ''' <summary>
    ''' Appends to Tabelle every row of the chosen kind from all matching monthly files, sorted by
    ''' date, optionally limited to StartDatum..EndDatum. For Datum's month the in-memory table is
    ''' used instead of its file, so unsaved edits are included. Tabelle is not cleared, so calling
    ''' it twice adds the rows twice.
    ''' </summary>
    Public Sub BenutzerDefEinAus_ReadIn(ByRef Tabelle As DataTable, ByRef TabArt As String, ByVal AlleDaten As Boolean, ByVal StartDatum As Date, ByVal EndDatum As Date)
        'Alle Daten ausser die aus heutigem Monat schon eingelsen und in entsprechenden Tabellen 
        'temporäre Datatable
        Dim DatTemp As DataTable = New DataTable
        ' This first view is replaced after reading; the sorting uses only the view created at the
        ' end.
        Dim DatView As DataView = New DataView(DatTemp) 'Für die sortierungn nacht Datum
        Dim TabelDat As DataRow
        Dim Index As Integer
        'Datensuchen mit Datei Root 
        Dim DateiRoot As String
        Dim DateiNeme As String
        Dim Monat As Integer, Jahr As Integer

        'Festlegen welche Daten ausgewählt werden sollen
        If TabArt = "Einnahmen" Then
            ' "Einnahmen" selects E_, "AusgabenFix" selects AF_, and any other name selects AV_.
            ' The underscore is part of the search prefix here.
            DateiRoot = HomePfad + "HBDaten\E_"
        ElseIf TabArt = "AusgabenFix" Then
            DateiRoot = HomePfad + "HBDaten\AF_"
        Else
            DateiRoot = HomePfad + "HBDaten\AV_"
        End If

        'Festlegen der Tabellenspaltennahmen 
        DatTemp = New DataTable("TempTabelleEinAus")
        DatTemp.Columns.Add("Kategorie")
        DatTemp.Columns.Add("Unterkategorie")
        DatTemp.Columns.Add("Datum")
        DatTemp.Columns.Add("Betrag")
        DatTemp.Columns.Add("Waehrung")
        DatTemp.Columns(2).DataType = GetType(DateTime)
        DatTemp.Columns(3).DataType = GetType(Single)


        'Prüfen ob Dateien vorhanden 
        DateiNeme = Dir(DateiRoot + "*.hb")

        ' Monat and Jahr are compared with Datum after this call to decide whether the file or the
        ' in-memory table supplies the rows.
        Call Ermitteln_JahrMonatAusDateinamen(DateiNeme, Monat, Jahr)
        ' With no matching file the method returns before touching Tabelle, so even the in-memory
        ' rows of the current month are not added.
        If DateiNeme = "" Then
            Exit Sub
        End If

        ' The current month's rows are copied from memory, so that month's file is skipped and its
        ' rows are not counted twice.
        If Monat = Datum.Month And Jahr = Datum.Year Then
            If TabArt = "Einnahmen" Then
                'Einnahmen Monat eintragen 
                If TabelleEinnahmen.Rows.Count > 0 Then
                    For Index = 0 To TabelleEinnahmen.Rows.Count - 1
                        TabelDat = DatTemp.NewRow
                        TabelDat("Kategorie") = TabelleEinnahmen.Rows(Index)(0)
                        TabelDat("Unterkategorie") = TabelleEinnahmen.Rows(Index)(1)
                        TabelDat("Datum") = CDate(TabelleEinnahmen.Rows(Index)(2))
                        TabelDat("Betrag") = Format(CSng(TabelleEinnahmen.Rows(Index)(3)), "0.00")
                        TabelDat("Waehrung") = TabelleEinnahmen.Rows(Index)(4)
                        DatTemp.Rows.Add(TabelDat)
                    Next
                End If
            ElseIf TabArt = "AusgabenFix" Then
                'Fixe Ausgaben Monat eintragen 
                If TabelleAusgabenFix.Rows.Count > 0 Then
                    For Index = 0 To TabelleAusgabenFix.Rows.Count - 1
                        TabelDat = DatTemp.NewRow
                        TabelDat("Kategorie") = TabelleAusgabenFix.Rows(Index)(0)
                        TabelDat("Unterkategorie") = TabelleAusgabenFix.Rows(Index)(1)
                        TabelDat("Datum") = CDate(TabelleAusgabenFix.Rows(Index)(2))
                        TabelDat("Betrag") = Format(CSng(TabelleAusgabenFix.Rows(Index)(3)), "0.00")
                        TabelDat("Waehrung") = TabelleAusgabenFix.Rows(Index)(4)
                        DatTemp.Rows.Add(TabelDat)
                    Next
                End If
            Else
                'Variable Ausgaben Monat eintragen 
                If TabelleAusgabenVar.Rows.Count > 0 Then
                    For Index = 0 To TabelleAusgabenVar.Rows.Count - 1
                        TabelDat = DatTemp.NewRow
                        TabelDat("Kategorie") = TabelleAusgabenVar.Rows(Index)(0)
                        TabelDat("Unterkategorie") = TabelleAusgabenVar.Rows(Index)(1)
                        TabelDat("Datum") = CDate(TabelleAusgabenVar.Rows(Index)(2))
                        TabelDat("Betrag") = Format(CSng(TabelleAusgabenVar.Rows(Index)(3)), "0.00")
                        TabelDat("Waehrung") = TabelleAusgabenVar.Rows(Index)(4)
                        DatTemp.Rows.Add(TabelDat)
                    Next
                End If
            End If
        Else
            'Monatsdatei einlesen ohne Betrachtung der Zeiten 

            Dim FileEinAus As FileStream
            Dim Reader As BinaryReader
            ' Other months are read straight from their files; the date range is applied later,
            ' after sorting.
            FileEinAus = New FileStream(HomePfad + "HBDaten\" & DateiNeme, FileMode.OpenOrCreate, FileAccess.Read)
            Reader = New BinaryReader(FileEinAus)

            Try
                Do While Reader.PeekChar <> -1
                    TabelDat = DatTemp.NewRow
                    TabelDat("Kategorie") = Reader.ReadString
                    TabelDat("Unterkategorie") = Reader.ReadString
                    TabelDat("Datum") = CDate(Reader.ReadString)
                    TabelDat("Betrag") = Format(CSng(Reader.ReadString), "0.00")
                    TabelDat("Waehrung") = Reader.ReadString
                    DatTemp.Rows.Add(TabelDat)
                Loop
            Catch ex As EndOfStreamException
            Finally
                Reader.Close()
            End Try
        End If

        'Alle weiteren Dateien einlsesn 
        Do
            ' Continues the Dir enumeration started with the pattern above, so this depends on no
            ' other Dir call with a pattern in between.
            DateiNeme = Dir()
            Call Ermitteln_JahrMonatAusDateinamen(DateiNeme, Monat, Jahr)
            If DateiNeme = "" Then
                Exit Do
            Else
                ' The same memory-versus-file choice as for the first file, repeated for each
                ' further match.
                If Monat = Datum.Month And Jahr = Datum.Year Then
                    If TabArt = "Einnahmen" Then
                        'Einnahmen Monat eintragen 
                        If TabelleEinnahmen.Rows.Count > 0 Then
                            For Index = 0 To TabelleEinnahmen.Rows.Count - 1
                                TabelDat = DatTemp.NewRow
                                TabelDat("Kategorie") = TabelleEinnahmen.Rows(Index)(0)
                                TabelDat("Unterkategorie") = TabelleEinnahmen.Rows(Index)(1)
                                TabelDat("Datum") = CDate(TabelleEinnahmen.Rows(Index)(2))
                                TabelDat("Betrag") = Format(CSng(TabelleEinnahmen.Rows(Index)(3)), "0.00")
                                TabelDat("Waehrung") = TabelleEinnahmen.Rows(Index)(4)
                                DatTemp.Rows.Add(TabelDat)
                            Next
                        End If
                    ElseIf TabArt = "AusgabenFix" Then
                        'Fixe Ausgaben Monat eintragen 
                        If TabelleAusgabenFix.Rows.Count > 0 Then
                            For Index = 0 To TabelleAusgabenFix.Rows.Count - 1
                                TabelDat = DatTemp.NewRow
                                TabelDat("Kategorie") = TabelleAusgabenFix.Rows(Index)(0)
                                TabelDat("Unterkategorie") = TabelleAusgabenFix.Rows(Index)(1)
                                TabelDat("Datum") = CDate(TabelleAusgabenFix.Rows(Index)(2))
                                TabelDat("Betrag") = Format(CSng(TabelleAusgabenFix.Rows(Index)(3)), "0.00")
                                TabelDat("Waehrung") = TabelleAusgabenFix.Rows(Index)(4)
                                DatTemp.Rows.Add(TabelDat)
                            Next
                        End If
                    Else
                        'Variable Ausgaben Monat eintragen 
                        If TabelleAusgabenVar.Rows.Count > 0 Then
                            For Index = 0 To TabelleAusgabenVar.Rows.Count - 1
                                TabelDat = DatTemp.NewRow
                                TabelDat("Kategorie") = TabelleAusgabenVar.Rows(Index)(0)
                                TabelDat("Unterkategorie") = TabelleAusgabenVar.Rows(Index)(1)
                                TabelDat("Datum") = CDate(TabelleAusgabenVar.Rows(Index)(2))
                                TabelDat("Betrag") = Format(CSng(TabelleAusgabenVar.Rows(Index)(3)), "0.00")
                                TabelDat("Waehrung") = TabelleAusgabenVar.Rows(Index)(4)
                                DatTemp.Rows.Add(TabelDat)
                            Next
                        End If
                    End If
                Else
                    Dim FileEinAus As FileStream
                    Dim Reader As BinaryReader
                    ' Each file is opened by name relative to HBDaten, because Dir returns only
                    ' the file name.
                    FileEinAus = New FileStream(HomePfad + "HBDaten\" & DateiNeme, FileMode.OpenOrCreate, FileAccess.Read)
                    Reader = New BinaryReader(FileEinAus)

                    Try
                        Do While Reader.PeekChar <> -1
                            TabelDat = DatTemp.NewRow
                            TabelDat("Kategorie") = Reader.ReadString
                            TabelDat("Unterkategorie") = Reader.ReadString
                            TabelDat("Datum") = CDate(Reader.ReadString)
                            TabelDat("Betrag") = Format(CSng(Reader.ReadString), "0.00")
                            TabelDat("Waehrung") = Reader.ReadString
                            DatTemp.Rows.Add(TabelDat)
                        Loop
                    Catch ex As EndOfStreamException
                    Finally
                        Reader.Close()
                    End Try
                End If
            End If
        Loop
        'Sortierung nach Datum
        DatView = New DataView(DatTemp)
        ' Datum is a DateTime column, so the view is in chronological order, and indexing
        ' DatView(Index) walks the rows in that order, unlike DatTemp.Rows(Index).
        DatView.Sort = "Datum"
        'Die Einträge der TabDaten zur Haupttabelle hinzufügen 
        If DatTemp.Rows.Count > 0 Then
            ' With AlleDaten set, the dates are ignored and every collected row is appended in
            ' date order.
            If AlleDaten Then
                'Alle Daten 
                For Index = 0 To DatTemp.Rows.Count - 1
                    TabelDat = Tabelle.NewRow
                    TabelDat(0) = DatView(Index)(0)
                    TabelDat(1) = DatView(Index)(1)
                    TabelDat(2) = CDate(DatView(Index)(2))
                    TabelDat(3) = Format(CSng(DatView(Index)(3)), "0.00")
                    TabelDat(4) = DatView(Index)(4)
                    Tabelle.Rows.Add(TabelDat)
                Next
            Else
                'In Zeitraum begrenzt 
                For Index = 0 To DatTemp.Rows.Count - 1
                    'Die passenden Datein heraussuchen
                    If ((CDate(DatView(Index)(2)).Year > StartDatum.Year) Or (CDate(DatView(Index)(2)).Year = StartDatum.Year And CDate(DatView(Index)(2)).Month > StartDatum.Month)) Or
                                   (CDate(DatView(Index)(2)).Year = StartDatum.Year And CDate(DatView(Index)(2)).Month = StartDatum.Month And CDate(DatView(Index)(2)).Day >= StartDatum.Day) Then
                        ' A row is added only when it also passes the end bound. For example, with
                        ' an end date in month 6, a row from month 6 on a later day fails and one
                        ' from month 5 passes.
                        If ((CDate(DatView(Index)(2)).Year < EndDatum.Year) Or (CDate(DatView(Index)(2)).Year = EndDatum.Year And CDate(DatView(Index)(2)).Month < EndDatum.Month)) Or
                                   (CDate(DatView(Index)(2)).Year = EndDatum.Year And CDate(DatView(Index)(2)).Month = EndDatum.Month And CDate(DatView(Index)(2)).Day <= EndDatum.Day) Then
                            'Werte in die Tabelle eintragen 
                            TabelDat = Tabelle.NewRow
                            ' Tabelle must have at least five columns in the order Kategorie,
                            ' Unterkategorie, Datum, Betrag, Waehrung, since values are assigned
                            ' by position.
                            TabelDat(0) = DatView(Index)(0)
                            TabelDat(1) = DatView(Index)(1)
                            TabelDat(2) = CDate(DatView(Index)(2))
                            TabelDat(3) = Format(CSng(DatView(Index)(3)), "0.00")
                            TabelDat(4) = DatView(Index)(4)
                            Tabelle.Rows.Add(TabelDat)
                        End If
                    End If
                Next
            End If
        End If
    End Sub

End Module
