' Performs switching operations on the root container and two multi-selection checks. The
' switching operations close switchboard switches, open couplers, activate automatic spare ways,
' and carry closed state across coupled boards that share parallel sources. Each switching method
' wraps its model change in redraw or layout suppression and an undo group. Each also uses the
' shared Functions.SkipRaiseDrawConductor flag, which holds back conductor drawing until the
' change is done and is then reset or restored. ActivateAllAutoSpares calls _close_switch_action
' on _ptr_root once per automatic spare way, in auto mode, inside its own single undo group.
' _close_switch_action either hands off to tie feeding when TieOfSwitch finds a tie, or closes the
' switch and then settles ties, couplers, layout and tree selection.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner

#Region "Member Fields"
#End Region

#Region "Public Methods - Activate all autospares"

    ''' <summary>
    ''' Closes the switch for every spare way under the circuit that is occupied by a switchboard
    ''' and flagged _auto_node, all as one undo step named after the circuit. Each way has its own
    ''' Try, so an exception on one way does not stop the rest from being attempted.
    ''' </summary>
    Public Sub ActivateAllAutoSpares(c As CircuitOM)
        ' The returned guid must be handed back to EnableRedraw at the end to turn drawing back
        ' on.
        Dim _guid = _schematics_control._ptr_root.DisableRedraw
        _schematics_control.Cursor = Cursors.WaitCursor

        ' Any wait form already showing is closed first, so ShowWaitForm never runs over a visible
        ' one.
        If Functions._GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
            Functions._GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
        End If

        Functions._GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()

        TreeView.BeginUpdate()
        Dim _undo As Integer
        ' _undo receives the group id that _RaiseNeedsEndUndo later needs, so every closure in the
        ' loop becomes one undo step.
        TreeView._RaiseNeedsBeginUndo("Activate all inactive ways of " & c.TreeNode.Text, 1, _undo)


        ' Conductor redraws are held back during the closures. Afterwards the flag is set back to
        ' False rather than to the value it had before.
        Functions.SkipRaiseDrawConductor = True

        For Each wayNode As TreeNode In c.TreeNode.Nodes
            If TypeOf wayNode Is ElectricalOMCommon.spare Then
                Dim spareWay As ElectricalOMCommon.spare = wayNode
                If spareWay.OccupiedBySwitchboard Then
                    If spareWay._auto_node Then

                        Try

                            Dim sb = CType(spareWay.Switchboard, SwitchBoardOM)
                            sb = sb.ActiveSwitchboard
                            Dim tn = CType(spareWay.Switchboard.TreeNode, TreeNode)
                            ' count is the supply index expected by _close_switch_action: the
                            ' spare's switchboard position plus number_ways. For example,
                            ' number_ways 4 and position 1 give 5. _close_switch_action subtracts
                            ' number_ways again to get back position 1.
                            Dim ind As Integer = sb.Switchboards.IndexOf(spareWay.Switchboard)
                            Dim count As Integer = 0
                            count = ind + sb.Internal.number_ways
                            Dim tag = sb.TreeNode.Tag

                            If tag._allowable_activation_adjusted(count) Then
                                ' withUndo False with auto_close_all True means no nested undo
                                ' group, no tree BeginUpdate, no selection change, and no question
                                ' to the user about ties.
                                _schematics_control._ptr_root._close_switch_action(tag, count, False, True, False)
                            End If

                        Catch ex As Exception

                        End Try

                    End If
                End If
            End If
        Next

        ' The circuit is reselected once all closures are done.
        TreeView.SelectedNode = c.TreeNode

        TreeView.EndUpdate()

        TreeView._RaiseNeedsEndUndo(_undo)
        ' Recalculates and marks the document as modified ("*") only after the undo group has
        ' ended.
        _schematics_control._main.updatecalcs()
        _schematics_control._main.isSave = "*"

        Functions.SkipRaiseDrawConductor = False
        _schematics_control._ptr_root.EnableRedraw(_guid, True)
        _schematics_control.Cursor = Cursors.Default

        If Functions._GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
            Functions._GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
        End If
    End Sub

#End Region

#Region "Public method - Close Coupler switching action"

    ''' <summary>
    ''' Opens the next switch of a coupled switchboard picked through grip selection, recorded as
    ''' "Coupler opening". Before the switch opens, each parallel group is pruned of boards
    ''' reachable through couplers. Afterwards the method re-closes the other switchboard while the
    ''' board stays active, and reactivates a supply if the current one is hidden.
    ''' </summary>
    Public Sub _close_coupler_switch_action(g As Object, _grip_selection() As Object)
        Dim _undo As Integer

        Dim sb = CType(g, SwitchBoardOM)
        ' Only the first grip is read. Its PreviousCoupledDevice flag moves the action to the
        ' previous switchboard.
        Dim firstGrip As GripSelection = CType(_grip_selection(0), GripSelection)

        If firstGrip.HasFlag(GripSelection.PreviousCoupledDevice) Then

            sb = sb._get_previous_switchboard()
        End If

        ' When the switch cannot open, the method shows a message and returns before any undo
        ' group or layout change begins.
        If Not sb._can_open_next_switch() Then
            MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If

        Dim _guid As Guid = DisableLayout()

        ' The flag is only saved here, not changed, so it can be restored after layout is
        ' re-enabled.
        Dim _skip_raise_drawconductor As Boolean = Functions.SkipRaiseDrawConductor

        TreeView._RaiseNeedsBeginUndo("Coupler opening", 1, _undo)

        Dim sbb = sb.ActiveSwitchboard

        Dim _changed As Boolean = False
        Dim changed_sbs As New List(Of DistributionBoard)
        Try


            ' The distribution board behind getThePatentCoupledSwitchboard provides the set of
            ' parallel groups to prune.
            Dim ddc As DistributionBoard = sbb.TreeNode.ExtendedTag.getThePatentCoupledSwitchboard.Treenode

            If ddc.ParallelSwitches IsNot Nothing Then


                For Each dd As DistributionBoard In ddc.ParallelSwitches
                    ' Each member's list is copied and stripped of every board reachable through
                    ' its couplers except the member itself. Example: dd is A with {A,B,C} and the
                    ' couplers reach {A,B}, which leaves {A,C}. The count drops from 3 to 2, so
                    ' _changed is set.
                    Dim all_sbs As List(Of DistributionBoard) = dd.ExtendedTag.getAllSwitchboardsFromCouplersForParallelSelection()

                    Dim new_lst = New List(Of DistributionBoard)(dd.ParallelSwitches)

                    For Each itm In all_sbs
                        If itm IsNot dd Then
                            If new_lst.Contains(itm) Then
                                new_lst.Remove(itm)
                            End If
                        End If
                    Next

                    If dd.ParallelSwitches IsNot Nothing Then
                        If new_lst.Count <> dd.ParallelSwitches.Count Then
                            _changed = True
                            ' ddc itself is never queued; only the other changed members get a
                            ' conductor redraw at the end.
                            If dd IsNot ddc Then
                                changed_sbs.Add(dd)
                            End If

                        End If
                    End If
                    ' A list left with one board becomes empty, so no board is recorded as
                    ' parallel with only itself.
                    If new_lst.Count = 1 Then
                        new_lst = New List(Of DistributionBoard)
                    End If
                    dd.ParallelSwitches = new_lst
                Next
            End If
        Catch ex As Exception

        End Try

        ' The previous active supply is kept as a fallback to reactivate if no supply ancestor is
        ' found below.
        Dim prev_sp = _active_supply

        sb._open_next_switch()

        sb.Internal.Update()

        ' If the board still has an active supply after opening, that supply's switch is closed on
        ' the other switchboard and the couplers are regrown. _undo_active is cleared for the
        ' duration and set again afterwards.
        If sb._is_active AndAlso sb.ActiveSupplyIndex <> -1 Then
            sb._undo_active = False

            sb.MakeClosedOtherSwitchboard(sb.ActiveSupplyIndex)

            _regrow_all_couplers(sb)

            sb._undo_active = True
        End If

        sb.ActiveSwitchboard.RaiseDrawConductor()


        ' This branch runs only when the active supply is hidden and the active switchboard's node
        ' is detached from the tree view. It searches from that node, starting with the node
        ' itself, up to the nearest supply.
        If _active_supply IsNot Nothing AndAlso _active_supply.IsHidden AndAlso sbb.TreeNode.TreeView Is Nothing Then
            Dim found As Boolean = False
            Dim p = sbb.TreeNode
            Dim _node1 As TreeNode = Nothing

            If TypeOf p Is supply Then
                _node1 = p
                found = True
            Else
                _node1 = p.Parent
            End If

            Do While _node1 IsNot Nothing
                If TypeOf _node1 Is supply Then
                    found = True
                    Exit Do
                End If

                _node1 = _node1.Parent
            Loop

            If found Then
                _activate_supply(_node1.ExtendedTag, False, False)
                If p IsNot Nothing AndAlso p.TreeView IsNot Nothing Then
                    TreeView.SelectedNode = p
                End If
            Else
                ' With no supply ancestor, the previous supply is reactivated, but only if it
                ' differs from the current one, still has a tag and is visible.
                If prev_sp IsNot Nothing Then
                    If prev_sp IsNot _active_supply Then
                        If prev_sp.ExtendedTag IsNot Nothing AndAlso Not prev_sp.IsHidden Then
                            _activate_supply(prev_sp.ExtendedTag, False, False)
                        End If
                    End If
                End If

            End If

        End If


        TreeView._RaiseNeedsEndUndo(_undo)

        _schematics_control._main.updatecalcs()
        _schematics_control._main.is_save()

        EnableLayout(_guid)

        Functions.SkipRaiseDrawConductor = _skip_raise_drawconductor

        ' Queued boards are redrawn after layout is re-enabled and the flag is restored, so their
        ' drawing is not suppressed.
        If _changed Then
            For Each c In changed_sbs
                c.ExtendedTag.RaiseDrawConductor()
            Next
        End If


    End Sub

#End Region

#Region "Public Method - Close switching action"

    ''' <summary>
    ''' Closes switch g on _supply_index. Outside source-supply deletion, a tie returned by
    ''' TieOfSwitch takes over the whole operation. Otherwise the user settles the ties fed by g
    ''' before the close, and the ties are resolved after it. Then couplers are regrown, layout is
    ''' requested, the tree is tidied and the change is committed. auto_close_all leaves out the
    ''' tree updates, selection and undo.
    ''' </summary>
    Public Sub _close_switch_action(g As Object, _supply_index As Integer, Optional withUndo As Boolean = True,
                                    Optional auto_close_all As Boolean = False, Optional for_source_supply_deletion As Boolean = False)

        Dim _undo As Integer

        If for_source_supply_deletion = False Then
            Dim p_sb As SwitchBoardOM = Nothing
            Dim tie = TieOfSwitch(g, _supply_index, p_sb)

            If tie IsNot Nothing Then
                ' Tie feeding records undo only for an interactive call, then returns without
                ' closing the switch here.
                _feed_board_through_tie(tie, p_sb, withUndo AndAlso Not auto_close_all)
                Exit Sub
            End If
        End If

        ' Ties fed by this switchboard: the user decides about them before the switch is closed.
        Dim affected_ties As List(Of TieConnection) = Nothing
        ' Ties are looked up only for SwitchBoardOM targets. For any other g, affected_ties stays
        ' Nothing.
        If TypeOf g Is SwitchBoardOM Then affected_ties = _ties_feeding(CType(g, SwitchBoardOM))

        ' Per-tie choice the user made in the pre-check. Nothing after asking means the user
        ' declined the whole operation - the close must not proceed.
        Dim tie_choices As Dictionary(Of TieConnection, Boolean) = Nothing
        If affected_ties IsNot Nothing AndAlso affected_ties.Count > 0 Then
            If withUndo AndAlso Not auto_close_all AndAlso Not for_source_supply_deletion Then
                Dim sb = CType(g, SwitchBoardOM)
                ' The index passed is the position among switchboards. Example: _supply_index 5
                ' minus number_ways 4 gives 1.
                tie_choices = _ask_ties_before_switching(affected_ties, sb, _supply_index - CInt(sb.Internal.number_ways))
                If tie_choices Is Nothing Then Exit Sub

            End If
        End If

        ' _begin_switching runs only for an interactive close on a board with ties. The Finally
        ' block pairs it with _end_switching even when an exception is thrown.
        Dim own_tie_substep = withUndo AndAlso Not auto_close_all AndAlso Not for_source_supply_deletion AndAlso _has_ties(TryCast(g, SwitchBoardOM))
        If own_tie_substep Then _begin_switching()
        Dim _guid As Guid
        Dim _layout_disabled As Boolean = False
        Dim _update_open As Boolean = False
        ' The zoom setting and redraw flag are saved so both the normal path and the Catch block
        ' can put them back.
        Dim _autozoom As Boolean = TreeView.ZoomToNodeAllow
        Dim _skip_raise_drawconductor As Boolean = Functions.SkipRaiseDrawConductor
        Try
            UnderOpenCloseSwitchFunctionality = True
            _guid = DisableLayout()
            ' _layout_disabled and _update_open track what has been switched off, so the Catch
            ' block undoes only those steps before rethrowing.
            _layout_disabled = True
            TreeView.ZoomToNodeAllow = False
            Functions.SkipRaiseDrawConductor = True

            If auto_close_all = False Then
                TreeView.BeginUpdate()
                _update_open = True
            End If
            If withUndo AndAlso auto_close_all = False Then TreeView._RaiseNeedsBeginUndo("Make closed Change supply " & g.TreeNode.Text, 1, _undo)
            TreeView.SkipTreeSelectEvent = True

            If for_source_supply_deletion = False Then
                ' The deletion path calls MakeClosed directly. Every other path goes through
                ' MakeClosedAdjusted.
                g.MakeClosedAdjusted(_supply_index)
            Else
                g.MakeClosed(_supply_index, False, False)
            End If

            ' Resolve the ties the user was asked about, now that the switch is closed.
            If affected_ties IsNot Nothing AndAlso affected_ties.Count > 0 Then
                ' tie_choices stays Nothing when the user was not asked, as in auto or deletion
                ' runs, and is then passed on as Nothing.
                _resolve_ties_after_switching(affected_ties, CType(g, SwitchBoardOM), withUndo AndAlso auto_close_all = False, tie_choices)
            End If

            Dim lay_central As Boolean = False
            If TypeOf g Is SwitchBoardOM AndAlso for_source_supply_deletion = False Then
                ' Central re-layout is checked first. The feeding-supply layout is tried only when
                ' central layout was not taken, so at most one of the two requests is raised
                ' later.
                lay_central = CType(g, SwitchBoardOM).ActiveSwitchboard._take_arrangement_layout_on_close()
            End If

            Dim lay_subs As Boolean = False

            If TypeOf g Is SwitchBoardOM AndAlso for_source_supply_deletion = False AndAlso lay_central = False Then

                Dim prox_sb As SwitchBoardOM = CType(g, SwitchBoardOM).ActiveSwitchboard

                If prox_sb IsNot Nothing AndAlso TypeOf prox_sb.ActiveSupply Is SwitchBoardOM Then

                    lay_subs = prox_sb._lay_out_by_feeding_supply()

                End If

            End If


            If TypeOf g Is SwitchBoardOM Then
                Dim ssb = CType(g, SwitchBoardOM)
                If ssb.IsCoupled Then
                    ' Coupled boards have their couplers regrown and their active switchboard
                    ' redrawn while redraws are still held back.
                    _regrow_all_couplers(ssb)
                    CType(g.ActiveSwitchboard, CircuitOM).RaiseDrawConductor()
                End If
            End If

            TreeView.SkipTreeSelectEvent = False
            Functions.SkipRaiseDrawConductor = _skip_raise_drawconductor
            ' Tie lines are redrawn only when the caller had not suppressed redraws and ties were
            ' looked up, even if the list is empty.
            If _skip_raise_drawconductor = False AndAlso Not affected_ties Is Nothing Then
                _redraw_all_tie_lines()
            End If

            If auto_close_all = False Then
                TreeView.SelectedNode = g.ActiveSwitchboard.TreeNode
                ' Only the first Spare sibling other than the selected node is removed,
                ' and only when the parent is a Supply and has more than one child.
                If Not TreeView.SelectedNode Is Nothing AndAlso Not TreeView.SelectedNode.Parent Is Nothing AndAlso TreeView.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.Supply Then
                    If TreeView.SelectedNode.Parent.Nodes.Count > 1 Then

                        Dim nodeToRemove As TreeNode = Nothing
                        For Each nd As TreeNode In TreeView.SelectedNode.Parent.Nodes
                            If nd IsNot TreeView.SelectedNode AndAlso nd.TreeNodeType = TreeNode.EnumTreeNodeType.Spare Then
                                nodeToRemove = nd
                                Exit For
                            End If
                        Next
                        If Not nodeToRemove Is Nothing Then
                            nodeToRemove.Remove()
                        End If
                    End If
                End If
                TreeView.EndUpdate()
                _update_open = False
            End If

            If withUndo AndAlso auto_close_all = False Then
                TreeView._RaiseNeedsEndUndo(_undo)
                ' A full supply recalculation and the save mark happen only on the interactive
                ' undo path.
                _schematics_control._main.RecalculateAllSupplies()
                _schematics_control._main.updatecalcs()
                _schematics_control._main.isSave = "*"
            End If
            EnableLayout(_guid)
            _layout_disabled = False
            ' Layout requests are raised only after EnableLayout has run.
            If lay_central Then
                CType(g, SwitchBoardOM).ActiveSwitchboard._obtain_central_switchboard().RaiseNeedLayout()
            ElseIf lay_subs Then
                CType(g, SwitchBoardOM).ActiveSwitchboard.RaiseNeedLayout()
            End If

            ' Conductors to incomers are drawn for every SwitchBoardOM target, auto mode included.
            If TypeOf g Is SwitchBoardOM Then _draw_conductors_to_incomers(CType(g, SwitchBoardOM))

            TreeView.ZoomToNodeAllow = _autozoom
            UnderOpenCloseSwitchFunctionality = False
        Catch
            TreeView.SkipTreeSelectEvent = False
            Functions.SkipRaiseDrawConductor = _skip_raise_drawconductor
            If _update_open Then TreeView.EndUpdate()
            If _layout_disabled Then EnableLayout(_guid)
            TreeView.ZoomToNodeAllow = _autozoom
            UnderOpenCloseSwitchFunctionality = False
            Throw
        Finally
            If own_tie_substep Then _end_switching()
        End Try

    End Sub

#End Region

#Region "Public Method - Check close switch for coupler parallel"

    ''' <summary>
    ''' Applies only when the active switchboard is fed by a SingleSourceOM whose supply has more
    ''' than one parallel source of either kind. In every other coupled switchboard, it closes each
    ''' switch whose single source lists this supply among its parallel sources. Each board that
    ''' changed is regrown once.
    ''' </summary>
    Public Sub CheckCloseSwitchForCouplerParallel(_switchboard As SwitchBoardOM)
        Dim all_switchboards As New List(Of SwitchBoardOM)
        Dim b As Boolean = False
        ' Fills all_switchboards with the coupled boards.
        _switchboard._optain_all_coupled_switchboards(all_switchboards, b, True, False)

        Dim _changed As New Dictionary(Of Object, Boolean)

        If TypeOf (_switchboard.ActiveSwitchboard.Supply) Is SingleSourceOM Then
            Dim sup As supply = _switchboard.ActiveSwitchboard.Supply.TreeNode

            If Not sup Is Nothing Then

                If sup.ParallelSourcesCount > 1 OrElse sup.ParallelNonIndenticalSourcesCount() > 1 Then

                    For Each swb In all_switchboards
                        If swb IsNot _switchboard.ActiveSwitchboard Then

                            For Each itm As SwitchBoardOM In swb.Switchboards

                                Dim ind As Integer = swb.Switchboards.IndexOf(itm)

                                If ind >= 0 Then
                                    ' Supplies is indexed by the switchboard's position in
                                    ' Switchboards, which treats the two lists as aligned.
                                    Dim circ = swb.Supplies(swb.Switchboards.IndexOf(itm))

                                    If TypeOf circ Is SingleSourceOM Then
                                        Dim sourceNode As supply = circ.TreeNode

                                        If sourceNode.ParallelSourcesCount() > 1 Then

                                            If sourceNode.ParallelSources.Contains(sup) Then

                                                Dim oldvalue = Functions.SkipRaiseDrawConductor
                                                Functions.SkipRaiseDrawConductor = True

                                                itm.Internal._make_closed(ind)
                                                ' The switch is closed on Internal, and _closed is
                                                ' also set through late binding. Conductor redraw is
                                                ' held back during both steps and restored
                                                ' afterwards.
                                                CObj(itm)._closed._val = True

                                                Functions.SkipRaiseDrawConductor = oldvalue
                                                If Not _changed.ContainsKey(swb) Then
                                                    _changed.Add(swb, True)
                                                End If

                                            End If
                                        End If

                                        ' The identical and non-identical checks may both close
                                        ' the same switch. The dictionary keeps each board to a
                                        ' single regrow.
                                        If sourceNode.ParallelNonIndenticalSourcesCount() > 1 Then

                                            If sourceNode.ParallelNonIndenticalSources.Contains(sup) Then

                                                Dim oldvalue = Functions.SkipRaiseDrawConductor
                                                Functions.SkipRaiseDrawConductor = True


                                                itm.Internal._make_closed(ind)
                                                CObj(itm)._closed._val = True

                                                Functions.SkipRaiseDrawConductor = oldvalue
                                                If Not _changed.ContainsKey(swb) Then
                                                    _changed.Add(swb, True)
                                                End If

                                            End If


                                        End If


                                    End If
                                End If

                            Next
                        End If
                    Next


                End If
            End If
            ' Regrowing happens after all closures, and only for changed boards other than the
            ' active switchboard.
            For Each sbb In all_switchboards
                If sbb IsNot _switchboard.ActiveSwitchboard AndAlso _changed.ContainsKey(sbb) Then
                    sbb.Regrow()
                End If
            Next

        End If
    End Sub

#End Region

#Region "Public Method - Multi Selection doen not allow than untether and tether"

    ''' <summary>
    ''' Check if the feeder for tether or untether is cross page
    ''' </summary>
    Public Function AllowMultiSelectionAction(action As String, circuit As CircuitOM) As Boolean

        ' Only Untether, Tether and Create page are restricted. They are refused when the circuit
        ' has a layer entry or its tree parent is a supply. Every other action returns True.
        If action = "Untether" OrElse action = "Tether" OrElse action = "Create page" Then

            If _layers_dictionary.ContainsKey(circuit) Then
                Return False
            End If

            If Not circuit.TreeNode Is Nothing AndAlso TypeOf circuit.TreeNode.Parent Is supply Then
                Return False
            End If
        End If
        Return True
    End Function

#End Region

#Region "Public method - checks in multi selection if tretuired circuit_om is preswed"

    ''' <summary>
    ''' Returns True when any selection allowed by AllowInSelection is a CustomFeeder whose ref
    ''' node's ExtendedTag is the same object as _c. An empty selection returns False.
    ''' </summary>
    Public Function MultiSelectionContainsCircuit(_c As CircuitOM) As Boolean

        For Each b In _schematics_control._multi_selections
            If _schematics_control.AllowInSelection(b) AndAlso TypeOf b Is CustomFeeder Then
                If CType(b, CustomFeeder).ref.TreeNode.ExtendedTag Is _c Then
                    Return True
                End If
            End If

        Next

        Return False
    End Function

#End Region

End Class
