' Handles the coupled-incomer side of a source-to-supply switchboard. It keeps figures, label sets
' and group boxes in step when the board is reoriented, resizes and detaches linked boards, and
' swaps the short-circuit or earth-fault incomer device on either side of the coupling. Both
' device handlers follow one sequence: take an undo point, pick removal and install routines by
' coupled side, remove the current device, build a replacement from explicit arguments or from the
' db node, install it, then redo placement. Several private members only forward to these
' handlers.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports Wintellect

Namespace Layouts

	
	Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
		Inherits BaseExtensionBoard(Of SourceType, ContainerType)
		Implements SwitchBoardOM, System.Runtime.Serialization.ISerializable

		''' <summary>
		''' Collects every figure that must move with this board. After its own reorientation it
		''' adds the board's Internal figure and the Internal figure of each single-source supply,
		''' then lets the previous board append its own. Figures already in the list are skipped.
		''' </summary>
		Public Sub _reorientation_left(ByVal M As Matrix, ByVal items As List(Of MiviTro.Professional.vdPrimaries.vdFigure)) Implements Primitives.SwitchBoardOM._reorientation_left
			_reorientation(M, items)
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
			' The check is on the stored previous board, but the board that gets reoriented is
			' whichever previous board is reported as active.
			If Not _previous_switchboard._val Is Nothing Then
				_get_active_previous._reorientation(M, items)
			End If
		End Sub

		Public Sub _update_boxes(ByVal M As Matrix)
			' Group-box undo state is recorded before any transform. Only supplies that are
			' SingleSourceOM have their boxes moved; the others stay in place.
			_check_undo_groupboxes()
			For I As Integer = 0 To CInt(_supplies.Length - 1)
				Dim single_source As GroupOM = TryCast(_supplies(I), SingleSourceOM)
				If single_source IsNot Nothing Then
					single_source._transform_boxes(M)
				End If
			Next
		End Sub

		Public Overrides Sub ReorientateFigures(ByVal M As Matrix)
			MyBase.ReorientateFigures(M)
			' Labels are rebuilt after the base transform so they follow the new figure positions.
			' The left and right passes are given False.
			_recreate_db_labels()
			_recreate_db_labels_from_left(False)
			_recreate_db_labels_from_right(False)
		End Sub

		Private Sub _box_with_final_circuits_left1(ByVal _box As Box)
			_box_with_final_circuits_left(_box)
		End Sub

		Private Sub _box_with_final_circuits_right1(ByVal _box As Box)
			_box_with_final_circuits_right(_box)
		End Sub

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
			' The tree nodes are held as Object, so MinDescription is resolved late-bound at run
			' time.
			Dim tn_self As Object = TreeNode, tn_other As Object = _switchboard.TreeNode
			_switchboard.Internal._mirror_labels(Internal)
			tn_other.MinDescription = tn_self.MinDescription
		End Sub

		''' <summary>
		''' Resizes the other switchboards.
		''' </summary>
		Protected Overridable Sub _resize_side_two()
			' Both collections must be set. This board's supply count is pushed to itself and to
			' every other linked board, so all of them share one side-two size; with 3 supplies,
			' each board receives 3.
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


		''' <summary>
		''' Clears from db supplies.
		''' </summary>
		Protected Sub _clear_from_supplies(ByVal _former_supplies As PowerCollections.Bag(Of LayoutOM))
			Dim cir_other As CircuitOM, i As UInt32, other As LayoutOM
			Dim _tree_view = _obtain_tree_view()
			' Walks the supplies by position. Each slot's removal index comes from
			' _supplies_indices at the same position.
			For I1 As Integer = 0 To CInt(_supplies.Length - 1)
				other = _supplies(I1)
				If Not other Is Nothing Then
					cir_other = other
					' Each non-empty supply is added to the caller's bag even when disposal is
					' disabled.
					_former_supplies.Add(cir_other)
					i = _supplies_indices(I1)
					' With normal disposal disabled, only the tree nodes are removed; the linked
					' boards and the devices are left as they are.
					If Not __disable_normal_disposal Then
						_remove_to_supply_sbs(other, i)
					End If
					_remove_to_supply_nodes(other)
					'supply i is thus removed, should remove all other primitives.
					If Not __disable_normal_disposal Then
						CType(other, ExposedLayoutOM).RemoveAllDevices(other._internal_index(i), Phase, other._side(i))
					End If
				End If
			Next
		End Sub

		Public Overrides Property Orphaned() As Boolean
			Set(ByVal value As Boolean)
				' Setting goes through the base property, while reading returns the local
				' _orphaned field.
				MyBase.Orphaned = value
			End Set
			Get
				Return _orphaned
			End Get
		End Property

		Private Sub _handle_coupled_incomer_isolator1(Optional ByVal _incomer_description_isolator As String = Nothing)
			_handle_coupled_incomer_isolator(_incomer_description_isolator)
		End Sub

		Protected Sub _handle_coupled_incomer_sc(ByVal node As db, ByVal _device_type_in As String, ByVal _description_sc As String, ByVal _coupled_side As CoupledSide)
			' The undo point is taken before the side check, so a side that is neither After nor
			' Before returns after that point with nothing else changed.
			_check_undo()
			Dim _active As SwitchBoardOM = _get_active_next(), _prev_active As SwitchBoardOM = _get_active_previous()
			Dim _label_properties As LabelProperties, index As Object
			Dim devoid As Action(Of Device, UInt32)
			Dim nodevoid As Action(Of Device)
			Dim _first As _device_removal_delegate
			' After selects the side-two routines and Before selects the incomer routines. The
			' install lambdas always place the device at position 0.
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
			' index and the label properties are passed to the removal routine. Afterwards, a
			' Nothing index picks the plain install and any other value picks the indexed external
			' install.
			_first(index, _label_properties)
			' An explicit device type overrides the node. When one is given, the symbol and
			' description come from the arguments even if the node does not use an SC incomer;
			' otherwise they come from the node's incomer SC settings.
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
				' The new device takes on the label properties that were passed through the
				' removal step.
				_device._apply_properties_label_one(_label_properties)
				If index Is Nothing Then
					nodevoid(_device)
				Else
					devoid(_device, index)
				End If
			Else
				_first(index, _label_properties)
			End If
			' Placement is redone on both paths, including the one where the device is only
			' removed.
			_have_placement()
		End Sub

		Private Sub _handle_coupled_sc1(node As db, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide)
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
			' Same flow as the SC handler, but keyed on the node's earth setting, and it builds an
			' incomer RCD from the node's RCD symbol and earth description.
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

		Private Sub _handle_coupled_Earth1(node As db, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide)
			_handle_coupled_incomer_earth(node, _device_type_in, _description_sc, _coupled_side)
		End Sub

	End Class

End Namespace
