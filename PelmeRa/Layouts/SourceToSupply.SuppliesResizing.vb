' Detaches a switchboard from the layout that feeds it, and grows, shrinks, clears and creates the
' supply slots and their child switchboards. _supplies, _supplies_indices, _switchboards and the
' per-slot references are parallel per-slot stores, so resizing code changes them together.
' Mutating methods call _check_undo before they change anything. Orphaning turns off tree-select
' events, conductor redraws and layout while it rewires the previous layout manager. It restores
' all three in nested Finally blocks, so an exception part-way still leaves the tree and layout
' usable.
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        Public Sub _prepare_to_be_orphaned() Implements Primitives.LayoutOM._prepare_to_be_orphaned, Primitives.SwitchBoardOM._prepare_to_be_orphaned

            ' Supply count and _number() are read before any unlinking, because their product is
            ' later passed to MakeClosed.
            Dim supplies_count = _supplies.Count
            Dim prev = _number()

            ' The group and layout manager are captured now because they are still needed in the
            ' Finally blocks after this board has been detached from its neighbours.
            Dim _previous_internal_layout = Me.Group
            Dim active_previous = CType(_get_active_previous(), SwitchBoardOM)
            If active_previous IsNot Nothing Then
                active_previous._remove_next_switchboard(True)
            End If
            If _get_active_next() IsNot Nothing Then
                _remove_next_switchboard(True)
            End If

            Dim _previous_layout_manager = LayoutManager

            Dim _controllem = Me._obtain_root_container()

            Dim run_layout As Boolean = True
            Dim old_skip_tree_select_event = _controllem.TreeView.SkipTreeSelectEvent


            Try
                _controllem.TreeView.SkipTreeSelectEvent = True
                Dim old_skip_raise_draw_conductor = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                Try
                    ' Conductor redraw events are suppressed only when there is at most one
                    ' supply; the outer Finally redraws the circuits of a compacted previous
                    ' manager afterwards.
                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = Supplies.Count <= 1
                    ' The guid returned by DisableLayout is handed back to EnableLayout in the
                    ' Finally block, so layout resumes even if the rewiring throws.
                    Dim _current_guid = _controllem.DisableLayout()
                    Dim _fallback_spare_node As element = Nothing
                    Dim _fallback_node_index As Integer = -1
                    Try

                        If TypeOf _previous_layout_manager Is SwitchBoardOM Then
                            Dim _previous_sb = CType(_previous_layout_manager, SwitchBoardOM)
                            ' With a single supply, and the board not taken out of ties, the
                            ' active switchboard's node in the parent board is replaced by a new
                            ' "Spare" element that copies its type and colour.
                            If Supplies.Count <= 1 AndAlso Not _controllem._taken_out_of_ties(Me) Then
                                _fallback_spare_node = New element
                                _fallback_spare_node._kind = "1000"
                                _fallback_spare_node._PlanPrefix = "Spare"
                                _fallback_spare_node._useCPD = False
                                _fallback_spare_node.type = CType(ActiveSwitchboard.TreeNode, element).type
                                _fallback_spare_node.__color = CType(ActiveSwitchboard.TreeNode, element).__color
                                Dim switchboard_node As DistributionBoard = CType(_previous_sb.TreeNode, DistributionBoard)
                                Dim _previous_supply = CType(_previous_layout_manager, CircuitOM)
                                ' IndexOf gives the circuit index in the parent's Circuits; a
                                ' negative result means the active switchboard is not a child of
                                ' the parent, so the spare is dropped (the Else branch below).
                                _fallback_node_index = _previous_sb.Circuits.IndexOf(ActiveSwitchboard)
                                If _fallback_node_index >= 0 Then
                                    Dim _to_delete As New List(Of ElectricalOMCommon.spare)

                                    For Each node As Tree.TreeNode In switchboard_node.Nodes
                                        If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                                            Dim _spare As ElectricalOMCommon.spare = node
                                            If _spare._auto_node Then
                                                _to_delete.Add(_spare)
                                            End If
                                        End If
                                    Next
                                    For Each _spare In _to_delete
                                        _spare.Remove()
                                    Next

                                    ' The circuit index is turned into a tree-node index after the
                                    ' auto spares are gone, so that the insert position matches
                                    ' the node list as it now stands.
                                    _fallback_node_index = CInt(CType(_previous_sb, GroupOM)._find_node_index_from_real_index_for_orphan_functions(CUInt(_fallback_node_index), Nothing))
                                    ' Clearing run_layout skips the relayout in Finally on this
                                    ' path.
                                    run_layout = False
                                    ' The circuit add/remove handler on the parent's tag is
                                    ' disabled only while the switchboard node is removed; it is
                                    ' turned back on before the spare is inserted.
                                    CType(switchboard_node.Tag, Object)._disable_circuit_add_remove_handler = True
                                    ActiveSwitchboard.TreeNode.RemoveWithCircuit()
                                    CType(switchboard_node.Tag, Object)._disable_circuit_add_remove_handler = False
                                    switchboard_node.Nodes.Insert(_fallback_node_index, _fallback_spare_node)
                                Else
                                    _fallback_spare_node = Nothing
                                End If

                            End If

                        End If


                        Dim _count_supplies As Integer = _controllem.Atoms.Count


                        Dim swb_list As New List(Of SwitchBoardOM)
                        ' Only non-Nothing switchboards go into swb_list, so _has_switchboards is
                        ' True exactly when the list is not empty.
                        For Each item In Switchboards
                            If item IsNot Nothing Then swb_list.Add(CType(item, SwitchBoardOM))
                        Next

                        Dim _has_switchboards As Boolean = swb_list.Any(Function(el As SwitchBoardOM) el IsNot Nothing)

                        InstallPowerSupplyLast(_obtain_root_container, CType(TreeNode, element).type, False, CType(TreeNode, element).DC, False)

                        Dim _count_circuits As Integer = _controllem.Atoms.Count

                        ' Example: 2 supplies and _number() of 3 pass 6 to MakeClosed.
                        MakeClosed(CUInt(supplies_count * prev), False, True)

                        Dim _count_deleted_circuits As Integer = _controllem.Atoms.Count
                        If _has_switchboards Then
                            ' Each remaining child switchboard is removed from the active
                            ' switchboard by looking up its current slot; one that is not found
                            ' (-1) is skipped.
                            For Each item In swb_list
                                Dim index As Integer = ActiveSwitchboard.Switchboards.IndexOf(item)
                                If index >= 0 Then
                                    ActiveSwitchboard._RemoveSupply(CUInt(index))
                                End If
                            Next

                            Dim _l_active_switchboard = ActiveSwitchboard
                            ' The first slot that holds a switchboard and whose supply is the
                            ' active supply becomes the layout manager slot.
                            ' _change_layout_manager is called only if that slot is not already
                            ' LayoutManagerSupplyIndex, and the loop stops at the first match.
                            For i As Integer = 0 To _l_active_switchboard.Switchboards.Length - 1
                                If _l_active_switchboard.Switchboards(CUInt(i)) IsNot Nothing AndAlso _l_active_switchboard.Supplies(CUInt(i)) Is _l_active_switchboard.ActiveSupply Then
                                    If _l_active_switchboard.LayoutManagerSupplyIndex = i Then

                                    Else
                                        _l_active_switchboard._change_layout_manager(_l_active_switchboard.ActiveSupply, CUInt(_l_active_switchboard.SuppliesIndexesArray(i)), CUInt(i))
                                    End If
                                    Exit For
                                End If
                            Next


                        Else

                            ' With no child switchboards, slot 0 is removed once for every supply
                            ' counted on entry.
                            For i = 0 To supplies_count - 1
                                ActiveSwitchboard._RemoveSupply(0)
                            Next

                        End If


                    Finally
                        ' The spare is taken out and inserted again with the handler off, at its
                        ' computed index or at 0 if that index is negative. Connections of the
                        ' parent are then reset from the layout index of every child circuit that
                        ' the layout knows (index >= 0).
                        If _fallback_spare_node IsNot Nothing Then
                            Dim switchboard_node As Tree.TreeNode = CType(_previous_layout_manager, SwitchBoardOM).TreeNode
                            CType(switchboard_node.Tag, Object)._disable_circuit_add_remove_handler = True
                            _fallback_spare_node.RemoveWithCircuit()

                            If _fallback_node_index < 0 Then _fallback_node_index = 0
                            switchboard_node.Nodes.Insert(_fallback_node_index, _fallback_spare_node)
                            CType(switchboard_node.Tag, Object)._disable_circuit_add_remove_handler = False

                            For Each child_node As element In switchboard_node.Nodes
                                Dim child_spare = CType(child_node.ExtendedTag, CircuitOM)
                                Dim supply_real_child_index = CType(switchboard_node.ExtendedTag, LayoutOM)._index_of(child_spare)
                                If supply_real_child_index >= 0 Then _previous_layout_manager._reset_connections_from_index(CUInt(supply_real_child_index))
                            Next
                        End If

                        ' Relayout of the previous manager and group runs only when the spare
                        ' replacement did not happen.
                        If run_layout Then
                            If _previous_layout_manager IsNot Nothing Then _previous_layout_manager._RunLayout(True)
                            If _previous_internal_layout IsNot Nothing Then _previous_internal_layout.Layout(True)
                        End If
                        _controllem.TreeView.SkipTreeSelectEvent = old_skip_tree_select_event
                        _controllem.EnableLayout(_current_guid)
                    End Try
                Finally
                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old_skip_raise_draw_conductor
                    ' Draw-conductor events were possibly suppressed above, so in compacted mode
                    ' every circuit of the previous manager is told to redraw once the flag is
                    ' restored.
                    If _previous_layout_manager IsNot Nothing AndAlso _previous_layout_manager.CompactedMode Then

                        For Each cm As CircuitOM In _previous_layout_manager.Circuits
                            cm.RaiseDrawConductor()
                        Next
                    End If

                End Try

            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Grows the parallel supply stores when slot u is out of range or not free for the
        ''' supply's phase. Way containers grow to the next multiple of three above u: u=4 gives
        ''' 4+3-1=6, u=3 gives 6 and u=6 gives 9. Other containers grow to u+1.
        ''' </summary>
        Protected Sub _handle_resizing(supply As CircuitOM, u As UInteger)
            If Not (u < _supplies.Length And _supplies._available_index(u, supply.Phase)) Then
                _check_undo()
                If TypeOf _supplies Is WaysContainer(Of CircuitOM) Then
                    Dim to_resize As Long = u + 3 - (u Mod 3)
                    _resize_supply_container(CUInt(to_resize))

                    _resize_supplies_indices(CUInt(to_resize))
                    _switchboards._resize(CUInt(to_resize))
                    _resize_references(CUInt(to_resize))
                Else
                    _resize_supply_container(u + 1)
                    _resize_supplies_indices(u + 1)
                    _switchboards._resize(u + 1)
                    _resize_references(u + 1)
                End If

            End If
        End Sub

        ''' <summary>
        ''' Creates and returns a new lock guid only when no lock is held; _create_switchboard hands
        ''' that guid to EnableSuppliesDocuments around the assignment of Document.
        ''' </summary>
        Protected Function DisableSuppliesDocuments() As Guid
            If _disable_supplies_lock Is Nothing Then
                _disable_supplies_lock = Guid.NewGuid()
                Return CType(_disable_supplies_lock, Guid)
            End If
        End Function

        ''' <summary>
        ''' Clones this board for a new supply and gives it a copied distribution-circuit node. The
        ''' node is copied from given_node, or from the first child switchboard of the active
        ''' switchboard when there is one, or else from this board's own node. The clone and the
        ''' node are linked both ways and the node gets a unique id.
        ''' </summary>
        Protected Function _create_switchboard(Optional given_node As DistributionBoard = Nothing) As SourceToSupply(Of SourceType, ContainerType)
            _check_undo()



            Dim _result As SourceToSupply(Of SourceType, ContainerType) = CType(clone_for_new_supply(), SourceToSupply(Of SourceType, ContainerType))
            Dim _source_node As Tree.TreeNode
            If ActiveSwitchboard IsNot Nothing AndAlso ActiveSwitchboard.Switchboards.Length > 0 AndAlso ActiveSwitchboard.Switchboards(0) IsNot Nothing Then
                If given_node Is Nothing Then given_node = CType(ActiveSwitchboard.Switchboards(0).TreeNode, DistributionBoard)
                _obtain_tree_view.NeedCopyDistributionCircuit(CType(given_node, Tree.TreeNode), _source_node)
            Else

                If given_node Is Nothing Then given_node = CType(TreeNode, DistributionBoard)
                _obtain_tree_view.NeedCopyDistributionCircuit(CType(given_node, Tree.TreeNode), _source_node)
            End If
            ElectricalOMCommon.Functions._apply_unique_id(CType(_source_node, Object))
            _result.TreeNode = _source_node
            _source_node.ExtendedTag = _result


            Dim _guid = _result.DisableSuppliesDocuments()
            ' Document is set inside the Disable/Enable pair so that the supplies are not handled
            ' during the assignment.
            _result.Document = Document
            _result.EnableSuppliesDocuments(_guid)
            _result.RemoveFigure()

            ' The clone is reset to not deleted, put on this board's layer, and made to share
            ' objects with this board.
            _result.Internal.Deleted = False
            _result.Internal.Layer = (Layer(False))
            _result._point_to_same_objects(Me)

            Return _result

        End Function

        ''' <summary>
        ''' Builds the switchboard placed at supply slot u and registers it in _switchboards at u,
        ''' with undo turned on for the new board.
        ''' </summary>
        Public Sub _create_switchboard_for_supply(supply As CircuitOM, u As UInteger)
            _check_undo()
            Dim newsw As SourceToSupply(Of SourceType, ContainerType) = _create_switchboard(supply.given_node_for_create_switchboard_for_supply)
            ' Protective device data is copied from the former active switchboard only when this
            ' board is not in its own _switchboards list and the supply gave no node.
            If Not _switchboards.Contains(Me) AndAlso supply.given_node_for_create_switchboard_for_supply Is Nothing Then
                newsw._copy_protective_devices_information(_former_active_switchboard._val.TreeNode)
            End If

            _set_switchboard_for_supply(supply, newsw)

            Try
                ' For a single-phase new board fed by a plain element node (kind "0", not a
                ' switchboard or busbar), the new board takes the colour of the child node at slot
                ' u. Any exception in this colour step is ignored, so the board is still added.
                If newsw IsNot Nothing AndAlso newsw._single_ph() AndAlso TypeOf supply IsNot SwitchBoardOM AndAlso supply.TreeNode IsNot Nothing AndAlso supply.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                    Dim node As DistributionBoard = CType(supply.TreeNode, DistributionBoard)

                    If node.kind = "0" AndAlso node.isSwitchboard = False AndAlso node.BusBarTrunkingSection = False AndAlso node.BusBarTrunkingSystem = False Then

                        Dim real_child_index As UInteger = CType(supply, GroupOM)._find_node_index_from_real_index(u, Nothing)
                        Dim child_element As element = CType(CType(node, Tree.TreeNode).Nodes(CInt(real_child_index)), element)
                        If CType(newsw.TreeNode, element).__color <> child_element.Color Then CType(newsw.TreeNode, element).__color = child_element.Color

                    End If
                End If
            Catch ex As Exception

            End Try

            _switchboards.AddAt(u, newsw)

            newsw._undo_active = True
        End Sub

        ''' <summary>
        ''' ReDim takes an upper bound, so u=2 gives three indices, which matches the three supply
        ''' slots in _clear_supplies_for_copy.
        ''' </summary>
        Protected Sub _redim_preserve_supplies_indices(u As UInteger)
            ReDim Preserve _supplies_indices(CType(u, Integer))
            _mirror_other_switchboards()
        End Sub

        ''' <summary>
        ''' Only grows the indices array to length u; a larger array is kept as it is.
        ''' </summary>
        Protected Sub _resize_supplies_indices(u As UInteger)

            If (u - 1) >= _supplies_indices.Length Then ReDim Preserve _supplies_indices(CInt(u) - 1)
        End Sub


        ''' <summary>
        ''' Does nothing while copying for undo. Otherwise it disposes all supplies and cuts the
        ''' supply stores back to three slots for way containers or one slot for others. It then
        ''' leaves the board standalone: only itself in _switchboards, fresh neighbour pointers,
        ''' central, with no active supply and open.
        ''' </summary>
        Public Sub _clear_supplies_for_copy() Implements Primitives.SwitchBoardOM._clear_supplies_for_copy
            If Not CopyingForUndo Then
                _check_undo()

                Internal._remove_all_coupler_devices()
                For Each item In _supplies
                    item.Dispose()
                Next

                If TypeOf _supplies Is WaysContainer(Of CircuitOM) OrElse TypeOf _supplies Is WaysContainerPair(Of CircuitOM) Then
                    _supplies._resize(3)
                    _redim_preserve_supplies_indices(2)
                    Internal._resize(3, FeederSide.two)
                    Internal._remove_all_devices(0, FeederSide.two)
                    Internal._remove_all_devices(1, FeederSide.two)
                    Internal._remove_all_devices(2, FeederSide.two)
                Else
                    _supplies._resize(1)
                    _redim_preserve_supplies_indices(0)
                    Internal._resize(1, FeederSide.two)
                    Internal._remove_all_devices(0, FeederSide.two)
                End If
                _supplies.Clear()


                _switchboards.Clear()
                _switchboards.Insert(0, Me)

                _next_switchboard = New Ptr(Of SwitchBoardOM)
                _previous_switchboard = New Ptr(Of SwitchBoardOM)
                _switchboard_next = New Ptr(Of SwitchBoardOM)
                _switchboard_previous = New Ptr(Of SwitchBoardOM)
                _central_switchboard = New Ptr(Of Boolean)(True)

                _active_supply._val = Nothing
                _active_supply_index._val = 0
                _closed._val = False

                DeleteConductors()

                Internal._find_and_remove_switch(0)
                NoRegrow = False
            End If
        End Sub

        ''' <summary>
        ''' Shrinks the supply container by one slot for the listed three-phase variants and by
        ''' three otherwise, then resizes references and side two to match.
        ''' </summary>
        Public Sub _handle_resizing_for_removal()
            _check_undo()

            Dim new_size As Integer
            If Phase = ElectricalOMCommon.Elements.Phase._3 OrElse Phase = ElectricalOMCommon.Elements.Phase._2_3 OrElse Phase = ElectricalOMCommon.Elements.Phase._2_3_4 Then
                new_size = CType(_supplies.Length, Integer) - 1
            Else
                new_size = CType(_supplies.Length, Integer) - 3
            End If

            _supplies._resize(CUInt(new_size))

            _resize_references(CUInt(new_size))
            _resize_side_two()

        End Sub

        ''' <summary>
        ''' u counts atoms first, so with 4 atoms u=6 means supply 2. The active supply cannot be
        ''' removed until its switch is opened.
        ''' </summary>
        Public Function CanRemoveSupply(u As Integer) As Boolean
            u -= Atoms.Length
            If u = _active_supply_index._val Then
                MessageBox.Show("Please first deactivate the supply (open the switch)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Indices at or past the atom count are turned into supply indices. A lower index removes
        ''' a supply, unchanged, only when the call comes from hidden coupling.
        ''' </summary>
        Public Sub RemoveSupplyAdjusted(u As UInteger, Optional from_hiden_coupling As Boolean = False)
            _check_undo()

            If (CType(u, Integer) - Atoms.Length) >= 0 Then
                u -= Atoms.Length
                RemoveSupply(u)
            Else
                If from_hiden_coupling Then
                    RemoveSupply(u)
                End If
            End If
        End Sub

        Protected Sub _reorder_supplies_internal()
        End Sub



    End Class

End Namespace
