' Wires the model-selection radio buttons and the channel grid `dgv` so that combo-box cells open
' and commit their choice straight away. When `chkAllch` is checked, a value typed into one cell
' is copied down every channel row of that column. For the 351 categories, the copy-down is
' followed by resetting a range of rows and row index 14 to the first entry of each option array.
' `ModelChanged` is called only for the radio button that becomes checked, with one exception for
' the S70/BU70D pair.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub dgv_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellEnter
        ' The double negation is true exactly when the entered column is one of pow, uc, scrCode,
        ' scrType, scrEx, skip or chAssign. Sending F4 then opens that cell's drop-down list
        ' without an extra click.
        If Not (sender.Columns(e.ColumnIndex).Name <> "pow" And sender.Columns(e.ColumnIndex).Name <> "uc" And sender.Columns(e.ColumnIndex).Name <> "scrCode" And sender.Columns(e.ColumnIndex).Name <> "scrType" And sender.Columns(e.ColumnIndex).Name <> "scrEx" And sender.Columns(e.ColumnIndex).Name <> "skip") Or sender.Columns(e.ColumnIndex).Name = "chAssign" Then
            System.Windows.Forms.SendKeys.Send("{F4}")
        End If
    End Sub

    Private Sub dgv_CellParsing(sender As Object, e As DataGridViewCellParsingEventArgs) Handles dgv.CellParsing
        If (chkAllch.Checked = False) Then Exit Sub
        Dim n As Integer
        Dim m As Integer
        Dim userCellValue As String = CType(e.Value, String)

        ' This call comes before `selectedCat` is read, so the branch below follows the model
        ' selected now.
        GetSelectedModelType()

        If selectedCat = CAT_467N Then
            ' Only the loop pass whose m equals the edited column writes anything. Editing column
            ' 3 writes the typed text into rows 0 to CH_467N_MAX-1 of column 3, and column 0 is
            ' never copied. `e.Value` itself is left as typed.
            For m = 1 To 7
                If dgv.CurrentCell.ColumnIndex = m Then
                    For n = 1 To CH_467N_MAX
                        dgv(m, n - 1).Value = userCellValue
                    Next n
                End If
            Next m
        ElseIf selectedCat = CAT_467E Then
            For m = 1 To 7
                If dgv.CurrentCell.ColumnIndex = m Then
                    For n = 1 To CH_467E_MAX
                        dgv(m, n - 1).Value = userCellValue
                    Next n
                End If
            Next m
        ElseIf selectedCat = CAT_351N Then
            For m = 1 To 6
                If dgv.CurrentCell.ColumnIndex = m Then
                    For n = 1 To CH_351N_MAX
                        dgv(m, n - 1).Value = userCellValue
                    Next n
                End If
            Next m
            ' After the copy-down, these rows get `strPow(0)` in column 1 again. Row 14 gets the
            ' first uc and scr entries, so a copy-down cannot change them.
            For n = CH_351N_SKY_MIN To CH_351N_SKY_MAX
                dgv(1, n - 1).Value = strPow(0)
            Next
            dgv(2, 14).Value = strUC(0)
            dgv(3, 14).Value = strScrCode(0)
            dgv(4, 14).Value = strScrType(0)
            dgv(5, 14).Value = strScrEx(0)

        ElseIf selectedCat = CAT_351E Then
            For m = 1 To 6
                If dgv.CurrentCell.ColumnIndex = m Then
                    For n = 1 To CH_351E_MAX
                        dgv(m, n - 1).Value = userCellValue
                    Next n
                End If
            Next m
            For n = CH_351E_SKY_MIN To CH_351E_SKY_MAX
                dgv(1, n - 1).Value = strPow(0)
            Next
            dgv(2, 14).Value = strUC(0)
            dgv(3, 14).Value = strScrCode(0)
            dgv(4, 14).Value = strScrType(0)
            dgv(5, 14).Value = strScrEx(0)

        End If
    End Sub

    Private Sub dgv_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellValueChanged
    End Sub

    Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown
    End Sub

    Private Sub dgv_LostFocus(sender As Object, e As EventArgs) Handles dgv.LostFocus
    End Sub

    Private Sub dgv_MouseEnter(sender As Object, e As EventArgs) Handles dgv.MouseEnter
    End Sub

    Private Sub dgv_MouseUp(sender As Object, e As MouseEventArgs) Handles dgv.MouseUp

    End Sub

    ' ComboBox Dropdown Enabled
    Private Sub dgv_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgv.EditingControlShowing
        Dim comboEdit As DataGridViewComboBoxEditingControl = TryCast(e.Control, DataGridViewComboBoxEditingControl)
        If comboEdit IsNot Nothing Then
            ' The grid reuses one editing control across cells. Removing the handler before adding
            ' it keeps `DropDownClosed` from running once per cell previously edited.
            RemoveHandler comboEdit.DropDownClosed, AddressOf dataGridViewComboBox_DropDownClosed
            AddHandler comboEdit.DropDownClosed, AddressOf dataGridViewComboBox_DropDownClosed
        End If
    End Sub

    Private Sub dataGridViewComboBox_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs)
        Dim comboEdit As DataGridViewComboBoxEditingControl = DirectCast(sender, DataGridViewComboBoxEditingControl)
        ' Marking the cell dirty and ending the edit commits the chosen item as soon as the list
        ' closes, rather than waiting for the cell to lose focus.
        comboEdit.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        comboEdit.EditingControlDataGridView.EndEdit()
    End Sub


    Private Sub rdoModelS70_CheckedChanged(sender As Object, e As EventArgs) Handles rdoModelS70.CheckedChanged, rdoModelBU70D.CheckedChanged
        ' Unlike the handler below, this also runs `ModelChanged` on unchecking while
        ' `blModelChangedOnceDone` is False.
        If sender.Checked = True Or blModelChangedOnceDone = False Then ModelChanged(sender, e)
    End Sub

    Private Sub rdoModel_CheckedChanged(sender As Object, e As EventArgs) Handles rdoModelM60.CheckedChanged, rdoModelBU60D.CheckedChanged, rdoModelS71.CheckedChanged, rdoModelBU71D.CheckedChanged, rdoModelM61.CheckedChanged, rdoModelBU61D.CheckedChanged, rdoModelM62.CheckedChanged, rdoModelS72.CheckedChanged, rdoModelBU61DE.CheckedChanged, rdoModelM61E.CheckedChanged, rdoModelBU71DE.CheckedChanged, rdoModelS71E.CheckedChanged, rdoModelBU60DE.CheckedChanged, rdoModelBU70DE.CheckedChanged, rdoModelM60E.CheckedChanged, rdoModelS70E.CheckedChanged, rdoModelM80.CheckedChanged
        ' Switching radios raises `CheckedChanged` on both the old and the new button. Testing
        ' `Checked` makes `ModelChanged` run once, for the newly selected model.
        If sender.checked = True Then ModelChanged(sender, e)
    End Sub

End Class
