Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports Wintellect

Namespace Layouts

	<Serializable>
	Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
		Inherits BaseExtensionBoard(Of SourceType, ContainerType)
		Implements SwitchBoardOM, System.Runtime.Serialization.ISerializable

		Public Sub _reorientation_left(ByVal M As Matrix, ByVal items As List(Of MiviTro.Professional.vdPrimaries.vdFigure))
			' Only this board is transformed here; _reorientation follows neighbours only when
			' _is_central, so the walk carries on below through the previous board alone.
			_reorientation(M, items)
			' Figures are added once each, so a figure already listed by a neighbouring board is
			' not transformed twice.
			If Not items.Contains(Internal) Then
				items.Add(Internal)
			End If
			For Each cir In Supplies
				If TypeOf (cir) Is SingleSourceOM Then
					If Not items.Contains(cir.Internal) Then
						items.Add(cir.Internal)
					End If
				End If
			Next
			If Not _previous_switchboard._val Is Nothing Then
				_get_active_previous._reorientation(M, items)
			End If
		End Sub

		''' <summary>
		''' Only the central board walks outward, right through next and left through previous, so a
		''' whole chain is reoriented once from its centre.
		''' </summary>
		Public Overrides Sub _reorientation(ByVal M As Matrix, ByRef items As List(Of MiviTro.Professional.vdPrimaries.vdFigure))
			MyBase._reorientation(M, items)
			' Only single-source supplies have their boxes transformed; board supplies are reached
			' through the neighbour walk.
			For I As Integer = 0 To CInt(_supplies.Length - 1)
				Dim source_group As GroupOM = _supplies(I)
				If TypeOf source_group Is SingleSourceOM Then
					source_group._transform_boxes(M)
				End If
			Next
			If _is_central Then
				If Not _next_switchboard._val Is Nothing Then
					_get_active_next._reorientation_right(M, items)
				End If
				If Not _previous_switchboard._val Is Nothing Then
					_get_active_previous._reorientation_left(M, items)
				End If
			End If
		End Sub

		Public Overrides Sub ReapplyReceiver()
			'do nothing
		End Sub

		Public Sub _update_boxes(ByVal M As Matrix)
			_check_undo_groupboxes()
			For I As Integer = 0 To CInt(_supplies.Length - 1)
				Dim single_source As GroupOM = TryCast(_supplies(I), SingleSourceOM)
				If single_source IsNot Nothing Then
					single_source._transform_boxes(M)
				End If
			Next
		End Sub

		Public Overrides Sub _post_reorientation(M As Matrix)
			MyBase._post_reorientation(M)
		End Sub

		''' <summary>
		''' With _inclusive False this board is skipped; boards further left are always rebuilt
		''' because the recursive call uses the default.
		''' </summary>
		Public Sub _recreate_db_labels_from_left(Optional ByVal _inclusive As Boolean = True)
			If _inclusive Then _recreate_db_labels()
			If Not _previous_switchboard._val Is Nothing Then
				_get_active_previous._recreate_db_labels_from_left()
			End If
		End Sub

		Public Sub _recreate_db_labels_from_right(Optional ByVal _inclusive As Boolean = True)
			If _inclusive Then _recreate_db_labels()
			If Not _next_switchboard._val Is Nothing Then
				_get_active_next._recreate_db_labels_from_right()
			End If
		End Sub

		''' <summary>
		''' This board's labels are rebuilt once; the two walks pass False so it is not rebuilt
		''' again, while every neighbour further out is.
		''' </summary>
		Public Overrides Sub ReorientateFigures(ByVal M As Matrix)
			MyBase.ReorientateFigures(M)
			_recreate_db_labels()
			_recreate_db_labels_from_left(False)
			_recreate_db_labels_from_right(False)
		End Sub

		''' <summary>
		''' Fetches the box including final circuits and extensions of a switchboard.
		''' </summary>
		''' <param name="_box">The box to be modified.</param>
		Protected Sub _box_with_final_circuits_left(ByVal _box As Box)
			_box.AddBox(Internal._BigBox)
			If Not _previous_switchboard._val Is Nothing Then
				_get_active_previous._box_with_final_circuits_left(_box)
			End If
		End Sub

		Private Sub _box_with_final_circuits_left1(ByVal _box As Box) Implements SwitchBoardOM._box_with_final_circuits_left
			_box_with_final_circuits_left(_box)
		End Sub

		''' <summary>
		''' Fetches the box including final circuits and extensions of a switchboard.
		''' </summary>
		''' <param name="_box">The box to be modified.</param>
		Protected Sub _box_with_final_circuits_right(ByVal _box As Box)
			_box.AddBox(Internal._BigBox)
			If Not _next_switchboard._val Is Nothing Then
				_get_active_next._box_with_final_circuits_right(_box)
			End If
		End Sub

		Private Sub _box_with_final_circuits_right1(ByVal _box As Box) Implements SwitchBoardOM._box_with_final_circuits_right
			_box_with_final_circuits_right(_box)
		End Sub


		''' <summary>
		'''	Retrieves the whole box of a chained object given the flag whether information boxes are accounted for or not.
		''' </summary>
		Protected Function _retrieve_box_with_final_circuits() As Box
			Dim res As New Box, other As New Box, circuit As CircuitOM
			' In presentation mode circuit boxes are left out and only the boards' big boxes
			' count. Group atoms and circuits hidden in the group's compacted mode are skipped.
			If Not _presentation_mode Then
				For Each cir In _obtain_atoms_extended()
					If Not TypeOf (cir) Is GroupOM Then
						circuit = cir
						If Not (Functions._circuit_not_shown(circuit, circuit.Group.CompactedMode)) Then
							res.AddBox(cir.BoundingBox)
						End If
					End If
				Next
			End If
			' The right walk collects into its own box and is merged after the left walk. Both
			' walks start with this board's big box.
			_box_with_final_circuits_right(other)
			_box_with_final_circuits_left(res)
			res.AddBox(other)
			Return res
		End Function


		''' <summary>
		''' Computes the incloding final circuits n terminators box of the object.
		''' </summary>
		Protected Overrides Function _box_with_final_circuits() As Box
			' A non-central board delegates to the central one, so any board in a chain yields the
			' same whole-chain box.
			If _is_central Then
				Return _retrieve_box_with_final_circuits()
			Else
				Return _obtain_central_switchboard._box_with_final_circuits()
			End If
		End Function

		''' <summary>
		''' Given a switchboard, it is set to be rendered and scaled in the same way as this object.
		''' </summary>
		''' <param name="_switchboard">The switchboard object to be used as mirror.</param>
		Protected Sub _make_same_scale(ByVal _switchboard As LayoutOM)
			_check_undo()
			_switchboard.Internal._make_same_scale(Internal)
		End Sub

		''' <summary>
		''' Given a switchboard, it is set to be rendered and live computed with the same transformation.
		''' </summary>
		''' <param name="_switchboard">The switchboard object to be used as mirror.</param>
		Protected Sub _make_same_ecs(ByVal _switchboard As LayoutOM)
			_check_undo()
			_switchboard.Internal._make_same_transformation(Internal)
		End Sub


		''' <summary>
		''' Makes the DB labels look similar to another one.
		''' </summary>
		''' <param name="_switchboard">The switchboard object to be used as mirror.</param>
		Protected Sub _make_same_labels(ByVal _switchboard As CircuitOM)
			' Declared As Object, so MinDescription is resolved late bound; a tree node without
			' that member fails at run time.
			Dim tn_self As Object = TreeNode, tn_other As Object = _switchboard.TreeNode
			_switchboard.Internal._mirror_labels(Internal)
			tn_other.MinDescription = tn_self.MinDescription
		End Sub

		''' <summary>
		''' See ExtendedBoard
		''' </summary>
		Protected Overrides Sub _mirror_db(_switchboard As LayoutOM)
			_check_undo()
			' The tree node and undo flag are held here and restored after _mirror, so this board
			' keeps its own whatever _mirror copies.
			Dim tn As ElectricalOMCommon.Tree.TreeNode = TreeNode, ua = _undo_active
			_mirror(_switchboard)
			TreeNode = tn
			' After mirroring, the source's handlers are reconnected and its group is pointed back
			' at this board.
			_source._connect_handlers()
			_source.Group = Me
			_virtual_connect_handlers()
			_undo_active = ua
		End Sub

		Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
			'do nothing
		End Sub


		''' <summary>
		''' Resizes the container.
		''' </summary>
		''' <param name="_container">is identical to _switchboards</param>
		Protected Overrides Sub Resize(ByVal u As UInt32, ByVal _container As Groups.Container(Of CircuitOM))
			' Both switchboard lists are resized to u before the graphic, and Regrow runs last.
			_check_undo()
			'Equalization of size of the boards occur here.
			ListAllSwitchboards._resize(u)
			ListSwitchboards._resize(u)
			_resize_graphic(u)
			Regrow()
		End Sub

		''' <summary>
		''' Resizes the internal switchboards.
		''' </summary>
		Protected Overridable Sub _resize_side_two_internal(ByVal u As UInt32)
			Internal._resize(u, FeederSide.Two)
		End Sub

		''' <summary>
		''' Resizes the other switchboards.
		''' </summary>
		Protected Overridable Sub _resize_side_two()
			' Side two of every board is sized to this board's supply count; with three supplies
			' each board gets a side two of 3. This board is done first and skipped in the loop.
			If (_supplies IsNot Nothing And _switchboards IsNot Nothing) Then
				Dim u = _supplies.Length
				_resize_side_two_internal(u)
				For Each cir In _switchboards
					Dim board = CType(cir, SourceToSupply(Of SourceType, ContainerType))
					If board IsNot Me Then
						board._resize_side_two_internal(u)
					End If
				Next
			End If
		End Sub



		Protected Overrides Sub _resize_graphic_extended()
			MyBase._resize_graphic_extended()
			_resize_side_two()
		End Sub


		''' <summary>
		''' The DoNotDisposeCircuits is set to true when we want to use the dispose method just for identical properties of the switchboard.
		''' </summary>
		Private __disable_normal_disposal As Boolean
		''' <summary>
		''' When True, Dispose skips supply-board removal, device removal, layout-manager disposal
		''' and treatment of former supplies; supply nodes are still freed and left and right links
		''' still removed.
		''' </summary>
		Public WriteOnly Property _disable_normal_disposal As Boolean
			Set(value As Boolean)
				__disable_normal_disposal = value
			End Set
		End Property


		''' <summary>
		''' Clears from db supplies.
		''' </summary>
		Protected Sub _clear_from_supplies(ByVal _former_supplies As PowerCollections.Bag(Of LayoutOM))
			Dim cir_other As CircuitOM, i As UInt32, other As LayoutOM
			Dim _tree_view = _obtain_tree_view()
			For I1 As Integer = 0 To CInt(_supplies.Length - 1)
				other = _supplies(I1)
				If Not other Is Nothing Then
					cir_other = other
					_former_supplies.Add(cir_other)
					' _supplies_indices is parallel to _supplies; the entry at the same position
					' picks which slot of the other board belongs to this one.
					i = _supplies_indices(I1)
					If Not __disable_normal_disposal Then
						_remove_to_supply_sbs(other, i)
					End If
					_remove_to_supply_nodes(other)
					'supply i is thus removed, should remove all other primitives.
					If Not __disable_normal_disposal Then
						' Devices are removed at the other board's internal index and side for
						' that slot, on this board's phase.
						CType(other, ExposedLayoutOM).RemoveAllDevices(other._internal_index(i), Phase, other._side(i))
					End If
				End If
			Next
		End Sub

		Protected Sub _clear_root_container_from_supplies()
			Dim RootContainer = _obtain_root_container(), actIndex = _active_supply_index._val, other As LayoutOM
			For I1 As Integer = 0 To CInt(_supplies.Length - 1)
				'removing all other circuits from the root container.
				other = _supplies(I1)
				' The active supply stays in the root container; every other non-null supply still
				' listed there is removed without re-layout.
				If Not (other Is Nothing) And Not other Is _active_supply._val Then
					Dim _index = RootContainer.List.IndexOf(other)
					'should make sure that no tree node is linked to it instead its active parent.
					If Not _index = -1 Then
						RootContainer._RemoveNoLayout(other.Supply, True)
					End If
				End If
			Next
		End Sub

		Protected Sub _dispose_of_layout_manager()
			If Not _layout_manager._val Is Nothing Then
				Dim exp = TryCast(_layout_manager._val, ExtendableOM)
				_remove_as_layout_manager(_layout_manager._val, True)
			End If
		End Sub

		''' <summary>
		''' We make sure that any reference that corresponds to these supplies is removed in the previous groups and the current groups.
		''' We also need to handle the case of the previous and next references.
		''' </summary>
		Protected Sub _remove_all_references_previous()
			Dim rc = _obtain_root_container()
			' A null or empty list is skipped.
			If Not _references_configurations_previous Is Nothing AndAlso (_references_configurations_previous.Count > 0) Then
				For Each conf In _references_configurations_previous
					rc._remove_switches_item(conf)
				Next
			End If
		End Sub


		Protected Sub _remove_all_references_next()
			Dim rc = _obtain_root_container()
			If Not _references_configurations_next Is Nothing AndAlso (_references_configurations_next.Count > 0) Then
				For Each conf In _references_configurations_next
					rc._remove_switches_item(conf)
				Next
			End If
		End Sub

		''' <summary>
		''' We make sure that any reference that corresponds to these supplies is removed in the previous groups and the current groups.
		''' We also need to handle the case of the previous and next references.
		''' </summary>
		Protected Sub _remove_all_references()
			_check_undo()
			Dim rc = _obtain_root_container()
			Dim lists As List(Of SwitchesConfigurationItem)
			' One list per supply; null or empty entries are skipped.
			For I As Integer = 0 To _references_configurations.Length - 1
				lists = _references_configurations(I)
				If Not lists Is Nothing AndAlso (lists.Count > 0) Then
					For Each conf In lists
						rc._remove_switches_item(conf)
					Next
				End If
			Next
			_remove_all_references_previous()
			_remove_all_references_next()
		End Sub

		''' <summary>
		''' After clearing from supplies we are sure that some of the supplies will have disappeared (when they are in fact sourceom's) and some of them will stay (switchboards).
		''' The rule is simple. That is after we have cleared the sources from their launchers we have to empty those launchers back from their runners.
		''' This is similar to clearing from supplies in the case of 'reduction' of circuits (pushing circuits down).
		''' </summary>
		Protected Sub _treat_former_supplies(ByVal _former_supplies As PowerCollections.Bag(Of LayoutOM))
			Dim other As LayoutOM, dyn As DynamicOM
			For Each other In _former_supplies
				' Sources are not treated; only boards not already being disposed are shrunk.
				' Dynamic boards shift down, others regrow only when compacted or when this board
				' acts as an extension.
				If Not other.BegunDispose AndAlso Not TypeOf other Is SingleSourceOM Then
					dyn = TryCast(other, DynamicOM)
					If Not dyn Is Nothing Then
						dyn._shift_down()
					Else
						If other.CompactedMode Or _acting_extension Then
							other.Regrow()
						End If
					End If
				End If
			Next
		End Sub

		''' <summary>
		''' Preconnection occurs when an object has been disconnected, just before other objects are modified to reflect change upon this object linking to them.
		''' </summary>
		Public Overrides Sub _preconnection()
			'All supplies that have been used for link are now?
			'In the case of being removed, we should remove all references of these supplies
			_dispose_of_layout_manager()
			_active_supply._val = Nothing
			' A negative active index is clamped to 0 before it is passed to NoQ.
			If _active_supply_index._val < 0 Then
				_active_supply_index._val = 0
			End If
			_supplies.NoQ(_active_supply_index._val)
		End Sub

		Public Overrides Property Orphaned() As Boolean
			Set(ByVal value As Boolean)
				MyBase.Orphaned = value
			End Set
			Get
				Return _orphaned
			End Get
		End Property

		''' <summary>
		''' Order matters: references and root-container entries go before the base dispose,
		''' supplies are collected after it, and the collected supplies are treated last.
		''' </summary>
		Public Overrides Sub Dispose()
			_check_undo()
			Dim _former_supplies As New PowerCollections.Bag(Of LayoutOM)
			' Marks disposal as begun before any cleanup runs.
			_begun_dispose = True
			_remove_all_references()
			_clear_root_container_from_supplies()
			MyBase.Dispose()
			' Every non-null supply is gathered into the bag; the bag is read only by
			' _treat_former_supplies at the end.
			_clear_from_supplies(_former_supplies)
			If Not __disable_normal_disposal Then
				_remove_to_all_supply_sbs()
			End If
			_make_all_supply_nodes_unoccupied()
			If Not __disable_normal_disposal Then
				_dispose_of_layout_manager()
			End If
			_remove_from_left_and_right()
			If Not __disable_normal_disposal Then
				_treat_former_supplies(_former_supplies)
			End If
		End Sub


		''' <summary>
		''' If _use_protective_device is true, then a compact protective device with an external symbol is installed at location index given the properties.
		''' </summary>
		''' <param name="node">Contains information about the properties (used, symbol, etc.)</param>
		''' <param name="index">internal index of the protective device.</param>
		''' <param name="lindex">external index--if applicable.</param>
		Public Overrides Sub _install_protective_device_cpd(node As element, index As UInt32, Optional lindex As Object = Nothing, Optional ByVal _label_properties As LabelProperties = Nothing)
			' Nothing is installed unless node.useCPD. With no lindex the device goes to the
			' internal slot, otherwise to the external slot lindex, which must convert to UInt32.
			If node.useCPD Then
				_check_undo()
				Dim device = _cpd_device_from_node(node)
				' Label properties are applied only when the device has a first label.
				If Not device._label_one Is Nothing Then
					device._apply_properties_label_one(_label_properties)
				End If
				If lindex Is Nothing Then
					InstallCPD(device, CInt(index))
				Else
					InstallExternalDeviceAt(device, CInt(index), CType(lindex, UInt32))
				End If
			End If
		End Sub

		''' <summary>
		''' If _use_protective_device is true, then a residual protective device with an external symbol is installed at location index given the properties.
		''' </summary>
		''' <param name="node">Contains information about the properties (used, symbol, etc.)</param>
		''' <param name="index">internal index of the protective device.</param>
		''' <param name="lindex">external index--if applicable.</param>
		Public Overrides Sub _install_protective_device_rcd(node As element, index As UInt32, Optional lindex As Object = Nothing, Optional ByVal _label_properties As LabelProperties = Nothing)
			' Same rules as the CPD path, gated by node.use_rcd.
			If node.use_rcd Then
				_check_undo()
				Dim device = _rcd_device_from_node(node)
				If Not device._label_one Is Nothing Then
					device._apply_properties_label_one(_label_properties)
				End If
				If lindex Is Nothing Then
					InstallRCD(device, CInt(index))
				Else
					InstallExternalDeviceAt(device, CInt(index), CType(lindex, UInt32))
				End If
			End If
		End Sub

		''' <summary>
		''' lindex and the label properties come back ByRef so a caller can reinstall a device at
		''' the same place with the same label.
		''' </summary>
		Protected Overrides Sub _remove_protective_device_cpd(index As UInt32, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
			_check_undo()
			RemoveCPD(CInt(index), lindex, _label_properties)
		End Sub

		Protected Overrides Sub _remove_protective_device_rcd(index As UInt32, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
			_check_undo()
			RemoveRCD(CInt(index), lindex, _label_properties)
		End Sub

		''' <summary>
		''' The side follows which neighbour is the active supply: next means side two, previous
		''' means the incomer. If neither matches, nothing changes.
		''' </summary>
		Protected Sub _handle_coupled_incomer_isolator(Optional ByVal _incomer_description_isolator As String = Nothing)
			_check_undo()
			Dim _db As db = TreeNode, _active As SwitchBoardOM = _get_active_next(), _prev_active As SwitchBoardOM = _get_active_previous()
			Dim _label_properties As LabelProperties, index As Object
			Dim devoid As Action(Of Device, UInt32)
			Dim nodevoid As Action(Of Device)
			Dim _first As _device_removal_delegate
			If Not _next_switchboard._val Is Nothing AndAlso ActiveSupply Is _active Then
				_first = AddressOf Me.RemoveIncomerDeviceSide2
				nodevoid = Sub(d) InstallSideTwoDevice(d, 0)
				devoid = Sub(d, i) InstallExternalSideTwoDeviceAt(d, 0, i)
			ElseIf Not _previous_switchboard._val Is Nothing AndAlso ActiveSupply Is _prev_active Then
				_first = AddressOf Me.RemoveIncomerDevice
				nodevoid = Sub(d) InstallIncomerDevice(d, 0)
				devoid = Sub(d, i) InstallExternalIncomerDeviceAt(d, 0, i)
			Else
				Return
			End If
			' Removing the current device first fills index and _label_properties, so the
			' replacement lands at the same external slot with the same label; a Nothing index
			' means internal slot 0.
			_first(index, _label_properties)
			If _db.use_isolating_switch Or (Not _incomer_description_isolator Is Nothing) Then
				Dim descr As String, _device As Isolator
				Dim symbol = DefaultSymbols.GetDefaultSymbolName(100000011)
				If Not _incomer_description_isolator Is Nothing Then
					' A description passed by the caller wins over the one stored on the board.
					descr = _incomer_description_isolator.Clone()
				Else
					descr = _db.IncomerDescriptionIsolator.Clone()
				End If
				_device = New IncomerIsolator(symbol, descr)
				_device._apply_properties_label_one(_label_properties)
				If index Is Nothing Then
					nodevoid(_device)
				Else
					devoid(_device, index)
				End If
			Else
				_first(index, _label_properties)
			End If
			' Placement is refreshed on both paths.
			_have_placement()
		End Sub

		Private Sub _handle_coupled_incomer_isolator1(Optional ByVal _incomer_description_isolator As String = Nothing) Implements SwitchBoardOM._handle_coupled_incomer_isolator
			_handle_coupled_incomer_isolator(_incomer_description_isolator)
		End Sub

		Protected Sub _handle_coupled_incomer_sc(ByVal node As db, ByVal _device_type_in As String, ByVal _description_sc As String, ByVal _coupled_side As CoupledSide)
			_check_undo()
			Dim _active As SwitchBoardOM = _get_active_next(), _prev_active As SwitchBoardOM = _get_active_previous()
			Dim _label_properties As LabelProperties, index As Object
			Dim devoid As Action(Of Device, UInt32)
			Dim nodevoid As Action(Of Device)
			Dim _first As _device_removal_delegate
			' Here the side comes from the caller rather than the active supply; any other value
			' returns before anything is removed.
			If _coupled_side = CoupledSide.After Then
				_first = AddressOf Me.RemoveIncomerDeviceSide2
				nodevoid = Sub(d) InstallSideTwoDevice(d, 0)
				devoid = Sub(d, i) InstallExternalSideTwoDeviceAt(d, 0, i)
			ElseIf _coupled_side = CoupledSide.Before Then
				_first = AddressOf Me.RemoveIncomerDevice
				nodevoid = Sub(d) InstallIncomerDevice(d, 0)
				devoid = Sub(d, i) InstallExternalIncomerDeviceAt(d, 0, i)
			Else
				Return
			End If
			_first(index, _label_properties)
			' A device type passed by the caller forces installation even when node.useIncomerSC
			' is False; _description_sc must then be non-null, since Clone on Nothing throws.
			If node.useIncomerSC Or (Not _device_type_in Is Nothing) Then
				Dim descr As String, _device As CPD
				Dim symbol As String
				If Not _device_type_in Is Nothing Then
					symbol = _device_type_in.Clone()
					descr = _description_sc.Clone()
				Else
					symbol = node.DeviceInIncomerSC.SymbolName.Clone()
					descr = node.IncomerDescriptionSC(False, False).Clone()
				End If
				_device = New IncomerCPD(symbol, descr)
				_device._apply_properties_label_one(_label_properties)
				If index Is Nothing Then
					nodevoid(_device)
				Else
					devoid(_device, index)
				End If
			Else
				_first(index, _label_properties)
			End If
			_have_placement()
		End Sub

		Private Sub _handle_coupled_sc1(node As db, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide) Implements SwitchBoardOM._handle_coupled_sc
			_handle_coupled_incomer_sc(node, _device_type_in, _description_sc, _coupled_side)
		End Sub

		Protected Sub _handle_coupled_incomer_earth(ByVal node As db, ByVal _device_type_in As String, ByVal _description_sc As String, ByVal _coupled_side As CoupledSide)
			_check_undo()
			Dim _active As SwitchBoardOM = _get_active_next(), _prev_active As SwitchBoardOM = _get_active_previous()
			Dim _label_properties As LabelProperties, index As Object
			Dim devoid As Action(Of Device, UInt32)
			Dim nodevoid As Action(Of Device)
			Dim _first As _device_removal_delegate
			If _coupled_side = CoupledSide.After Then
				_first = AddressOf Me.RemoveIncomerDeviceSide2
				nodevoid = Sub(d) InstallSideTwoDevice(d, 0)
				devoid = Sub(d, i) InstallExternalSideTwoDeviceAt(d, 0, i)
			ElseIf _coupled_side = CoupledSide.Before Then
				_first = AddressOf Me.RemoveIncomerDevice
				nodevoid = Sub(d) InstallIncomerDevice(d, 0)
				devoid = Sub(d, i) InstallExternalIncomerDeviceAt(d, 0, i)
			Else
				Return
			End If
			_first(index, _label_properties)
			' A device type passed by the caller forces installation even when
			' node.useIncomerEarth is False, and _description_sc must then be non-null.
			If node.useIncomerEarth Or (Not _device_type_in Is Nothing) Then
				Dim descr As String, _device As RCD
				Dim symbol As String
				If Not _device_type_in Is Nothing Then
					symbol = _device_type_in.Clone()
					descr = _description_sc.Clone()
				Else
					symbol = node.DeviceInIncomerRCD.SymbolName.Clone()
					descr = node.IncomerDescriptionEARTH(False).Clone()
				End If
				_device = New IncomerRCD(symbol, descr)
				_device._apply_properties_label_one(_label_properties)
				If index Is Nothing Then
					nodevoid(_device)
				Else
					devoid(_device, index)
				End If
			Else
				_first(index, _label_properties)
			End If
			_have_placement()
		End Sub

		Private Sub _handle_coupled_Earth1(node As db, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide) Implements SwitchBoardOM._handle_coupled_earth
			_handle_coupled_incomer_earth(node, _device_type_in, _description_sc, _coupled_side)
		End Sub

	End Class

End Namespace
