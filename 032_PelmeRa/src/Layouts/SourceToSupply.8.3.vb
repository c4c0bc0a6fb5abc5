Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.Symbols.Connectors
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports System.Runtime.Serialization

Namespace Layouts
    <Serializable()>
    Partial Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM, ISerializable
#Region "Overriden to do after the make_closed"
        Public Sub _make_closed_post_op(ByVal _switchboard As SourceToSupply(Of SourceType, ContainerType),
                               ByVal _supply As LayoutOM,
                               ByVal _from_index As Integer,
                               ByVal _root_container As RootContainer,
                               ByVal _guid As Guid)
            _check_undo()
            MoveElements(_switchboard)

            _clear_conductor_paddings(_switchboard)
            _switchboard._fill_extensions_container()
            _switchboard.AddFigure()
            _root_container.EnableLayout(_guid)
            ' The supply-change flags are cleared only after EnableLayout returns.
            _changing_supply = False
            _switchboard.ChangingSupply = False
            _switchboard._add_group_coord_below(Nothing)
            If CBool(_root_container._contains_key(Me)) Then

                _root_container._recreate_layers_item(Me, _switchboard)
                ' An index of -1 means there is no container to collapse.
                If _from_index <> -1 Then
                    _supply.CollapseContainer(_from_index)
                End If
            Else 'NOT CONTAINS
                ' When the root container has no entry for this board, the central switchboard is
                ' updated and laid out again instead.
                Dim _centrals As Primitives.SwitchBoardOM = _switchboard._obtain_central_switchboard
                _centrals.Update()
                If _centrals.LayoutManager IsNot Nothing Then
                    _centrals.LayoutManager._SendForLayout(_centrals)
                End If
            End If
        End Sub
#End Region
#Region "Overriden to set figure floating before _open_close_pre_op is being called"
        Public Sub _open_close_pre_op(ByRef _guid As Guid,
                               ByVal _root_container As RootContainer,
                               ByVal _switchboard As SourceToSupply(Of SourceType, ContainerType),
                               Optional ByVal forParallel As Boolean = False,
                               Optional ByVal following_path As Boolean = False)

            _check_undo()
            ' _changing_supply stays True until _make_closed_post_op. While it is set,
            ' _regrow_for_extension_condition and _ReorientateDependent do nothing.
            _changing_supply = True
            _switchboard._changing_supply = True
            _switchboard._Layer = Layer(False)
            ' _guid is ByRef so that MakeClosed receives the DisableLayout token and can hand it
            ' to EnableLayout in _make_closed_post_op.
            _guid = _root_container.DisableLayout
            _replace_all_conductor_paddings(_switchboard)
            _switchboard._mirror_db(Me)
            _switchboard._point_to_same_objects(Me)
            _switchboard.__active_switchboard = False
            _switchboard.Floating = True

            _remove_to_layout_manager()
            _remove_figure_to_vdgroup()
            RemoveFigure()
            ' The order matters here: the other board copies this board's db and object references
            ' before it is marked floating and this board's figure is removed. The tree nodes move
            ' only after _make_open has run.
            _make_open(_switchboard, following_path)
            _switchboard._move_nodes(TreeNode)
        End Sub
#End Region
#Region "Makes the source or this board closed"
        Public Overridable Overloads Sub MakeClosed(ByVal u As UInteger, ByVal for_parallel As Boolean, Optional for_make_orphand As Boolean = False)
            _check_undo()
            Dim _root_container = _obtain_root_container()
            Dim switchboard As SourceToSupply(Of SourceType, ContainerType) = _switchboards.Item(u)
            ' An empty slot for u makes the call do nothing, before any undo, activation or flag
            ' changes.
            If switchboard Is Nothing Then
                Exit Sub
            End If
            Dim _guid As Guid
            _btsection_care(switchboard)
            _pre_activation()
            If for_parallel = False Then
                copy_treenode_properties()
            End If

            ' The previous SkipRaiseDrawConductor value is restored only on the orphan path, and
            ' only after both the pre and post operations have run.
            Dim _old_skip_value = Functions.SkipRaiseDrawConductor
            If for_make_orphand Then
                Functions.SkipRaiseDrawConductor = True
            End If
            _open_close_pre_op(_guid, _root_container, switchboard)
            switchboard.MakeClosedOtherSwitchboard(u)
            _make_closed_post_op(switchboard, _supplies.Item(u),
                         _supplies_indices(u), _root_container, _guid)


            Dim _parallel_sources = Nothing
            If TypeOf TreeNode.Parent Is supply Then
                _parallel_sources = CType(TreeNode.Parent, supply).ParallelSources
            Else
                _parallel_sources = CType(TreeNode, db).ParallelSwitches
            End If
            If for_make_orphand Then
                Functions.SkipRaiseDrawConductor = _old_skip_value
            End If

            ' Current is followed only for a single close. Parallel closing leaves this to the
            ' caller.
            If for_parallel = False Then
                switchboard._follow_passage_of_current()
            End If
            If TypeOf TreeNode Is db Then
                If CType(TreeNode, db).AllowParallelSources AndAlso Not Me.IsCoupled Then
                    If ActiveSwitchboard IsNot Nothing Then
                        If TypeOf ActiveSwitchboard.TreeNode Is db Then
                            CType(ActiveSwitchboard, CircuitOM).GeneralDescription(False)
                        End If
                    End If

                End If
            End If
        End Sub
        Public Sub _btsection_care(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            Dim sb As Primitives.SwitchBoardOM
            Dim layout As CircuitOM
            ' Every busbar trunking section that supplies any of these switchboards is marked as
            ' occupied.
            For Each sb In switchboard.Switchboards
                For Each layout In sb.Supplies

                    If TypeOf layout Is BusBarTrunkingSectionOM Then
                        CType(layout, BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = True
                    End If
                Next
            Next
        End Sub
#End Region

#Region "Overridden Db property copying to treenode"
        Protected Sub _copy_node_protective_devices_usage_internal(ByVal _from_node As db, ByVal _to_node As db)
            _to_node._use_rcd = _from_node.use_rcd
            _to_node._useCPD = _from_node.useCPD
            _to_node._useIncomerEarth = _from_node.useIncomerEarth
            _to_node._useIncomerSC = _from_node.useIncomerSC
            _to_node._use_isolating_switch = _from_node.use_isolating_switch
        End Sub
        Protected Sub _copy_node_protective_devices_ids(ByVal _from_node As db, ByVal _to_node As db)
            _to_node._DeviceSettingsIncomer = DeviceIn.CopySettings(_from_node.DeviceInIncomerSC, _from_node._DeviceSettingsIncomer)
            ' The Ids are cloned so the target node does not share id objects with the source
            ' node.
            _to_node._PDSCIncomerId = _from_node._PDSCIncomerId.Clone
            _to_node._DeviceSettings = DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node._DeviceSettings)
            _to_node._PDSCId = _from_node._PDSCId.Clone
            _to_node._CPDPoles = _from_node.CPDPoles
            _to_node._RCDId = _from_node._RCDId.Clone
            _to_node._Inn_RCD = _from_node.Inn_RCD
            _to_node._RCDAdjustableSec = _from_node.RCDAdjustableSec
            _to_node._RCDIncomerId = _from_node._RCDIncomerId.Clone
            _to_node._IncomerInn_RCD = _from_node.IncomerInn_RCD
            _to_node._IncomerRCDAdjustableSec = _from_node.IncomerRCDAdjustableSec
        End Sub
        Protected Sub _copy_node_properties_internal(ByVal _from_node As db,
                                                     ByVal _to_node As db)
            Dim _tree As Tree.TreeView = _obtain_tree_view()
            _tree.RaiseNeedsReplacementAction(_to_node)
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


            ' Only one kind-specific group is copied: the "101" and "104" kinds are checked before
            ' IsTransformer.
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
            End If


        End Sub
        Protected Sub copy_treenode_properties()
            ' Without a former active switchboard nothing is copied. That board is skipped as a
            ' target, so it is never copied onto itself.
            If _former_active_switchboard._val IsNot Nothing Then
                Dim _from_node As db = _former_active_switchboard._val.TreeNode
                For Each sb As CircuitOM In _former_active_switchboard._val.Switchboards
                    If sb Is _former_active_switchboard._val Then Continue For
                    Dim _to_node As db = sb.TreeNode
                    _copy_node_properties_internal(_from_node, _to_node)

                Next
            End If


        End Sub

#End Region

#Region "Change positions along the track during extension"
        Protected Overrides Function _regrow_for_extension_condition() As Boolean
            ' And does not short-circuit, so the base condition is always evaluated even while the
            ' supply is changing.
            Return MyBase._regrow_for_extension_condition() And Not _changing_supply
        End Function
#End Region

#Region "Cables activation/deactivation symbolization"
        Protected Sub _cable_symbolization_internal()
            _check_undo()
            ' Only the active switchboard labels cables. An inactive board leaves the labels
            ' unchanged.
            If _active_switchboard Then
                Dim _text As String = TreeNode.CableLabelForSchematic
                Dim _mode As Primitives.SwitchBoardOM = _get_active_next()
                Dim _index As Integer
                ' If the active supply is the next board, the label is queued on this board. If it
                ' is the previous board, it is queued on that board. Otherwise it is queued by the
                ' active supply index.
                If _active_supply._val Is _mode Then

                    Internal._conductor_label_q_next(_text)
                Else
                    _mode = _get_active_previous()
                    If _active_supply._val Is _mode Then

                        _mode.Internal._conductor_label_q_next(_text)
                    Else
                        _index = _active_supply_index._val
                        Internal._conductor_label_q(_index, _text)
                    End If
                End If

                RefreshPlaceHoldersCableLabels()
            End If
        End Sub
        Public Sub RefreshPlaceHoldersCableLabels()
            If Group IsNot Nothing AndAlso _active_switchboard Then
                Group._db_cable_change(Me)
            End If
        End Sub
        Public Overrides Sub CableSymbolization(Optional ByVal redraw As Boolean = True)
            _check_undo()
            _cable_symbolization_internal()
        End Sub
#End Region

#Region "Activation Deactivation"
        Protected Sub _make_open_internal(ByVal _other_board As SourceToSupply(Of SourceType, ContainerType),
                                 Optional ByRef _index As Integer = 0)
            _check_undo()
            ' _index returns the index of the supply being left to the caller. -1 means there was
            ' none, and no supply nodes are then marked occupied.
            _index = _active_supply_index._val
            _deactivate_supply(_active_supply._val, _other_board)

            _make_active_supply(Nothing, -1)
            If _index <> -1 Then
                _make_supply_nodes_occupied(_index)
            End If

        End Sub
        Public Sub MakeOpen(ByVal _other_board As Primitives.SwitchBoardOM, ByVal following_path As Boolean) Implements Primitives.SwitchBoardOM.MakeOpen
            Dim u As UInteger
            ' With no active supply there is nothing to open, so neither board is changed.
            If _active_supply._val Is Nothing Then Exit Sub
            _check_undo()
            _make_open_internal(_other_board, u)
            _other_board._internal_make_open(u, following_path)
        End Sub
#End Region

#Region "Activate/DeactivateSupply supply"
#Region "Obtain DropConductors"
        Public Function _prepare_for_copy(ByVal _circuit As CircuitOM, ByVal _source As CircuitOM) As Boolean Implements Primitives.SwitchBoardOM._prepare_for_copy
            Dim _switchboard As Primitives.SwitchBoardOM = TryCast(_circuit, Primitives.SwitchBoardOM)
            If _switchboard IsNot Nothing Then
                ' True only when _circuit is the active next or active previous switchboard. Any
                ' other circuit, or a non-switchboard, leaves _source unchanged and returns False.
                If _switchboard Is _get_active_next() Then
                    _source.ExternalDevices = Internal._retrieve_incomers_next()
                    _source.RequiresDevicesInstallation = True
                    Return True
                ElseIf _switchboard Is _get_active_previous() Then
                    _source.ExternalDevices = Internal._retrieve_incomers_previous()
                    _source.RequiresDevicesInstallation = True
                    Return True
                End If
            End If
            Return False
        End Function
#End Region
#Region "Move Conductor Paddings"

        Protected Sub MoveConductorPaddings(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            ' The board receives a copy of the padding dictionary, not this board's own instance.
            switchboard._conductor_padding = _copy_conductor_padding_dictionary()
        End Sub
#End Region

#Region "Update Parallel Indices"
        Protected Overrides Sub _ReorientateDependent(ByVal who As Primitives.CircuitOM, ByVal index As UInteger)
            If Not _changing_supply Then
                MyBase._ReorientateDependent(who, index)
            End If
        End Sub
#End Region

#Region "General Description"
        Protected Overrides Sub _general_description_internal()
            _check_undo()
            MyBase._general_description_internal()
            Dim layout As LayoutOM
            Dim side As FeederSide
            Dim index As UInteger
            For i As Integer = 0 To _switchboards.Length - 1
                layout = _supplies.Item(i)
                ' Switchboard slots with no supply are skipped. _supplies must have at least as
                ' many entries as _switchboards.
                If layout Is Nothing Then Continue For
                ' The description is written at the supply's internal index and side, not at the
                ' raw position of the switchboard in that supply.
                index = layout._index_of(_switchboards.Item(i))
                side = layout._side(index)
                index = layout._internal_index(index)
                layout._db_description_change_internal(CType(TreeNode, db).Description, index, side)
            Next
        End Sub
#End Region

#Region "Reset Supply Information, and RemoveElements"
        Protected Sub _reset_supply_information(ByVal _old_supply As CircuitOM, ByVal _new_supply As CircuitOM, Optional ByVal _old_index As Integer = -1, Optional ByVal _new_index As Integer = -1) Implements Primitives.SwitchBoardOM._reset_supply_information
            _check_undo()
            For i As Integer = 0 To _supplies.Length - 1 Step 1

                ' Every slot that holds the old supply is replaced, not only the first one.
                If _supplies.Item(i) Is _old_supply Then
                    _supplies.Item(i) = _new_supply
                End If
            Next
            If _layout_manager._val Is _old_supply Then
                _layout_manager._val = _new_supply
            End If

            ' The layout manager and the active supply follow the replacement, so no reference to
            ' _old_supply remains.
            If _active_supply._val Is _old_supply Then
                _active_supply._val = _new_supply
            End If
            _replace_conductor_padding(_old_supply, _new_supply, _old_index, _new_index)
        End Sub
        Protected Sub _reset_supply_information_for_change_of_shape(ByVal _old_supply As CircuitOM, ByVal _new_supply As CircuitOM,
                                                        ByVal _old_index As Integer, ByVal _new_index As Integer) Implements Primitives.SwitchBoardOM._reset_supply_information_for_change_of_shape
            _reset_supply_information(_old_supply, _new_supply, _old_index, _new_index)
            ' After a change of shape there is no active supply, even if the old supply was the
            ' active one.
            _active_supply._val = Nothing
        End Sub
#End Region

#Region "Mirror Containers"
        Protected Sub _mirror_containers(ByVal _switchboard As Primitives.SwitchBoardOM)
            ' Handlers are disconnected while the lists are replaced and connected again
            ' afterwards. The copies are shallow, so their elements are shared with the other
            ' board.
            _disconnect_containers_handlers()
            Dim _supplies = _switchboard.List
            Dim _switchboards = _switchboard.ListSwitchboards
            Dim _supplies_switchboards = _switchboard.ListAllSwitchboards
            Atoms = _supplies.ShallowCopy
            ManagedSwitchboards = _switchboards.ShallowCopy
            AllSwitchboards = _supplies_switchboards.ShallowCopy
            For i As Integer = 0 To _supplies.Length - 1 Step 1
                _supplies.NoQ(i)
            Next
            For i As Integer = 0 To _switchboards.Length - 1 Step 1
                _switchboards.NoQ(i)
            Next
            For i As Integer = 0 To _supplies_switchboards.Length - 1 Step 1
                _supplies_switchboards.NoQ(i)
            Next
            _connect_containers_handlers()
        End Sub
#End Region

#Region "Move Nodes"
        Protected Overloads Sub _move_nodes(ByVal _node As Tree.TreeNode)
            Dim _nodes As Tree.ExtendedTreeNodeCollection = _node.Nodes
            Dim count = _nodes.Count
            Dim _child_node As Tree.TreeNode
            ' count is read before the loop and item 0 is always taken, because each removal
            ' shifts the remaining nodes down. An empty collection does nothing.
            For i As Integer = 0 To count - 1
                _child_node = _nodes.Item(0)
                _node.Nodes.RemoveWithCircuit(_child_node)
                TreeNode.Nodes.AddWithCircuit(_child_node)
            Next
        End Sub
        Public Overloads Sub MoveElements(ByVal switchboard As LayoutOM)
            switchboard._reset_downstream_group(Me)
        End Sub
#End Region

#Region "Deactivate Supply"
        Protected Sub _deactivate_supply(ByVal _supply As LayoutOM,
                                          ByVal _other_board As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            Dim _guid As Guid
            Dim _root_container As RootContainer = _obtain_root_container()
            _guid = _root_container.DisableLayout
            ' Layout stays disabled and _changing_active_supply stays set for the whole handover.
            _root_container._changing_active_supply = True
            _root_container.TreeView.RaiseNeedsRemoval(TreeNode)
            ' _self_removal is True only while this board is removed from the supply.
            _self_removal = True


            _supply.Remove(Me, False, False)
            _other_board._force_undo_history()
            ' The other board becomes active before this board is deactivated, so neither is
            ' inactive at the same moment.
            _other_board._active_switchboard = True

            _force_undo_history()
            _active_switchboard = False
            _self_removal = False
            _supply.AfterModification()
            _root_container.TreeView.Nodes.Clear()
            _root_container.EnableLayout(_guid)
            _root_container._changing_active_supply = False


        End Sub
#End Region
#End Region

#Region "Add/Remove Figures for this switchboard"
        Public Overrides Sub AddFigureToGroup(ByVal group As LayoutOM)
            ' Figures are added or removed only for the layout manager group. Any other group is
            ' ignored.
            If group Is _layout_manager._val Then
                _check_undo_vdgroup()
                MyBase.AddFigureToGroup(group)
                _add_supplies_figures_above(group)
            End If
        End Sub
        Public Overrides Sub RemoveFigureToGroup(ByVal group As LayoutOM)
            If group Is _layout_manager._val Then
                _check_undo_vdgroup()
                MyBase.RemoveFigureToGroup(group)
                _remove_supplies_figures_above(group)
            End If
        End Sub
        Public Overridable Overloads Sub _add_supplies_figures_above(ByVal group As Primitives.GroupOM)
            Dim _dummy As New List(Of Object)
            For Each _layout As CircuitOM In (From module_ In _supplies.Modules Where io(module_))
                group._RAddItem(_layout.Internal, _dummy)
            Next
        End Sub
        Public Overridable Overloads Sub _remove_supplies_figures_above(ByVal group As Primitives.GroupOM)
            Dim _dummy As New List(Of Object)
            For Each _layout As CircuitOM In (From module_ In _supplies.Modules Where ip(module_))
                group._LRemoveItem(_layout.Internal, _dummy)

            Next
        End Sub
#End Region

#Region "Remove extension cable"

        Protected Overrides Sub _remove_extension_cable_parent()
            Dim side As FeederSide

            Dim _from_index As Integer
            With _layout_manager._val
                _from_index = ._index_of(_switchboards.Item(_layout_manager_supply_index._val))
                side = ._side(_from_index)

                ' Indices on side Two are counted after side One. For example, with HalfLength 6,
                ' position 8 on side Two becomes 2.
                If side = FeederSide.Two Then
                    _from_index -= _parent.Atoms.HalfLength
                End If
                .Internal._remove_extension_cable(_from_index, side)
            End With
        End Sub

#End Region

#Region "Post Increase Ways"
        ''' <summary>
        ''' Empty override: increasing the number of ways triggers nothing on this board.
        ''' </summary>
        Protected Overrides Sub _post_increase_ways(ByVal _node As db, _old_ways_value As Integer, _new_ways_value As Integer)
        End Sub
#End Region

#Region "Layout Manager"

#Region "Make Layout Manager Reference function"
        Protected Sub _make_layout_manager_internal(ByVal _supply As Primitives.GroupOM, ByVal _from_index As UInteger, ByVal _supply_index As UInteger)
            _check_undo()
            Dim _layout As LayoutOM = _supply
            _layout_manager._val = _supply
            _layout_manager_index._val = _from_index
            _layout_manager_supply_index._val = _supply_index
            ' The board is registered with the supply first. Padding and coordinates are then
            ' recomputed against that registration.
            _supply._AddSwitchboard(Me, _from_index, True)
            _layout._padding_adjustment_handler()
            _reset_coords()
        End Sub
        Protected Sub _make_layout_manager(ByVal _supply As Primitives.GroupOM, ByVal _from_index As UInteger, ByVal _supply_index As UInteger) Implements Primitives.SwitchBoardOM._make_layout_manager
            _check_undo()
            _make_layout_manager_internal(_supply, _from_index, _supply_index)
        End Sub
#End Region

#Region "Change Layout Manager Reference function"
        Protected Sub _change_layout_manager(ByVal _supply As Primitives.GroupOM, ByVal _from_index As UInteger, ByVal _supply_index As UInteger) Implements Primitives.SwitchBoardOM._change_layout_manager
            _check_undo()

            ' The old paddings are cleared and the old manager removed before the new one is made.
            ' Pages are repaired last.
            _clear_conductor_paddings(_switchboards.Item(_layout_manager_supply_index._val))
            _remove_as_layout_manager(_layout_manager._val, True)
            _make_layout_manager(_supply, _from_index, _supply_index)
            _repair_pages(Nothing)
        End Sub

#End Region

#Region "Remove Layout Manager Reference function"
        Protected Sub _remove_as_layout_manager_internal(ByVal _supply As Primitives.GroupOM, Optional _treat_orderings As Boolean = True)
            _check_undo()
            _supply._RemoveSwitchboard(_layout_manager_index._val, _treat_orderings)
            _layout_manager._val = Nothing
            ' -1 in both indices means this board is not a layout manager.
            _layout_manager_index._val = -1
            _layout_manager_supply_index._val = -1
        End Sub
        Protected Sub _remove_as_layout_manager(ByVal _supply As Primitives.GroupOM, Optional _treat_orderings As Boolean = True)
            _check_undo()

            ' With no supply there is no manager to remove, and nothing happens.
            If _supply IsNot Nothing Then
                Dim _layout As LayoutOM = _supply
                _remove_as_layout_manager_internal(_supply, _treat_orderings)
                _layout._padding_adjustment_handler()
                _layout.Update()
            End If


        End Sub
#End Region

#End Region

#Region "Reset Downstream group"
        Public Overrides Sub _reset_downstream_group(_old_supply As LayoutOM)
            MyBase._reset_downstream_group(_old_supply)
            ' For each neighbour, the padding is replaced before its supply information, and both
            ' now point to this board instead of _old_supply.
            If _next_switchboard._val IsNot Nothing Then
                Dim _match As Primitives.SwitchBoardOM = _get_active_next()
                _match._replace_conductor_padding(_old_supply, Me, -1, -1)
                _match._reset_supply_information(_old_supply, Me, -1, -1)
            End If
            If _previous_switchboard._val IsNot Nothing Then
                Dim _match As Primitives.SwitchBoardOM = _get_active_previous()

                _match._replace_conductor_padding(_old_supply, Me, -1, -1)
                _match._reset_supply_information(_old_supply, Me, -1, -1)
            End If

        End Sub
#End Region

    End Class

End Namespace
