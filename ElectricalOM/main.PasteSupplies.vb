' Records and replays supply and coupling data for switchboard twins during paste. Before the
' paste, each twin db copies its board's hidden supply, supply link and layout-manager route and
' indices. After the paste, a walk over the pulled-in subtree installs each recorded supply onto
' its board. The coupling helpers track boards that have been walked in _coupled_copy_visited.
' They also gather the twins of coupled sections, open the couplers around those boards and then
' remove them. _make_supply_active closes a supply's switch only when that supply is not already
' active and its owner is not inside the board.
Option Strict Off
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports ElectricalOM.Schematics
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.SupplySelectionX
Imports JalnoRix
Imports JalnoRix.UC.SymbolsHost
Imports System.Windows.Forms

Partial Public Class main
    Inherits Form
    Implements ElectricalOMCommon.Undo.IUndoRedo,
               ElectricalOMCommon.Undo.IUndoHistoryOwner


    '==================================== Paste Layout Manager 
    Private Sub _record_layout_manager_of(section_copy As db, board As SwitchBoardOM)
        If section_copy Is Nothing OrElse board Is Nothing Then Return
        ' Persist BOTH the hidden supply AND the layout inputs on this twin.
        _record_hidden_supply_of(section_copy, board)
        ' The hidden supply and the link are recorded before the layout-manager lookup, so they
        ' are kept even when the board has no CircuitOM layout manager or its tree node is not a
        ' db.
        _record_supply_link_of(section_copy, board)
        Try
            Dim lm_circuit = TryCast(board.LayoutManager, CircuitOM)
            If lm_circuit Is Nothing Then Return
            Dim route As db = TryCast(lm_circuit.TreeNode, db)
            If route Is Nothing Then Return
            section_copy._copied_layout_manager_from = route
            section_copy._copied_layout_manager_way = board.LayoutManagerFromIndex
            section_copy._copied_layout_manager_supply = board.LayoutManagerSupplyIndex
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Finds the supply by reference in Supplies and returns the entry at the same position in
    ''' SuppliesIndexes. For example, if Supplies(2) matches and SuppliesIndexes(2) is 5, it returns
    ''' 5. It returns -1 when an argument is null, when nothing matches, or when the lookup throws.
    ''' </summary>
    Private Function _supply_way_of(board As SwitchBoardOM, supply As Object) As Integer
        If board Is Nothing OrElse supply Is Nothing Then Return -1
        Try
            For i As Integer = 0 To board.Supplies.Length - 1
                If board.Supplies(i) Is supply Then Return board.SuppliesIndexes(i)
            Next
        Catch ex As Exception
        End Try
        Return -1
    End Function

    ' Walk the pulled-in subtree; any twin carrying _copied_supply_from installs
    ' the supply onto its board via the SupplySelection block.
    Private Sub _install_copied_supplies(node As ElectricalOMCommon.Tree.TreeNode)
        Dim twin As db = TryCast(node, db)
        If Not twin Is Nothing AndAlso Not twin._copied_supply_from Is Nothing Then
            Dim supply_node = twin._copied_supply_from
            Dim supply_index As Integer = twin._copied_supply_index
            ' Clearing the marker first means a later walk over the same twin never installs the
            ' supply again, even if this install throws.
            twin._copied_supply_from = Nothing
            Try
                Dim board = TryCast(twin.ExtendedTag, SwitchBoardOM)
                Dim supply = TryCast(supply_node.ExtendedTag, CircuitOM)
                ' A negative index means no way was recorded, so the install is skipped.
                If Not board Is Nothing AndAlso Not supply Is Nothing AndAlso supply_index >= 0 Then
                    board.IsManualMode = True
                    Dim selection As New SupplySelection()
                    selection._supply = TryCast(supply, PelmeRa.Primitives.GroupOM)
                    selection._index = supply_index
                    _schematics_control._ptr_root._install_power_supply_to_switchboard(board, selection, True, Nothing, -1, False)
                    board._perform_supplies_reordering_and_redraw_conductors()
                End If
            Catch ex As Exception
            End Try
        End If
        ' The walk recurses into every child whether or not this node installed anything.
        For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
            _install_copied_supplies(child)
        Next
    End Sub

    ' ===================================== Paste Coupling ========

    Private Sub _mark_coupling_walked(board As SwitchBoardOM)
        ' Does nothing until _coupled_copy_visited has been created. The board's active
        ' switchboard is also marked, so either one later counts as walked.
        If board Is Nothing OrElse _coupled_copy_visited Is Nothing Then Return
        _coupled_copy_visited.Add(board)
        Try
            If Not board.ActiveSwitchboard Is Nothing Then _coupled_copy_visited.Add(board.ActiveSwitchboard)
        Catch ex As Exception
        End Try
    End Sub

    Private Function _coupling_walked(board As SwitchBoardOM) As Boolean
        If board Is Nothing OrElse _coupled_copy_visited Is Nothing Then Return False
        Return _coupled_copy_visited.Contains(board)
    End Function

    ' Drop twins of coupling-affected sections AND their external couplers. The
    ' plain subtree prune doesn't reach twins in a supply other than the pasted
    ' head's, leaving dangling boards and couplers with remote sources.
    Private Sub _remove_cut_coupled_sections(clipboard As ElectricalOMCommon.Tree.TreeNode)
        Dim clipboard_db As db = TryCast(clipboard, db)
        If clipboard_db Is Nothing Then Return
        Dim to_remove As New List(Of ElectricalOMCommon.Tree.TreeNode)
        _collect_cut_coupled_sections(clipboard_db, to_remove)
        ' Removal works backwards through the collected list.
        For idx As Integer = to_remove.Count - 1 To 0 Step -1
            Dim twin As ElectricalOMCommon.Tree.TreeNode = to_remove(idx)
            Try
                ' A node with no parent and no tree view is already detached, for example because
                ' an ancestor was removed earlier in this loop, so it is skipped.
                If twin.Parent Is Nothing AndAlso twin.TreeView Is Nothing Then Continue For
                Dim parent = twin.Parent
                ' Couplers are opened while the board is still attached, so neighbouring boards
                ' are not left switched into a removed section.
                _open_couplers_around(TryCast(twin.ExtendedTag, SwitchBoardOM))
                twin.Remove()
                ' The parent is captured before Remove(). A supply node that is left with no
                ' children is removed too.
                Dim empty_supply = TryCast(parent, supply)
                If Not empty_supply Is Nothing AndAlso empty_supply.Nodes.Count = 0 Then empty_supply.Remove()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ' Make `supply` the board's active supply by closing its switch, unless it is
    ' already active or its owner lies below the board.
    Private Sub _make_supply_active(board As SwitchBoardOM, supply As CircuitOM)
        Try
            If board Is Nothing OrElse supply Is Nothing Then Return
            For i As Integer = 0 To board.Supplies.Length - 1
                If board.Supplies(i) Is supply Then
                    ' If the matched supply is already active, no switch action is taken.
                    If board.ActiveSupplyIndex = i Then Return
                    Dim pasted_root = board.TreeNode
                    Dim pasted_owner = supply.TreeNode
                    ' When the supply's owner lies inside the board's own subtree, the switch is
                    ' left untouched.
                    If Not pasted_root Is Nothing AndAlso Not pasted_owner Is Nothing _
                       AndAlso _is_below(pasted_owner, pasted_root) Then
                        Return
                    End If
                    _schematics_control._ptr_root._close_switch_action(board, i, False, False, True)
                    Return
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Walks the Parent chain upward from node. A node counts as below itself, because the first
    ''' comparison is with node itself.
    ''' </summary>
    Private Shared Function _is_below(node As ElectricalOMCommon.Tree.TreeNode, ancestor As ElectricalOMCommon.Tree.TreeNode) As Boolean
        Dim cur = node
        While Not cur Is Nothing
            If cur Is ancestor Then Return True
            cur = cur.Parent
        End While
        Return False
    End Function

    Private Sub _open_couplers_around(board As SwitchBoardOM)
        If board Is Nothing Then Return
        Try
            ' Opens this board's right switch if the board is coupled and that switch is closed.
            ' It then opens the previous board's right switch, which is the coupler on this
            ' board's left.
            If board._coupled AndAlso Not board._right_switch_open Then board._open_next_switch()
            Dim prev As SwitchBoardOM = board._get_previous_switchboard()
            If Not prev Is Nothing AndAlso Not prev._right_switch_open Then prev._open_next_switch()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For each recorded coupled section, this adds the tree nodes of the source board's
    ''' sub-switchboards and then the source board itself, skipping duplicates. It then recurses
    ''' into that section. A null list adds nothing.
    ''' </summary>
    Private Sub _collect_cut_coupled_sections(node As db, into As List(Of ElectricalOMCommon.Tree.TreeNode))
        If Not node._copied_coupled_sections Is Nothing Then
            For Each c In node._copied_coupled_sections
                Dim s = TryCast(c.SourceBoard, SwitchBoardOM)
                If Not s Is Nothing Then
                    Try
                        If Not s.Switchboards Is Nothing Then
                            For Each circuit_OM In s.Switchboards
                                Dim sub_b As SwitchBoardOM = circuit_OM
                                If Not sub_b Is Nothing Then
                                    Dim tn = sub_b.TreeNode
                                    If Not tn Is Nothing AndAlso Not into.Contains(tn) Then into.Add(tn)
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                    Dim ptn = s.TreeNode
                    If Not ptn Is Nothing AndAlso Not into.Contains(ptn) Then into.Add(ptn)
                End If
                ' The recursion runs even when SourceBoard is not a SwitchBoardOM, so nested
                ' sections are still collected.
                _collect_cut_coupled_sections(c.Section, into)
            Next
        End If
    End Sub

End Class
