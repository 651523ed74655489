' Helper routines for the household book: filtering numeric text-box input in place, deleting
' unreadable data files, splitting semicolon-separated lines into trimmed fields, and reading year
' and month from file names. The routines share no state. The input filter and the line splitter
' return their results through ByRef parameters. The file cleanup builds its paths from HomePfad
' in mdlDateiInOut.
Option Strict On
Imports System.IO
Imports System.Globalization

Module mdlKontrollFunkt
    ''' <summary>
    ''' Keeps digits and only the first current-culture decimal separator, and removes every other
    ''' character. Index does not advance after a removal, so the character that slides into that
    ''' position is checked next. SelIndex drops by one per removed character. Example with "," as
    ''' separator: "1,2a,3" becomes "1,23" and SelIndex drops by 2.
    ''' </summary>
    Public Sub Kontr_TextBox_Zahl(ByRef Eingabe As String, ByRef SelIndex As Integer)
        Dim N As NumberFormatInfo = NumberFormatInfo.CurrentInfo
        Dim Index As Integer
        Dim Zeichen As String
        Dim Komma_vorhanden As Boolean

        If Eingabe <> "" Then
            Index = 0
            Komma_vorhanden = False
            Do While Index < Eingabe.Length
                Zeichen = Eingabe.Substring(Index, 1)
                Select Case Zeichen
                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                        Index += 1
                    Case N.NumberDecimalSeparator
                        If Not Komma_vorhanden Then
                            Index += 1
                            Komma_vorhanden = True
                        Else
                            Eingabe = Eingabe.Remove(Index, 1)
                            SelIndex = SelIndex - 1
                        End If
                    Case Else
                        Eingabe = Eingabe.Remove(Index, 1)
                        SelIndex = SelIndex - 1
                End Select
            Loop
        End If
    End Sub


    Public Sub Loesche_LeereDateien()
        ' Dir with a pattern starts the enumeration of *.hb files, and each later Dir() call
        ' returns the next match until "" is returned.
        Dim Datei As String = Dir(mdlDateiInOut.HomePfad & "HBDaten\*.hb", vbNormal)
        Dim LeseFileStream As FileStream
        Dim LeseDatei As BinaryReader
        If Datei = "" Then
            Exit Sub
        Else
            LeseFileStream = New FileStream(HomePfad & "HBDaten\" & Datei, FileMode.OpenOrCreate, FileAccess.Read)
            LeseDatei = New BinaryReader(LeseFileStream)
            Try
                ' A file too short to hold its first length-prefixed string, such as an empty one,
                ' throws EndOfStreamException and is deleted. The reader is closed first because
                ' the open stream holds the file.
                LeseDatei.ReadString()
            Catch e As EndOfStreamException
                LeseDatei.Close()
                System.IO.File.Delete(HomePfad & "HBDaten\" & Datei)
            Finally
                LeseDatei.Close()
            End Try
            Do
                ' Continues the enumeration started above and repeats the same read-or-delete
                ' check for each remaining file.
                Datei = Dir()
                If Datei = "" Then
                    Exit Do
                Else
                    LeseFileStream = New FileStream(HomePfad & "HBDaten\" & Datei, FileMode.OpenOrCreate, FileAccess.Read)
                    LeseDatei = New BinaryReader(LeseFileStream)
                    Try
                        LeseDatei.ReadString()
                    Catch e As EndOfStreamException
                        LeseDatei.Close()
                        System.IO.File.Delete(HomePfad & "HBDaten\" & Datei)
                    Finally
                        LeseDatei.Close()
                    End Try
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Grows ZerlegteZeile by one slot per field. Example: "a ; b;" yields "a ", " b" and "", which
    ''' after trimming become "a", "b" and "". An empty line yields a single empty field.
    ''' </summary>
    Public Sub Zerlege_CSV_Zeile(ByRef ZerlegteZeile() As String, ByVal TextZeile As String)
        Dim Feldinhalt As String = ""
        Dim I_Zeichen As Integer
        Dim I_Feld As Integer
        If Len(TextZeile) > 0 Then
            Feldinhalt = ""
            I_Feld = 0
            ' The end of the line closes the last field as a ";" does, so a trailing ";" adds an
            ' empty last field.
            For I_Zeichen = 0 To Len(TextZeile)
                If I_Zeichen < Len(TextZeile) AndAlso TextZeile.Substring(I_Zeichen, 1) <> ";" Then
                    Feldinhalt = Feldinhalt & TextZeile.Substring(I_Zeichen, 1)
                Else
                    If I_Feld = 0 Then
                        ReDim ZerlegteZeile(0)
                    Else
                        ReDim Preserve ZerlegteZeile(I_Feld)
                    End If
                    ZerlegteZeile(I_Feld) = Feldinhalt
                    I_Feld = I_Feld + 1
                    Feldinhalt = ""
                End If
            Next I_Zeichen
            ' Trimming only happens when there are at least two fields, so a line without ";"
            ' keeps its spaces.
            If UBound(ZerlegteZeile) > 0 Then
                For I_Feld = 0 To UBound(ZerlegteZeile)
                    ZerlegteZeile(I_Feld) = ZerlegteZeile(I_Feld).TrimEnd(" "c)
                    ZerlegteZeile(I_Feld) = ZerlegteZeile(I_Feld).TrimStart(" "c)
                Next I_Feld
            End If
        Else
            ReDim ZerlegteZeile(0)
            ZerlegteZeile(0) = ""
        End If
    End Sub

    ''' <summary>
    ''' Month and year stay -1 when they cannot be read. Names starting with "E" hold the year at
    ''' positions 2-5 and the month from position 7. A 5-character tail means a two-digit month:
    ''' "E_2023_11.hb" gives 11, while "E_2023_3.hb" gives 3. Names starting with "A" use the same
    ''' layout shifted one position right.
    ''' </summary>
    Public Sub Ermitteln_JahrMonatAusDateinamen(ByVal Dateiname As String, ByRef Monat As Integer, ByRef Jahr As Integer)
        Monat = -1
        Jahr = -1
        If Dateiname <> "" Then
            If Dateiname.Substring(0, 1) = "E" Then
                Jahr = CInt(Dateiname.Substring(2, 4))
                If Dateiname.Substring(7).Length = 5 Then
                    Monat = CInt(Dateiname.Substring(7, 2))
                Else
                    Monat = CInt(Dateiname.Substring(7, 1))
                End If
            ElseIf Dateiname.Substring(0, 1) = "A" Then
                Jahr = CInt(Dateiname.Substring(3, 4))
                If Dateiname.Substring(8).Length = 5 Then
                    Monat = CInt(Dateiname.Substring(8, 2))
                Else
                    Monat = CInt(Dateiname.Substring(8, 1))
                End If
            Else
                ' Any other name yields only a year, read from position 7, and Monat stays -1.
                Jahr = CInt(Dateiname.Substring(7, 4))
            End If
        End If

    End Sub
End Module
