' Keeps the circuit-details grids and open editors in step after a cell edit, and flags cable IDs
' that more than one element uses. RefreshAfterCellEdit rewrites the circuit texts, edit rows,
' cable ID and board location cells of the edited elements in each grid, then calls
' MarkCableIDClashes. MarkCableIDClashes stores the clash map from _main in _cableIDClashes and
' pads the flagged conductor cells. The paint and click handlers read that shared map through
' CableIDClashText to draw an alert icon in the padded space and to show its text when the icon is
' clicked.
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

#Region "variables"

    ' Cable IDs shared by more than one element -> alert text (Nothing when none).

    Private Shared Sub CopyToParallelSwitchboard(el As element)
        ' Only a db with parallel switches is handled, and only when its parent is also a db that
        ' is neither a switchboard nor a bus bar trunking section.
        If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            Dim board = DirectCast(el, db)
            If board.ParallelSwitchesCount > 0 AndAlso board.Parent IsNot Nothing AndAlso board.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim parentdb = DirectCast(board.Parent, db)
                If Not parentdb.isSwitchboard AndAlso Not parentdb.BusBarTrunkingSection Then
                    ' When Tag does not hold a SwitchBoardOM, nothing is copied.
                    Dim swbgen = TryCast(board.Tag, PelmeRa.Primitives.SwitchBoardOM)
                    If swbgen IsNot Nothing Then
                        For Each treenodechild As Tree.TreeNode In parentdb.Nodes
                            If treenodechild.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                                Dim sp = DirectCast(treenodechild, spare)
                                ' Matching is by reference, so only spares whose active
                                ' switchboard is this very object receive the board's description
                                ' and plan prefix.
                                If sp.OccupiedBySwitchboard AndAlso swbgen Is sp.Switchboard.ActiveSwitchboard Then
                                    sp.Switchboard.Treenode._Description = board._Description
                                    sp.Switchboard.Treenode._PlanPrefix = board._PlanPrefix
                                    ' The spare's node text is rebuilt so the tree shows the
                                    ' copied values.
                                    element.SetNodeText(sp, True, Nothing, False)
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub RefreshOpenEditors(kind As CellEditKind, targets As List(Of element))
        Dim finalEditor = _main._FinalCircuitEditor1
        If finalEditor IsNot Nothing AndAlso finalEditor.this IsNot Nothing AndAlso targets.Contains(finalEditor.this) Then
            Dim flag_load = finalEditor.flag_load
            ' flag_load is saved, held at 0 while the text box is written, and then restored to
            ' its earlier value, whatever that was.
            finalEditor.flag_load = 0
            Select Case kind
                Case CellEditKind.Prefix
                    finalEditor.TextBoxPrefix.Text = finalEditor.this.PlanPrefix
                Case CellEditKind.Description
                    finalEditor.TextBox1.Text = finalEditor.this._Description
                Case CellEditKind.CableID
                    finalEditor.TextBoxCableID.Text = finalEditor.this._CableID
            End Select
            finalEditor.flag_load = flag_load
        End If

        Dim boardEditor = _main._DBCircuitEditor1
        If boardEditor IsNot Nothing AndAlso boardEditor.this IsNot Nothing AndAlso targets.Contains(boardEditor.this) Then
            Dim flag_load = boardEditor.flag_load
            boardEditor.flag_load = 0
            Select Case kind
                Case CellEditKind.Prefix
                    boardEditor.TextBoxPrefix.Text = boardEditor.this.PlanPrefix
                Case CellEditKind.Description
                    boardEditor.TextBox1.Text = boardEditor.this._Description
                Case CellEditKind.CableID
                    boardEditor.TextBoxCableID.Text = boardEditor.this._CableID
                ' Board location is refreshed only in the board editor; the final circuit editor
                ' has no case for it.
                Case CellEditKind.BoardLocation
                    boardEditor.SystemDetailsControl1.TextBoxDescription.Text = boardEditor.this.BoardLocationWithUndo
            End Select
            boardEditor.flag_load = flag_load
        End If

        ' Only prefix and description edits reach the panels of the selected tree node, and the
        ' dbloads box changes only when that node is a db.
        If kind = CellEditKind.Prefix OrElse kind = CellEditKind.Description Then
            Dim selected = TryCast(_main.TreeView1.SelectedNode, element)
            If selected IsNot Nothing AndAlso targets.Contains(selected) Then
                If selected.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then _main.dbloads.TextBox.Text = selected.Description
                _main.VoltageDropInfoPanel.TextBox.Text = selected.Description
            End If
        End If
    End Sub

    ' Refresh the grid rows for the element(s) changed by a cell edit.
    Friend Sub RefreshAfterCellEdit(targets As List(Of element), circuitTexts As Boolean)
        ' In arc flash mode nothing is refreshed and clash marking is skipped too.
        If _IsArcFlash Then Exit Sub
        For Each findg As DataGridView In Dgs
            ' The load-density grid is keyed by row index through DicRowIndexSpaceRow, so keys
            ' past the current row count are skipped.
            If findg Is DataGridViewLoadDensities Then
                If circuitTexts Then
                    For Each kv As KeyValuePair(Of Integer, SpaceRow) In DicRowIndexSpaceRow
                        If kv.Key < findg.Rows.Count Then findg.Rows(kv.Key).Cells(1).Value = DirectCast(kv.Value.DB, element).TextForCircuitDetailsGrids()
                    Next
                End If
                Continue For
            End If
            ' Grids without an element-to-row map are left untouched.
            If Not ElemetsRows.ContainsKey(findg) Then Continue For
            Dim elementsrow = ElemetsRows(findg)
            If circuitTexts Then
                ' When circuitTexts is set, the text of every row is rewritten, not just the rows
                ' of the targets.
                For Each kvp As KeyValuePair(Of Tree.TreeNode, Integer) In elementsrow
                    findg.Rows(kvp.Value).Cells(1).Value = DirectCast(kvp.Key, element).TextForCircuitDetailsGrids()
                Next
            End If
            For Each target In targets
                Dim row As Integer
                ' Targets that have no row in this grid are skipped.
                If elementsrow.TryGetValue(target, row) Then
                    If _cellEditOn Then FillCellEditRow(findg, row, target)
                    If findg Is DataGridViewConductor Then findg.Rows(row).Cells(ColCableID).Value = target.CableID
                    If findg Is DataGridViewLoad AndAlso target.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        findg.Rows(row).Cells(ColBoardLocation).Value = DirectCast(target, db).BoardLocationWithUndo
                    End If
                End If
            Next
        Next
        ' Marking runs after every refresh because a cable ID edit can create or clear clashes on
        ' rows other than the edited one.
        MarkCableIDClashes()
    End Sub

    Private Sub MarkCableIDClashes()
        ' The map is replaced wholesale, so cells flagged earlier are cleared below when their
        ' element no longer clashes.
        _cableIDClashes = _main.DuplicateCableIDTexts()
        If ElemetsRows.ContainsKey(DataGridViewConductor) Then
            For Each kvp As KeyValuePair(Of Tree.TreeNode, Integer) In ElemetsRows(DataGridViewConductor)
                Dim cell = DataGridViewConductor.Rows(kvp.Value).Cells(ColCableID)
                ' Only touch the padding of marked cells or cells that already own a style:
                ' writing Style.Padding forces the cell to own a cell style.
                Dim isClash = _cableIDClashes IsNot Nothing AndAlso _cableIDClashes.ContainsKey(TryCast(kvp.Key, element))
                If isClash OrElse cell.HasStyle Then
                    ' Flagged cells get 20 pixels of right padding to keep text clear of the icon;
                    ' cells that own a style but no longer clash go back to Padding.Empty.
                    Dim pad = If(isClash, New Padding(0, 0, 20, 0), Padding.Empty)
                    If cell.Style.Padding <> pad Then cell.Style.Padding = pad
                End If
            Next
            ' Invalidating forces a repaint so CableID_CellPainting draws or drops icons against
            ' the new map.
            DataGridViewConductor.Invalidate()
        End If
    End Sub

    ' The clash text for the conductor row of this cell when its cable ID clashes, else Nothing.
    Private Function CableIDClashText(rowIndex As Integer) As String
        ' An empty map or a header row (index -1) returns Nothing without looking up the element.
        If _cableIDClashes Is Nothing OrElse _cableIDClashes.Count = 0 OrElse rowIndex < 0 Then Return Nothing
        Dim el = TryCast(getElementFromRow(rowIndex, DataGridViewConductor), element)
        Dim clashText As String = Nothing
        If el IsNot Nothing AndAlso _cableIDClashes.TryGetValue(el, clashText) Then Return clashText
        Return Nothing
    End Function

    ' Right-hand, vertically centred placement of the alert icon for a cell rectangle.
    Private Shared Function CableIDIconBounds(cell As Rectangle) As Rectangle
        ' For example, if CableIDIconSize were 16, a cell with Right 200, Top 40 and Height 22
        ' gives x = 181 and y = 40 + 6 \ 2 = 43.
        Return New Rectangle(cell.Right - CableIDIconSize - 3, cell.Top + (cell.Height - CableIDIconSize) \ 2, CableIDIconSize, CableIDIconSize)
    End Function

    Private Sub CableID_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.ColumnIndex <> ColCableID OrElse CableIDClashText(e.RowIndex) Is Nothing Then Exit Sub
        ' The whole cell is painted normally first, then the icon is drawn over it; Handled stops
        ' the default painting from covering the icon.
        e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
        e.Graphics.DrawImage(My.Resources._error, CableIDIconBounds(e.CellBounds))
        e.Handled = True
    End Sub

    ' Show the message for whichever clashing cell's icon was clicked.
    Private Sub CableID_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        If e.Button <> MouseButtons.Left OrElse e.ColumnIndex <> ColCableID Then Exit Sub
        Dim clashText = CableIDClashText(e.RowIndex)
        If clashText Is Nothing Then Exit Sub
        Dim cell = DataGridViewConductor.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
        ' e.Location is relative to the cell, so the icon bounds are computed for a rectangle at
        ' the origin with the cell's size, using the same placement as the painting.
        If Not CableIDIconBounds(New Rectangle(0, 0, cell.Width, cell.Height)).Contains(e.Location) Then Exit Sub
        ' The caption is English when lang is "_en"; otherwise the Greek caption is used.
        MessageBox.Show(FindForm(), clashText, If(Electrical2OMeditionFunctions.lang = "_en", "Duplicate cable ID", "Διπλός αριθμός καλωδίου"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub RecalculateAllSuppliesForCableIDClashes(edits As List(Of main.CableIDEdit))
        Dim doRecalculation As Boolean
        ' All supplies are recalculated only when the call returns True and doRecalculation has
        ' been set to True.
        If _main.CableIDEditChangesClashes(edits, doRecalculation) Then
            If doRecalculation Then _main.RecalculateAllSupplies()
        End If
    End Sub
#End Region

    <System.Diagnostics.DebuggerNonUserCode>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose; the Finally block makes sure
            ' the base Dispose still runs if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
