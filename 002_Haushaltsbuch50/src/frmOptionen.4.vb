' Moves the selected entry of the category list or of the subcategory list one place up, in
' whichever of the three working arrays the radio buttons pick: TempKategEin, TempKategAusFix or
' TempKategAusVar. A category move swaps two whole Kateg records (the name plus the parallel
' UnterKateg and DefWert arrays) through a temporary record. It then redraws both lists with
' Show_Kateg and Show_UnterKat and reselects the moved item. A subcategory move swaps two
' neighbouring slots inside the owning category, which Get_Kateg_Von_UnterKateg finds, and redraws
' only the subcategory list. Both checks run one after the other in the same click.
Partial Public Class frmOptionen
    Inherits System.Windows.Forms.Form

#Region ":::::::::: Sortierung ::::::::::"

    ''' <summary>
    ''' Index 0 is never moved, since nothing sits above it. If no radio button is checked, no array
    ''' changes, but the lists are still redrawn and the selection still shifts.
    ''' </summary>
    Private Sub cmdKatAuf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKatAuf.Click
        ' tmp holds the record being moved out of the way during the three-step swap. It is used
        ' without New, so Kateg is a value type and its fields can be set directly.
        Dim tmp As Kateg
        Dim i As Integer
        Dim Index As Integer
        ' IndexTemp is the position of the category that owns the shown subcategories; -1 means
        ' none was found and nothing is swapped.
        Dim IndexTemp As Integer

        If lstKateg.SelectedIndex > -1 Then
            Index = lstKateg.SelectedIndex
            ' Index > 0 already implies at least two items, so the top entry stays put. Example:
            ' with four categories and the fourth selected, Index is 3, entries 3 and 2 swap, and
            ' the selection moves to 2.
            If lstKateg.Items.Count > 1 And Index > 0 Then
                If rdbEin.Checked Then
                    ' Step one copies entry Index into tmp. The loop rebuilds tmp's arrays one
                    ' element at a time, so their length ends up as the source UBound plus one.
                    ' DefWert is indexed with the bounds of UnterKateg, so the two arrays must
                    ' stay parallel.
                    tmp.Name = TempKategEin(Index).Name
                    For i = 0 To UBound(TempKategEin(Index).UnterKateg)
                        If i = 0 Then
                            ReDim tmp.UnterKateg(0)
                            ReDim tmp.DefWert(0)
                        Else
                            ReDim Preserve tmp.UnterKateg(i)
                            ReDim Preserve tmp.DefWert(i)
                        End If
                        tmp.UnterKateg(i) = TempKategEin(Index).UnterKateg(i)
                        tmp.DefWert(i) = TempKategEin(Index).DefWert(i)
                    Next i
                    ' Step two overwrites entry Index with entry Index-1. ReDim at i = 0 drops the
                    ' old arrays, and ReDim Preserve grows them by one per pass, so an upper
                    ' neighbour with more or fewer subcategories is copied at its own size.
                    TempKategEin(Index).Name = TempKategEin(Index - 1).Name
                    For i = 0 To UBound(TempKategEin(Index - 1).UnterKateg)
                        If i = 0 Then
                            ReDim TempKategEin(Index).UnterKateg(0)
                            ReDim TempKategEin(Index).DefWert(0)
                        Else
                            ReDim Preserve TempKategEin(Index).UnterKateg(i)
                            ReDim Preserve TempKategEin(Index).DefWert(i)
                        End If
                        TempKategEin(Index).UnterKateg(i) = TempKategEin(Index - 1).UnterKateg(i)
                        TempKategEin(Index).DefWert(i) = TempKategEin(Index - 1).DefWert(i)
                    Next i
                    ' Step three writes the saved record from tmp into Index-1, which completes
                    ' the swap.
                    TempKategEin(Index - 1).Name = tmp.Name
                    For i = 0 To UBound(tmp.UnterKateg)
                        If i = 0 Then
                            ReDim TempKategEin(Index - 1).UnterKateg(0)
                            ReDim TempKategEin(Index - 1).DefWert(0)
                        Else
                            ReDim Preserve TempKategEin(Index - 1).UnterKateg(i)
                            ReDim Preserve TempKategEin(Index - 1).DefWert(i)
                        End If
                        TempKategEin(Index - 1).UnterKateg(i) = tmp.UnterKateg(i)
                        TempKategEin(Index - 1).DefWert(i) = tmp.DefWert(i)
                    Next i
                ElseIf rdbAusFix.Checked Then
                    ' Same three-step swap as above, applied to TempKategAusFix.
                    tmp.Name = TempKategAusFix(Index).Name
                    For i = 0 To UBound(TempKategAusFix(Index).UnterKateg)
                        If i = 0 Then
                            ReDim tmp.UnterKateg(0)
                            ReDim tmp.DefWert(0)
                        Else
                            ReDim Preserve tmp.UnterKateg(i)
                            ReDim Preserve tmp.DefWert(i)
                        End If
                        tmp.UnterKateg(i) = TempKategAusFix(Index).UnterKateg(i)
                        tmp.DefWert(i) = TempKategAusFix(Index).DefWert(i)
                    Next i
                    TempKategAusFix(Index).Name = TempKategAusFix(Index - 1).Name
                    For i = 0 To UBound(TempKategAusFix(Index - 1).UnterKateg)
                        If i = 0 Then
                            ReDim TempKategAusFix(Index).UnterKateg(0)
                            ReDim TempKategAusFix(Index).DefWert(0)
                        Else
                            ReDim Preserve TempKategAusFix(Index).UnterKateg(i)
                            ReDim Preserve TempKategAusFix(Index).DefWert(i)
                        End If
                        TempKategAusFix(Index).UnterKateg(i) = TempKategAusFix(Index - 1).UnterKateg(i)
                        TempKategAusFix(Index).DefWert(i) = TempKategAusFix(Index - 1).DefWert(i)
                    Next i
                    TempKategAusFix(Index - 1).Name = tmp.Name
                    For i = 0 To UBound(tmp.UnterKateg)
                        If i = 0 Then
                            ReDim TempKategAusFix(Index - 1).UnterKateg(0)
                            ReDim TempKategAusFix(Index - 1).DefWert(0)
                        Else
                            ReDim Preserve TempKategAusFix(Index - 1).UnterKateg(i)
                            ReDim Preserve TempKategAusFix(Index - 1).DefWert(i)
                        End If
                        TempKategAusFix(Index - 1).UnterKateg(i) = tmp.UnterKateg(i)
                        TempKategAusFix(Index - 1).DefWert(i) = tmp.DefWert(i)
                    Next i
                ElseIf rdbAusVar.Checked Then
                    ' Same three-step swap again, applied to TempKategAusVar.
                    tmp.Name = TempKategAusVar(Index).Name
                    For i = 0 To UBound(TempKategAusVar(Index).UnterKateg)
                        If i = 0 Then
                            ReDim tmp.UnterKateg(0)
                            ReDim tmp.DefWert(0)
                        Else
                            ReDim Preserve tmp.UnterKateg(i)
                            ReDim Preserve tmp.DefWert(i)
                        End If
                        tmp.UnterKateg(i) = TempKategAusVar(Index).UnterKateg(i)
                        tmp.DefWert(i) = TempKategAusVar(Index).DefWert(i)
                    Next i
                    TempKategAusVar(Index).Name = TempKategAusVar(Index - 1).Name
                    For i = 0 To UBound(TempKategAusVar(Index - 1).UnterKateg)
                        If i = 0 Then
                            ReDim TempKategAusVar(Index).UnterKateg(0)
                            ReDim TempKategAusVar(Index).DefWert(0)
                        Else
                            ReDim Preserve TempKategAusVar(Index).UnterKateg(i)
                            ReDim Preserve TempKategAusVar(Index).DefWert(i)
                        End If
                        TempKategAusVar(Index).UnterKateg(i) = TempKategAusVar(Index - 1).UnterKateg(i)
                        TempKategAusVar(Index).DefWert(i) = TempKategAusVar(Index - 1).DefWert(i)
                    Next i
                    TempKategAusVar(Index - 1).Name = tmp.Name
                    For i = 0 To UBound(tmp.UnterKateg)
                        If i = 0 Then
                            ReDim TempKategAusVar(Index - 1).UnterKateg(0)
                            ReDim TempKategAusVar(Index - 1).DefWert(0)
                        Else
                            ReDim Preserve TempKategAusVar(Index - 1).UnterKateg(i)
                            ReDim Preserve TempKategAusVar(Index - 1).DefWert(i)
                        End If
                        TempKategAusVar(Index - 1).UnterKateg(i) = tmp.UnterKateg(i)
                        TempKategAusVar(Index - 1).DefWert(i) = tmp.DefWert(i)
                    Next i
                End If
                ' Both lists are rebuilt from the arrays. The selection is set to Index-1
                ' afterwards so it follows the moved category instead of staying on the entry that
                ' took its place.
                Show_Kateg()
                Show_UnterKat()
                lstKateg.SelectedIndex = Index - 1
            End If
        End If
        ' The subcategory list is handled after the category block. The Index variable is reused
        ' and now read from lstUntKat.
        If lstUntKat.SelectedIndex > -1 Then
            Index = lstUntKat.SelectedIndex
            If lstUntKat.Items.Count > 1 And Index > 0 Then
                If rdbEin.Checked Then
                    ' Get_Kateg_Von_UnterKateg receives the active array and returns the index of
                    ' the category whose subcategories are listed, or -1.
                    IndexTemp = Get_Kateg_Von_UnterKateg(TempKategEin)
                    If IndexTemp > -1 Then
                        ' Only slot 0 of tmp is used here. The two neighbouring subcategory names
                        ' and their DefWert values trade places, so both arrays keep their length.
                        ' Example: Index 2 swaps slots 2 and 1.
                        ReDim tmp.UnterKateg(0)
                        ReDim tmp.DefWert(0)
                        tmp.UnterKateg(0) = TempKategEin(IndexTemp).UnterKateg(Index)
                        tmp.DefWert(0) = TempKategEin(IndexTemp).DefWert(Index)
                        TempKategEin(IndexTemp).UnterKateg(Index) = TempKategEin(IndexTemp).UnterKateg(Index - 1)
                        TempKategEin(IndexTemp).DefWert(Index) = TempKategEin(IndexTemp).DefWert(Index - 1)
                        TempKategEin(IndexTemp).UnterKateg(Index - 1) = tmp.UnterKateg(0)
                        TempKategEin(IndexTemp).DefWert(Index - 1) = tmp.DefWert(0)
                    End If
                ElseIf rdbAusFix.Checked Then
                    ' Same single-slot swap inside the owning category of TempKategAusFix.
                    IndexTemp = Get_Kateg_Von_UnterKateg(TempKategAusFix)
                    If IndexTemp > -1 Then
                        ReDim tmp.UnterKateg(0)
                        ReDim tmp.DefWert(0)
                        tmp.UnterKateg(0) = TempKategAusFix(IndexTemp).UnterKateg(Index)
                        tmp.DefWert(0) = TempKategAusFix(IndexTemp).DefWert(Index)
                        TempKategAusFix(IndexTemp).UnterKateg(Index) = TempKategAusFix(IndexTemp).UnterKateg(Index - 1)
                        TempKategAusFix(IndexTemp).DefWert(Index) = TempKategAusFix(IndexTemp).DefWert(Index - 1)
                        TempKategAusFix(IndexTemp).UnterKateg(Index - 1) = tmp.UnterKateg(0)
                        TempKategAusFix(IndexTemp).DefWert(Index - 1) = tmp.DefWert(0)
                    End If
                ElseIf rdbAusVar.Checked Then
                    ' Same single-slot swap inside the owning category of TempKategAusVar.
                    IndexTemp = Get_Kateg_Von_UnterKateg(TempKategAusVar)
                    If IndexTemp > -1 Then
                        ReDim tmp.UnterKateg(0)
                        ReDim tmp.DefWert(0)
                        tmp.UnterKateg(0) = TempKategAusVar(IndexTemp).UnterKateg(Index)
                        tmp.DefWert(0) = TempKategAusVar(IndexTemp).DefWert(Index)
                        TempKategAusVar(IndexTemp).UnterKateg(Index) = TempKategAusVar(IndexTemp).UnterKateg(Index - 1)
                        TempKategAusVar(IndexTemp).DefWert(Index) = TempKategAusVar(IndexTemp).DefWert(Index - 1)
                        TempKategAusVar(IndexTemp).UnterKateg(Index - 1) = tmp.UnterKateg(0)
                        TempKategAusVar(IndexTemp).DefWert(Index - 1) = tmp.DefWert(0)
                    End If
                End If
                ' Only the subcategory list is redrawn because the category order is unchanged.
                ' The selection follows the moved item to Index-1.
                Show_UnterKat()
                lstUntKat.SelectedIndex = Index - 1
            End If
        End If
    End Sub

#End Region

End Class
