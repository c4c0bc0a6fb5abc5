Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

' The values of the grid: Zs and R1+R2 calculated from each other, manually added circuits removed,
' boards excluded, rows hidden, typed values, the grid's keys and the colours of its cells.
Partial Public Class DB_TestResults

    ''' <summary>
    ''' Calc Zs (Zs = Ze + R1+R2) and Calc R1+R2 (R1+R2 = Zs - Ze) for the rows of the board, Ze being
    ''' the board's own Zs (at the origin for the main board). A value is written, rounded to 2
    ''' places, only where the cell is blank or was calculated before, and from a value that was not
    ''' itself calculated; it is marked calculated (italic on screen, "*" when printed). Locked and
    ''' not-tested rows stay.
    ''' </summary>
    Private Sub ToolStripButtonCalcZs_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCalcZs.Click, ToolStripButtonR1R2.Click
        If _dbtest Is Nothing OrElse Not IsNumeric(_dbtest.Zs) Then Return
        BandedGridView1.CloseEditor()
        Dim ze As Double = CDbl(_dbtest.Zs)
        Dim changed As Boolean
        For Each r As DBRow In _dbtest.DBRows
            If r.IsLocked OrElse r.NotTested Then Continue For
            If sender Is ToolStripButtonCalcZs Then
                If IsNumeric(r.ALL_R1R2) AndAlso Not r.IsR1R2Calced AndAlso (String.IsNullOrWhiteSpace(r.Zs) OrElse r.IsZsCalced) Then
                    r.Zs = CStr(Math.Round(ze + CDbl(r.ALL_R1R2), 2))
                    r.IsZsCalced = True
                    changed = True
                End If
            ElseIf IsNumeric(r.Zs) AndAlso Not r.IsZsCalced AndAlso (String.IsNullOrWhiteSpace(r.ALL_R1R2) OrElse r.IsR1R2Calced) Then
                r.ALL_R1R2 = CStr(Math.Round(CDbl(r.Zs) - ze, 2))
                r.IsR1R2Calced = True
                changed = True
            End If
        Next
        If changed Then RefillKeepingRow()
    End Sub

    ''' <summary>
    ''' Removes the circuits added by hand (inserted or pasted rows, which no design element made)
    ''' from a board of the design, after a confirmation. Locked rows stay.
    ''' </summary>
    Private Sub ToolStripButtonCleanManualEntries_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCleanManualEntries.Click
        If _dbtest Is Nothing OrElse _dbtest.Custom Then Return
        If MessageBox.Show("Please confirm", "Remove manually added circuits", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then Return
        BandedGridView1.CloseEditor()
        If _dbtest.DBRows.RemoveAll(Function(r) r.Custom AndAlso Not r.IsLocked) > 0 Then RefillKeepingRow()
    End Sub

    ''' <summary>Lists the boards, checked where excluded, and excludes the ones left checked.</summary>
    Private Sub ToolStripExcludeSelected_Click(sender As Object, e As EventArgs) Handles ToolStripExcludeSelected.Click
        If _cert Is Nothing Then Return
        Dim dlg As New DB_ExcludeSelection
        For Each t As DBTest In ComboboxDBs.Items
            dlg.CheckedListBoxBoards.Items.Add(t, t.Exclude)
        Next
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            For i As Integer = 0 To dlg.CheckedListBoxBoards.Items.Count - 1
                CType(dlg.CheckedListBoxBoards.Items(i), DBTest).Exclude = dlg.CheckedListBoxBoards.GetItemChecked(i)
            Next
            If _dbtest IsNot Nothing Then ButtonExclude1.Checked = _dbtest.Exclude
            RefreshDBComboText()
            _certificate_form.SetNeedsSave(Nothing, Nothing)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Hides the focused row from the printed schedule, or shows it again. An extra row goes with
    ''' the row that owns it, as the menu shows, and the owner's extra rows follow it.
    ''' </summary>
    Private Sub HideRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HideRowToolStripMenuItem.Click
        If _dbtest Is Nothing Then Return
        Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
        If rowhandle < 0 OrElse rowhandle > _dbtest.DBRows.Count - 1 Then Return
        Dim row As DBRow = _dbtest.DBRows(rowhandle)
        If row.IsExtra Then row = row.ExtraRowOwner
        If row.IsLocked Then
            MessageBox.Show("The row is locked. Please unlock the row to allow editing...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        row.HideRow = HideRowToolStripMenuItem.Checked
        If row.UseExtraRows AndAlso row.ExtraRows IsNot Nothing Then
            For Each extra As DBRow In row.ExtraRows
                extra.HideRow = row.HideRow
            Next
        End If
        BandedGridView1.RefreshData()
        BandedGridView1.FocusedRowHandle = rowhandle
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A value typed into a column that comes from the design stands as an override of the design
    ''' (as the fill menus set it), so refreshing the board keeps it; a typed Zs or R1+R2 is a
    ''' measured one. The certificate then needs saving.
    ''' </summary>
    Private Sub BandedGridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles BandedGridView1.CellValueChanged
        If _dbtest Is Nothing Then Return
        Dim row As DBRow = TryCast(BandedGridView1.GetRow(e.RowHandle), DBRow)
        If row Is Nothing Then Return
        If e.Column Is No Then
            row.CircuitNoAllowEdit = True
        ElseIf e.Column Is Description Then
            row.DescriptionAllowEdit = True
        ElseIf e.Column Is TypeOfWiring Then
            row.TypeOfWiringAllowEdit = True
        ElseIf e.Column Is ReferenceMethod Then
            row.ReferenceMethodAllowEdit = True
        ElseIf e.Column Is PointsServed Then
            row.NoOfPointsServedAllowEdit = True
        ElseIf e.Column Is Live Then
            row.LiveAllowEdit = True
        ElseIf e.Column Is cpc Then
            row.cpcAllowEdit = True
        ElseIf e.Column Is MaxTime Then
            row.maxTimeAllowEdit = True
        ElseIf e.Column Is OPD_BSEN OrElse e.Column Is OPD_Type OrElse e.Column Is OPD_RATING OrElse e.Column Is OPD_Capacity Then
            row.OPD_AllowEdit = True
        ElseIf e.Column Is RCD_mA OrElse e.Column Is RCD_BSEN OrElse e.Column Is RCD_Type OrElse e.Column Is RCD_Rating Then
            row.RCD_mAAllowEdit = True
        ElseIf e.Column Is MaxZs Then
            row.MaxZsAllowEdit = True
        ElseIf e.Column Is Zs Then
            row.IsZsCalced = False
        ElseIf e.Column Is ALL_R1R2 Then
            row.IsR1R2Calced = False
        End If
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Delete clears the focused cell where it can be edited; Ctrl+C, Ctrl+X and Ctrl+V copy, cut
    ''' and paste the focused row as the grid's menu does, where the menu allows them.
    ''' </summary>
    Private Sub BandedGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles BandedGridView1.KeyDown
        If _dbtest Is Nothing Then Return
        Dim item As ToolStripMenuItem = Nothing
        If e.Control AndAlso e.KeyCode = Keys.C Then
            item = CopyToolStripMenuItem
        ElseIf e.Control AndAlso e.KeyCode = Keys.X Then
            item = CutToolStripMenuItem
        ElseIf e.Control AndAlso e.KeyCode = Keys.V Then
            item = PasteToolStripMenuItem
        ElseIf e.KeyCode = Keys.Delete Then
            Dim col = BandedGridView1.FocusedColumn
            Dim rowhandle As Integer = BandedGridView1.FocusedRowHandle
            If col Is Nothing OrElse col Is CircuitNotTested OrElse rowhandle < 0 OrElse rowhandle > _dbtest.DBRows.Count - 1 Then Return
            If _dbtest.DBRows(rowhandle).IsLocked OrElse Not BandedGridView1.OptionsBehavior.Editable OrElse BandedGridView1.OptionsBehavior.ReadOnly OrElse Not col.OptionsColumn.AllowEdit OrElse col.OptionsColumn.ReadOnly Then Return
            BandedGridView1.SetRowCellValue(rowhandle, col, "")
            e.Handled = True
        End If
        If item IsNot Nothing Then
            Dim opening As New CancelEventArgs
            ContextMenuStrip1_Opening(ContextMenuStrip1, opening)
            If Not opening.Cancel AndAlso item.Enabled Then item.PerformClick()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rows hidden from the printed schedule are grey. With the certificate's check on, the empty
    ''' cells that getValidations lists are red, and the cell of the validation entry being shown is
    ''' yellow.
    ''' </summary>
    Private Sub BandedGridView1_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles BandedGridView1.RowCellStyle
        Dim row As DBRow = TryCast(BandedGridView1.GetRow(e.RowHandle), DBRow)
        If row Is Nothing OrElse e.Column Is Nothing Then Return
        If row.HideRow Then e.Appearance.ForeColor = Color.Gray
        If CheckEmpty AndAlso _dbtest IsNot Nothing AndAlso Not _dbtest.Exclude AndAlso Not row.HideRow AndAlso Not row.NotTested AndAlso Not String.IsNullOrEmpty(e.Column.FieldName) Then
            Dim p = GetType(DBRow).GetProperty(e.Column.FieldName)
            If p IsNot Nothing AndAlso p.PropertyType Is GetType(String) AndAlso String.IsNullOrWhiteSpace(CStr(p.GetValue(row, Nothing))) Then
                e.Appearance.BackColor = Color.Red
            End If
        End If
        If _underValidation AndAlso _underValidationEntry IsNot Nothing AndAlso _underValidationEntry.Field(3) Is row AndAlso _underValidationEntry.Field(2) Is e.Column Then
            e.Appearance.BackColor = Color.Yellow
        End If
    End Sub

End Class
