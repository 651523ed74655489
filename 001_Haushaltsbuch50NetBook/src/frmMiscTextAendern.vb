''' <summary>
''' A small dialog renames either the selected category or the selected subcategory on the options
''' form. On load it checks which list has a selection and which radio button is checked, which
''' picks one of three category arrays. It then shows the current name and keeps the indices in form
''' fields. For a subcategory, it finds the owning category by comparing the subcategory list's
''' entries with each category's subcategory array. OK or Enter writes non-empty text back into the
''' same slot, and Cancel closes without changes.
''' </summary>
Public Class frmMiscTextAendern

    'für Index:
    Dim IndexKateg, IndexUnterKateg As Integer
    '=====================================

    Private Sub frmMiscTextAendern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Sprache_Einst_TextAendern()

        ' A category selection wins over a subcategory selection if both lists have one selected.
        If FormOptionen.lstKateg.SelectedIndex > -1 Then
            IndexKateg = FormOptionen.lstKateg.SelectedIndex
            If FormOptionen.rdbEin.Checked = True Then
                txtInhalt.Text = TempKategEin(IndexKateg).Name
            ElseIf FormOptionen.rdbAusFix.Checked = True Then
                txtInhalt.Text = TempKategAusFix(IndexKateg).Name
            Else
                txtInhalt.Text = TempKategAusVar(IndexKateg).Name
            End If
        ElseIf FormOptionen.lstUntKat.SelectedIndex > -1 Then
            ' Reset first so that a failed search in Get_KategIndex leaves -1 and the dialog
            ' closes below.
            IndexKateg = -1
            IndexUnterKateg = FormOptionen.lstUntKat.SelectedIndex
            If FormOptionen.rdbEin.Checked = True Then
                Get_KategIndex(TempKategEin)
            ElseIf FormOptionen.rdbAusFix.Checked = True Then
                Get_KategIndex(TempKategAusFix)
            Else
                Get_KategIndex(TempKategAusVar)
            End If

            If IndexKateg > -1 Then
                If FormOptionen.rdbEin.Checked = True Then
                    txtInhalt.Text = TempKategEin(IndexKateg).UnterKateg(IndexUnterKateg)
                ElseIf FormOptionen.rdbAusFix.Checked = True Then
                    txtInhalt.Text = TempKategAusFix(IndexKateg).UnterKateg(IndexUnterKateg)
                Else
                    txtInhalt.Text = TempKategAusVar(IndexKateg).UnterKateg(IndexUnterKateg)
                End If
            Else
                Me.Close()
            End If
        End If

        txtInhalt.Focus()
        ' With all text selected, typing replaces the old name at once.
        txtInhalt.SelectAll()
    End Sub

    Private Sub txtInhalt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInhalt.KeyPress
        ' Chr(13) is the Enter key, so pressing Enter in the box acts like the OK button.
        If e.KeyChar = Chr(13) Then
            cmdOK_Click(sender, e)
        End If
    End Sub
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If FormOptionen.lstKateg.SelectedIndex > -1 Then
            If FormOptionen.rdbEin.Checked = True Then
                ' Empty text leaves the stored name unchanged, but the dialog still closes.
                If txtInhalt.Text <> "" Then
                    TempKategEin(IndexKateg).Name = txtInhalt.Text
                End If
            ElseIf FormOptionen.rdbAusFix.Checked = True Then
                If txtInhalt.Text <> "" Then
                    TempKategAusFix(IndexKateg).Name = txtInhalt.Text
                End If
            Else
                If txtInhalt.Text <> "" Then
                    TempKategAusVar(IndexKateg).Name = txtInhalt.Text
                End If
            End If
        ElseIf FormOptionen.lstUntKat.SelectedIndex > -1 Then
            If FormOptionen.rdbEin.Checked = True Then
                If txtInhalt.Text <> "" Then
                    TempKategEin(IndexKateg).UnterKateg(IndexUnterKateg) = txtInhalt.Text
                End If
            ElseIf FormOptionen.rdbAusFix.Checked = True Then
                If txtInhalt.Text <> "" Then
                    TempKategAusFix(IndexKateg).UnterKateg(IndexUnterKateg) = txtInhalt.Text
                End If
            Else
                If txtInhalt.Text <> "" Then
                    TempKategAusVar(IndexKateg).UnterKateg(IndexUnterKateg) = txtInhalt.Text
                End If
            End If
        End If

        Me.Close()
    End Sub
    Private Sub Sprache_Einst_TextAendern()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Ändern..."
                cmdAbbrechen.Text = "Abbrechen"
            Case "English"
                Me.Text = "Change..."
                cmdAbbrechen.Text = "Cancel"
            ' Any other language value falls back to the German captions.
            Case Else 'default is 'Deutsch'
                Me.Text = "Ändern..."
                cmdAbbrechen.Text = "Abbrechen"
        End Select
    End Sub
    Private Sub Get_KategIndex(ByVal Kategorie() As Kateg)
        Dim Count, Count2 As Integer

        ' A Nothing array leaves IndexKateg at -1.
        If Not IsNothing(Kategorie) Then
            For Count = 0 To UBound(Kategorie)
                ' A category is a candidate only when its subcategory array's upper bound equals
                ' the list count. For example, 3 list items need UBound 3 (4 elements), and only
                ' indices 0 to 2 are compared.
                If UBound(Kategorie(Count).UnterKateg) = FormOptionen.lstUntKat.Items.Count Then
                    IndexKateg = Count
                    For Count2 = 0 To FormOptionen.lstUntKat.Items.Count - 1
                        ' The first mismatch rejects this category. The first category whose
                        ' entries all match is kept, so if two categories have identical lists,
                        ' the earlier one is chosen.
                        If FormOptionen.lstUntKat.Items.Item(Count2) <> Kategorie(Count).UnterKateg(Count2) Then
                            IndexKateg = -1
                            Exit For
                        End If
                    Next Count2
                    If IndexKateg > -1 Then
                        Exit Sub
                    End If
                End If
            Next Count
        End If

    End Sub
End Class
