' Handles part of the plan editor's user interaction: the drafting-settings dialog, the group,
' wire and symbol grids that mirror drawing figures, the right-click command menu, and moving
' selected figures to another layer. Each wire and symbol grid row keeps its figure object in its
' last cell, and edits and selection pass between drawing and grids through that cell. Flags such
' as underInit, UnderGroupSelect, UnderSelectAllRows, UnderGripSelect and
' _UnderMoveToLayerPopulate are raised around programmatic changes so that handlers checking them
' ignore those changes. The layer combos are filled in step with _LayersToMove, so an item's index
' is also its layer's index.
Imports System.Threading
Imports ElectricalOMCommon
Imports CustomVDFObjects.Plan
Imports MiviTro.Geometry
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Serialize

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements IViewportHost

    'Custom commands

    Private Sub DraftingModelSettingsButton_Click(sender As Object, e As EventArgs) Handles DraftingModelSettingsButton.Click

        If underInit Then Exit Sub

        Dim dsf As New DraftingSettings

        ' The dialog works in whole degrees while the document stores radians, so 0.7854 rad is
        ' shown as 45.
        dsf.NumericUpDown1.Value = CDec(Math.Round(MiviTro.Geometry.Globals.RadiansToDegrees(ActiveDoc.PolarTrackAngle)))
        If dsf.ShowDialog(Me) = DialogResult.OK Then
            ' Undo recording is switched off only around the assignment, so the angle change is
            ' not recorded; PushEnable and PopEnable must stay paired.
            ActiveDoc.UndoHistory.PushEnable(False)
            ActiveDoc.PolarTrackAngle = MiviTro.Geometry.Globals.DegreesToRadians(CDbl(dsf.NumericUpDown1.Value))
            ActiveDoc.UndoHistory.PopEnable()
        End If


    End Sub

    Private Sub ToolStripComboBoxFilters_Click(sender As Object, e As EventArgs) Handles ToolStripComboBoxFilters.SelectedIndexChanged
        If underInit Then Exit Sub
        ' The circuit list is filled on demand, only when it is still empty at the first filter
        ' change.
        If scir.ComboBoxDBs.Items.Count = 0 Then scir.PopulateCircuits()
        _DrawingCommands.ClearSelections()
        ActiveDoc.Redraw(True)
    End Sub


#Region " ---- UI----"


    ''' <summary>
    ''' Runs two passes. The first selects the group row whose first cell equals the wire's group
    ''' name, and a wire without a group selects none. The second selects the wire row whose last
    ''' cell holds this same object, compared by reference. Existing row selections are not cleared
    ''' first.
    ''' </summary>
    Sub selectWireInGrid(w As WireLine)
        For Each dr As DataGridViewRow In DataGridViewGroups.Rows
            If w.Group IsNot Nothing Then
                If w.Group.Name = dr.Cells(0).Value Then
                    dr.Selected = True
                    Exit For
                End If
            End If
        Next
        For Each dr As DataGridViewRow In DataGridViewGroupWires.Rows
            If dr.Cells(dr.Cells.Count - 1).Value Is w Then
                dr.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same two-pass lookup as selectWireInGrid, over the symbols grid.
    ''' </summary>
    Sub selectSymbolInGrid(w As GeneralSymbol)
        For Each dr As DataGridViewRow In DataGridViewGroups.Rows
            If w.Group IsNot Nothing Then
                If w.Group.Name = dr.Cells(0).Value Then
                    dr.Selected = True
                    Exit For
                End If
            End If
        Next
        For Each dr As DataGridViewRow In DataGridViewGroupSymbols.Rows
            If dr.Cells(dr.Cells.Count - 1).Value Is w Then
                dr.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Column map: 0 is the included checkbox, 2 and 4 are start and end lengths, 3 and 5 are start
    ''' and end directions, 6 and 7 are extra lengths, and 8 shows the computed length. Direction
    ''' edits leave rebuild False, so the displayed lengths are not refreshed for them.
    ''' </summary>
    Private Sub DataGridViewGroupWires_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewGroupWires.CellValueChanged
        If UnderGroupSelect Then Exit Sub
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        ' Clearing a cell leaves the wire unchanged.
        If DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then Exit Sub


        Dim w As WireLine = CType(DataGridViewGroupWires.Rows(e.RowIndex).Cells(DataGridViewGroupWires.Rows(e.RowIndex).Cells.Count - 1).Value, WireLine)
        Dim rebuild As Boolean = False
        If e.ColumnIndex = 0 Then
            ' The checkbox means included, so a checked cell (True) gives ExcludeFromMeasurement =
            ' False.
            w.ExcludeFromMeasurement = Not DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            rebuild = True
        ElseIf e.ColumnIndex = 2 Then
            ' Non-numeric text is ignored. The wire keeps its old value while the cell keeps the
            ' typed text.
            If Not IsNumeric(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
            w.StartLength = CDbl(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            rebuild = True
        ElseIf e.ColumnIndex = 3 Then
            ' Any value other than "Up" is treated as DOWN.
            If DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Up" Then
                w.StartDirection = WireLine.EnumWireDirection.UP

            Else
                w.StartDirection = WireLine.EnumWireDirection.DOWN

            End If

        ElseIf e.ColumnIndex = 4 Then
            If Not IsNumeric(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
            w.EndLength = CDbl(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            rebuild = True
        ElseIf e.ColumnIndex = 5 Then
            If DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "Up" Then
                w.EndDirection = WireLine.EnumWireDirection.UP

            Else
                w.EndDirection = WireLine.EnumWireDirection.DOWN

            End If
        ElseIf e.ColumnIndex = 6 Then
            If Not IsNumeric(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
            w.ExtraLength = CDbl(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            ActiveDoc.Redraw(True)
            rebuild = True
        ElseIf e.ColumnIndex = 7 Then
            If Not IsNumeric(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
            w.ExtraLengthStart = CDbl(DataGridViewGroupWires.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            ActiveDoc.Redraw(True)
            rebuild = True
        End If
        If rebuild Then
            ' Column 8 gets the wire length rounded to two decimals, so 12.346 becomes 12.35.
            ' Column 2 of the selected group row gets w.TotalLength.
            DataGridViewGroupWires.Rows(e.RowIndex).Cells(8).Value = Math.Round(w.Length, 2)
            If DataGridViewGroups.SelectedRows.Count > 0 Then
                DataGridViewGroups.SelectedRows(0).Cells(2).Value = Math.Round(w.TotalLength, 2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only column 1, the installation points, is applied. CInt rounds half to even, so "2.5" gives
    ''' 2 and "3.5" gives 4. Afterwards column 3 of the selected group row is refreshed from
    ''' symb.FinalCircuits.
    ''' </summary>
    Private Sub DataGridViewGroupSymbols_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewGroupSymbols.CellValueChanged
        If UnderGroupSelect Then Exit Sub
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        If e.ColumnIndex = 1 Then
            Dim symb As GeneralSymbol = CType(DataGridViewGroupSymbols.Rows(e.RowIndex).Cells(DataGridViewGroupSymbols.Rows(e.RowIndex).Cells.Count - 1).Value, GeneralSymbol)
            If symb IsNot Nothing AndAlso Not symb.Deleted Then
                symb.InstallationPoints = CInt(DataGridViewGroupSymbols.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                If DataGridViewGroups.SelectedRows.Count > 0 Then
                    DataGridViewGroups.SelectedRows(0).Cells(3).Value = symb.FinalCircuits
                End If

            End If
        End If

    End Sub


    Private Sub ToolStripButtonSelectAllRowSymbols_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSelectAllRowSymbols.Click
        ' Rows are selected one at a time with UnderSelectAllRows raised, so handlers that check
        ' it can skip per-row work. Figures are then selected from the grids once, with
        ' UnderGripSelect raised during that call and the redraw.
        UnderSelectAllRows = True
        For Each row As DataGridViewRow In DataGridViewGroupSymbols.Rows
            row.Selected = True
        Next
        UnderSelectAllRows = False
        UnderGripSelect = True
        SelectFiguresFromGrids()
        ActiveDoc.Redraw(True)
        UnderGripSelect = False
    End Sub

    Private Sub ToolStripButtonSelectAllRowWires_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSelectAllRowWires.Click
        UnderSelectAllRows = True
        For Each row As DataGridViewRow In DataGridViewGroupWires.Rows
            row.Selected = True
        Next
        UnderSelectAllRows = False
        UnderGripSelect = True
        SelectFiguresFromGrids()
        ActiveDoc.Redraw(True)
        UnderGripSelect = False
    End Sub

    ''' <summary>
    ''' Menu items are matched by reference and get the image of the corresponding _DrawingCommands
    ''' toolbar button; unmatched items keep their image.
    ''' </summary>
    Public Sub SetContextMenustripImages()
        For Each item As Object In ContextMenuStripCommands.Items
            If item Is MoveToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonMove.Image
            ElseIf item Is CopyToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonCopy.Image
            ElseIf item Is EraseToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonErase.Image
            ElseIf item Is RotateToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonRotate.Image
            ElseIf item Is TrimToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonTrim.Image
            ElseIf item Is MirrorToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonMirror.Image
            ElseIf item Is ScaleToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonScale.Image
            ElseIf item Is ExplodeToolStripMenuItem Then
                item.image = _DrawingCommands.ToolStripButtonExplode.Image
            End If
        Next
    End Sub

    ''' <summary>
    ''' Entries of the Draw submenu keep their source toolbar button in Tag, so clicking one runs
    ''' the same command through PerformClick.
    ''' </summary>
    Public Sub DrawItemClick(sender As Object, e As EventArgs)
        If sender.tag IsNot Nothing Then
            sender.tag.performclick()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the menu's items first, then applies the cancel rules. OnActionGeneral suppresses
    ''' exactly one opening and is reset. NoMenu keeps cancelling until one or no active action
    ''' remains. ContextMenuOpened records whether the menu actually opened.
    ''' </summary>
    Private Sub ContextMenuStripCommands_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripCommands.Opening
        _contentMenuItems(ContextMenuStripCommands)
        _viewportMenuItems(ContextMenuStripCommands)

        If OnActionGeneral Then
            e.Cancel = OnActionGeneral
            OnActionGeneral = False
        End If

        If NoMenu Then
            e.Cancel = True
            If ActiveDoc.ActionLayout.OverAllActiveActions IsNot Nothing AndAlso ActiveDoc.ActionLayout.OverAllActiveActions.Count <= 1 Then NoMenu = False
        End If

        If Not e.Cancel Then ContextMenuOpened = True Else ContextMenuOpened = False

        ' The Draw submenu is built once, on the first opening. It takes the toolbar buttons whose
        ' text starts with "Draw" and the separators tagged "Draw". Later openings find it
        ' non-empty and leave it as it is.
        If Me.DrawToolStripMenuItem.DropDownItems.Count = 0 Then
            For Each item As ToolStripItem In _DrawingCommands.ToolStripEditActions.Items
                If TypeOf item Is ToolStripButton AndAlso item.Text.StartsWith("Draw") Then
                    Dim r As New ToolStripButton(item.Text, item.Image, AddressOf DrawItemClick)
                    r.Tag = item
                    DrawToolStripMenuItem.DropDownItems.Add(r)
                ElseIf TypeOf item Is ToolStripSeparator AndAlso item.Tag IsNot Nothing AndAlso item.Tag.ToString = "Draw" Then
                    Me.DrawToolStripMenuItem.DropDownItems.Add(New ToolStripSeparator())
                End If
            Next
        End If
        ' The Repeat entry copies text and image from the last command when that command is a
        ' ToolStripButton or a Button. For any other type the entry keeps its previous state.
        If _DrawingCommands.LastItem IsNot Nothing Then
            If TypeOf _DrawingCommands.LastItem Is ToolStripButton Then
                ResentToolStripMenuItem.Text = "Repeat " & _DrawingCommands.LastItem.Text
                ResentToolStripMenuItem.Image = _DrawingCommands.LastItem.Image
                Me.ToolStripSeparatorResent.Visible = True
                Me.ResentToolStripMenuItem.Visible = True
            ElseIf TypeOf _DrawingCommands.LastItem Is Button Then
                ResentToolStripMenuItem.Text = "Repeat " & _DrawingCommands.LastItem.Text
                ResentToolStripMenuItem.Image = _DrawingCommands.LastItem.Image
                Me.ToolStripSeparatorResent.Visible = True
                Me.ResentToolStripMenuItem.Visible = True
            End If
        Else
            Me.ResentToolStripMenuItem.Visible = False
            Me.ToolStripSeparatorResent.Visible = False
        End If
        ' Both Properties entries are enabled only while the grip selection is non-empty.
        Dim gripSelection As vdSelection = _DrawingCommands.GetGripSelection(False, Nothing)
        If gripSelection IsNot Nothing AndAlso gripSelection.Count > 0 Then
            ToolStripMenuItemPropertiesSymbols.Enabled = True
            PropertiesToolStripMenuItem.Enabled = True
        Else
            ToolStripMenuItemPropertiesSymbols.Enabled = False
            PropertiesToolStripMenuItem.Enabled = False
        End If

        ' Insert vertex is offered only when exactly one WireLine or vdPolyline is in the last
        ' selection.
        InsertVertexToolStripMenuItem.Visible = _lastSelection IsNot Nothing AndAlso _lastSelection.Count = 1 AndAlso (TypeOf _lastSelection.Item(0) Is WireLine OrElse TypeOf _lastSelection.Item(0) Is vdPolyline)

    End Sub

    ''' <summary>
    ''' Item e.Index maps to _LayersToMove at the same index. Text is indented four spaces to leave
    ''' room for a swatch filled with the layer's pen colour. With a combo height of 22, the outline
    ''' is 11 by 11 and the fill is 10 by 10, starting one pixel in.
    ''' </summary>
    Private Sub ToolStripComboBoxMoveToLayer_DrawItem(sender As Object, e As DrawItemEventArgs)
        If e.Index >= 0 Then

            Dim lay As vdLayer = Me._LayersToMove.Item(e.Index)
            If lay Is Nothing Then Exit Sub

            e.DrawBackground()
            Dim s As String = CStr(sender.Items(e.Index))
            Dim textLoc As New Point(e.Bounds.Location.X, e.Bounds.Location.Y)
            TextRenderer.DrawText(e.Graphics, "    " + s, e.Font, textLoc, e.ForeColor)
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(textLoc, New Drawing.Size(CInt(sender.Height / 2), CInt(sender.Height / 2))))
            Using st As New SolidBrush(lay.PenColor.SystemColor)
                e.Graphics.FillRectangle(st, New Rectangle(New Point(textLoc.X + 1, textLoc.Y + 1), New Drawing.Size(CInt(sender.Height / 2 - 1), CInt(sender.Height / 2 - 1))))
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Shared by the move-to-layer and copy-to-page menus, with sender choosing the combo; both use
    ''' the same _LayersToMove list, rebuilt on every opening. A layer is listed only if it is not
    ''' deleted, has a "Type" XProperty and has a node in the layers tree. Its text is indented
    ''' according to its tree depth.
    ''' </summary>
    Private Sub ChangeLayerToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ChangeLayerToolStripMenuItem.DropDownOpening, ToolStripMenuItemCopyToPage.DropDownOpening
        ' Keeps SelectedIndexChanged from moving figures while items are refilled and the index is
        ' set below.
        _UnderMoveToLayerPopulate = True
        _LayersToMove.Clear()
        Dim combo As ToolStripComboBox
        If sender Is ChangeLayerToolStripMenuItem Then
            combo = ToolStripComboBoxMoveToLayer
        Else
            combo = ToolStripComboBoxCopyToLayer
        End If
        combo.BeginUpdate()
        combo.Items.Clear()
        For Each lay As vdLayer In ActiveDoc.Layers
            If Not lay.Deleted AndAlso lay.XProperties("Type") IsNot Nothing AndAlso LayersTree1.LayersTreenodeDic.ContainsKey(lay) Then
                Dim way As String = ""
                getTreeWay(way, LayersTree1.LayersTreenodeDic(lay))
                combo.Items.Add(way + " " & lay.XProperties("Name"))
                _LayersToMove.Add(lay)
            End If
        Next
        ' IndexOf gives -1 when the active layer is not listed, which leaves the combo with no
        ' selection.
        combo.SelectedIndex = _LayersToMove.IndexOf(ActiveDoc.ActiveLayer)
        combo.EndUpdate()
        _UnderMoveToLayerPopulate = False
    End Sub

    ''' <summary>
    ''' Appends six spaces to s for each ancestor of n, so a node with two parents adds 12 spaces
    ''' and a root node adds none.
    ''' </summary>
    Sub getTreeWay(ByRef s As String, ByVal n As TreeNode)
        While n.Parent IsNot Nothing
            s = s + "      "
            n = n.Parent
        End While


    End Sub

    ''' <summary>
    ''' Every entity in the given blocks that is not on layer "0" is moved to the layer found by
    ''' that name. fixingBlocks stays raised during the loop.
    ''' </summary>
    Public Sub FixBlockLayer(list As List(Of vdBlock))
        Dim lay = ActiveDoc.Layers.FindName("0")
        fixingBlocks = True
        For Each b In list
            For Each ent As vdFigure In b.Entities
                If ent.Layer.Name <> "0" Then
                    ent.Layer = lay

                End If

            Next
        Next
        fixingBlocks = False

    End Sub

    ''' <summary>
    ''' Collects the grip-selected figures, ends running actions and clears selections, and resets
    ''' the blocks of selected symbols to layer "0". It then reassigns each figure's layer between
    ''' the two UnderSaveUndoAction calls and zooms to the moved figures.
    ''' </summary>
    Private Sub ToolStripComboBoxMoveToLayer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxMoveToLayer.SelectedIndexChanged
        If _UnderMoveToLayerPopulate OrElse ToolStripComboBoxMoveToLayer.SelectedIndex < 0 Then Exit Sub
        Dim lay As vdLayer = Me._LayersToMove.Item(ToolStripComboBoxMoveToLayer.SelectedIndex)
        If lay Is Nothing Then Exit Sub

        Dim list As New List(Of vdFigure)
        _DrawingCommands.GetGripSelection(False, list)
        ActiveDoc.ActionRemoveAll(True)
        _DrawingCommands.ClearSelections()
        Dim sel As New vdSelection
        If list.Count > 0 Then

            Dim blockList As New List(Of vdBlock)
            For Each fig In list
                If TypeOf fig Is GeneralSymbol Then
                    Dim b = CType(fig, GeneralSymbol).Insert.Block
                    If b IsNot Nothing Then
                        blockList.Add(b)
                    End If

                End If
            Next
            ' Runs before UnderSaveUndoAction(Me, True, ...), outside the "Move to layer" pair.
            FixBlockLayer(blockList)

            ActiveDoc.DisableRedraw = True
            UnderSaveUndoAction(Me, True, "Move to layer")



            ' The target layer is unfrozen and unlocked, because figures moved onto a frozen or
            ' locked layer would otherwise disappear from view or become uneditable.
            lay.Frozen = False
            lay.Lock = False
            For Each fig As vdFigure In list

                fig.Layer = lay
                fig.Update()
                sel.Add(fig)
            Next
            ' The dictionary lookup cannot miss here, because only layers with a tree node were
            ' added to _LayersToMove.
            LayersTree1.TreeView1.SelectedNode = LayersTree1.LayersTreenodeDic(lay)
            Me.ContextMenuStripCommands.Hide()
            ' Zooms to a window around the bounding box of the moved figures.
            ActiveDoc.CommandAction.Zoom("w", sel.GetBoundingBox().Min, sel.GetBoundingBox().Max)
            OnActionGeneral = False
            UnderSaveUndoAction(Me, False, "Move to layer")
            ' Redraws were suppressed during the per-figure updates; a single full redraw follows.
            ActiveDoc.DisableRedraw = False
            ActiveDoc.Redraw(True)
        End If
    End Sub

#End Region
End Class
