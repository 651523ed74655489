' Imports a CSV file into the household book as income, fixed expenses or variable expenses,
' depending on which radio button is selected. cmdWeiter_Click reads the header line to learn
' which column holds which field, accepting German or English names. It then parses every
' following line into a temporary DataTable, filling in defaults first. Rows whose date falls in
' the same year and month as Datum go straight into the matching in-memory table. Rows from any
' other month are appended to per-month binary files under HomePfad, and each of those files is
' read completely, extended and rewritten.
Imports System.IO

Public Class frmImport

    Private Sub frmImport_Load(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles MyBase.Load
        ' Captions are set before the default selection, so the form opens in the configured
        ' language with income preselected.
        Sprache_EinstellenImport()
        rdbEinnahmen.Checked = True

    End Sub ' frmImport_Load

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles cmdAbbrechen.Click
        ' Closes the form without importing anything.
        Close()

    End Sub ' cmdAbbrechen_Click

    Private Sub cmdWeiter_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles cmdWeiter.Click
        ' Quellstring holds the header fields and String_Speicher the fields of the current data
        ' line. Both are filled by Zerlege_CSV_Zeile, and the two arrays are matched by index.
        Dim Quellstring() As String
        Dim String_Speicher() As String
        Dim i As Integer
        Dim Pos As Integer

        ' The open dialog starts in the user's Personal (documents) folder.
        dlgOpenImport.InitialDirectory = _
        System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        ' Any language value other than "English" falls back to the German filter text, the same
        ' pattern used for every message in this form.
        If StandardEinstellungen.Sprache = "Deutsch" Then
            dlgOpenImport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
        ElseIf StandardEinstellungen.Sprache = "English" Then
            dlgOpenImport.Filter = "CSV Files (*.csv)|*.csv|All Files(*.*)|*.*"
        Else
            dlgOpenImport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
        End If

        ' If the dialog is cancelled nothing is read and the import form stays open.
        If dlgOpenImport.ShowDialog() = DialogResult.OK Then
            Dim Dateiname As String = dlgOpenImport.FileName
            Dim ImportTabelle As DataTable
            Dim ImportZeile As DataRow
            Dim FileStream As FileStream
            Dim FileReader As StreamReader
            Dim Zeile As String

            ' Liste der Monate
            Dim MonStr() As String
            ' Monat is the month key "Year_Month" with no zero padding, so a year Y with month 3
            ' gives "Y_3". The same format must be used when the keys are compared later, because
            ' the key also becomes part of the file name.
            Dim Monat As String
            ' Set when the current month key is already listed in MonStr, which keeps the list
            ' free of duplicates.
            Dim MonatExist As Boolean

            ' DataTable anlegen
            ImportTabelle = New DataTable
            ' Schema anlegen
            With ImportTabelle
                ' The column order matters. Later copies go by index 0 to 4 into the target
                ' tables, and the binary files store the fields in this same order.
                .Columns.Add("Kategorie")
                .Columns.Add("Unterkategorie")
                .Columns.Add("Datum")
                .Columns.Add("Betrag")
                .Columns.Add("Waehrung")
                ' Typing Datum as Date and Betrag as Single makes every assignment convert its
                ' value. A value that cannot be converted throws and ends the whole import.
                .Columns(2).DataType = GetType(Date)
                .Columns(3).DataType = GetType(Single)
            End With

            ' The outer Try catches failures when opening the file. The inner Try catches failures
            ' while reading and parsing it.
            Try
                ' Dateistream öffnen
                FileStream = New FileStream(Dateiname, FileMode.Open, FileAccess.Read)
                FileReader = New StreamReader(FileStream)
                ' Any exception while parsing aborts the import with a message. Because merging
                ' only starts after the file has been read completely, nothing has been added to
                ' the tables or month files at that point.
                Try
                    ' Zeile mit den Überschriften lesen
                    Zeile = FileReader.ReadLine()
                    ' Len returns 0 for Nothing as well as for an empty string, so both an empty
                    ' file and an empty first line lead to the "no data" message.
                    If Len(Zeile) > 0 Then
                        ' Zeile zerlegen und speichern
                        Zerlege_CSV_Zeile(Quellstring, Zeile)
                        ' Reading stops at the end of the file, where ReadLine returns Nothing and
                        ' compares equal to "", and also at the first blank line. Any lines after
                        ' a blank line are ignored.
                        Do
                            ' erste Zeile lesen
                            Zeile = FileReader.ReadLine
                            ' ist die letzte Zeile erreicht, raus aus der Schleife
                            If Zeile = "" Then
                                Exit Do
                            End If
                            ' CSV Zeile zerlegen
                            Zerlege_CSV_Zeile(String_Speicher, Zeile)

                            ' Neue Zeile erzeugen
                            ImportZeile = ImportTabelle.NewRow
                            ' mit Defaultwerten füllen
                            ImportZeile("Kategorie") = ""
                            ' These defaults remain in place for any field the CSV does not
                            ' supply: empty category names, the date Datum, an amount of 0 and the
                            ' name of the default currency.
                            ImportZeile("Unterkategorie") = ""
                            ImportZeile("Datum") = Datum
                            ImportZeile("Betrag") = 0.0
                            ImportZeile("Waehrung") = StandardEinstellungen.StWaehrung.Name

                            ' Each data field is assigned according to the header name at the same
                            ' position, compared case-insensitively. Headers that are not
                            ' recognised are ignored. A line with more fields than the header
                            ' leaves the loop through Exit For.
                            For i = 0 To UBound(String_Speicher)
                                ' Kategorienamen suchen
                                If UBound(Quellstring) >= i Then
                                    If Quellstring(i).ToLower = "kategorie" _
                                    Or Quellstring(i).ToLower = "category" Then
                                        ImportZeile("Kategorie") = String_Speicher(i)
                                    ElseIf Quellstring(i).ToLower = "unterkategorie" _
                                    Or Quellstring(i).ToLower = "sub category" _
                                    Or Quellstring(i).ToLower = "subcategory" Then
                                        ImportZeile("Unterkategorie") = String_Speicher(i)
                                    ElseIf Quellstring(i).ToLower = "datum" _
                                    Or Quellstring(i).ToLower = "date" Then
                                        ' The conversion from string to Date uses the current
                                        ' culture, so the CSV's date format must match the system
                                        ' settings.
                                        ImportZeile("Datum") = CType(String_Speicher(i), Date)
                                    ElseIf Quellstring(i).ToLower = "betrag" _
                                    Or Quellstring(i).ToLower = "amount" Then
                                        ' Converting the amount to Single likewise follows the
                                        ' current culture's decimal separator.
                                        ImportZeile("Betrag") = CType(String_Speicher(i), Single)
                                    ElseIf Quellstring(i).ToLower = "waehrung" _
                                    Or Quellstring(i).ToLower = "währung" _
                                    Or Quellstring(i).ToLower = "currency" Then
                                        ImportZeile("Waehrung") = String_Speicher(i)
                                    End If
                                Else
                                    Exit For
                                End If
                            Next ' durchlaufen der Spalten
                            ' Die ImportZeile ist fertig und wird angehängt 
                            ImportTabelle.Rows.Add(ImportZeile)
                        Loop
                    Else
                        If StandardEinstellungen.Sprache = "Deutsch" Then
                            MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", _
                                   MsgBoxStyle.OkOnly, MsgTitle)
                        ElseIf StandardEinstellungen.Sprache = "English" Then
                            MsgBox("The content of the file cannot be read! The first row does not contain any data.", _
                                   MsgBoxStyle.OkOnly, MsgTitle)
                        Else
                            MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", _
                                   MsgBoxStyle.OkOnly, MsgTitle)
                        End If
                        ' Exit Sub inside the Try still runs the Finally block, so the reader is
                        ' closed. The form stays open.
                        Exit Sub
                    End If
                Catch ex As Exception
                    If StandardEinstellungen.Sprache = "Deutsch" Then
                        MsgBox("Inhalt der Datei kann nicht gelesen werden!", _
                               MsgBoxStyle.OkOnly, MsgTitle)
                    ElseIf StandardEinstellungen.Sprache = "English" Then
                        MsgBox("The content of the file cannot be read!", _
                               MsgBoxStyle.OkOnly, MsgTitle)
                    Else
                        MsgBox("Inhalt der Datei kann nicht gelesen werden!", _
                               MsgBoxStyle.OkOnly, MsgTitle)
                    End If
                    Exit Sub
                Finally
                    ' Closing the StreamReader also closes the underlying FileStream.
                    FileReader.Close()
                End Try ' Read Nummern
            Catch ex As Exception
                ' Reached when the file could not be opened, for example when it is missing or
                ' locked. The form stays open.
                If StandardEinstellungen.Sprache = "Deutsch" Then
                    MsgBox("Inhalt der Datei kann nicht gelesen werden!", _
                           MsgBoxStyle.OkOnly, MsgTitle)
                ElseIf StandardEinstellungen.Sprache = "English" Then
                    MsgBox("The content of the file cannot be read!", _
                           MsgBoxStyle.OkOnly, MsgTitle)
                Else
                    MsgBox("Inhalt der Datei kann nicht gelesen werden!", _
                           MsgBoxStyle.OkOnly, MsgTitle)
                End If
                Exit Sub
            End Try ' FileOpen

            ' If the file has no data rows, the form simply closes without changing anything.
            If ImportTabelle.Rows.Count > 0 Then
                ' Liste der Monatsdateien erstellen
                For i = 0 To ImportTabelle.Rows.Count - 1
                    ' The first pass collects the distinct month keys of all rows outside Datum's
                    ' month. For example, rows in months 3, 3 and 5 with Datum in month 3 give
                    ' MonStr = {"Y_5"}.
                    If CType(ImportTabelle.Rows(i).Item(2), Date).Year <> Datum.Year _
                    Or CType(ImportTabelle.Rows(i).Item(2), Date).Month <> Datum.Month Then
                        Monat = CType(ImportTabelle.Rows(i).Item(2), Date).Year & "_" _
                                & CType(ImportTabelle.Rows(i).Item(2), Date).Month
                        ' MonStr stays Nothing until the first such row is found. After that, a
                        ' linear search ensures each month key is added only once.
                        If IsNothing(MonStr) Then
                            ReDim MonStr(0)
                            MonStr(0) = Monat
                        Else
                            MonatExist = False
                            For Pos = 0 To UBound(MonStr)
                                If MonStr(Pos) = Monat Then
                                    MonatExist = True
                                    Exit For
                                End If
                            Next
                            If MonatExist = False Then
                                ReDim Preserve MonStr(UBound(MonStr) + 1)
                                MonStr(UBound(MonStr)) = Monat
                            End If
                        End If
                    End If
                Next
                ' Aktuelle Monatsdaten der Importdatei einfügen
                For i = 0 To ImportTabelle.Rows.Count - 1
                    ' The second pass copies rows that fall in Datum's month into the in-memory
                    ' table for the selected category, copying column by column by index.
                    If CType(ImportTabelle.Rows(i).Item(2), Date).Year = Datum.Year _
                    And CType(ImportTabelle.Rows(i).Item(2), Date).Month = Datum.Month Then
                        If rdbEinnahmen.Checked = True Then
                            ImportZeile = TabelleEinnahmen.NewRow
                        ElseIf rdbAusgabenFix.Checked = True Then
                            ImportZeile = TabelleAusgabenFix.NewRow
                        Else
                            ImportZeile = TabelleAusgabenVar.NewRow
                        End If
                        ImportZeile(0) = ImportTabelle.Rows(i).Item(0)
                        ImportZeile(1) = ImportTabelle.Rows(i).Item(1)
                        ImportZeile(2) = ImportTabelle.Rows(i).Item(2)
                        ImportZeile(3) = ImportTabelle.Rows(i).Item(3)
                        ImportZeile(4) = ImportTabelle.Rows(i).Item(4)
                        If rdbEinnahmen.Checked = True Then
                            TabelleEinnahmen.Rows.Add(ImportZeile)
                        ElseIf rdbAusgabenFix.Checked = True Then
                            TabelleAusgabenFix.Rows.Add(ImportZeile)
                        Else
                            TabelleAusgabenVar.Rows.Add(ImportZeile)
                        End If
                    End If
                Next
                ' Monatsdaten einlesen, erweitern und speichern
                If IsNothing(MonStr) = False Then
                    For i = 0 To UBound(MonStr)
                        Dim p As Integer
                        Dim MonTable As DataTable

                        ' Each month gets a fresh table with the same schema, so existing file
                        ' rows and imported rows can be combined before writing.
                        MonTable = New DataTable
                        ' Schema anlegen
                        With MonTable
                            .Columns.Add("Kategorie")
                            .Columns.Add("Unterkategorie")
                            .Columns.Add("Datum")
                            .Columns.Add("Betrag")
                            .Columns.Add("Waehrung")
                            .Columns(2).DataType = GetType(Date)
                            .Columns(3).DataType = GetType(Single)
                        End With

                        If rdbEinnahmen.Checked = True Then
                            ' The file name is built from the prefix E_, AF_ or AV_ for the
                            ' category, plus the month key and ".hb", inside the HBDaten folder.
                            Dateiname = HomePfad & "HBDaten" & "\E_" & MonStr(i) & ".hb"
                        ElseIf rdbAusgabenFix.Checked = True Then
                            Dateiname = HomePfad & "HBDaten" & "\AF_" & MonStr(i) & ".hb"
                        Else
                            Dateiname = HomePfad & "HBDaten" & "\AV_" & MonStr(i) & ".hb"
                        End If

                        ' OpenOrCreate creates an empty file when a month has no file yet, so the
                        ' read loop then finds no records.
                        Dim HBMFileStream As FileStream = _
                        New FileStream(Dateiname, FileMode.OpenOrCreate, FileAccess.Read)
                        Dim HBMBinaryReader As BinaryReader = _
                        New BinaryReader(HBMFileStream)
                        ' Each record consists of five length-prefixed strings. A truncated final
                        ' record raises EndOfStreamException, which is swallowed, so the rows
                        ' already read are kept.
                        Try
                            ' PeekChar returns -1 at the end of the stream, which ends the loop.
                            Do While HBMBinaryReader.PeekChar <> -1
                                Dim Temp_Zeile As DataRow
                                Temp_Zeile = MonTable.NewRow
                                Temp_Zeile(0) = HBMBinaryReader.ReadString
                                Temp_Zeile(1) = HBMBinaryReader.ReadString
                                Temp_Zeile(2) = CType(HBMBinaryReader.ReadString, Date)
                                ' The amount is formatted with two decimals and stored in the
                                ' Single column, where it is converted back. This rounds stored
                                ' amounts to cents.
                                Temp_Zeile(3) = Format(CType(HBMBinaryReader.ReadString, Single), "0.00")
                                Temp_Zeile(4) = HBMBinaryReader.ReadString
                                MonTable.Rows.Add(Temp_Zeile)
                            Loop
                        Catch ex As EndOfStreamException

                        Finally
                            HBMBinaryReader.Close()
                        End Try ' Read Monatsdaten

                        ' Importdaten kopieren
                        For p = 0 To ImportTabelle.Rows.Count - 1
                            ' Imported rows whose month key matches are appended after the
                            ' existing rows, so the data already in the file is preserved.
                            Monat = CType(ImportTabelle.Rows(p).Item(2), Date).Year & "_" _
                                    & CType(ImportTabelle.Rows(p).Item(2), Date).Month
                            If MonStr(i) = Monat Then
                                ImportZeile = MonTable.NewRow
                                ImportZeile(0) = ImportTabelle.Rows(p).Item(0)
                                ImportZeile(1) = ImportTabelle.Rows(p).Item(1)
                                ImportZeile(2) = ImportTabelle.Rows(p).Item(2)
                                ImportZeile(3) = ImportTabelle.Rows(p).Item(3)
                                ImportZeile(4) = ImportTabelle.Rows(p).Item(4)
                                MonTable.Rows.Add(ImportZeile)
                            End If ' Monat entspricht Inhalt von MonStr
                        Next

                        ' Tabelle vom Anfang wieder schreiben
                        Dim Schreiben As New FileStream(Dateiname, _
                                FileMode.Create, FileAccess.Write)
                        ' FileMode.Create truncates the file, which is then rewritten from the
                        ' start with the old rows followed by the new ones. Date and amount are
                        ' written with CStr, so the reading side's CType conversions can parse
                        ' them back under the same culture.
                        Dim writer As New BinaryWriter(Schreiben)

                        ' The table is never empty here, because every key in MonStr comes from at
                        ' least one import row.
                        If MonTable.Rows.Count > 0 Then
                            For p = 0 To MonTable.Rows.Count - 1
                                writer.Write(MonTable.Rows.Item(p).Item("Kategorie"))
                                writer.Write(MonTable.Rows.Item(p).Item("Unterkategorie"))
                                writer.Write(CStr(MonTable.Rows.Item(p).Item("Datum")))
                                writer.Write(CStr(MonTable.Rows.Item(p).Item("Betrag")))
                                writer.Write(MonTable.Rows.Item(p).Item("Waehrung"))
                            Next
                        End If
                        ' Closing the writer flushes it and closes the underlying stream. Without
                        ' this, the rewritten month file would stay open.
                        writer.Close()
                    Next ' Dateien auflisten
                End If ' Count">0 then
            End If ' True
            ' After a successful import the form closes. This also happens when the file contained
            ' a header but no data rows.
            Close()
        End If ' True

    End Sub ' cmdWeiter_Click

    ''' <summary>
    ''' Sets the captions and the hint text of the form. As elsewhere in this form, any language
    ''' other than "English" gets the German texts.
    ''' </summary>
    Private Sub Sprache_EinstellenImport()

        If StandardEinstellungen.Sprache = "Deutsch" Then
            rdbEinnahmen.Text = "Einnahmen"
            rdbAusgabenFix.Text = "Fixe Ausgaben"
            rdbAusgabenVar.Text = "Variable Ausgaben"
            lblHinweis.Text = "Hinweis: Die importierten Daten werden an die entsprechende bestehende Tabelle (falls vorhanden) angehängt. Es werden keine Daten überschrieben."
            cmdAbbrechen.Text = "Abbrechen"
            cmdWeiter.Text = "Weiter"
        ElseIf StandardEinstellungen.Sprache = "English" Then
            rdbEinnahmen.Text = "Income"
            rdbAusgabenFix.Text = "Fix expenses"
            rdbAusgabenVar.Text = "Variable expenses"
            lblHinweis.Text = "Note: The imported data will be added to the current table (provided there is one). No data will be lost due to overwriting."
            cmdAbbrechen.Text = "Cancel"
            cmdWeiter.Text = "Next"
        Else
            rdbEinnahmen.Text = "Einnahmen"
            rdbAusgabenFix.Text = "Fixe Ausgaben"
            rdbAusgabenVar.Text = "Variable Ausgaben"
            lblHinweis.Text = "Hinweis: Die importierten Daten werden an die entsprechende bestehende Tabelle (falls vorhanden) angehängt. Es werden keine Daten überschrieben."
            cmdAbbrechen.Text = "Abbrechen"
            cmdWeiter.Text = "Weiter"
        End If


    End Sub ' Sprache_EinstellenImport

End Class
