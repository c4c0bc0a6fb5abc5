' Keeps duplicate context and floating menu items enabled in step with their main menu items,
' tracks whether the property grid is showing a schematic symbol, and runs undo and redo with
' extra handling for groups and final circuits. MainUndo and MainRedo prepare the objects history,
' replay it, and then call _finish_undo_redo, which works through the objects gathered in
' UndoObjectsHistory._recent_objects before clearing them. Recalculation walks the tree of boards
' recursively while layout, and usually redraw, are suspended with Guid tokens, and the same
' tokens are handed back to re-enable them. The layout command collects the selected boards, can
' add coupled switchboard sections, and lays them out from the top level down inside one undo
' group.
Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon
Imports ElectricalOM.PelmeRa
Imports DevExpress.XtraBars.Docking.Helpers
Imports DevExpress.XtraSpreadsheet.Model
Imports System.Linq
Imports DevExpress.Utils.CommonDialogs.Internal
Imports MiviTro.Geometry
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.CommonDialogs
Imports MiviTro.Persistence.SVG
Imports ElectricalOM.PelmeRa.Primitives

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "enable disable"

    ''' <summary>
    ''' Each EnabledChanged handler copies the source item's new Enabled value onto its mirror
    ''' items, so those items follow the source without being set separately; sender is read
    ''' late-bound as Object.
    ''' </summary>
    Private Sub ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.EnabledChanged
        ToolStripMenuItemEDBMenu.Enabled = sender.Enabled
    End Sub

    Private Sub EM3PhNToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles EM3PhNToolStripMenuItem.EnabledChanged
        ToolStripMenuItemEDBMenu3PH.Enabled = sender.Enabled
    End Sub

    Private Sub EM1PhNToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles EM1PhNToolStripMenuItem.EnabledChanged
        ToolStripMenuItemEDBMenu1PH.Enabled = sender.Enabled
    End Sub

    Private Sub ThreePhElementToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ThreePhElementToolStripMenuItem.EnabledChanged
        ToolStripMenuItemFCMenu3PH.Enabled = sender.Enabled
        TPNPhToolStripMenuItemFloating.Enabled = sender.Enabled
    End Sub

    Private Sub SinglePhElementToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles SinglePhElementToolStripMenuItem.EnabledChanged
        ToolStripMenuItemFCMenu1PH.Enabled = sender.Enabled
        SPhToolStripMenuItemFloaring.Enabled = sender.Enabled
    End Sub

    Private Sub PFCorrectionToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles PFCorrectionToolStripMenuItem.EnabledChanged
        ToolStripMenuItemPFCMenu.Enabled = sender.Enabled
    End Sub

    Private Sub ΣύνδεσηToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ΣύνδεσηToolStripMenuItem.EnabledChanged
        ToolStripMenuItemConnectionMenu.Enabled = sender.Enabled
    End Sub

    Private Sub ΚουτίΣύνδεσηςToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ΚουτίΣύνδεσηςToolStripMenuItem.EnabledChanged
        ToolStripMenuItemJBMenu.Enabled = sender.Enabled
        UnknownNetworkToolStripMenuItem.Enabled = sender.Enabled
    End Sub

    Private Sub JB_3PhNToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles JB_3PhNToolStripMenuItem.EnabledChanged
        ToolStripMenuItemJBMenu3PH.Enabled = sender.Enabled
        Unknown3PhToolStripMenuItem.Enabled = sender.Enabled
    End Sub

    Private Sub JB_1PhNToolStripMenuItem1_EnabledChanged(sender As Object, e As EventArgs) Handles JB_1PhNToolStripMenuItem1.EnabledChanged
        ToolStripMenuItemJBMenu1PH.Enabled = sender.Enabled
        Unknown1PhToolStripMenuItem.Enabled = sender.Enabled
    End Sub

    Private Sub ΜεταγωγικόςΔιακόπτηςToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.EnabledChanged
        ToolStripMenuItemTSMenu.Enabled = sender.Enabled
    End Sub

    Private Sub TRSWITCH_3PhNToolStripMenuItem4_EnabledChanged(sender As Object, e As EventArgs) Handles TRSWITCH_3PhNToolStripMenuItem4.EnabledChanged
        ToolStripMenuItemTSMenu3PH.Enabled = sender.Enabled
    End Sub

    Private Sub TRSWITCH_1PhNToolStripMenuItem5_EnabledChanged(sender As Object, e As EventArgs) Handles TRSWITCH_1PhNToolStripMenuItem5.EnabledChanged
        ToolStripMenuItemTSMenu1PH.Enabled = sender.Enabled
    End Sub

    Private Sub ΕκκινητήςΚινητήραToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ΕκκινητήςΚινητήραToolStripMenuItem.EnabledChanged
        ToolStripMenuItemMotorStarterMenu.Enabled = sender.Enabled
    End Sub

    Private Sub MOTORSTARTER_3PhNToolStripMenuItem8_EnabledChanged(sender As Object, e As EventArgs) Handles MOTORSTARTER_3PhNToolStripMenuItem8.EnabledChanged
        ToolStripMenuItemMotorStarterMenu3ph.Enabled = sender.Enabled
    End Sub

    Private Sub MOTORSTARTER_1PhNToolStripMenuItem9_EnabledChanged(sender As Object, e As EventArgs) Handles MOTORSTARTER_1PhNToolStripMenuItem9.EnabledChanged
        ToolStripMenuItemMotorStarterMenu1ph.Enabled = sender.Enabled
    End Sub


    Private Sub ΜετασχηματιστήςToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ΜετασχηματιστήςToolStripMenuItem.EnabledChanged
        ToolStripMenuItemTransformerMenu.Enabled = sender.Enabled
    End Sub

    Private Sub TRANSOFRMER_3PhNToolStripMenuItem6_EnabledChanged(sender As Object, e As EventArgs) Handles TRANSOFRMER_3PhNToolStripMenuItem6.EnabledChanged
        ToolStripMenuItemTransformerMenu3ph.Enabled = sender.Enabled
    End Sub

    Private Sub TRANSOFRMER_1PhNToolStripMenuItem7_EnabledChanged(sender As Object, e As EventArgs) Handles TRANSOFRMER_1PhNToolStripMenuItem7.EnabledChanged
        ToolStripMenuItemTransformerMenu1ph.Enabled = sender.Enabled
    End Sub

#End Region

#Region "property grid"
    ''' <summary>
    ''' The flag is cleared before the checks, so a selection that is not a matching
    ''' PropertyElement, or any exception thrown during the checks, leaves it False and clears the
    ''' schematic's SymbolPropertyShape.
    ''' </summary>
    Private Sub PropertyGrid_SelectedObjectsChanged(sender As Object, e As EventArgs) Handles PropertyGrid.SelectedObjectsChanged
        IsShapeSelectedInPropertyGrid = False
        Try
            If TypeOf (PropertyGrid.SelectedObject) Is ElectricalOMCommon.PropertyElement Then
                ' OriginalObject is reached through late binding on SelectedObject, which is typed
                ' only as Object.
                If PropertyGrid.SelectedObject.OriginalObject IsNot Nothing Then
                    If TypeOf (PropertyGrid.SelectedObject.OriginalObject) Is SymbolPropertySchematicItems Then
                        IsShapeSelectedInPropertyGrid = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        If Not IsShapeSelectedInPropertyGrid Then
            _schematics_control.SymbolPropertyShape = Nothing
        End If
    End Sub
#End Region

#Region "undo redo"

    ''' <summary>
    ''' DirectCast needs UndoHistory to be a BasicUndoHistory at run time; any other implementation
    ''' raises InvalidCastException here and in the undo counterpart below.
    ''' </summary>
    Public Sub _update_actions_id_for_redo(actions_id As ULong) Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_redo
        DirectCast(UndoHistory, ElectricalOMCommon.Undo.BasicUndoHistory)._update_actions_id_for_redo(actions_id)
    End Sub

    Public Sub _update_actions_id_for_undo(actions_id As ULong) Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_undo
        DirectCast(UndoHistory, ElectricalOMCommon.Undo.BasicUndoHistory)._update_actions_id_for_undo(actions_id)
    End Sub

    ''' <summary>
    ''' These interface members go straight to UndoHistory, without the group and final-circuit
    ''' handling that MainUndo and MainRedo add around UndoObjectsHistory.
    ''' </summary>
    Public Function Redo() As Boolean Implements ElectricalOMCommon.Undo.IUndoRedo.Redo
        Return UndoHistory.Redo
    End Function
    Public Function Undo() As Boolean Implements ElectricalOMCommon.Undo.IUndoRedo.Undo
        Return UndoHistory.Undo
    End Function


    ''' <summary>
    ''' Runs last in _finish_undo_redo, so objects gathered by one undo or redo are never handled
    ''' again by the next one.
    ''' </summary>
    Protected Sub _clean_undo_objects_history()
        UndoObjectsHistory._recent_objects = Nothing
    End Sub

    ''' <summary>
    ''' Only GroupOM entries are handled here: each gets its old state restored, then runs its
    ''' internal preparations if they are still pending. Other objects are skipped.
    ''' </summary>
    Protected Sub _handle_groups_post_op()
        If UndoObjectsHistory._recent_objects IsNot Nothing Then
            Dim group_om As PelmeRa.Primitives.GroupOM
            For Each o In UndoObjectsHistory._recent_objects
                group_om = TryCast(o, PelmeRa.Primitives.GroupOM)
                If group_om IsNot Nothing Then
                    group_om._restore_old_state()
                    If CBool(group_om.Internal.PendingPreparations) Then
                        group_om.Internal._preparations()
                    End If
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Every entry that is neither a GroupOM nor a FeederOM is cast with DirectCast, so at this
    ''' point _recent_objects may hold only groups, feeders and CircuitOM objects. A circuit with no
    ''' Group is skipped. A circuit whose group is registered in the document gets its figure added
    ''' back before its groups are notified and any pending preparations run.
    ''' </summary>
    Protected Sub _handle_final_circuits_post_op()
        If UndoObjectsHistory._recent_objects IsNot Nothing Then
            Dim group_om As PelmeRa.Primitives.GroupOM
            Dim feeder_om As PelmeRa.Primitives.FeederOM
            For Each o In UndoObjectsHistory._recent_objects
                group_om = TryCast(o, PelmeRa.Primitives.GroupOM)
                feeder_om = TryCast(o, PelmeRa.Primitives.FeederOM)
                If group_om Is Nothing And feeder_om Is Nothing Then
                    Dim final_circuit_om As PelmeRa.Primitives.CircuitOM = DirectCast(o, PelmeRa.Primitives.CircuitOM)
                    If final_circuit_om.Group IsNot Nothing Then
                        If CBool(final_circuit_om.Group.Internal.IsDocumentRegister) Then
                            final_circuit_om.AddFigure()
                        End If
                        final_circuit_om._notify_vdgroups()
                        If CBool(final_circuit_om.Internal._pending_preparations) Then
                            final_circuit_om.Internal._preparations()
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Protected Sub _handle_groups_undo_redo_internal()

    End Sub

    ''' <summary>
    ''' The history is asked to prepare its objects before the undo runs. The hook called next has
    ''' no body, so nothing else happens at this step.
    ''' </summary>
    Protected Sub _handle_groups_undo_pre_op()
        If UndoObjectsHistory IsNot Nothing Then
            UndoObjectsHistory._prepare_objects_undo()
            _handle_groups_undo_redo_internal()
        End If
    End Sub

    Protected Sub _handle_groups_redo_pre_op()
        If UndoObjectsHistory IsNot Nothing Then
            UndoObjectsHistory._prepare_objects_redo()
            _handle_groups_undo_redo_internal()
        End If
    End Sub

    ''' <summary>
    ''' Both replacement checks are Shared and always return False.
    ''' </summary>
    Public Shared Function _has_replacement_undo() As Boolean
        Return False
    End Function

    Public Shared Function _has_replacement_redo() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only the first root node is expanded, together with all of its descendants. A missing tree
    ''' or an empty tree is left alone.
    ''' </summary>
    Private Sub _expand_tree()
        If Not TreeView1 Is Nothing Then
            If TreeView1.Nodes.Count > 0 Then
                TreeView1.Nodes(0).ExpandAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Groups are restored and prepared before the circuit pass, so that pass sees each group's
    ''' restored state when it checks IsDocumentRegister. The list is cleared only after both
    ''' passes, and then the property grid is repainted.
    ''' </summary>
    Protected Sub _finish_undo_redo()
        _handle_groups_post_op()
        _handle_final_circuits_post_op()
        _clean_undo_objects_history()
        PropertyGrid.Update()
        PropertyGrid.Refresh()
    End Sub

    ''' <summary>
    ''' The post-processing runs even when Undo returns False, and its result is passed back
    ''' unchanged.
    ''' </summary>
    Public Function MainUndo() As Boolean
        _handle_groups_undo_pre_op()
        Dim res As Boolean = UndoObjectsHistory.Undo
        _finish_undo_redo()
        Return res
    End Function

    Public Function MainRedo() As Boolean
        ' NextRedoDescription is read before Redo runs, so the log names the step that is about to
        ' be redone.
        _log_activity("Redo " + UndoObjectsHistory.NextRedoDescription)
        _handle_groups_redo_pre_op()
        Dim res As Boolean = UndoObjectsHistory.Redo
        _finish_undo_redo()
        Return res
    End Function

#End Region

#Region "recalc drawing"
    ''' <summary>
    ''' Declared without a return type, so it returns Object, and it always returns Nothing. A board
    ''' in _labelled_after_results takes its labelled-after calculations. Any other board applies
    ''' its calculations using the button state. Its children are then handled one by one:
    ''' sub-boards recurse, labelled-after elements take that variant, and every other node except
    ''' an ElementNode applies its calculations. For example, with the button and the final-circuits
    ''' menu both checked, a child whose kind is "1000" still gets ApplyCalcs(False).
    ''' </summary>
    Private Function RefreshCalcsDb(ByVal db As db)
        If _labelled_after_results IsNot Nothing AndAlso _labelled_after_results.Contains(db) Then
            db.ApplyCalcsLabelledAfter()
        Else
            db.ApplyCalcs(ToolStripButtonRefreshCalcs.Checked)
        End If
        For Each el As element In db.Nodes
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBTreeNode Then
                ' The child, typed as element, is passed where a db is expected through an
                ' implicit narrowing conversion.
                RefreshCalcsDb(el)
            Else
                If _labelled_after_results IsNot Nothing AndAlso _labelled_after_results.Contains(el) Then
                    el.ApplyCalcsLabelledAfter()
                Else
                    If el.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.ElementNode Then
                        el.ApplyCalcs(ToolStripButtonRefreshCalcs.Checked AndAlso ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked AndAlso Not el.kind = "1000")
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Only the first child of each root node is processed, and only when it is a board. When
    ''' fromUpdateCalcs is True the caller keeps control of the cursor and of redraw. Layout,
    ''' however, is always suspended and resumed here.
    ''' </summary>
    Public Sub RefreshDescriptionCalcs(Optional ByVal fromUpdateCalcs As Boolean = False)
        If TreeView1.Nodes.Count = 0 Then
            Exit Sub
        End If
        Dim with_redraw As Boolean = False
        If Not fromUpdateCalcs Then
            Cursor = Cursors.WaitCursor
        End If
        ' Both tokens start as fresh Guids. The redraw token is replaced, and later returned, only
        ' when this call itself turned redraw off, so a redraw already disabled on the active
        ' document is left to whoever disabled it.
        Dim guid_disable_reg As Guid = Guid.NewGuid
        Dim guid_disable_layout As Guid = Guid.NewGuid
        If Not fromUpdateCalcs AndAlso Not _schematics_control.ActiveDoc.DisableRedraw Then
            with_redraw = True
            guid_disable_reg = _schematics_control._ptr_root.DisableRedraw()
        End If
        guid_disable_layout = _schematics_control._ptr_root.DisableLayout()
        For Each n As ElectricalOMCommon.Tree.TreeNode In TreeView1.Nodes
            If n.Nodes.Count > 0 Then
                If n.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBTreeNode Then
                    RefreshCalcsDb(n.Nodes(0))
                End If
            End If
        Next
        TreeView1.RaiseStopPastingTree()
        _schematics_control._ptr_root.EnableLayout(guid_disable_layout)
        If Not fromUpdateCalcs Then
            If with_redraw Then
                _schematics_control._ptr_root.EnableRedraw(guid_disable_reg, True)
            End If
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The toggle is ignored during project load, during open, while labels are refreshed from
    ''' update calcs, and when the tree is empty.
    ''' </summary>
    Private Sub ToolStripButtonRefreshCalcs_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonRefreshCalcs.CheckedChanged
        If Not UnderProjectLoadForFrame Then
            If Not FromOpen Then
                If Not SkipLabelRefreshCalcsFromUpdateCalcs Then
                    If TreeView1.Nodes.Count > 0 Then
                        _schematics_control._ptr_root._Show_Calcs = ToolStripButtonRefreshCalcs.Checked
                        isSave = "*"
                        ' During an undo or redo replay the flag and the save marker still change,
                        ' but no new undo entry is recorded and no recalculation starts here.
                        ' Otherwise the undo action stores the previous checked state, which is
                        ' the inverse of the current one.
                        If Not mainUnderUndoRedo Then
                            ElectricalOMCommon.Functions.UnderApplyingCalcsToSchematic = True
                            Dim gr_id As Integer = BeginUndo("Show calcs in schematic", False, False)
                            AddUndoItem(New MainVariableUndoAction(Me, ToolStripButtonRefreshCalcs, Not ToolStripButtonRefreshCalcs.Checked, Nothing, False))
                            RefreshDescriptionCalcs()
                            EndUndo(gr_id)
                            ElectricalOMCommon.Functions.UnderApplyingCalcsToSchematic = False
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves three controls. Auto layout sets straight mode to False, straight layout
    ''' sets it to True, and the refresh button leaves it Nothing, so that button neither changes
    ''' the mode nor pulls in coupled sections.
    ''' </summary>
    Private Sub ToolStripButtonRefreshDBLayout_Click(sender As Object, e As EventArgs) Handles _
        ToolStripButtonRefreshDBLayout.ButtonClick, ToolStripMenuItemAutoLayout.Click, _
        ToolStripMenuItemStraightLayout.Click
        Dim boards As List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim set_layout As Boolean? = Nothing
        If sender Is ToolStripMenuItemAutoLayout Then
            set_layout = False
        ElseIf sender Is ToolStripMenuItemStraightLayout Then
            set_layout = True
        End If
        ' Passing True maps a selected circuit to its board, so selecting circuits still lays out
        ' the boards that hold them.
        boards = _selected_boards(False, True)
        If set_layout.HasValue Then
            For Each n In boards.SelectMany(Function(b) _coupled_sections_of(b)).ToList
                If TypeOf n Is ElectricalOMCommon.db Then
                    If Not boards.Contains(n) Then
                        boards.Add(n)
                    End If
                End If
            Next
        End If
        Cursor = Cursors.WaitCursor
        ' Redraw stays disabled, and all mode changes and layouts fall into a single undo group,
        ' until every board is done. The cursor is reset even when no board was found.
        If boards.Count > 0 Then
            Dim guid_r = _schematics_control._ptr_root.DisableRedraw
            Dim layoutUndoGroup = BeginUndo("Update Layout", False, False)
            If set_layout.HasValue Then
                For Each no In boards
                    _set_layout_mode(no, set_layout.Value)
                Next
            End If

            'in order to draw from top to bottom to support props that are in the main bus and
            'are referencing devices in the submains
            'select boards
            Dim res_1 As IEnumerable(Of ElectricalOMCommon.Tree.TreeNode) = (From nn In boards Where True)
            'select boards
            'order by level asc
            Dim res_2 As List(Of ElectricalOMCommon.Tree.TreeNode) = (res_1.OrderBy(Function(b) b.Level)).ToList
            For Each no In res_2
                LayoutNode(no, Nothing)
                ' Every entry is a db, because _selected_boards and the coupled-section filter
                ' admit only db nodes. For inverter boards the LayoutOM in the Tag is regrown
                ' after the layout.
                If CType(no, db).IsInverter Then
                    CType(no.Tag, PelmeRa.Primitives.LayoutOM).Regrow()
                End If
            Next
            EndUndo(layoutUndoGroup)
            _schematics_control._ptr_root.EnableRedraw(guid_r, True)
            isSave = "*"
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The selection is taken from the first source that applies: tree multi-selection, then two or
    ''' more selected schematic figures, then the single selected tree node. Figures whose reference
    ''' or tree node cannot be resolved are skipped silently. The result holds only db board nodes,
    ''' each listed once.
    ''' </summary>
    Private Function _selected_boards(ByVal below_left_out As Boolean, Optional ByVal circuits_give_their_board As Boolean = False) As List(Of Tree.TreeNode)
        Dim only_its_boards As New List(Of Tree.TreeNode)
        Dim boards As List(Of Tree.TreeNode)
        If DirectCast(TreeView1, ElectricalOMCommon.TreeViewMS).HasMultiSelections Then
            For Each n As ElectricalOMCommon.Tree.TreeNode In DirectCast(TreeView1, ElectricalOMCommon.TreeViewMS).SelectedNodes
                only_its_boards.Add(n)
            Next
        ElseIf _schematics_control._multi_selections IsNot Nothing AndAlso _schematics_control._multi_selections.Count > 1 Then
            For Each fig In _schematics_control._multi_selections
                Try
                    only_its_boards.Add(DirectCast(CType(fig, PelmeRa.VDFTypes.BaseShape).ref.TreeNode, Tree.TreeNode))
                Catch ex As Exception
                End Try
            Next
        ElseIf TreeView1.SelectedNode IsNot Nothing Then
            only_its_boards.Add(TreeView1.SelectedNode)
        End If

        boards = New List(Of Tree.TreeNode)
        For Each n As ElectricalOMCommon.Tree.TreeNode In only_its_boards
            If Not n Is Nothing Then
                If circuits_give_their_board Then
                    If Not (n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBTreeNode AndAlso TypeOf n Is db) Then
                        ' _board_of_node may return Nothing, and the check that follows then drops
                        ' that entry.
                        n = _board_of_node(n)
                    End If
                End If
            End If
            If Not n Is Nothing AndAlso n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBTreeNode AndAlso TypeOf n Is db AndAlso Not boards.Contains(n) Then
                boards.Add(n)
            End If
        Next
        If below_left_out Then
            boards = (From aa In boards Where aa.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Board).ToList
        End If
        Return boards
    End Function

    ''' <summary>
    ''' Follows the coupled chain backward and then forward from n's switchboard, stopping at a
    ''' missing switchboard or tree node, at n itself, or at a node already collected, which also
    ''' ends any loop in the chain. n is never included. For example, with coupled sections A-B-C
    ''' and n = B, the result is [A, C]. A node that is not a coupled SwitchBoardOM gives an empty
    ''' list.
    ''' </summary>
    Private Function _coupled_sections_of(ByVal n As ElectricalOMCommon.Tree.TreeNode) As List(Of Tree.TreeNode)
        Dim all As New List(Of Tree.TreeNode)
        Dim sb As PelmeRa.Primitives.SwitchBoardOM = TryCast(n.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM)
        If sb Is Nothing OrElse Not sb.IsCoupled Then
            Return all
        End If
        For Each b As Boolean In {True, False}
            Dim curr As PelmeRa.Primitives.SwitchBoardOM
            If b Then
                curr = sb._get_previous_switchboard()
            Else
                curr = sb._get_next_switchboard()
            End If
            While curr IsNot Nothing
                Dim n0 As Tree.TreeNode = curr.TreeNode
                If n0 Is Nothing OrElse n0 Is n OrElse all.Contains(n0) Then
                    Exit While
                End If
                all.Add(n0)
                If b Then
                    curr = curr._get_previous_switchboard
                Else
                    curr = curr._get_next_switchboard()
                End If
            End While
        Next
        Return all
    End Function

#End Region

End Class
