Imports Wintellect.PowerCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports sCommandNames = PelmeRa.Commands.Names
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.DrawWorkSpace
Imports ElectricalOMCommon

Namespace Layouts
	<Serializable()>
	Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
		Inherits BaseExtensionBoard(Of SourceType, ContainerType)
		Implements PelmeRa.Primitives.SwitchBoardOM,System.Runtime.Serialization.ISerializable
''' <summary>
''' Closing the switch might be necessary for another supply, therefore an extension that considers this is needed.
''' </summary>
''' <param name="u">The new Supply Index that will be the occupied.</param>
''' <remarks>Removal of the supply from the source has to perform the _remove_supply_post_op() method, which here
''' needs to be overriden.</remarks>
		Protected Sub _remove_parallel_switches(ByVal u As UInteger)
			' Any exception in here is caught and dropped, so _RemoveSupply always goes on to the
			' next removal steps. Lists already reassigned before the exception stay reassigned.
			Try
				Dim _node As db = TreeNode
				' With one parallel source or fewer, there is nothing to detach.
				If _node.ParallelSourcesCount > 1 Then
					Dim _switch As CircuitOM = _switchboards.Item(u)
					' Boards that allow parallel sources track switches. Otherwise the parallel
					' supplies of the parent are trimmed.
					If _node.AllowParallelSources Then
						Dim _node_switch As db = _switch.TreeNode
						If _node.ParallelSwitches.Contains(_node_switch) Then
							Dim _temp As List(Of db) = New List(Of db)
							For Each item As db In _node.ParallelSwitches
								If item IsNot _node_switch Then _temp.Add(item)
							Next
							' Every remaining switch gets the same new list instance, not a copy.
							' The removed switch keeps its old list. For example, with parallels
							' A, B and C and B removed, A and C both end up holding one shared
							' list [A, C].
							For Each item As db In _temp
								item.ParallelSwitches = _temp
							Next

							Me.GeneralDescription()
							Functions._ActiveMain.updatecalcs()
						End If
					Else
						If TypeOf _node.Parent Is supply Then
							Dim _node_supply As supply = _node.Parent
							Dim _supply As ElectricalOMCommon.Tree.TreeNode = Supplies.Item(u).TreeNode
							If TypeOf _supply Is supply AndAlso _node_supply.ParallelSources.Contains(_supply) Then
								Dim _temp As List(Of supply) = New List(Of supply)
								For Each item As supply In _node_supply.ParallelSources
									If item IsNot _supply Then _temp.Add(item)
								Next
								' The same sharing applies here: the remaining parallel supplies
								' all hold the one filtered list, and the removed supply keeps its
								' old list.
								For Each item As supply In _temp
									item.ParallelSources = _temp
								Next
								Functions._ActiveMain.updatecalcs()
							End If
						End If
					End If
				End If
			Catch ex As Exception
			End Try
		End Sub
''' <summary>
''' If someone else is sending this command then the node is not removed, or at least not in the same command.
''' Therefore all datastructures that are involved in that call, which are connected to the supply, need adjustment
''' as well.
''' </summary>
''' <param name="u">The new Supply Index that will be the occupied.</param>
''' <remarks>Here we adjust the Layout Manager of the source.</remarks>
		Public Overridable Sub _RemoveSupply(ByVal u As UInteger)
			' The parallel lists are trimmed before the supply's own data is removed, and the
			' post-op runs last.
			_remove_parallel_switches(u)
			_remove_has_occupied_spare_btssection(u)
			_remove_supply_pre_op(u)
			_remove_supply_post_op()
		End Sub
''' <summary>
''' The command is executed.
''' </summary>
''' <param name="u">The new Supply Index that will be the occupied.</param>
		Public Sub RemoveSupply(ByVal u As UInteger)
			' The active supply cannot be removed. Its switch must be opened first so another
			' supply becomes active.
			If u = _active_supply_index Then
				MessageBox.Show("Please first deactivate the supply (open the switch)", "Message",
					MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
			End If
			_RemoveSupply(u)
		End Sub
''' <summary>
''' We disregard the extensions, the same are not getting created when someone else
''' is checking out a command.
''' </summary>
''' <param name="u">The new Supply Index that will be the occupied.</param>
''' <remarks>The variable there is closed.</remarks>
		Protected Sub _internal_make_closed(u As UInteger)
            Dim root_container As RootContainer = _obtain_root_container()
            If root_container IsNot Nothing Then
                ' This does nothing while the root container is copying the db, or when there is
                ' no root container. In those cases _closed keeps its value.
                If Not root_container._copying_db Then
                    _check_undo()
                    Internal._make_closed(u)
                    _closed = True
                End If
            End If
		End Sub
''' <summary>
''' We disregard the extensions, the same are not getting created when someone else
''' is checking out a command.
''' </summary>
''' <param name="u">The new Supply Index that will be the occupied.</param>
''' <remarks>The variable there is open.</remarks>
		Protected Sub _internal_make_open(u As UInteger)
            Dim root_container As RootContainer = _obtain_root_container()
            If root_container IsNot Nothing Then
                If Not root_container._copying_db Then
                    _check_undo()
                    Internal._make_open(u)
                    _closed = False
                End If
            End If
		End Sub
		Private Sub SwitchBoardOM_internal_make_open(ByVal u As UInteger) Implements SwitchBoardOM._internal_make_open
			_internal_make_open(u)
		End Sub
''' <summary>
''' After opening the switch we have a closed switch that needs desctivation, so the closed switch
''' gets open.
''' </summary>
''' <param name="u">The switchboard Index that we are closing.</param>
Public Function Open(ByVal u As UInteger) As Boolean
  ' u arrives offset by Atoms.Length, like in MakeClosedAdjusted.
  Return Internal._switch_open(u - Atoms.Length)
End Function
''' <summary>
''' Main function for closing any kind of switch (making the supply that switch belongs active
''' makes that switch closed, because the new supply uses that switch).
''' </summary>
''' <param name="u">The switchboard Index that we are closing.</param>
''' <remarks>The u-parameter needs to be adjusted by the Atoms.length size.</remarks>
		Public Sub MakeClosedAdjusted(ByVal u As UInteger, Optional ByVal for_parallel As Boolean = False, Optional ByVal for_make_orphand As Boolean = False)
			_check_undo()
			' This converts the caller's index to an index into _switchboards. A value below
			' Atoms.Length cannot be stored back into a UInteger and raises an overflow exception.
			u -= Atoms.Length
			MakeClosed(u, for_parallel, for_make_orphand)
		End Sub
		Protected Sub _remove_figure_to_vdgroup()
			_LRemoveItem(Internal)
		End Sub
		Protected Sub _add_figure_to_vdgroup()
			_check_undo_vdgroup()
			_RAddItem(Internal, Nothing)
		End Sub
		Protected Sub ConditionalMakeOpen(ByVal _other_board As SwitchBoardOM)
			_check_undo()
			' An index of -1 means no active supply, so the board is opened internally at index 0.
			If _active_supply_index <> -1 Then MakeOpen(_other_board) Else _make_open_internal(_other_board, 0)
		End Sub
		Protected Sub _remove_to_layout_manager()
			If _layout_manager IsNot Nothing Then _layout_manager._RemoveSwitchboard(_layout_manager_index, True)
		End Sub
		Protected Sub _make_open(ByVal _other_board As SwitchBoardOM)
			_check_undo()
			'Watch the usage of the RootContainer.
			ConditionalMakeOpen(_other_board)
		End Sub
		Protected Sub _add_to_layout_manager()
			If _layout_manager IsNot Nothing Then
				_layout_manager._AddSwitchboard(Me, _layout_manager_index, False)
			End If
		End Sub
		Public Sub _pre_make_closed_other_op()
			_check_undo()
			Source.Document = Layer(False).Document
			RetainOrientation = True
			_add_figure_to_vdgroup()
			'make the layout manager an offspring of new source.
			_add_to_layout_manager()
		End Sub
		Protected Sub _activate_passage(ByVal _supply As SwitchBoardOM)
			_check_undo()
			' When the supply is already active, only the orientation flag set in
			' _pre_make_closed_other_op is reset.
			If Not _supply Is _active_supply Then
				_make_active_supply(_supply, -1)
				' _no_layer is True only for the duration of _activate_supply.
				_no_layer = True
				_activate_supply(_supply, Nothing, Nothing, Nothing)
				_no_layer = False
			Else
				RetainOrientation = False
			End If
		End Sub
		Protected Sub _post_make_closed_other_op()
			_replace_supplies(True)
			Internal.Update() 'for updating the text in the_layer_basement of the source. The pendent edges are accosiated with the layer of the source's instance.
            Update()
		End Sub
		Public Overridable Sub MakeClosedOtherSwitchboard(ByVal u As UInteger)
			_check_undo()
			_pre_make_closed_other_op()
			'assign the new supply to the active set.
			_make_active_supply(_supplies(u), u)
			'Copy the indices out, because each time in the ReplaceSupply call it uses the _supplies_indices as source.
			_no_layer = True
			_activate_supply(_active_supply, _supplies_indices(u), u, Nothing)
			_no_layer = False
			'activate the supply relate to given switchboard, the one we currently open.
			_internal_make_closed(u)
            ' This undoes _btsection_care for the supply that is now in use.
            If TypeOf (_supplies(u)) Is BusBarTrunkingSectionOM Then
                CType(_supplies(u), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
            End If
			'Open all other switches that are subject to be open.
			For Each board As CircuitOM In Switchboards
				' Every board except this one is opened, each with its own index in Switchboards.
				If Not board Is Me Then
					board.Internal._make_open_replace(Switchboards.IndexOf(board))
				End If
			Next
            'Upstream.
            If TypeOf TreeNode Is db AndAlso TypeOf (TreeNode.Parent) Is supply Then
                _MakeCloseOpenSwitchForParallelSupplies()
            Else
                'close/open switches appropriately when we perceive to be in this case.
                If TypeOf TreeNode Is db AndAlso DirectCast(TreeNode, db).isSwitchboard Then
                    _MakeCloseOpenSwitchForParallelSwitches()
                End If
            End If
			_post_make_closed_other_op()
		End Sub
        Public Sub _MakeCloseOpenSwitchForParallelSupplies()
            'Cover upstream.
            For Each _brother As supply In DirectCast(TreeNode.Parent, supply).getSuppliesForParallel
                If _brother IsNot TreeNode.Parent Then
                    'find out the index of the other brother.
                    Dim switchboard As SwitchBoardOM = _brother.ExtendedTag.ListAllSwitchboards(0)
                    If switchboard IsNot Nothing Then
                        Dim switchboard_index As Integer = switchboard.Supplies.IndexOf(_brother.ExtendedTag)
                        ' A brother's switch is closed exactly when it is listed in
                        ' ParallelSources, and opened otherwise.
                        If DirectCast(TreeNode.Parent, supply).ParallelSources.Contains(_brother) Then
                            _internal_make_closed(switchboard_index)
                        Else
                            _internal_make_open(switchboard_index)
                        End If
                    End If
                End If
            Next

        End Sub
        Public Sub _MakeCloseOpenSwitchForParallelSwitches()
            'Cover downstream.
            For Each _brother As db In DirectCast(TreeNode, db).getSwitchesForParallel
                If _brother IsNot TreeNode Then
                    'find out the index  of the other brother.
                    Dim switchboard As SwitchBoardOM = _brother.ExtendedTag
                    If switchboard IsNot Nothing Then
                        Dim switchboard_index As Integer = Switchboards.IndexOf(_brother.ExtendedTag)
                        ' A brother's switch is closed exactly when it is listed in
                        ' ParallelSwitches, and opened otherwise.
                        If DirectCast(TreeNode, db).ParallelSwitches.Contains(_brother) Then
                            _internal_make_closed(switchboard_index)
                        Else
                            _internal_make_open(switchboard_index)
                        End If
                    End If
                End If
            Next
        End Sub
''' <summary>
''' If coming from the left due to the availability of the edges (due to being on the left side), we want to 
''' reverse the coupling due to the switch orientation here.
''' </summary>
''' <remarks>_get_active_previous is certain not to be nullable, therefore</remarks>
		Protected Sub _coupled_devices_orientation_for_next()
			' The neighbour is dereferenced with no Nothing check, so an active next board must
			' exist. Its a end is not reversed and this board's b end is reversed.
			_get_active_next._coupler_devices_reversed_a(False)
			_coupler_devices_reversed_b(True)
		End Sub
		Protected Sub _coupled_devices_orientation_for_previous()
			' This mirrors the next-board case and needs an active previous board.
			_get_active_previous._coupler_devices_reversed_b(False)
			_coupler_devices_reversed_a(True)
		End Sub
		
		''' <summary>
		''' If the switch is not open or we are making a simple switch behind a transfer switch to be closed.
		''' </summary>
		''' <remarks>When swapping with a new supply we want to remember things like _drawer, because our internal
		''' is a mirror image of the other board.</remarks>
Public Overridable Sub MakeClosedForNextSwitchboard()
  _check_undo()
  _pre_make_closed_other_op()
  _coupled_devices_orientation_for_next()
  _activate_passage(_get_active_next())
  _post_make_closed_other_op()
End Sub
		Public Overridable Sub MakeClosedForPreviousSwitchboard()
			_check_undo()
			_pre_make_closed_other_op()
			'If there are no previous, then no activations are going on really.
			_coupled_devices_orientation_for_previous()
			'update to layout manager. if not done yet and add the figure to the layer basement. 
			_activate_passage(_get_active_previous())
			_post_make_closed_other_op()
		End Sub
		'''<summary>Not for now, we keep all of them, if the consequences of this action are handled.</summary>
		Protected Sub _clear_conductor_paddings_for_change_of_supply(ByVal _switchboard As SwitchBoardOM)
            _check_undo()
			Dim _first_index As Integer = _switchboards.IndexOf(_switchboard)
			Dim _second_index As Integer = _switchboards.IndexOf(Me)
			' This drops the padding keys of both this board and the other board, each keyed by
			' its supply index. A board missing from _switchboards is skipped.
			If _first_index <> -1 Then _conductor_padding.Remove(_retrieve_key(_layout_manager, _supplies_indices(_first_index)))
			If _second_index <> -1 Then _conductor_padding.Remove(_retrieve_key(_layout_manager, _supplies_indices(_second_index)))
		End Sub
		Protected Sub _clear_conductor_paddings(_switchboard As SourceToSupply(Of SourceType, ContainerType))
		End Sub
		Protected Overrides Sub _add_group_coord_post_op()
			Dim next_sb As SwitchBoardOM = _get_active_next()
			If next_sb IsNot Nothing Then next_sb._add_group_coord_below(Nothing)
		End Sub
		Public Function _allowable_activation_internal(ByVal _downstream_groups As OrderedSet(Of GroupOM), ByVal _supply As GroupOM) As Boolean
			' OrElse binds looser than AndAlso. Activation is refused if the group is already
			' downstream, or if its supply list is non-empty and its first item is orphaned. The
			' Count check guards Item(0).
			If _downstream_groups.Contains(_supply) OrElse _supply.Supply.List.Count > 0 AndAlso _supply.Supply.List.Item(0).Orphaned Then Return False
			Return True
		End Function
		Protected Function _previous_switch_closed() As Boolean
			Dim _switchboard As SwitchBoardOM = _get_active_previous()
			' Or evaluates both sides. The switch counts as closed if either board has the other
			' as its active supply. _switchboard must not be Nothing, and the callers check that
			' first.
			Return _switchboard.ActiveSupply Is Me Or ActiveSupply Is _switchboard
		End Function
		Protected Function _next_switch_closed()
			Dim _switchboard As SwitchBoardOM = _get_active_next()
			Return _switchboard.ActiveSupply Is Me Or ActiveSupply Is _switchboard
		End Function
		''' <summary>
		''' The result is built up in the ByRef set. The return value is never assigned, so callers
		''' must read the set rather than the return value.
		''' </summary>
		Public Function _downstream_groups_from_left_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), Optional ByVal _inclusive As Boolean = True) As OrderedSet(Of GroupOM)
			Dim _left As SwitchBoardOM = _get_active_previous()
			'If we disallow the insertion of a switch in a switchboard that is already in the stack it is already impossible
			'to make it active.
			If _inclusive Then _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply())
			' This recurses leftwards only while the switch between neighbours is closed. It stops
			' at the first open switch or at the end of the chain.
			If Not _left Is Nothing AndAlso _previous_switch_closed() Then
				_left._downstream_groups_from_left_closed(_downstream_groups, True)
			End If
		End Function
		Public Function _downstream_groups_from_right_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), Optional ByVal _inclusive As Boolean = True) As OrderedSet(Of GroupOM)
			Dim _right As SwitchBoardOM = _get_active_next()
			If _inclusive Then _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply())
			If Not _right Is Nothing AndAlso _next_switch_closed() Then
                _right._downstream_groups_from_right_closed(_downstream_groups, True)
            End If
		End Function
''' <summary>
''' Strategy for the first valid eligible is probably not good. We could exhaust everything here.
''', or should actually for an open switchboard we need only look at the "new" children coming from behind.
''' => In such a case this is not called at all. This is fine, because the contract here is though full.
''' </summary>
''' <remarks>All current downward are considered. (behind the switch, to the right in other words.
''' Everything from back to the left is the upstream.</remarks>
		Public Function _allowable_activation(_u As UInteger) As Boolean
			' The ineligible set covers this board plus every board reachable through closed
			' switches on either side. A supply already in that set cannot be activated.
			Dim _downstreams As OrderedSet(Of GroupOM) = _downstream_groups_not_eligible_for_supply()
			Dim _previous As SwitchBoardOM = _get_active_previous()
			Dim _next As SwitchBoardOM = _get_active_next()
            If Not _previous Is Nothing AndAlso _previous_switch_closed() Then _downstream_groups_from_left_closed(_downstreams, True)
            If Not _next Is Nothing AndAlso _next_switch_closed() Then _downstream_groups_from_right_closed(_downstreams, True)
            ' An out-of-range index or an empty slot returns False instead of throwing.
            If _u < _supplies.Length Then
                If _supplies(_u) IsNot Nothing Then
                    Return Me._allowable_activation_internal(_downstreams, _supplies(_u))
                End If
            End If
			Return False
		End Function
		Public Function _allowable_activation_adjusted(_u As UInteger) As Boolean
			Return _allowable_activation(_u - Atoms.Length)
		End Function
''' <summary>
''' Copying artificial steps and activations of the design abort into the other switchboard
''' which is does not have a design abort operation, because it triggers those, can't trigger itself.
''' The fact that the command is checked out is a prerequirement for this function to get called in the shared
''' scenaria, in the single user scenaria.
''' </summary>
''' <param name="_switchboard">The other switchboard.</param>
''' <param name="_supply"> The next supply.</param>
''' <remarks>No copying of images is disabled by default. The aim is a simple activation</remarks>
		Public Sub _make_closed_post_op(ByVal _switchboard As SourceToSupply(Of SourceType, ContainerType), ByVal _supply As LayoutOM, _from_index As Integer, _root_container As RootContainer, _guid As Guid)
			_check_undo()

            MoveElements(_switchboard)
            _clear_conductor_paddings(_switchboard)
            _switchboard._fill_extensions_container()
            _switchboard.AddFigure()
            ' This pairs with DisableLayout in _open_close_pre_op. It must use the same guid that
            ' call returned.
            _root_container.EnableLayout(_guid)
			' This clears the flags set in _open_close_pre_op. While they are True,
			' _regrow_for_extension_condition returns False on both boards.
			_changing_supply = False
			_switchboard.ChangingSupply = False
			_switchboard._add_group_coord_below(Nothing)
            ' If this board is in the root container's stack, its layers are rebuilt and, unless
            ' _from_index is -1, the container is collapsed. Otherwise only the central
            ' switchboard is updated and sent for layout.
            If _root_container._contains_key(Me) Then
                'If the item that we are trying to change the supply on is in the stack then we need to update the layer_basement layer.
                _root_container._recreate_layers_item(Me, _switchboard)
                'Extend the new switchboard and thus activate it.
                'This function has also for effect to adjust the whole schema location every time a supply is changed.
                If _from_index <> -1 Then _supply.CollapseContainer(_from_index)
            Else
                Dim _central_switchboard As SwitchBoardOM = _switchboard._obtain_central_switchboard
                _central_switchboard.Update()
                If _central_switchboard.LayoutManager IsNot Nothing Then
                    _central_switchboard.LayoutManager._SendForLayout(_central_switchboard)
                End If
            End If
		End Sub
        Public Sub _open_close_pre_op(ByRef _guid As Guid, ByVal _root_container As RootContainer, ByVal _switchboard As SourceToSupply(Of SourceType, ContainerType), Optional ByVal forParallel As Boolean = False)
            _check_undo()
            ' These steps run in order. The other board takes over this layer, paddings and
            ' objects and becomes floating. Only then is this board detached from the layout
            ' manager, the group and the drawing, and opened. Its nodes are moved last.
            _changing_supply = True
            _switchboard._changing_supply = True
            _switchboard._Layer = Layer(False)
            ' This disables layout and returns the guid through ByRef. Only _make_closed_post_op
            ' re-enables layout with it, so the two must always run as a pair around
            ' MakeClosedOtherSwitchboard.
            _guid = _root_container.DisableLayout()
            _replace_all_conductor_paddings(_switchboard)
            _switchboard._mirror_db(Me)
            _switchboard._point_to_same_objects(Me)
            _switchboard.__active_switchboard = False
            _switchboard.Floating = True
            _remove_to_layout_manager()
            _remove_figure_to_vdgroup()
            RemoveFigure()
            _make_open(_switchboard)
            _switchboard._move_nodes(TreeNode)
        End Sub

Public Overridable Sub MakeClosed(u As UInteger, ByVal for_parallel As Boolean, Optional ByVal for_make_orphand As Boolean = False)
            _check_undo()

            Dim _root_container As RootContainer = _obtain_root_container()

            Dim _other_switchboard As SourceToSupply(Of SourceType, ContainerType) = _switchboards(u)
            If _other_switchboard IsNot Nothing Then
                Dim _guid As Guid
                ' This marks every bus-bar trunking supply of all boards as occupied.
                ' MakeClosedOtherSwitchboard then clears the flag on the supply it takes.
                _btsection_care(_other_switchboard)
                _pre_activation()
                ' Tree-node properties are copied only for a normal change of supply, not for a
                ' parallel one.
                If Not for_parallel Then
                    copy_treenode_properties()
                End If
                ' The previous value is saved on every call but restored only when
                ' for_make_orphand is set, which is also the only case where it gets changed.
                Dim tmpDrawCondition As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                If for_make_orphand Then ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                _open_close_pre_op(_guid, _root_container, _other_switchboard, False)
                _other_switchboard.MakeClosedOtherSwitchboard(u)
                _make_closed_post_op(_other_switchboard, _supplies(u), _supplies_indices(u), _root_container, _guid)
                If for_make_orphand Then ElectricalOMCommon.Functions.SkipRaiseDrawConductor = tmpDrawCondition
                ' Following the current path and recalculating are skipped for parallel closing.
                ' Recalculating is also skipped for orphaning.
                If Not for_parallel Then
                    _other_switchboard._follow_passage_of_current()
                    If Not for_make_orphand Then _obtain_root_container._schematics_control._main.updatecalcs()
                End If
                If TypeOf TreeNode Is db AndAlso DirectCast(TreeNode, db).AllowParallelSources Then
                    'when making switches for parallel switches we want to update the remaining parallels.
                    ActiveSwitchboard.GeneralDescription()
                End If
            End If
        End Sub
		Public Sub _btsection_care(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            For Each _bs As SwitchBoardOM In switchboard.Switchboards
                For Each _supply As CircuitOM In _bs.Supplies
                    If TypeOf _supply Is BusBarTrunkingSectionOM Then
                        CType(_supply, BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = True
                    End If
                Next
            Next
        End Sub

        Protected Sub _copy_node_protective_devices_usage_internal(_from_node As db, _to_node As db)
            _to_node._use_rcd = _from_node.use_rcd
            _to_node._useCPD = _from_node.useCPD
            _to_node._useIncomerEarth = _from_node.useIncomerEarth
            _to_node._useIncomerSC = _from_node.useIncomerSC
            _to_node._use_isolating_switch = _from_node.use_isolating_switch
        End Sub

        Protected Sub _copy_node_protective_devices_ids(_from_node As db, _to_node As db)
            _to_node._DeviceSettingsIncomer = DeviceIn.CopySettings(_from_node.DeviceInIncomerSC, _from_node._DeviceSettingsIncomer)
            ' Clone is called on each id, so each id must be non-null on the source node.
            _to_node._PDSCIncomerId = _from_node._PDSCIncomerId.Clone()
            _to_node._DeviceSettings = DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node._DeviceSettings)
            _to_node._PDSCId = _from_node._PDSCId.Clone()
            _to_node._CPDPoles = _from_node.CPDPoles
            _to_node._RCDId = _from_node._RCDId.Clone()
            _to_node._Inn_RCD = _from_node.Inn_RCD
            _to_node._RCDAdjustableSec = _from_node.RCDAdjustableSec
            _to_node._RCDIncomerId = _from_node._RCDIncomerId.Clone()
            _to_node._IncomerInn_RCD = _from_node.IncomerInn_RCD
            _to_node._IncomerRCDAdjustableSec = _from_node.IncomerRCDAdjustableSec
        End Sub

        Protected Sub _copy_node_properties_internal(_from_node As db, _to_node As db)
            Dim _treeview As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
            ' The replacement action is raised before any field of the target is overwritten.
            _treeview.RaiseNeedsReplacementAction(_to_node)
            _to_node._Description = _from_node._Description
            _to_node._PlanPrefix = _from_node._PlanPrefix
            'all switch related information that is related with the source (only a source is entitled to the presence of its parameters).
            If _from_node.kind = "101" Then
                _to_node.TransferSwitchLoad = _from_node.TransferSwitchLoad
            ElseIf _from_node.kind = "104" Then
                _to_node.UPS_Charging_Current = _from_node.UPS_Charging_Current
                _to_node.UPS_Harmonics_Per = _from_node.UPS_Harmonics_Per
                _to_node.UPS_KVA = _from_node.UPS_KVA
                _to_node.UPS_pf = _from_node.UPS_pf
                _to_node.Use_UPS_pf = _from_node.Use_UPS_pf
            End If

        End Sub

        Protected Sub copy_treenode_properties()
            ' With no former active board this does nothing. Otherwise its properties go to each
            ' sibling board, but not back to itself.
            If _former_active_switchboard IsNot Nothing Then
                Dim _from_node As db = _former_active_switchboard.TreeNode
                For Each _other_switchboard As CircuitOM In _former_active_switchboard.Switchboards
                    If _other_switchboard IsNot _former_active_switchboard Then
                        Dim _to_node As db = _other_switchboard.TreeNode
                        _copy_node_properties_internal(_from_node, _to_node)
                    End If
                Next
            End If
        End Sub

		Protected Overrides Function _regrow_for_extension_condition() As Boolean
			' And evaluates both operands. Regrowing is refused while a supply change is in
			' progress.
			Return MyBase._regrow_for_extension_condition() And Not _changing_supply
		End Function
    End Class

End Namespace
