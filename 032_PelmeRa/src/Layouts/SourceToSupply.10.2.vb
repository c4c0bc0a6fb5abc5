Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports PelmeRa.Groups

Namespace Layouts

    ''' <summary>
    ''' A switchboard whose supply is chosen among several linked sources. Closing or opening a
    ''' supply path moves the active role and the tree and drawing state between the linked boards.
    ''' </summary>
    <Serializable()>
    Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {New, Groups.BasicContainer(Of Primitives.CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM, ISerializable

        Public Overridable Shadows Sub MakeClosed(ByVal u As UInteger, ByVal for_parallel As Boolean, Optional ByVal for_make_orphand As Boolean = False) Implements Primitives.SwitchBoardOM.MakeClosed
            _check_undo()
            Dim _conductor_padding_group As RootContainer = _obtain_root_container()

            ' _switchboards and _supplies are indexed in parallel by u. An empty slot returns
            ' before any board or drawing state is touched.
            Dim _from_switchboard As SourceToSupply(Of SourceType, ContainerType) = _switchboards.Item(u)
            If _from_switchboard Is Nothing Then Return

            ' Before closing, every busbar trunking section supplying a board in the chain is
            ' marked as occupied by a switchboard.
            _btsection_care(_from_switchboard)
            _coupling_swb_care(_from_switchboard)

            _pre_activation()

            ' Parallel closes skip copying tree node properties here and skip following the
            ' current path below.
            If Not for_parallel Then
                copy_treenode_properties()
            End If

            ' The previous flag value is restored only in the orphan case, since only that case
            ' changes it.
            Dim prev_skipdraw As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
            If for_make_orphand Then ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True

            ' Auto spare nodes are cleared on the supply before closing. For parallel-capable
            ' boards they are set again on the active supply at the end.
            If TypeOf _supplies.Item(u) Is Primitives.SwitchBoardOM Then DirectCast(_supplies.Item(u), Primitives.SwitchBoardOM).ClearAutoSpareNodes()
            Dim _id As Guid
            _open_close_pre_op(_id, _conductor_padding_group, _from_switchboard, False, False)

            _from_switchboard.MakeClosedOtherSwitchboard(u)

            _make_closed_post_op(_from_switchboard, _supplies.Item(u), _supplies_indices(u), _conductor_padding_group, _id)

            If for_make_orphand Then ElectricalOMCommon.Functions.SkipRaiseDrawConductor = prev_skipdraw

            If Not for_parallel Then
                _from_switchboard._follow_passage_of_current()
            End If

            If TypeOf TreeNode Is ElectricalOMCommon.db AndAlso DirectCast(TreeNode, ElectricalOMCommon.db).AllowParallelSources Then
                If Not IsCoupled Then
                    If Not ActiveSwitchboard Is Nothing AndAlso TypeOf ActiveSwitchboard.TreeNode Is ElectricalOMCommon.db Then ''i want to assign loads on the others if ACTIVE 
                        ' Loads are reassigned only when the board is not being made an orphan.
                        If Not for_make_orphand Then
                            Try
                                ActiveSwitchboard.GeneralDescription(False)
                                If TypeOf (ActiveSwitchboard.ActiveSupply) Is Primitives.SwitchBoardOM Then
                                    Dim asw As Primitives.SwitchBoardOM = ActiveSwitchboard.ActiveSupply
                                    asw.SetSpareAutonodes()
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If 'i want to assign loads on the others if ACTIVE 
                End If
            End If
        End Sub

        Public Sub _btsection_care(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            For Each item As Primitives.SwitchBoardOM In switchboard.Switchboards
                For Each itel1 As Primitives.CircuitOM In item.Supplies
                    If TypeOf itel1 Is BusBarTrunkingSectionOM Then
                        Dim btsectio As BusBarTrunkingSectionOM = itel1
                        btsectio.HasOccupiedSupplyBySwitchboard = True
                    End If
                Next
            Next
        End Sub

        Public Sub _coupling_swb_care(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            ' Runs only on coupled boards whose own tree node and the active board's tree node are
            ' both db. It copies from the active board to the given board.
            If IsCoupled AndAlso TypeOf switchboard.TreeNode Is ElectricalOMCommon.db AndAlso TypeOf ActiveSwitchboard.TreeNode Is ElectricalOMCommon.db Then
                _copy_node_properties_internal(DirectCast(ActiveSwitchboard.TreeNode, ElectricalOMCommon.db), DirectCast(switchboard.TreeNode, ElectricalOMCommon.db))

            End If
        End Sub
        ''' <summary>
        ''' Swaps roles while copying: the target's outgoing device usage, settings and RCD data
        ''' come from the source's incomer fields, and its incomer fields come from the source's
        ''' outgoing ones.
        ''' </summary>
        Protected Sub _exchange_couple_switchboard_devices(_from_node As ElectricalOMCommon.db, _to_node As ElectricalOMCommon.db)
            _to_node._use_rcd = _from_node._useIncomerEarth
            _to_node._useCPD = _from_node._useIncomerSC

            _to_node._useIncomerEarth = _from_node.use_rcd
            _to_node._useIncomerSC = _from_node.useCPD

            _to_node._DeviceSettingsIncomer = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node._DeviceSettings, False)
            _to_node._PDSCIncomerId = _from_node._PDSCId

            _to_node._DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInIncomerSC, _from_node._DeviceSettingsIncomer, False)
            _to_node._PDSCId = _from_node._PDSCIncomerId

            _to_node._CPDPoles = _from_node.CPDPoles
            _to_node._RCDId = _from_node._RCDIncomerId
            _to_node._Inn_RCD = _from_node.IncomerInn_RCD
            _to_node._RCDAdjustableSec = _from_node.IncomerRCDAdjustableSec

            _to_node._RCDIncomerId = _from_node._RCDId
            _to_node._IncomerInn_RCD = _from_node.Inn_RCD
            _to_node._IncomerRCDAdjustableSec = _from_node.RCDAdjustableSec

            _to_node._mirror_conductor(_from_node, False)

            ' Both writes are needed: the field is set to True first, so assigning False through
            ' the property is always a change from True, whatever the target held before.
            If Not _from_node.HideConductor Then
                _to_node._HideConductor = True
                _to_node.HideConductor = False
            End If
        End Sub

        ''' <summary>
        ''' Copies device usage flags in the same role: outgoing to outgoing and incomer to incomer.
        ''' </summary>
        Protected Sub _copy_node_protective_devices_usage_internal(_from_node As ElectricalOMCommon.db, _to_node As ElectricalOMCommon.db)
            _to_node._use_rcd = _from_node.use_rcd
            _to_node._useCPD = _from_node.useCPD

            _to_node._useIncomerEarth = _from_node.useIncomerEarth
            _to_node._useIncomerSC = _from_node.useIncomerSC

            _to_node._use_isolating_switch = _from_node.use_isolating_switch
            _to_node._isolating_switch_ampare = _from_node._isolating_switch_ampare
        End Sub
        ''' <summary>
        ''' Same-role counterpart of _exchange_couple_switchboard_devices: incomer settings go to
        ''' incomer and outgoing settings go to outgoing.
        ''' </summary>
        Protected Sub _copy_node_protective_devices_ids(_from_node As ElectricalOMCommon.db, _to_node As ElectricalOMCommon.db)
            _to_node._DeviceSettingsIncomer = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInIncomerSC, _from_node._DeviceSettingsIncomer, False)
            _to_node._PDSCIncomerId = _from_node._PDSCIncomerId.Clone()
            _to_node._DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node._DeviceSettings, False)
            _to_node._PDSCId = _from_node._PDSCId.Clone()
            _to_node._CPDPoles = _from_node.CPDPoles
            _to_node._RCDId = _from_node._RCDId.Clone()
            _to_node._Inn_RCD = _from_node.Inn_RCD
            _to_node._RCDAdjustableSec = _from_node.RCDAdjustableSec
            _to_node._RCDIncomerId = _from_node._RCDIncomerId.Clone()

            _to_node._IncomerInn_RCD = _from_node.IncomerInn_RCD
            _to_node._IncomerRCDAdjustableSec = _from_node.IncomerRCDAdjustableSec
        End Sub
        Protected Sub _copy_node_properties_internal(_from_node As ElectricalOMCommon.db, _to_node As ElectricalOMCommon.db)
            Dim _tree_view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
            ' The replacement action is raised on the target before any of its fields are
            ' overwritten.
            _tree_view.RaiseNeedsReplacementAction(_to_node)

            _to_node._Description = _from_node._Description
            _to_node._PlanPrefix = _from_node._PlanPrefix
            _to_node.ExcBOQ = _from_node.ExcBOQ
            _to_node.Mounting = _from_node.Mounting
            _to_node.IPRating = _from_node.IPRating
            _to_node.BoardRating = _from_node.BoardRating
            _to_node.BoardFaultLevel = _from_node.BoardFaultLevel
            _to_node.Classification = _from_node.Classification
            _to_node.DrawingNo = _from_node.DrawingNo
            _to_node.CostingCode = _from_node.CostingCode
            _to_node._EqTag = _from_node._EqTag
            _to_node._EqTagColor = _from_node._EqTagColor
            _to_node.PremisesSettings = _from_node.PremisesSettings.Clone
            _to_node.VoltDropSetting = _from_node.VoltDropSetting
            _to_node.vold_drop_percentage = _from_node.vold_drop_percentage
            _to_node._RCD_Backup = _from_node._RCD_Backup
            _to_node.Notes = _from_node.Notes
            ' Kind-specific fields are copied only for kind "101", kind "104" or transformers.
            ' Because this is an ElseIf chain, transformer fields are copied only when the kind is
            ' neither of the other two.
            If _from_node.kind = "101" Then
                _to_node.TransferSwitchLoad = _from_node.TransferSwitchLoad
            ElseIf _from_node.kind = "104" Then
                _to_node.UPS_Charging_Current = _from_node.UPS_Charging_Current
                _to_node.UPS_Harmonics_Per = _from_node.UPS_Harmonics_Per
                _to_node._UPS_KVA = _from_node._UPS_KVA
                _to_node.UPS_pf = _from_node.UPS_pf
                _to_node.Use_UPS_pf = _from_node.Use_UPS_pf
                _to_node.UPS_Eff = _from_node.UPS_Eff
                _to_node.UPS_CapacitorCharging = _from_node.UPS_CapacitorCharging
                _to_node.UPS_R = _from_node.UPS_R
            ElseIf _from_node.IsTransformer Then
                _to_node._TransformerCTE = _from_node._TransformerCTE
                _to_node._TransformerIsolated = _from_node._TransformerIsolated
                _to_node._TransformerVoltsPhase = _from_node._TransformerVoltsPhase
                _to_node._TransformerZ_per = _from_node._TransformerZ_per
                _to_node._TransformerVDIncludeSource = _from_node._TransformerVDIncludeSource

                _to_node._TransformerKVA = _from_node._TransformerKVA
                _to_node._TransformerCosf = _from_node._TransformerCosf
                _to_node._TransformerIpf = _from_node._TransformerIpf
                _to_node.TransformerVoltDrop = _from_node.TransformerVoltDrop

                _to_node._TransformerInrush = _from_node._TransformerInrush
                _to_node._TransformerDetails = _from_node._TransformerDetails
                _to_node._TransformerInrushDuration = _from_node._TransformerInrushDuration
                _to_node._TransformerConnection = _from_node._TransformerConnection
                _to_node._TxInrushLimit = _from_node._TxInrushLimit
            End If
        End Sub

        Protected Sub copy_treenode_properties()
            If Not _former_active_switchboard._val Is Nothing Then
                Dim _node As ElectricalOMCommon.db = _former_active_switchboard._val.TreeNode
                For Each item2 As Primitives.CircuitOM In _former_active_switchboard._val.Switchboards
                    ' The former active board appears in its own Switchboards list. It is skipped
                    ' because it is the source of the copied properties.
                    If item2 Is _former_active_switchboard._val Then Continue For
                    Dim _to_node As Tree.TreeNode = item2.TreeNode
                    _copy_node_properties_internal(_node, _to_node)
                Next
            End If

        End Sub
        Protected Overrides Function _regrow_for_extension_condition() As Boolean
            ' And evaluates both operands, so the base condition is always called. Regrowing is
            ' refused while the supply is changing.
            Return MyBase._regrow_for_extension_condition() And Not _changing_supply
        End Function

        Protected Sub _cable_symbolization_internal()
            _check_undo()
            If _active_switchboard Then
                Dim _label As String = TreeNode.CableLabelForSchematic
                Dim _next_switchboard As SwitchBoardOM = _get_active_next()

                ' The label is queued on this board's Internal when the active supply is the next
                ' board. When it is the previous board, the label is queued on that board's
                ' Internal. Otherwise it is queued by the active supply index.
                If _active_supply._val Is _next_switchboard Then
                    Internal._conductor_label_q_next(_label)
                Else
                    _next_switchboard = _get_active_previous()
                    If _active_supply._val Is _next_switchboard Then
                        _next_switchboard.Internal._conductor_label_q_previous(_label)
                    Else
                        Dim _supply_index As Integer = _active_supply_index._val
                        Internal._conductor_label_q(_supply_index, _label)
                    End If
                End If
                RefreshPlaceHoldersCableLabels()
            End If
        End Sub
        Public Sub RefreshPlaceHoldersCableLabels()
            ' Only the active switchboard with a group refreshes placeholder cable labels.
            If Not Group Is Nothing AndAlso _active_switchboard Then
                Group._db_cable_change(Me)
            End If

        End Sub
        Public Overrides Sub CableSymbolization(Optional ByVal redraw As Boolean = True)
            _check_undo()
            _cable_symbolization_internal()
        End Sub

        Protected Sub _make_open_internal(ByVal _other_board As SourceToSupply(Of SourceType, ContainerType), Optional ByRef _index As Integer = 0)
            'Only two possibilities for ACTIVE switchboard: 1) SOURCE TO SUPPLY:=NEXT, 2) SUPPLY_(SOURCE) TO SOURCE:=PREVIOUS (this board to the source)
            'Remark: _source_supply array must have one and only element, namely, THE SOURCE OBJECT that overrides or redefines ACTIVE SUPPLY property so that
            'it always refers to ONLY SOURCE 
            _check_undo()
            ' Read the index before _make_active_supply(Nothing, -1) resets it. A value of -1
            ' means there was no active supply, and then no supply nodes are marked occupied.
            _index = _active_supply_index._val
            _deactivate_supply(_active_supply._val, _other_board)
            _make_active_supply(Nothing, -1)
            If Not _index = -1 Then _make_supply_nodes_occupied(_index)
        End Sub


        Public Shadows Sub MakeOpen(ByVal _other_board As Primitives.SwitchBoardOM, ByVal following_path As Boolean) Implements Primitives.SwitchBoardOM.MakeOpen
            ' Does nothing when there is no active supply, so an already open board is left
            ' untouched.
            If Not _active_supply._val Is Nothing Then
                _check_undo()
                Dim _index As UInteger
                _make_open_internal(_other_board, _index)

                _other_board._internal_make_open(_index, following_path)
            End If
        End Sub

        Function _prepare_for_copy(ByVal _circuit As Primitives.CircuitOM, ByVal _source As Primitives.CircuitOM) As Boolean
            Dim _sw As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If Not _sw Is Nothing Then

                ' Returns False, and leaves _source unchanged, unless the circuit is the active
                ' next or active previous switchboard.
                If _sw Is _get_active_next() Then
                    _source.ExternalDevices = Internal._retrieve_incomers_next
                    _source.RequiresDevicesInstallation = True
                    Return True
                ElseIf _sw Is _get_active_previous() Then
                    _source.ExternalDevices = Internal._retrieve_incomers_previous
                    _source.RequiresDevicesInstallation = True
                    Return True
                End If
            End If
            Return False
        End Function

        Protected Sub MoveConductorPaddings(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            ' The target's padding dictionary is replaced by a copy of this board's, not merged
            ' with it.
            switchboard._conductor_padding = _copy_conductor_padding_dictionary()
        End Sub

        'UNCONDITIONLY-ARRANGE-CALLBACK-CALLS
        Protected Overrides Sub _ReorientateDependent(ByVal who As Primitives.CircuitOM, ByVal index As UInteger)
            ' Reorientation of dependents is suppressed while the supply is changing.
            If Not _changing_supply Then
                MyBase._ReorientateDependent(who, index)
            End If
        End Sub

        Protected Overrides Sub _general_description_internal()
            _check_undo()
            MyBase._general_description_internal()
            Dim _sw As Primitives.SwitchBoardOM
            Dim _index As UInteger
            Dim _side As FeederSide
            Dim _supply As LayoutOM

            ' Each supply gets this board's description at the slot of the matching switchboard.
            ' _index first holds the position in the supply, which gives the side, and is then
            ' replaced by the internal index.
            For i As Integer = 0 To _switchboards.Length - 1
                _supply = _supplies.Item(i)
                If Not _supply Is Nothing Then
                    _index = _supply._index_of(_switchboards.Item(i))
                    _side = _supply._side(_index)
                    _index = _supply._internal_index(_index)
                    _supply._db_description_change_internal(TreeNode.getDescriptionForSchematic(), _index, _side)
                End If
            Next
        End Sub
        Protected Sub _reset_supply_information(ByVal _old_supply As CircuitOM, ByVal _new_supply As CircuitOM, Optional ByVal _old_index As Integer = -1, Optional ByVal _new_index As Integer = -1) Implements Primitives.SwitchBoardOM._reset_supply_information
            _check_undo()
            ' Every slot holding the old supply is replaced, not only the first. The layout
            ' manager and the active supply are redirected as well.
            For i As Integer = 0 To _supplies.Length - 1
                If _supplies.Item(i) Is _old_supply Then
                    _supplies.Item(i) = _new_supply
                End If
            Next i
            If _layout_manager._val Is _old_supply Then _layout_manager._val = _new_supply
            If _active_supply._val Is _old_supply Then _active_supply._val = _new_supply

            _replace_conductor_padding(_old_supply, _new_supply, _old_index, _new_index)
        End Sub
        Protected Sub _reset_supply_information_for_change_of_shape(ByVal _old_supply As CircuitOM, ByVal _new_supply As CircuitOM, ByVal _old_index As Integer, ByVal _new_index As Integer) Implements Primitives.SwitchBoardOM._reset_supply_information_for_change_of_shape
            _reset_supply_information(_old_supply, _new_supply, _old_index, _new_index)
            ' After a shape change no supply is active, even when the old supply was the active
            ' one.
            _active_supply._val = Nothing
        End Sub


        Protected Sub _mirror_containers(ByVal _switchboard As Primitives.SwitchBoardOM) 'DOES NOT REFLECT THE ELEMENTS IN CONTAINERS
            _disconnect_containers_handlers()

            ' The shallow copies are taken before NoQ runs on the originals, so the copies keep
            ' the elements. Handlers stay disconnected until all three containers are swapped and
            ' emptied.
            Dim _atoms As BasicContainer(Of Primitives.CircuitOM) = _switchboard.List
            Dim _switchboards As BasicContainer(Of Primitives.CircuitOM) = _switchboard.ListSwitchboards
            Dim _all_switchboards As BasicContainer(Of Primitives.CircuitOM) = _switchboard.ListAllSwitchboards
            Atoms = _atoms.ShallowCopy
            ManagedSwitchboards = _switchboards.ShallowCopy
            AllSwitchboards = _all_switchboards.ShallowCopy

            'Assign containers data and then remove objects from the previous active switchboard, NOTICE THAT CONTAINERS ACCEPTS SWITCHBOARD WITH ONLY SINGLE EXTENSIONS
            For i As Integer = 0 To _atoms.Length - 1
                _atoms.NoQ(i)
            Next i

            For i As Integer = 0 To _switchboards.Length - 1
                _switchboards.NoQ(i)
            Next i

            For i As Integer = 0 To _all_switchboards.Length - 1
                _all_switchboards.NoQ(i)
            Next i

            _connect_containers_handlers()
        End Sub
        Protected Sub _move_nodes(ByVal _node As ElectricalOMCommon.Tree.TreeNode)
            Dim nodes As Tree.ExtendedTreeNodeCollection = _node.Nodes
            Dim _tree_view As TreeViewEx = Nothing
            If Not _node.TreeView Is Nothing Then _tree_view = _node.TreeView()
            Dim _tree_old_value As Boolean
            If Not _tree_view Is Nothing Then
                _tree_old_value = _tree_view.SkipTreeSelectEvent
                _tree_view.SkipTreeSelectEvent = True
            End If
            ' The upper bound is evaluated once, before any removal, and Item(0) is read each pass
            ' because every removal shifts the remaining nodes down; the loop moves every child
            ' node of _node under this board's TreeNode.
            For i As Integer = 0 To nodes.Count - 1
                Dim _enode As Tree.TreeNode
                _enode = nodes.Item(0)
                _node.Nodes.RemoveWithCircuit(_enode)
                TreeNode.Nodes.AddWithCircuit(_enode)
            Next i
            If Not _tree_view Is Nothing Then
                _tree_view.SkipTreeSelectEvent = _tree_old_value
            End If
        End Sub
        Public Sub MoveElements(ByVal switchboard As LayoutOM)
            switchboard._reset_downstream_group(Me)
        End Sub
        Protected Sub _deactivate_supply(ByVal _supply As LayoutOM, ByVal _other_board As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            Dim layout_group As RootContainer = _obtain_root_container() 'This is the group that holds SwitchBoardChains
            ' DisableLayout returns the id that EnableLayout needs. Both calls bracket the whole
            ' removal, together with the _changing_active_supply flag.
            Dim _id As Guid = layout_group.DisableLayout()
            layout_group._changing_active_supply = True

            layout_group.TreeView.RaiseNeedsRemoval(TreeNode)
            ' _self_removal is True only for the duration of the Remove call on the supply.
            _self_removal = True
            _supply.Remove(Me, False, False)
            _other_board._force_undo_history()
            _other_board._active_switchboard = True 'bubble down active switchboard propery(Some sort of Undo-REdo)
            _force_undo_history()
            _active_switchboard = False 'propertires change ONLY when the switchboard to which the property applies belongs to undo history.
            _self_removal = False
            _supply.AfterModification() 'bubble down to wind up the object
            ' With single tree sources the whole tree view is cleared. With multiple tree sources
            ' the other trees are kept.
            If Not ElectricalOMCommon.GlobalData.AllowMultiTreeSources Then
                layout_group.TreeView.Nodes.Clear()
            End If

            layout_group.EnableLayout(_id)
            layout_group._changing_active_supply = False
        End Sub

        Public Overrides Sub AddFigureToGroup(ByVal group As Primitives.LayoutOM)
            ' Only the group that is this board's layout manager is handled. Any other group is
            ' ignored.
            If group Is _layout_manager._val Then
                _check_undo_vdgroup()

                MyBase.AddFigureToGroup(group)
                Me._add_supplies_figures_above(group)
            End If
        End Sub

        Public Overrides Sub RemoveFigureToGroup(ByVal group As Primitives.LayoutOM)
            If group Is _layout_manager._val Then
                _check_undo_vdgroup()

                MyBase.RemoveFigureToGroup(group)
                Me._remove_supplies_figures_above(group)
            End If
        End Sub

        'Raise callback to back group since they are outside independent
        Public Overridable Sub _add_supplies_figures_above(ByVal group As GroupOM)
            Dim _removed_items As New List(Of Object)()
            ' Only SingleSourceOM supplies have their figures added to the group.
            For Each _supply As Primitives.CircuitOM In _supplies.Modules.Where(Function(circuit As CircuitOM) TypeOf circuit Is SingleSourceOM)
                group._RAddItem(_supply.Internal, _removed_items)
            Next
        End Sub
        Public Overridable Sub _remove_supplies_figures_above(ByVal group As GroupOM)

            Dim _removed_items As New List(Of Object)()
            For Each _supply As Primitives.CircuitOM In _supplies.Modules.Where(Function(circuit As CircuitOM) TypeOf circuit Is SingleSourceOM)
                group._LRemoveItem(_supply.Internal, _removed_items)
            Next


        End Sub
        Protected Overrides Sub _remove_extension_cable_parent()
            Dim _group As LayoutOM = _layout_manager._val
            ' On side Two the index is made relative to that side. For example, with HalfLength 6,
            ' index 8 becomes 2.
            Dim _index As Integer = _group._index_of(_switchboards.Item(_layout_manager_supply_index._val))
            Dim _side As FeederSide = _group._side(_index)
            If _side = FeederSide.Two Then _index -= _parent.Atoms.HalfLength
            _group.Internal._remove_extension_cable(_index, _side)
        End Sub

        Protected Overrides Sub _post_increase_ways(ByVal _node As db, ByVal _old_ways_value As Integer, ByVal _new_ways_value As Integer)

        End Sub
        Protected Sub _make_layout_manager_internal(ByVal _supply As GroupOM, ByVal _from_index As UInteger, ByVal _supply_index As UInteger)
            _check_undo()
            Dim _layout_object As LayoutOM = _supply
            ' The layout manager fields are set before the board is added to the supply. The
            ' padding and coordinates are adjusted only after the add.
            _layout_manager._val = _supply
            _layout_manager_index._val = _from_index
            _layout_manager_supply_index._val = _supply_index
            _supply._AddSwitchboard(Me, _from_index, True)
            _layout_object._padding_adjustment_handler()
            _reset_coords()
        End Sub
        Protected Sub _make_layout_manager(ByVal _supply As GroupOM, ByVal _from_index As UInteger, ByVal _supply_index As UInteger) Implements Primitives.SwitchBoardOM._make_layout_manager
            _check_undo()
            _make_layout_manager_internal(_supply, _from_index, _supply_index)
        End Sub

    End Class
End Namespace
