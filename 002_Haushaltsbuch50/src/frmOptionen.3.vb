' Sorts categories and deletes a category or subcategory on the options form. The work happens in
' TempKategEin, TempKategAusFix and TempKategAusVar, class-level category arrays; whichever of
' rdbEin, rdbAusFix or rdbAusVar is checked picks the array. IndexKateg gives the category being
' edited. After changing an array, deletion calls Show_Kateg and Show_UnterKat to refill the
' lists, then selects an entry near the removed one. Each category holds its subcategory names in
' UnterKateg and a parallel DefWert array, and deletion keeps both the same length.
Partial Public Class frmOptionen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Alternates on each effective sort click, so consecutive clicks pass 0 and 1 to
    ''' Sort_Kateg_Alp in turn; it starts False, so the first click passes 1.
    ''' </summary>
    Dim AbsteigenKat As Boolean

    Private Sub cmdAlpOrdnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlpOrdnen.Click
        ' Sorting only runs when something is selected in either list; otherwise the click changes
        ' neither the order, the image nor the flag.
        If lstKateg.SelectedIndex > -1 Or lstUntKat.SelectedIndex > -1 Then
            If AbsteigenKat Then
                Call Sort_Kateg_Alp(0)
                ' The image index always matches the argument just passed, so the button shows
                ' which sort was last applied.
                cmdAlpOrdnen.Image = imgOptionen.Images(0)
                AbsteigenKat = False
            Else
                Call Sort_Kateg_Alp(1)
                cmdAlpOrdnen.Image = imgOptionen.Images(1)
                AbsteigenKat = True
            End If
        End If
    End Sub


    Private Sub cmdKatEntf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKatEntf.Click
        Dim IndexUKat, IndexKateg_T, x, y As Integer

        ' A category is deleted only when no subcategory is selected; with a subcategory selected,
        ' only the second block below runs.
        If lstKateg.SelectedIndex > -1 And lstUntKat.SelectedIndex = -1 Then
            If rdbEin.Checked Then
                ' Removing the last of several entries needs no shifting, only truncation; UBound
                ' = 0 means a single entry, so the whole array is cleared instead.
                If IndexKateg = UBound(TempKategEin) And UBound(TempKategEin) <> 0 Then
                    ReDim Preserve TempKategEin(0 To IndexKateg - 1)
                ElseIf UBound(TempKategEin) = 0 Then
                    TempKategEin = Nothing
                Else
                    ' Shifts every later category down one slot, copying the name and rebuilding
                    ' both subcategory arrays element by element. Example: with four categories
                    ' and IndexKateg = 1, entries 2 and 3 move to 1 and 2, then the array shrinks
                    ' to 0..2.
                    For x = IndexKateg To UBound(TempKategEin) - 1
                        TempKategEin(x).Name = TempKategEin(x + 1).Name

                        ' The first pass ReDims to 0..0, so the target's arrays end with exactly
                        ' the source's length even if they were longer before.
                        For y = 0 To UBound(TempKategEin(x + 1).UnterKateg)
                            ReDim Preserve TempKategEin(x).UnterKateg(0 To y)
                            ReDim Preserve TempKategEin(x).DefWert(0 To y)

                            TempKategEin(x).UnterKateg(y) = TempKategEin(x + 1).UnterKateg(y)
                            TempKategEin(x).DefWert(y) = TempKategEin(x + 1).DefWert(y)
                        Next
                    Next
                    ReDim Preserve TempKategEin(0 To UBound(TempKategEin) - 1)
                End If
            ElseIf rdbAusFix.Checked Then
                If IndexKateg = UBound(TempKategAusFix) And UBound(TempKategAusFix) <> 0 Then
                    ReDim Preserve TempKategAusFix(0 To IndexKateg - 1)
                ElseIf UBound(TempKategAusFix) = 0 Then
                    TempKategAusFix = Nothing
                Else
                    For x = IndexKateg To UBound(TempKategAusFix) - 1
                        TempKategAusFix(x).Name = TempKategAusFix(x + 1).Name

                        For y = 0 To UBound(TempKategAusFix(x + 1).UnterKateg)
                            ReDim Preserve TempKategAusFix(x).UnterKateg(0 To y)
                            ReDim Preserve TempKategAusFix(x).DefWert(0 To y)

                            TempKategAusFix(x).UnterKateg(y) = TempKategAusFix(x + 1).UnterKateg(y)
                            TempKategAusFix(x).DefWert(y) = TempKategAusFix(x + 1).DefWert(y)
                        Next
                    Next
                    ReDim Preserve TempKategAusFix(0 To UBound(TempKategAusFix) - 1)
                End If
            ElseIf rdbAusVar.Checked Then
                If IndexKateg = UBound(TempKategAusVar) And UBound(TempKategAusVar) <> 0 Then
                    ReDim Preserve TempKategAusVar(0 To IndexKateg - 1)
                ElseIf UBound(TempKategAusVar) = 0 Then
                    TempKategAusVar = Nothing
                Else
                    For x = IndexKateg To UBound(TempKategAusVar) - 1
                        TempKategAusVar(x).Name = TempKategAusVar(x + 1).Name

                        For y = 0 To UBound(TempKategAusVar(x + 1).UnterKateg)
                            ReDim Preserve TempKategAusVar(x).UnterKateg(0 To y)
                            ReDim Preserve TempKategAusVar(x).DefWert(0 To y)

                            TempKategAusVar(x).UnterKateg(y) = TempKategAusVar(x + 1).UnterKateg(y)
                            TempKategAusVar(x).DefWert(y) = TempKategAusVar(x + 1).DefWert(y)
                        Next
                    Next
                    ReDim Preserve TempKategAusVar(0 To UBound(TempKategAusVar) - 1)
                End If
            End If

            ' The old position is saved before the lists are refilled, because the new selection
            ' is derived from it.
            IndexKateg_T = IndexKateg
            Call Show_Kateg()
            ' Example: deleting index 2 of three categories leaves two items; the saved index
            ' equals the count, so index 1 is selected. Otherwise the same index now points to the
            ' entry that moved up.
            If lstKateg.Items.Count = 0 Then
                lstKateg.SelectedIndex = -1
            ElseIf IndexKateg_T = lstKateg.Items.Count Then
                ' Letztes Element der Liste entfernt
                lstKateg.SelectedIndex = IndexKateg_T - 1
            Else
                lstKateg.SelectedIndex = IndexKateg_T
            End If
            ' Refills the subcategory list for whichever category is now selected.
            Call Show_UnterKat()
        End If

        If lstUntKat.SelectedIndex > -1 Then
            IndexUKat = lstUntKat.SelectedIndex

            If rdbEin.Checked Then
                ' Shifts the following subcategories and their DefWert entries down over the
                ' removed one. Example: three entries, removing index 0, moves 1 and 2 to 0 and 1.
                For x = IndexUKat To UBound(TempKategEin(IndexKateg).UnterKateg) - 1
                    TempKategEin(IndexKateg).UnterKateg(x) = TempKategEin(IndexKateg).UnterKateg(x + 1)
                    TempKategEin(IndexKateg).DefWert(x) = TempKategEin(IndexKateg).DefWert(x + 1)
                Next

                ReDim Preserve TempKategEin(IndexKateg).UnterKateg(0 To UBound(TempKategEin(IndexKateg).UnterKateg) - 1)
                ' Runs after UnterKateg has been shrunk, so DefWert takes its new upper bound. A
                ' lone entry leaves both arrays empty with upper bound -1.
                ReDim Preserve TempKategEin(IndexKateg).DefWert(0 To UBound(TempKategEin(IndexKateg).UnterKateg))
            ElseIf rdbAusFix.Checked Then
                For x = IndexUKat To UBound(TempKategAusFix(IndexKateg).UnterKateg) - 1
                    TempKategAusFix(IndexKateg).UnterKateg(x) = TempKategAusFix(IndexKateg).UnterKateg(x + 1)
                    TempKategAusFix(IndexKateg).DefWert(x) = TempKategAusFix(IndexKateg).DefWert(x + 1)
                Next

                ReDim Preserve TempKategAusFix(IndexKateg).UnterKateg(0 To UBound(TempKategAusFix(IndexKateg).UnterKateg) - 1)
                ReDim Preserve TempKategAusFix(IndexKateg).DefWert(0 To UBound(TempKategAusFix(IndexKateg).UnterKateg))
            ElseIf rdbAusVar.Checked Then
                For x = IndexUKat To UBound(TempKategAusVar(IndexKateg).UnterKateg) - 1
                    TempKategAusVar(IndexKateg).UnterKateg(x) = TempKategAusVar(IndexKateg).UnterKateg(x + 1)
                    TempKategAusVar(IndexKateg).DefWert(x) = TempKategAusVar(IndexKateg).DefWert(x + 1)
                Next

                ReDim Preserve TempKategAusVar(IndexKateg).UnterKateg(0 To UBound(TempKategAusVar(IndexKateg).UnterKateg) - 1)
                ReDim Preserve TempKategAusVar(IndexKateg).DefWert(0 To UBound(TempKategAusVar(IndexKateg).UnterKateg))
            End If

            Call Show_UnterKat()
            ' Same reselection rule as for categories: move up one if the last item was removed,
            ' else keep the index.
            If lstUntKat.Items.Count = 0 Then
                lstUntKat.SelectedIndex = -1
            ElseIf IndexUKat = lstUntKat.Items.Count Then
                lstUntKat.SelectedIndex = IndexUKat - 1
            Else
                lstUntKat.SelectedIndex = IndexUKat
            End If
        End If
    End Sub

End Class
