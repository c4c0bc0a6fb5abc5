' Fills a groups grid from document groups whose names match circuits, and shows the selected
' group's symbols and wires in two detail grids. It highlights the chosen figures and draws a
' coloured box around the selected group, which the drawing also covers in other ways. Refresh
' fills Groups and DataGridViewGroups. Selecting a group row sets RedrawGroup and fills
' GroupSymbols and GroupWires. Selecting detail rows fills BaseSymbolsToHighlight, and OnDraw
' paints RedrawGroup's bounding box. The UnderGroupSelect, UnderSymbolSelect and
' UnderSelectAllRows flags stop the detail-grid selection handler from running while these grids
' are being filled or cleared in code. The undo handlers filter what enters the undo history and
' refresh UI after undo groups close.
Imports System.ComponentModel
Imports CustomVDFObjects.Plan
Imports CustomVDFObjects.Plan.SymbolContainer
Imports ElectricalOMCommon.DrawingFunctions
Imports ElectricalOMCommon.DrawingFunctions.DrawingFunctions
Imports ElectricalOMCommon.Secondary
Imports ElectricalOMCommon.Tree
Imports MiviTro.Actions
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.UndoRedo
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdDocuments
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdViews
Imports MiviTro.Render
Imports MiviTro.WinMessages

Partial Public Class PlanDesign : Inherits UserControl

    ''' <summary>
    ''' Circuits are refreshed first so that CircuitNameToNode is current before it is used to
    ''' decide which groups are circuit groups.
    ''' </summary>
    Private Sub ToolStripButtonApplyMeasurements_Click(sender As Object, e As EventArgs)
        RefreshCircuits()
        ' The list returned here carries three items that must be handed back unchanged to
        ' EndApplyMeasurements once every group has been processed.
        Dim applyState As List(Of Object) = StartApplyMeasurements("Apply plan design measurements")
        Dim MeasurementsChanges As Boolean
        For Each mGroup As vdGroup In ActiveDoc.Groups
            If mGroup.Deleted = False AndAlso mGroup.Count > 0 AndAlso scir.CircuitNameToNode.ContainsKey(mGroup.Name) Then
                ' Or rather than OrElse, so ApplyGroupMeasurements still runs for every remaining
                ' group after one of them reports a change.
                MeasurementsChanges = MeasurementsChanges Or ApplyGroupMeasurements(mGroup, 0)
            End If
        Next
        EndApplyMeasurements(applyState.Item(0),
                                 applyState.Item(1),
                                 applyState.Item(2), True)
    End Sub

    Private Sub ToolStripButtonXrefScale_Click(sender As Object, e As EventArgs) Handles ToolStripButtonXrefScale.Click
        ' The target is cleared up front, so a failed or ambiguous selection leaves no earlier
        ' insert behind for the scaling action.
        ACTION_SCALE_XREF_INSERT = Nothing
        Dim mInsert As vdInsert = Nothing
        ' The grip selection set is looked up by a name built from the active layout's handle.
        Dim sel As vdSelection = ActiveDoc.ActiveLayOut.Document.Selections.FindName("VDGRIPSET_" & ActiveDoc.ActiveLayOut.Handle.ToStringValue)
        If sel IsNot Nothing Then
            For Each mFigure As vdFigure In sel
                ' Only non-deleted inserts whose block name starts with "DXF_BLOCK_" count as xref
                ' drawings; other selected figures are ignored.
                If TypeOf mFigure Is vdInsert AndAlso CType(mFigure, vdInsert).Block.Name.StartsWith("DXF_BLOCK_") = True AndAlso mFigure.Deleted = False Then
                    If mInsert Is Nothing Then
                        mInsert = CType(mFigure, vdInsert)
                    Else
                        ' A second xref match aborts the whole command, so scaling only ever runs
                        ' on exactly one insert.
                        MessageBox.Show("Please select only one xref drawing", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ShowSymbolButton.Checked = True
                        Exit Sub
                    End If
                End If
            Next
        End If
        If mInsert IsNot Nothing Then
            ACTION_SCALE_XREF_INSERT = mInsert
            ' Any earlier ScaleXRef window is closed and disposed before a new one is made, so at
            ' most one instance stays open.
            If ScaleXRef IsNot Nothing Then
                ScaleXRef.Close()
                ScaleXRef.Dispose()
            End If
            Me.ScaleXRef = New ScaleXRef
            Me.ScaleXRef.Plan = Me
            Me.ScaleXRef.TopMost = True
            ' Shown modeless and owned by this control, so the user can still work in the drawing
            ' while the scale window stays on top.
            Me.ScaleXRef.Show(Me)
        Else
            MessageBox.Show("Please select an xref drawing", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether a property change is recorded in undo history (Cancel = True drops it) and
    ''' writes a prompt line while an undo or redo is being replayed.
    ''' </summary>
    Private Sub ActiveDoc_OnUndoStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object, ByRef Cancel As Boolean) Handles ActiveDoc.OnUndoStoreValue
        ' Nothing is recorded while the control is initialising.
        If underInit = True Then
            Cancel = True
            Exit Sub
        End If
        ' Changes caused by the layer tree or by a plan tree rebuild are dropped, unless an
        ' explicit save-undo action is in progress.
        If Functions._UnderSaveUndoAction = False Then
            If LayersTree1.ChangeFromTree Then
                Cancel = True
                Exit Sub
            End If
            If LayersTree1.UnderTreeSelect Then
                Cancel = True
                Exit Sub
            End If
            If CustomVDFObjects.Plan.PlanFunctions.underPlanRebuildTree Then
                Cancel = True
                Exit Sub
            End If
        End If
        ' Lowercased so the tests below ignore case; for example "ViewCenter" becomes "viewcenter"
        ' and is also caught by Contains("view").
        propName = propName.ToLower
        If propName = "viewcenter" Or propName.Contains("view") Or propName = "snapmode" Or propName = "orthomode" Or propName = "osnapmode" Or propName.Contains("zoom") Then
            ' View, zoom and snap mode changes are kept only while a general action is running and
            ' are otherwise dropped.
            Cancel = Not OnActionGeneral
            Exit Sub
        End If
        If TypeOf (propObject) Is UndoGroup AndAlso CType(propObject, UndoGroup).Description = "ZOOM" Then
            Cancel = Not OnActionGeneral
            Exit Sub
        End If
        ' IsDirty and Way extended properties are never recorded, but control still reaches the
        ' prompt block below.
        If TypeOf (propObject) Is vdXProperty Then
            Dim xp As vdXProperty = CType(propObject, vdXProperty)
            If xp.Name = "IsDirty" Then
                Cancel = True
            ElseIf xp.Name = "Way" Then
                Cancel = True
            End If
        End If
        ' A prompt is written only when the history is replaying an action (IsInAction) and no
        ' undo group is open.
        If ActiveDoc.UndoHistory.IsInAction = True AndAlso ActiveDoc.UndoHistory.GroupCount <= 0 Then
            Dim ctext As String = vbCrLf
            ' The text starts with a new line and then a word chosen by isRedo.
            If isRedo Then
                ctext = ctext & "Undo "
            Else
                ctext = ctext & "Redo "
            End If
            Dim mGroup As UndoGroup
            mGroup = TryCast(propObject, UndoGroup)
            If mGroup IsNot Nothing Then
                ctext = ctext & mGroup.Description
            Else
                ctext = ctext & propObject.GetType.Name & " "
                ' For the "deleted" property, a True value is reported as "Deleted" and any other
                ' value as "Added". The figure's type name comes first, for example "vdLine
                ' Deleted".
                If (String.Compare(propName, "deleted", True) = 0) Then
                    If value.Equals(True) Then
                        ctext = ctext & "Deleted"
                    Else
                        ctext = ctext & "Added"
                    End If
                Else
                    ctext = ctext & propName
                End If
            End If
            ActiveDoc.Prompt(ctext)
            ActiveDoc.Prompt(Nothing)
        End If
    End Sub

    Private Sub ActiveDoc_OnAfterUndoStoreValue(ByVal sender As Object, ByVal isRedo As Boolean, ByVal propObject As Object, ByVal propName As String, ByVal value As Object) Handles ActiveDoc.OnAfterUndoStoreValue
        If Functions._UnderSaveUndoAction = False AndAlso underInit = False Then
            ' Only an UndoGroup with the Boolean value False triggers a refresh, and the group's
            ' Description decides which part of the UI is refreshed.
            If TypeOf (propObject) Is UndoGroup AndAlso
                TypeOf (value) Is Boolean AndAlso
                value = False Then
                Dim mGroup As UndoGroup = propObject
                If mGroup.Description.StartsWith("Layer tree") Then
                    ' Layer-tree groups rebuild the tree unless their description contains
                    ' "frame", in any case.
                    If mGroup.Description.ToLower.Contains("frame") = False Then
                        LayersTree1.RebuildTree()
                    End If
                ElseIf mGroup.Description.StartsWith("Global") Then
                    If mGroup.Description = "Global AutoSelect Circuit" Then
                        scir.RefreshValues()
                    End If
                ElseIf mGroup.Description = UnitsUndoName Then
                    RefreshUnitUI()
                End If
            ElseIf TypeOf (propObject) Is vdDocument AndAlso (propName = "ActiveLayer" Or propName = "ColorIndex") Then
                _DrawingCommands.mLayersComboBox.Refresh()
                _DrawingCommands.mColorComboBox.Refresh()
            End If
            ' The undo/redo UI is refreshed for every stored value that passes the outer guard,
            ' not only for group-level ones.
            RefreshUndoRedoInBurst()
        End If
    End Sub

    ''' <summary>
    ''' While an action is looping, if bit 128 is set in its ValueTypeProp and the document accepts
    ''' the "grip" command string, selections are cleared and the action is finished.
    ''' </summary>
    Private Sub ActiveDoc_OnActionJobLoopEx(ByVal sender As Object, ByVal action As Object, ByVal msg As MessageManager.MSG, ByRef cancel As Boolean) Handles ActiveDoc.OnActionJobLoopEx
        Dim act As BaseAction = TryCast(action, BaseAction)
        If (act.ValueTypeProp And 128) = 128 Then
            Dim doc As vdDocument = TryCast(sender, vdDocument)
            If doc.SendCommandActionString("grip") Then
                _DrawingCommands.ClearSelections()
                act.FinishAction(act)
            End If
        End If
    End Sub

    Private Sub ToolStripButtonRefreshGroups_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRefreshGroups.Click
        ' Pending cell edits in all three grids are committed before the rows are cleared and
        ' rebuilt.
        DataGridViewGroupSymbols.EndEdit()
        DataGridViewGroupWires.EndEdit()
        DataGridViewGroups.EndEdit()
        BaseSymbolsToHighlight = Nothing
        Groups.Clear()
        ' Undo recording is off during the rebuild, so the XProperty and colour writes below do
        ' not enter history; PopEnable at the end restores it.
        ActiveDoc.UndoHistory.PushEnable(False)
        DataGridViewGroups.Rows.Clear()
        RefreshCircuits()
        Dim mList As New List(Of Object)
        For Each mGroup As vdGroup In ActiveDoc.Groups
            ' The same circuit-group test as the measurement command: the group is not deleted, is
            ' not empty, and its name is a known circuit.
            If mGroup.Deleted = False AndAlso mGroup.Count > 0 AndAlso scir.CircuitNameToNode.ContainsKey(mGroup.Name) Then
                For Each mFigure As vdFigure In mGroup
                    ' Figures with no document are attached to ActiveDoc before their layer and
                    ' properties are read.
                    If mFigure.Document Is Nothing Then
                        mFigure.SetUnRegisterDocument(ActiveDoc)
                    End If
                    Dim MBaseSymbol As BaseSymbol = TryCast(mFigure, BaseSymbol)
                    ' The first non-deleted BaseSymbol on the selected layer or on an unlocked
                    ' layer stands for the group. Exit For below adds each group once and takes
                    ' its TotalLength from that symbol.
                    If mFigure.Deleted = False AndAlso MBaseSymbol IsNot Nothing AndAlso (Object.ReferenceEquals(mFigure.Layer, LayersTree1.SelectedLayer) OrElse mFigure.Layer.Lock = False) Then
                        Groups.Add(mGroup)
                        PlanFunctions.SetXProperty(mGroup.XProperties, EnumXpropertiesSymbolContainer.vdSymbolsXprop.ToString(), True, "")
                        Dim node As TreeNode = scir.CircuitNameToNode.Item(mGroup.Name)
                        ' A group with no colour yet gets its representative symbol's layer pen
                        ' colour as the default.
                        If mGroup.XProperties(EnumXpropertiesSymbolContainer.vdColorXprop.ToString()) Is Nothing Then
                            mGroup.XProperties(EnumXpropertiesSymbolContainer.vdColorXprop.ToString()) = New vdColor(MBaseSymbol.Layer.PenColor.SystemColor)
                        End If
                        Dim mColor As vdColor
                        mColor = mGroup.XProperties(EnumXpropertiesSymbolContainer.vdColorXprop.ToString())
                        ' A 20×20 bitmap filled with the group colour serves as the swatch in the
                        ' colour column.
                        Dim img As New System.Drawing.Bitmap(20, 20)
                        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
                        g.Clear(mColor.SystemColor)
                        g.Dispose()
                        ' The row array holds name, node description, length rounded to 2 places,
                        ' figure count, swatch and node; only the first five go into the grid, and
                        ' the node is used only for sorting.
                        mList.Add({mGroup.Name, CType(node, ElectricalOMCommon.element).GetDescriptionWithParent(True), Math.Round(MBaseSymbol.TotalLength, 2), mGroup.XProperties(EnumXpropertiesSymbolContainer.FigureCount.ToString()), img, node})
                        Exit For
                    End If
                Next
            End If
        Next

        ' Parameters-type nodes sort first. Siblings sort by Index. Otherwise a node with no
        ' parent comes first, then the one with the lower parent Level, then the lower parent
        ' Index. For example, a node whose parent is at level 1 sorts before one whose parent is
        ' at level 2, whatever their own indexes.
        mList.Sort(Function(x As Object, y As Object) As Integer
                       Dim xnode As TreeNode = x(5)
                       Dim ynode As TreeNode = y(5)
                       If xnode.TreeNodeType = TreeNode.EnumTreeNodeType.PArameters AndAlso ynode.TreeNodeType <> TreeNode.EnumTreeNodeType.PArameters Then
                           Return -1
                       End If
                       If ynode.TreeNodeType = TreeNode.EnumTreeNodeType.PArameters AndAlso xnode.TreeNodeType <> TreeNode.EnumTreeNodeType.PArameters Then
                           Return 1
                       End If
                       Dim xELement As ElectricalOMCommon.element = xnode
                       Dim yELement As ElectricalOMCommon.element = ynode
                       If xELement.Parent Is yELement.Parent Then
                           If xELement.Index < yELement.Index Then
                               Return -1
                           ElseIf xELement.Index > yELement.Index Then
                               Return 1
                           Else
                               Return 0
                           End If
                       Else
                           If xELement.Parent Is Nothing Then
                               Return -1
                           End If
                           If yELement.Parent Is Nothing Then
                               Return 1
                           End If
                           If xELement.Parent.Level < yELement.Parent.Level Then
                               Return -1
                           ElseIf xELement.Parent.Level > yELement.Parent.Level Then
                               Return 1
                           Else
                               If xELement.Parent.Index < yELement.Parent.Index Then
                                   Return -1
                               ElseIf xELement.Parent.Index > yELement.Parent.Index Then
                                   Return 1
                               Else
                                   Return 0
                               End If
                           End If
                       End If
                   End Function)

        ' Rows are added only after sorting, so grid order follows the circuit tree rather than
        ' the order of the document's groups.
        For Each mLine As Object In mList
            DataGridViewGroups.Rows.Add(mLine(0), mLine(1), mLine(2), mLine(3), mLine(4))
        Next

        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    Private Sub DataGridViewGroups_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewGroups.CellContentClick
        ActiveDoc.UndoHistory.PushEnable(False)
        ' Column 4 holds the colour swatch, and cell 0 holds the group name used to find the group
        ' again.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 4 Then
            Dim MGroup As vdGroup = ActiveDoc.Groups.FindName(DataGridViewGroups.Rows.Item(e.RowIndex).Cells(0).Value)
            If MGroup IsNot Nothing Then
                Dim mcolor As vdColor = MGroup.XProperties(EnumXpropertiesSymbolContainer.vdColorXprop.ToString())
                ' The dialog edits this vdColor object, so on OK the same object is written back
                ' to the group's XProperty.
                mcolor.SetUnRegisterDocument(ActiveDoc)
                Dim fc As New frmColor(mcolor)
                Dim res As DialogResult = DialogResult.Cancel
                ' An exception from the dialog leaves res at Cancel, so the colour is not applied.
                Try
                    res = fc.ShowDialog()
                Catch ex As Exception

                End Try
                fc.Dispose()
                If res = DialogResult.OK Then
                    MGroup.XProperties(EnumXpropertiesSymbolContainer.vdColorXprop.ToString()) = mcolor
                    Dim img As New System.Drawing.Bitmap(20, 20)
                    Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
                    g.Clear(mcolor.SystemColor)
                    g.Dispose()
                    ' The swatch is regenerated for this cell only, and the redraw repaints the
                    ' group box in the new colour.
                    DataGridViewGroups.Rows.Item(e.RowIndex).Cells(e.ColumnIndex).Value = img
                    ActiveDoc.Redraw(True)
                End If
            End If
        End If
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    Public Sub SelectFiguresFromGrids()
        ' The highlight list is rebuilt from scratch. The last cell of each detail row holds its
        ' BaseSymbol, as added in the group selection handler, and deleted symbols are skipped.
        BaseSymbolsToHighlight = New List(Of BaseSymbol)
        For Each mRow As DataGridViewRow In DataGridViewGroupSymbols.Rows
            If mRow.Selected Then
                Dim MBaseSymbol As BaseSymbol = mRow.Cells.Item(mRow.Cells.Count - 1).Value
                If MBaseSymbol.Deleted = False Then
                    BaseSymbolsToHighlight.Add(MBaseSymbol)
                End If
            End If
        Next
        For Each mRow As DataGridViewRow In DataGridViewGroupWires.Rows
            If mRow.Selected Then
                Dim wire As BaseSymbol = mRow.Cells.Item(mRow.Cells.Count - 1).Value
                If wire.Deleted = False Then
                    BaseSymbolsToHighlight.Add(wire)
                End If
            End If
        Next
        ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>
    ''' Shared by both detail grids. The flags skip this handler while rows are being filled,
    ''' cleared or selected in code, so only user selection changes the highlight.
    ''' </summary>
    Private Sub DataGridViewGroupSymbols_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewGroupSymbols.SelectionChanged, DataGridViewGroupWires.SelectionChanged
        If UnderGroupSelect Then Exit Sub
        If UnderSymbolSelect Then Exit Sub
        If UnderSelectAllRows Then Exit Sub
        UnderGripSelect = True
        SelectFiguresFromGrids()
        ActiveDoc.Redraw(True)
        UnderGripSelect = False
    End Sub

    Private Sub DataGridViewGroups_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewGroups.SelectionChanged
        ' The selected group, highlight list and both detail grids are reset first, so with no row
        ' selected nothing is boxed or highlighted.
        RedrawGroup = Nothing
        ' UnderGroupSelect keeps the detail-grid selection handler from firing while rows are
        ' cleared, added and deselected here; it is reset at the end.
        UnderGroupSelect = True
        BaseSymbolsToHighlight = Nothing
        GroupSymbols.Clear()
        GroupWires.Clear()
        DataGridViewGroupWires.Rows.Clear()
        DataGridViewGroupSymbols.Rows.Clear()
        If DataGridViewGroups.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow = DataGridViewGroups.SelectedRows.Item(0)
            If row.Index >= 0 Then
                RedrawGroup = ActiveDoc.Groups.FindName(DataGridViewGroups.Rows.Item(row.Index).Cells(0).Value)
                For Each mFigure As vdFigure In RedrawGroup
                    ' Only non-deleted BaseSymbols with IsGroupAssigned are listed; WireLines go
                    ' to the wires grid and GeneralSymbols to the symbols grid.
                    If mFigure.Deleted = False AndAlso TypeOf (mFigure) Is BaseSymbol AndAlso CType(mFigure, BaseSymbol).IsGroupAssigned Then
                        If TypeOf (mFigure) Is WireLine Then
                            GroupWires.Add(mFigure)
                            Dim wire As WireLine = mFigure
                            ' The first cell is the inverse of ExcludeFromMeasurement. Lengths are
                            ' rounded to 2 places, and the wire itself sits in the last cell for
                            ' later lookup.
                            DataGridViewGroupWires.Rows.Add(Not wire.ExcludeFromMeasurement,
                                                            Math.Round(wire.Polyline.Length(), 2),
                                                            wire.StartLength,
                                                            wire.StartDirection.ToString,
                                                            wire.EndLength,
                                                            wire.EndDirection.ToString,
                                                            wire.ExtraLength,
                                                            wire.ExtraLengthStart,
                                                            Math.Round(wire.Length, 2),
                                                            wire)
                        ElseIf TypeOf (mFigure) Is GeneralSymbol Then
                            GroupSymbols.Add(mFigure)
                            ' The description is the block's Category and Name XProperties joined
                            ' by " - ", with the symbol object kept in the last cell.
                            DataGridViewGroupSymbols.Rows.Add(CType(mFigure, GeneralSymbol).Insert.Block.XProperties("Category") & " - " & CType(mFigure, GeneralSymbol).Insert.Block.XProperties("Name"),
                                                              DirectCast(mFigure, BaseSymbol).InstallationPoints,
                                                              mFigure)
                        End If
                    End If
                Next
                ' The grids auto-select rows as they fill, so every row is deselected and nothing
                ' starts highlighted.
                For Each row1 As DataGridViewRow In DataGridViewGroupSymbols.Rows
                    row1.Selected = False
                Next
                For Each row1 As DataGridViewRow In DataGridViewGroupWires.Rows
                    row1.Selected = False
                Next
            End If
        End If
        ActiveDoc.Redraw(True)
        UnderGroupSelect = False
    End Sub

    ''' <summary>
    ''' Selects the given layer deep in the layer tree. No value is returned.
    ''' </summary>
    Public Function SelectPageFromLayer(ByVal l As vdLayer)
        LayersTree1.SelectLayerDeep(Nothing, l)
    End Function

    Private Sub DataGridViewGroupSymbols_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewGroupSymbols.CellDoubleClick, DataGridViewGroupWires.CellDoubleClick
        If e.RowIndex >= 0 Then
            ' The figure is read from the last cell of the clicked row; this works for both grids
            ' because each stores its figure there.
            Dim wire As BaseSymbol = sender.rows(e.RowIndex).Cells(sender.rows(e.RowIndex).Cells.Count - 1).Value
            If wire IsNot Nothing Then
                ' Only for a frozen layer: that layer is selected in the tree, and then the
                ' highlight is rebuilt from the current grid selection.
                If wire.Layer.Frozen Then
                    LayersTree1.SelectLayer(wire.Layer)
                    DataGridViewGroupSymbols_SelectionChanged(sender, New EventArgs)
                End If
            End If
        End If
    End Sub

    Private Sub ActiveDoc_OnDraw(ByVal sender As Object, ByVal render As vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDraw
        ' Nothing extra is drawn when printing, and the group box appears only while the Groups
        ' tab is open.
        If isPrinting(render) = True Then Exit Sub
        If TabControl1.SelectedTab Is TabPageGroups Then
            If RedrawGroup IsNot Nothing Then
                Dim mColor As vdColor
                mColor = RedrawGroup.XProperties(EnumXpropertiesSymbolContainer.vdColorXprop.ToString())
                If mColor IsNot Nothing Then
                    ' The box is drawn as a solid fill in the group's colour, and PushPenstyle is
                    ' paired with PopPenstyle so later drawing keeps its own pen.
                    render.PushPenstyle(mColor.SystemColor, True, GripLimit)
                    Dim bx As MiviTro.Geometry.Box = RedrawGroup.BoundingBox
                    render.DrawSolidBoundBox(Nothing, bx)
                    render.PopPenstyle()
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripButtonZoomToGroup_Click(sender As Object, e As EventArgs) Handles ToolStripButtonZoomToGroup.Click
        ' Empty groups are skipped because they have no meaningful bounding box to zoom to.
        If RedrawGroup IsNot Nothing AndAlso RedrawGroup.Count > 0 Then
            ActiveDoc.ZoomWindow(RedrawGroup.BoundingBox.Min, RedrawGroup.BoundingBox.Max)
            ActiveDoc.Redraw(True)
        End If
    End Sub

#Region "Properties"

#End Region

End Class
