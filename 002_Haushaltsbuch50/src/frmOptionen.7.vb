' Sorts the categories or subcategories held in one of three working arrays, TempKategEin,
' TempKategAusFix or TempKategAusVar, by name, ascending or descending. The rdbEin, rdbAusFix and
' rdbAusVar radio buttons choose the array. Which list box has a selection decides what is sorted:
' a selection in lstKateg sorts whole categories, and a selection in lstUntKat sorts the
' subcategories of one category. The arrays are reordered in place first. Show_Kateg and
' Show_UnterKat then rebuild the lists from the new order, and finally the first entry is selected
' again.
Partial Public Class frmOptionen
    Inherits System.Windows.Forms.Form

#Region "Sortiere (alphabetisch): Kategorien"
    ''' <summary>
    ''' SortUp True gives ascending order and False gives descending order. Both the category pass
    ''' and the subcategory pass can run in one call if lstUntKat still has a selection once the
    ''' category lists have been rebuilt.
    ''' </summary>
    Private Sub Sort_Kateg_Alp(ByVal SortUp As Boolean)
        Dim j As Integer, i As Integer
        ' This flag marks that the pair just compared is out of order. It is cleared after each
        ' swap so that the next comparison starts from False.
        Dim SortiereArrayNachKategName As Boolean
        ' This scratch entry holds one side of a swap. Its UnterKateg and DefWert arrays are
        ' resized on every use, so nothing left over from an earlier swap carries into the next
        ' one.
        Dim EinzelKateg As mdlDateiInOut.Kateg
        Dim absAus As Integer
        Dim absEin As Integer
        
        ' The category sort runs only when a category is selected in lstKateg. The chosen radio
        ' button decides which array is reordered.
        If lstKateg.SelectedIndex > -1 Then
            If rdbEin.Checked Then
                ' UBound > 0 means at least two entries, because a single entry needs no sorting.
                If UBound(TempKategEin) > 0 Then
                    ' This is an exchange sort. Each position absEin is compared with every later
                    ' position absAus, and the two are swapped whenever they are out of order, so
                    ' absEin ends up holding the smallest (or largest) remaining name. Example,
                    ' ascending, [Miete, Auto, Bank]: absEin 0 swaps with Auto to give [Auto,
                    ' Miete, Bank]; Auto before Bank stays put; absEin 1 swaps Miete and Bank to
                    ' give [Auto, Bank, Miete].
                    For absEin = 0 To UBound(TempKategEin) 'Einnahmen
                        ' On the last outer pass this loop is empty, because absEin + 1 is greater
                        ' than UBound.
                        For absAus = absEin + 1 To UBound(TempKategEin)
                            ' CompareMethod.Text compares without regard to case, so names that
                            ' differ only in case count as equal and are never swapped.
                            If SortUp Then
                                If StrComp(TempKategEin(absEin).Name, TempKategEin(absAus).Name, CompareMethod.Text) > 0 Then
                                    SortiereArrayNachKategName = True
                                    j = absAus
                                End If
                            Else
                                ' For descending order the test is reversed, and a swap happens
                                ' when the earlier name sorts before the later one.
                                If StrComp(TempKategEin(absEin).Name, TempKategEin(absAus).Name, CompareMethod.Text) < 0 Then
                                    SortiereArrayNachKategName = True
                                    j = absAus
                                End If
                            End If
                            ' j is always the current absAus here, so the swap partner is the
                            ' entry just compared.
                            If SortiereArrayNachKategName = True Then
                                ' A swap moves the whole entry: its Name and its parallel
                                ' UnterKateg and DefWert arrays. This keeps each subcategory
                                ' paired with its DefWert at the same index.
                                With EinzelKateg
                                    .Name = TempKategEin(absEin).Name
                                    ' The arrays are copied element by element. ReDim at i = 0
                                    ' discards the old contents, and ReDim Preserve grows the
                                    ' array by one slot for each later index. The copy therefore
                                    ' takes the exact length of the source, and the two swapped
                                    ' entries may have different numbers of subcategories. UBound
                                    ' expects each entry's UnterKateg array to exist.
                                    For i = 0 To UBound(TempKategEin(absEin).UnterKateg)
                                        If i = 0 Then
                                            ReDim .UnterKateg(0), .DefWert(0)
                                        Else
                                            ReDim Preserve .UnterKateg(i), .DefWert(i)
                                        End If
                                        .UnterKateg(i) = TempKategEin(absEin).UnterKateg(i)
                                        .DefWert(i) = TempKategEin(absEin).DefWert(i)
                                    Next i
                                    ' Step two overwrites position absEin with the entry at j.
                                    ' This is safe because the old values are already held in
                                    ' EinzelKateg.
                                    TempKategEin(absEin).Name = TempKategEin(j).Name
                                    For i = 0 To UBound(TempKategEin(j).UnterKateg)
                                        If i = 0 Then
                                            ReDim TempKategEin(absEin).UnterKateg(0), TempKategEin(absEin).DefWert(0)
                                        Else
                                            ReDim Preserve TempKategEin(absEin).UnterKateg(i), TempKategEin(absEin).DefWert(i)
                                        End If
                                        TempKategEin(absEin).UnterKateg(i) = TempKategEin(j).UnterKateg(i)
                                        TempKategEin(absEin).DefWert(i) = TempKategEin(j).DefWert(i)
                                    Next i
                                    ' Step three writes the saved copy of the original absEin
                                    ' entry into position j, which completes the swap.
                                    TempKategEin(j).Name = .Name
                                    For i = 0 To UBound(.UnterKateg)
                                        If i = 0 Then
                                            ReDim TempKategEin(j).UnterKateg(0), TempKategEin(j).DefWert(0)
                                        Else
                                            ReDim Preserve TempKategEin(j).UnterKateg(i), TempKategEin(j).DefWert(i)
                                        End If
                                        TempKategEin(j).UnterKateg(i) = .UnterKateg(i)
                                        TempKategEin(j).DefWert(i) = .DefWert(i)
                                    Next i
                                    ' The flag is cleared so that the next absAus is judged only
                                    ' on its own comparison.
                                    SortiereArrayNachKategName = False
                                End With
                            End If
                        Next absAus
                    Next absEin
                End If
            ElseIf rdbAusFix.Checked Then
                ' This is the same exchange sort and three-step swap as for TempKategEin, applied
                ' to the TempKategAusFix array.
                If UBound(TempKategAusFix) > 0 Then
                    For absEin = 0 To UBound(TempKategAusFix) 'ausgaben fix
                        For absAus = absEin + 1 To UBound(TempKategAusFix)
                            If SortUp Then
                                If StrComp(TempKategAusFix(absEin).Name, TempKategAusFix(absAus).Name, CompareMethod.Text) > 0 Then
                                    SortiereArrayNachKategName = True
                                    j = absAus
                                End If
                            Else
                                If StrComp(TempKategAusFix(absEin).Name, TempKategAusFix(absAus).Name, CompareMethod.Text) < 0 Then
                                    SortiereArrayNachKategName = True
                                    j = absAus
                                End If
                            End If
                            If SortiereArrayNachKategName = True Then
                                With EinzelKateg
                                    .Name = TempKategAusFix(absEin).Name
                                    For i = 0 To UBound(TempKategAusFix(absEin).UnterKateg)
                                        If i = 0 Then
                                            ReDim .UnterKateg(0), .DefWert(0)
                                        Else
                                            ReDim Preserve .UnterKateg(i), .DefWert(i)
                                        End If
                                        .UnterKateg(i) = TempKategAusFix(absEin).UnterKateg(i)
                                        .DefWert(i) = TempKategAusFix(absEin).DefWert(i)
                                    Next i
                                    TempKategAusFix(absEin).Name = TempKategAusFix(j).Name
                                    For i = 0 To UBound(TempKategAusFix(j).UnterKateg)
                                        If i = 0 Then
                                            ReDim TempKategAusFix(absEin).UnterKateg(0), TempKategAusFix(absEin).DefWert(0)
                                        Else
                                            ReDim Preserve TempKategAusFix(absEin).UnterKateg(i), TempKategAusFix(absEin).DefWert(i)
                                        End If
                                        TempKategAusFix(absEin).UnterKateg(i) = TempKategAusFix(j).UnterKateg(i)
                                        TempKategAusFix(absEin).DefWert(i) = TempKategAusFix(j).DefWert(i)
                                    Next i
                                    TempKategAusFix(j).Name = .Name
                                    For i = 0 To UBound(.UnterKateg)
                                        If i = 0 Then
                                            ReDim TempKategAusFix(j).UnterKateg(0), TempKategAusFix(j).DefWert(0)
                                        Else
                                            ReDim Preserve TempKategAusFix(j).UnterKateg(i), TempKategAusFix(j).DefWert(i)
                                        End If
                                        TempKategAusFix(j).UnterKateg(i) = .UnterKateg(i)
                                        TempKategAusFix(j).DefWert(i) = .DefWert(i)
                                    Next i
                                    SortiereArrayNachKategName = False
                                End With
                            End If
                        Next absAus
                    Next absEin
                End If
            ElseIf rdbAusVar.Checked Then
                ' This is the same exchange sort and three-step swap again, applied to the
                ' TempKategAusVar array.
                If UBound(TempKategAusVar) > 0 Then
                    For absEin = 0 To UBound(TempKategAusVar) 'ausagben variabel
                        For absAus = absEin + 1 To UBound(TempKategAusVar)
                            If SortUp Then
                                If StrComp(TempKategAusVar(absEin).Name, TempKategAusVar(absAus).Name, CompareMethod.Text) > 0 Then
                                    SortiereArrayNachKategName = True
                                    j = absAus
                                End If
                            Else
                                If StrComp(TempKategAusVar(absEin).Name, TempKategAusVar(absAus).Name, CompareMethod.Text) < 0 Then
                                    SortiereArrayNachKategName = True
                                    j = absAus
                                End If
                            End If
                            If SortiereArrayNachKategName = True Then
                                With EinzelKateg
                                    .Name = TempKategAusVar(absEin).Name
                                    For i = 0 To UBound(TempKategAusVar(absEin).UnterKateg)
                                        If i = 0 Then
                                            ReDim .UnterKateg(0), .DefWert(0)
                                        Else
                                            ReDim Preserve .UnterKateg(i), .DefWert(i)
                                        End If
                                        .UnterKateg(i) = TempKategAusVar(absEin).UnterKateg(i)
                                        .DefWert(i) = TempKategAusVar(absEin).DefWert(i)
                                    Next i
                                    TempKategAusVar(absEin).Name = TempKategAusVar(j).Name
                                    For i = 0 To UBound(TempKategAusVar(j).UnterKateg)
                                        If i = 0 Then
                                            ReDim TempKategAusVar(absEin).UnterKateg(0), TempKategAusVar(absEin).DefWert(0)
                                        Else
                                            ReDim Preserve TempKategAusVar(absEin).UnterKateg(i), TempKategAusVar(absEin).DefWert(i)
                                        End If
                                        TempKategAusVar(absEin).UnterKateg(i) = TempKategAusVar(j).UnterKateg(i)
                                        TempKategAusVar(absEin).DefWert(i) = TempKategAusVar(j).DefWert(i)
                                    Next i
                                    TempKategAusVar(j).Name = .Name
                                    For i = 0 To UBound(.UnterKateg)
                                        If i = 0 Then
                                            ReDim TempKategAusVar(j).UnterKateg(0), TempKategAusVar(j).DefWert(0)
                                        Else
                                            ReDim Preserve TempKategAusVar(j).UnterKateg(i), TempKategAusVar(j).DefWert(i)
                                        End If
                                        TempKategAusVar(j).UnterKateg(i) = .UnterKateg(i)
                                        TempKategAusVar(j).DefWert(i) = .DefWert(i)
                                    Next i
                                    SortiereArrayNachKategName = False
                                End With
                            End If
                        Next absAus
                    Next absEin
                End If
            End If
            ' The category list is rebuilt from the reordered array, because the list box items
            ' are not moved by the sort itself.
            Show_Kateg()

            Show_UnterKat()
            ' After the rebuild the first category, which is now the first in sort order, is
            ' selected again.
            lstKateg.SelectedIndex = 0
        End If
        ' The subcategory sort works inside a single category, which Get_Kateg_Von_UnterKateg
        ' finds in the array for the chosen radio button.
        If lstUntKat.SelectedIndex > -1 Then
            Dim aktKateg As Integer
            Dim SortiereArrayNachUntName As Boolean
            If rdbEin.Checked Then
                ' A result of -1 means no matching category was found, and in that case nothing is
                ' sorted.
                aktKateg = Get_Kateg_Von_UnterKateg(TempKategEin)
                If aktKateg > -1 Then
                    ' UBound > 1 means at least three entries. Because the last entry is left out
                    ' of the sort, this is the smallest count that still leaves two entries to
                    ' compare.
                    If UBound(TempKategEin(aktKateg).UnterKateg) > 1 Then
                        ' Only indices 0 to UBound - 1 take part, so the last subcategory,
                        ' together with its DefWert, always stays at the end. Example: with UBound
                        ' 3 the sort covers indices 0 to 2 and index 3 is never moved.
                        For absEin = 0 To UBound(TempKategEin(aktKateg).UnterKateg) - 1 'Einnahmen
                            ' The inner bound is also UBound - 1, which keeps the last entry out
                            ' of every comparison.
                            For absAus = absEin + 1 To UBound(TempKategEin(aktKateg).UnterKateg) - 1
                                If SortUp Then
                                    If StrComp(TempKategEin(aktKateg).UnterKateg(absEin), TempKategEin(aktKateg).UnterKateg(absAus), CompareMethod.Text) > 0 Then
                                        SortiereArrayNachUntName = True
                                        j = absAus
                                    End If
                                Else
                                    If StrComp(TempKategEin(aktKateg).UnterKateg(absEin), TempKategEin(aktKateg).UnterKateg(absAus), CompareMethod.Text) < 0 Then
                                        SortiereArrayNachUntName = True
                                        j = absAus
                                    End If
                                End If
                                ' Only the subcategory name and its DefWert change places. The
                                ' category Name stays as it is, and slot 0 of EinzelKateg serves
                                ' as the scratch copy.
                                If SortiereArrayNachUntName = True Then
                                    ReDim EinzelKateg.UnterKateg(0), EinzelKateg.DefWert(0)
                                    EinzelKateg.UnterKateg(0) = TempKategEin(aktKateg).UnterKateg(absEin)
                                    EinzelKateg.DefWert(0) = TempKategEin(aktKateg).DefWert(absEin)

                                    ' The entry at absAus is written into absEin. Name and DefWert
                                    ' move together so that the two parallel arrays stay aligned.
                                    TempKategEin(aktKateg).UnterKateg(absEin) = TempKategEin(aktKateg).UnterKateg(absAus)
                                    TempKategEin(aktKateg).DefWert(absEin) = TempKategEin(aktKateg).DefWert(absAus)

                                    ' The saved original absEin values are written into absAus,
                                    ' which finishes the swap.
                                    TempKategEin(aktKateg).UnterKateg(absAus) = EinzelKateg.UnterKateg(0)
                                    TempKategEin(aktKateg).DefWert(absAus) = EinzelKateg.DefWert(0)
                                    SortiereArrayNachUntName = False
                                End If
                            Next absAus
                        Next absEin
                    End If
                End If
            ElseIf rdbAusFix.Checked Then
                ' This is the same subcategory sort for the chosen category in TempKategAusFix,
                ' again leaving the last index untouched.
                aktKateg = Get_Kateg_Von_UnterKateg(TempKategAusFix)
                If aktKateg > -1 Then
                    If UBound(TempKategAusFix(aktKateg).UnterKateg) > 1 Then
                        For absEin = 0 To UBound(TempKategAusFix(aktKateg).UnterKateg) - 1 'ausgaben fix
                            For absAus = absEin + 1 To UBound(TempKategAusFix(aktKateg).UnterKateg) - 1
                                If SortUp Then
                                    If StrComp(TempKategAusFix(aktKateg).UnterKateg(absEin), TempKategAusFix(aktKateg).UnterKateg(absAus), CompareMethod.Text) > 0 Then
                                        SortiereArrayNachUntName = True
                                        j = absAus
                                    End If
                                Else
                                    If StrComp(TempKategAusFix(aktKateg).UnterKateg(absEin), TempKategAusFix(aktKateg).UnterKateg(absAus), CompareMethod.Text) < 0 Then
                                        SortiereArrayNachUntName = True
                                        j = absAus
                                    End If
                                End If
                                If SortiereArrayNachUntName = True Then
                                    ReDim EinzelKateg.UnterKateg(0), EinzelKateg.DefWert(0)
                                    EinzelKateg.UnterKateg(0) = TempKategAusFix(aktKateg).UnterKateg(absEin)
                                    EinzelKateg.DefWert(0) = TempKategAusFix(aktKateg).DefWert(absEin)

                                    TempKategAusFix(aktKateg).UnterKateg(absEin) = TempKategAusFix(aktKateg).UnterKateg(absAus)
                                    TempKategAusFix(aktKateg).DefWert(absEin) = TempKategAusFix(aktKateg).DefWert(absAus)

                                    TempKategAusFix(aktKateg).UnterKateg(absAus) = EinzelKateg.UnterKateg(0)
                                    TempKategAusFix(aktKateg).DefWert(absAus) = EinzelKateg.DefWert(0)
                                    SortiereArrayNachUntName = False
                                End If
                            Next absAus
                        Next absEin
                    End If
                End If
            ElseIf rdbAusVar.Checked Then
                ' This is the same subcategory sort for the chosen category in TempKategAusVar,
                ' again leaving the last index untouched.
                aktKateg = Get_Kateg_Von_UnterKateg(TempKategAusVar)
                If aktKateg > -1 Then
                    If UBound(TempKategAusVar(aktKateg).UnterKateg) > 1 Then
                        For absEin = 0 To UBound(TempKategAusVar(aktKateg).UnterKateg) - 1 'ausgaben variabel
                            For absAus = absEin + 1 To UBound(TempKategAusVar(aktKateg).UnterKateg) - 1
                                If SortUp Then
                                    If StrComp(TempKategAusVar(aktKateg).UnterKateg(absEin), TempKategAusVar(aktKateg).UnterKateg(absAus), CompareMethod.Text) > 0 Then
                                        SortiereArrayNachUntName = True
                                        j = absAus
                                    End If
                                Else
                                    If StrComp(TempKategAusVar(aktKateg).UnterKateg(absEin), TempKategAusVar(aktKateg).UnterKateg(absAus), CompareMethod.Text) < 0 Then
                                        SortiereArrayNachUntName = True
                                        j = absAus
                                    End If
                                End If
                                If SortiereArrayNachUntName = True Then
                                    ReDim EinzelKateg.UnterKateg(0), EinzelKateg.DefWert(0)
                                    EinzelKateg.UnterKateg(0) = TempKategAusVar(aktKateg).UnterKateg(absEin)
                                    EinzelKateg.DefWert(0) = TempKategAusVar(aktKateg).DefWert(absEin)

                                    TempKategAusVar(aktKateg).UnterKateg(absEin) = TempKategAusVar(aktKateg).UnterKateg(absAus)
                                    TempKategAusVar(aktKateg).DefWert(absEin) = TempKategAusVar(aktKateg).DefWert(absAus)

                                    TempKategAusVar(aktKateg).UnterKateg(absAus) = EinzelKateg.UnterKateg(0)
                                    TempKategAusVar(aktKateg).DefWert(absAus) = EinzelKateg.DefWert(0)
                                    SortiereArrayNachUntName = False
                                End If
                            Next absAus
                        Next absEin
                    End If
                End If
            End If
            ' The subcategory list is rebuilt so that it shows the new order of the array.
            Show_UnterKat()
            ' After the rebuild the first subcategory is selected again.
            lstUntKat.SelectedIndex = 0
        End If
    End Sub
#End Region

End Class
