' Lets a rail layout spread its final circuits over stacked levels, each drawn by a lower-level
' feeder graphic that shares the source's layer. When the level count is zero or less, the circuit
' layout calls defer to the base class. Otherwise the circuits are grouped by level feeder and
' each one is placed inside the big box of the level that owns its index. After a circuit is laid
' out from an extension board, the levels below the affected one are repositioned. Sizing helpers
' turn a length into a level count, and a level count into ways per level, using the per-way
' multiplier from _number().
Imports System.Runtime.Serialization
Imports MiviTro.Professional
Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts

	
	Partial Public Class LeveledRail(Of ContainerType As {BasicContainer(Of CircuitOM), New})
		Inherits ExtendedSourceToGroup(Of Elements.LeveledFeeder, ContainerType)
		Implements System.Runtime.Serialization.ISerializable, Primitives.LeveledOM


		''' <summary>
		''' The base layer change runs first, then the same layer is copied onto every lower-level
		''' feeder so the level graphics stay on the main layout's layer.
		''' </summary>
		Protected Overrides Sub MakeLayerInternal(ByVal layer As vdPrimaries.vdLayer, ByVal _post_op As Boolean)
			MyBase.MakeLayerInternal(layer, _post_op)
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Layer = layer
			Next
		End Sub

		''' <summary>
		''' Used by undo: it sets the layer directly on the source's internal entity instead of
		''' going through MakeLayerInternal, then sets it on each lower level.
		''' </summary>
		Public Overridable Sub _set_layer_for_undo_action(ByVal _layer As vdPrimaries.vdLayer) Implements Primitives.LeveledOM._set_layer_for_undo_action
			_source.Internal.Layer = _layer
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Layer = _layer
			Next
		End Sub

		''' <summary>
		''' In the leveled case a negative _index lays out nothing. If no level feeder owns the
		''' index, the first group and the main big box are used.
		''' </summary>
		Protected Overrides Sub _do_the_layout_final_circuit(ByVal _circuit As CircuitOM, ByVal _index As Integer)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._do_the_layout_final_circuit(_circuit, _index)
				Exit Sub
			End If
			' The keys are the level feeders, so _levels(_graphic) only succeeds when the returned
			' feeder is one of those keys.
			Dim _levels As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level_internal(Me.Atoms, Me.ManagedSwitchboards, True)
			If _index >= 0 Then
				Dim _level_index As Integer
				Dim _local_index As Integer
				Dim _graphic As LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
				If _graphic IsNot Nothing Then
					_playout_final_circuit_extension_board(_levels(_graphic), _circuit, _index, Internal, fpX, fpY, _graphic._BigBox)
				Else
					_playout_final_circuit_extension_board(_levels.Values(0), _circuit, _index, Internal, fpX, fpY, Internal._BigBox)
				End If
			End If
		End Sub

		''' <summary>
		''' The level is resolved from _extension_index, not _index. Drawing goes into the extension
		''' board's entity, while the bounding box still comes from the level graphic.
		''' </summary>
		Protected Overrides Sub _do_the_layout_final_circuit_from_extension_board(ByVal _circuit As CircuitOM, ByVal _index As Integer, ByVal _extension_board As LayoutOM, ByVal _extension_index As UInt32)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._do_the_layout_final_circuit_from_extension_board(_circuit, _index, _extension_board, _extension_index)
				Exit Sub
			End If
			Dim _levels As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level_internal(Me.Atoms, Me.ManagedSwitchboards, True)
			Dim _level_index As Integer
			Dim _local_index As Integer
			Dim _graphic As LowerLeveledFeeder = _determine_level_and_local_index(_extension_index, _level_index, _local_index)
			If _graphic IsNot Nothing Then
				_playout_final_circuit_extension_board(_levels(_graphic), _circuit, _index, _extension_board.Internal, fpX, fpY, _graphic._BigBox)
			Else
				_playout_final_circuit_extension_board(_levels.Values(0), _circuit, _index, _extension_board.Internal, fpX, fpY, Internal._BigBox)
			End If
		End Sub

		''' <summary>
		''' The base layout runs before repositioning so the level boxes reflect the circuit's new
		''' place. A negative level index repositions every level through the parameterless
		''' overload.
		''' </summary>
		Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(ByVal circuit As Primitives.CircuitOM, ByVal index As UInt32, ByVal _extension_board As Primitives.LayoutOM, ByVal _extension_index As UInt32, Optional ByVal _handle_adjustment As Boolean = True)
			_check_undo()
			MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, _handle_adjustment)
			If _number_of_levels <= 0 Then Exit Sub
			Dim _level_index As Integer
			Dim _local_index As Integer
			_determine_level_and_local_index(_extension_index, _level_index, _local_index)
			If _level_index >= 0 Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
		End Sub

		''' <summary>
		''' Example with _length 20, _num 1 and field _ways_per_level 6: 20/1/6 = 3.33 floors to 3,
		''' and _floor is 18. The remainder of 2 raises the count to 4, and the final decrement
		''' returns 3. A length of 18 has no remainder and returns 2.
		''' </summary>
		Protected Function _compute_number_of_levels(ByVal _length As UInt32) As UInt32
			Dim _number_of_levels As UInt32
			Dim _num As UInt32 = _number()
			_number_of_levels = Math.Floor((_length / _num) / _ways_per_level)
			Dim _floor As UInt32 = _number_of_levels * _ways_per_level * _num
			Dim _remainder As Boolean = ((_length - _floor) > 0)
			_number_of_levels += Convert.ToInt16(_remainder)
			_number_of_levels -= 1
			Return _number_of_levels
		End Function

		''' <summary>
		''' Returns False when the level count cannot be arranged. The ByRef _ways_per_level is
		''' written only on success.
		''' </summary>
		Protected Function _compute_ways_per_level(ByVal _number_of_levels As UInt32, ByRef _ways_per_level As UInt32) As Boolean
			Dim _number_of_ways As UInt32 = Atoms.Length
			Dim _level_count As Int64 = _number_of_levels + 1
			' There cannot be more levels than module-sized ways. For example, 12 atoms with
			' _number() 3 allow at most 4 levels, and one level gets 4 ways.
			If _level_count > Math.Ceiling(_number_of_ways / (1 * _number())) Then
				Return False
			ElseIf _level_count = 1 Then
				_ways_per_level = _number_of_ways / _number()
				Return True
			End If
			Dim _result As UInt32
			If Helper._number_of_ways_divides_cleanly_across_levels(_number_of_ways, _level_count, _result, _number()) Then
				_ways_per_level = _result
				Return True
			ElseIf _level_count = 2 Then
				Dim _module_ways As Double = _number_of_ways / _number()
				If _module_ways >= 2 Then
					_result = Math.Ceiling(_module_ways / _level_count)
					_ways_per_level = _result
					Return True
				Else
					Return False
				End If
			ElseIf Helper._number_of_ways_divides_cleanly_across_levels(_number_of_ways, _level_count - 1, _result, _number()) Then
				Return False
			End If
			' Otherwise the atoms are divided by one fewer level and then by _number(), and the
			' result is floored. For example, 10 atoms, _number() 1 and 4 levels give Floor(10/3)
			' = 3.
			_ways_per_level = Math.Floor((_number_of_ways / (_level_count - 1)) / _number())
			Return True
		End Function

		''' <summary>
		''' Ways per level times the per-way multiplier, e.g. 4 ways × 3 = 12 modules.
		''' </summary>
		Protected Function _compute_modules_per_level() As UInt32
			Return _ways_per_level * _number()
		End Function

		'Checks whether the former number of levels divides cleanly into the new length and result in a valid arrangement
		Protected Function _possible_to_retain_number_of_levels(ByVal length As UInt32, ByVal _former_number_of_levels As UInt32, ByRef _ways_per_level As UInt32) As Boolean
			' Delegates to _compute_ways_per_level with the former count. The ByRef value is
			' replaced only when that succeeds.
			Dim _whether_compute_ways_per_level As Boolean
			Dim _new_ways_per_level As UInt32
			_whether_compute_ways_per_level = _compute_ways_per_level(_former_number_of_levels, _new_ways_per_level)
			If _whether_compute_ways_per_level Then
				_ways_per_level = _new_ways_per_level
				Return True
			Else
				Return False
			End If
		End Function


		''' <summary>
		''' The multiplier is 3 when Atoms is a WaysContainer and 1 for any other container.
		''' </summary>
		Protected Function _determine_number_from_circuits_container() As UInt32
			If TypeOf (Atoms) Is WaysContainer(Of CircuitOM) Then
				Return 3
			Else
				Return 1
			End If
		End Function

		''' <summary>
		''' Walks the position entries from the lower bound up to, but not including, the upper
		''' bound. Null entries and groups are skipped. Extensions add their extended atoms only
		''' when _downstream is set.
		''' </summary>
		Protected Overridable Function _obtain_circuits_for_level_internal(ByVal _level As Integer, ByVal _downstream As Boolean) As List(Of CircuitOM)
			Dim _output As New List(Of CircuitOM)
			Dim _modules_per_level As UInt32 = _compute_modules_per_level()
			Dim _list As List(Of PositionInformation) = _position_information(False)
			Dim _lower_bound As Integer
			Dim _upper_bound As Integer
			_determine_bounds_from_level(_level, _lower_bound, _upper_bound)
			Dim _i As Integer
			Dim _direct_circuit As CircuitOM
			Dim _information As PositionInformation
			For _i = _lower_bound To _upper_bound - 1
				_information = _list(_i)
				_direct_circuit = _information._circuit
				If _direct_circuit IsNot Nothing Then
					If Helper._is_extension(_direct_circuit) Then
						If _downstream Then _output.AddRange(DirectCast(_direct_circuit, ExtendableOM)._obtain_atoms_extended())
					ElseIf Not TypeOf (_direct_circuit) Is GroupOM Then
						_output.Add(_direct_circuit)
					End If
				End If
			Next
			Return _output
		End Function

		''' <summary>
		''' A forced-display circuit is always included. Any other circuit is included only outside
		''' compacted mode and only when its tree node is not spare.
		''' </summary>
		Protected Function _condition_to_include_final_circuit_to_box_at_levels(ByVal _circuit As CircuitOM)
			If Not _circuit._forced_display Then
				If Not (Not CompactedMode AndAlso Not Helper._is_spare(_circuit.TreeNode)) Then Return False
			End If
			Return True
		End Function

		''' <summary>
		''' The box covers the qualifying downstream uppermost circuits plus the source's side-One
		''' big box. The source is updated first so that box is current. The ByRef list receives the
		''' non-downstream set.
		''' </summary>
		Protected Overridable Function _obtain_uppermost_box(ByRef _uppermost_circuits As List(Of CircuitOM)) As Box
			Dim _item As Box = New Box()
			Dim _circuits As List(Of CircuitOM) = _obtain_uppermost_circuits(True)
			_uppermost_circuits = _obtain_uppermost_circuits(False)
			Dim _circuit As CircuitOM
			For Each _circuit In _circuits
				If _condition_to_include_final_circuit_to_box_at_levels(_circuit) Then _item.AddBox(_circuit.BoundingBox)
			Next
			_source.Internal.Update()
			_item.AddBox(_source.Internal._BigBoxQ(FeederSide.One))
			Return _item
		End Function

		''' <summary>
		''' Starts one level below _beginning_level. Each level n is placed using the box of level
		''' n−1 as the serving box, its own box as the receiving box, and its extensions.
		''' </summary>
		Protected Overridable Sub _reposition_lower_levels(ByVal _beginning_level As UInt32)
			_check_undo()
			Dim _end_level As UInt32 = _beginning_level + 1
			Dim _circuits_for_level_serving As List(Of CircuitOM)
			Dim _n As UInt32
			For _n = _end_level To _lower_levels.Count - 1
				Dim _level_serving_layout_box As Box
				Dim _level_receiving_layout_box As Box
				Dim _level As UInt32 = _n - 1
				Dim _lower_level As LowerLeveledFeeder = _lower_levels(_n)
				_level_serving_layout_box = _obtain_box_for_level(_level, _circuits_for_level_serving)
				_level_receiving_layout_box = _obtain_box_for_level(_n, _circuits_for_level_serving)
				Dim _extensions_for_level As List(Of CircuitOM) = _obtain_extensions_for_level(_n)
				_reposition_lower_levels_internal(_lower_level, _level_serving_layout_box, _level_receiving_layout_box, _circuits_for_level_serving, _extensions_for_level)
			Next
		End Sub


		''' <summary>
		''' With _force_tether set, tethering happens without asking. Otherwise the user is asked
		''' only when a downstream distribution circuit shares the layer, and any answer other than
		''' No tethers.
		''' </summary>
		Protected Overridable Sub _possibly_tether_distribution_circuits()
			_check_undo()
			If _force_tether Then
				_tether_distribution_circuits()
				Exit Sub
			End If
			If _has_downstream_distribution_circuit_with_same_layer() Then
				Dim answer As DialogResult = MessageBox.Show("Would you like to tether the downstream distribution circuits?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
				If Not answer = Global.System.Windows.Forms.DialogResult.No Then
					_tether_distribution_circuits()
				End If
			End If
		End Sub


		''' <summary>
		''' Only when levels exist, this forces tethering and sets the level count to 1 before the
		''' base class switches to presentation mode.
		''' </summary>
		Public Overrides Sub _put_into_presentation_mode()
			If Not _number_of_levels = 0 Then
				_force_tether = True
				_set_number_of_levels(1)
			End If
			MyBase._put_into_presentation_mode()
		End Sub

		''' <summary>
		''' Whenever levels exist, the base spare-label update is skipped.
		''' </summary>
		Protected Overrides Sub _post_update_spare_label()
			If NumberOfLevels > 0 Then Exit Sub
			MyBase._post_update_spare_label()
		End Sub

#Region "LeveledLayoutVariables"
#End Region
	End Class


End Namespace
