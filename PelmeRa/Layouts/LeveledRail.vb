' Lays out a rail whose circuits are spread over stacked levels. The base group handles the
' uppermost level, and each extra level below it is a LowerLeveledFeeder entity held in
' _lower_levels. Setting the level count or resizing works out the ways per level and any trailing
' ways. It then rebuilds the lower levels from a snapshot of the former graphics before the base
' regrow places the main circuits. After deserialization, cloning and undo/redo, every lower level
' is re-pointed at _source and rewired to its graphics handlers. Lower levels are added to and
' removed from the document together with the rail's own figure, and most mutating steps call
' _check_undo first.
Imports System.Windows.Forms
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.dataInput
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render

Namespace Layouts
	<Serializable()> Partial Public Class LeveledRail(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
		Inherits ExtendedSourceToGroup(Of Elements.LeveledFeeder, ContainerType)
		Implements LeveledOM

		' Primitives

		Protected _ways_per_level As UInteger

		''' <summary>
		''' Gap kept between levels; serialized with the rail.
		''' </summary>
		Protected _padding_between_levels As Double

		''' <summary>
		''' Number of levels below the uppermost one, that is total levels minus one, so 0 means a
		''' single-level rail; the guards on `&lt;= 0`, `= 0` and `&gt; 0` all test that case.
		''' </summary>
		Protected _number_of_levels As UInteger

		''' <summary>
		''' Stored level count from just before the last change. _set_number_of_levels and
		''' _resize_graphic capture it and both clear _former_number_of_levels_invalid at the same
		''' time.
		''' </summary>
		Protected _former_number_of_levels As Integer


		'serialization mechanism
		<Runtime.Serialization.OnDeserialized()> _
		Sub OnDeserializedLeveledRailCallback(context As System.Runtime.Serialization.StreamingContext)
			' Deserialized levels are re-pointed at this rail's _source and reconnected to its
			' graphics handlers, the same reattachment done after cloning and undo/redo.
			Dim _lower_level As LowerLeveledFeeder
			For Each _lower_level In _lower_levels
				_source._connect_graphics_handlers_internal(_lower_level)
				_lower_level.ref = _source
			Next
		End Sub

		''' <summary>
		''' Adds the level list and level settings to the base data, each under a key equal to its
		''' field name.
		''' </summary>
		Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.GetObjectData(info, context)
			' Recreate_____
			info.AddValue("_lower_levels", _lower_levels)
			info.AddValue("_ways_per_level", _ways_per_level) ' *
			info.AddValue("_number_of_levels", _number_of_levels) ' *
			info.AddValue("_former_number_of_levels", _former_number_of_levels)
			info.AddValue("_former_number_of_levels_invalid", _former_number_of_levels_invalid)
			info.AddValue("_padding_between_levels", _padding_between_levels)
		End Sub

		Protected Overrides Sub Size()
		End Sub

		''' <summary>
		''' Defaults are set before _resize_graphic_extended so the first resize starts from the
		''' default level settings.
		''' </summary>
		Public Sub New(ByVal source_kind As String)
			MyBase.New(source_kind)
			_LeveledRailDefaults()
			_resize_graphic_extended()
		End Sub

		Protected Sub _clone_levels_from_other_rail(cp As LeveledRail(Of ContainerType))
			' _clone_levels maps each original level to its copy; only the copies (the dictionary
			' values) become this rail's levels, and each is attached to this rail's _source and
			' registered through _RAddItem.
			Dim _cp_lower_levels = cp._clone_levels()
			_lower_levels = New List(Of LowerLeveledFeeder)(_cp_lower_levels.Values)
			Dim _lower_level As LowerLeveledFeeder
			For Each _lower_level In _lower_levels
				_source._connect_graphics_handlers_internal(_lower_level)
				_lower_level.ref = _source
				_RAddItem(_lower_level)
			Next
		End Sub

		Public Overrides Function clone() As ExposedOM
			Return New LeveledRail(Of ContainerType)(Me)
		End Function

		Public Overrides Sub _update_shape_to_vdgroup()
			MyBase._update_shape_to_vdgroup()
		End Sub

		''' <summary>
		''' Removing first keeps the level from being added twice; the level then takes the rail's
		''' layer. Nothing happens while the rail has no document.
		''' </summary>
		Protected Sub _add_level_to_document(_level As LowerLeveledFeeder)
			If Document Is Nothing Then Exit Sub
			_remove_level_to_document(_level)
			_level.Deleted = False
			_level.SetUnRegisterDocument(Document)
			_level.setDocumentDefaults()
			Document.ActiveLayOut.Entities.AddItem(_level)
			_level.Layer = Layer(False)
		End Sub

		Protected Sub _remove_level_to_document(_level As LowerLeveledFeeder)
			' A level with no document was never added. A failed removal is ignored, and the level
			' is still marked Deleted.
			If _level.Document Is Nothing Then Exit Sub
			Try
				_level.Document.ActiveLayOut.Entities.RemoveItem(_level)
			Catch
			End Try
			_level.Deleted = True
		End Sub

		Protected Overrides Sub _store_layer_for_undo()
			Dim _action As New PelmeRa.Elements.LeveledLayerUndoAction(Me, Layer(False))
			_add_undo_item(_action)
		End Sub

		Protected Overrides Function _has_graphic_for_undo() As Boolean
			Return _undo_history._has_leveled_graphic()
		End Function

		Private Function _clone_levels_() As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)
			Return _clone_levels()
		End Function

		Public Overridable Overloads Sub _update_leveled_shapes_to_vdgroup(
		  _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)
		) Implements LeveledOM._update_leveled_shapes_to_vdgroup
			' Passes this rail together with the original-to-copy level map, as built by
			' _clone_levels.
			MyBase._update_leveled_shapes_to_vdgroup(Me, _levels)
		End Sub

		Public Overrides Sub _finish_undo_redo()
			MyBase._finish_undo_redo()
			Dim _level As LowerLeveledFeeder
			' Undo/redo can replace the level objects, so each one is re-pointed at _source,
			' rewired, and has its block labels rechecked.
			For Each _level In _lower_levels
				_level.ref = _source
				_source._connect_graphics_handlers_internal(_level)
				_level._check_for_block_labels_incl()
			Next
		End Sub

		Public Overrides Sub AddFigure()
			' Lower levels are separate document entities, so they follow the main figure into and
			' out of the document; _DisposeStepThree, _post_document and _remove_figures do the
			' same pairing.
			MyBase.AddFigure()
			_add_levels_to_document()
		End Sub

		Public Overrides Sub RemoveFigure()
			MyBase.RemoveFigure()
			_remove_levels_to_document()
		End Sub

		Protected Overrides Sub _DisposeStepThree()
			MyBase._DisposeStepThree()
			' Remove levels from document
			_remove_levels_to_document()
		End Sub

		Protected Overrides Sub _post_document()
			MyBase._post_document()
			' Reinsert levels to document
			_add_levels_to_document()
		End Sub

		Public Overloads Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
			Set(ByVal value As Object)
				' ******************************* Dirty undo/redo *******************************
				_check_undo_ecs_matrix()
				' _check_undo_ecs_matrix has already run, before the base setter moves the rail.
				MyBase.Displacement(_cond) = value
			End Set
		End Property

		Public Overrides WriteOnly Property QuickDisplacement() As Object
			Set(ByVal value As Object)
				' ******************************* Dirty undo/redo *******************************
				_check_undo_ecs_matrix()
				MyBase.QuickDisplacement = value
			End Set
		End Property

		Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInteger, Optional _handle_adjustment As Boolean = True)
			_check_undo()
			MyBase.LayoutFinalCircuit(circuit, index, _handle_adjustment)
			' A single-level rail has no lower levels to move.
			If _number_of_levels <= 0 Then Exit Sub
			' Reposition lower levels
			Dim _level_index As Integer = Nothing, _local_index As Integer = Nothing
			' A negative level index means the circuit is not on a lower level, so every lower
			' level is repositioned; otherwise only the levels from the found index onward are.
			Dim _level = _determine_level_and_local_index(index, _level_index, _local_index)
			If _level_index >= 0 Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
		End Sub

		Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
			_check_undo()
			MyBase.LayoutFinalCircuit(circuit, _handle_adjustment)
			If _number_of_levels <= 0 Then Exit Sub
			' Reposition lower levels
			Dim _level_index As Integer = Nothing, _local_index As Integer = Nothing
			Dim _level = _determine_level_and_local_index(_index_of(circuit), _level_index, _local_index)
			If _level_index >= 0 Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
		End Sub

		Public Function _set_number_of_levels(_new_number_of_levels As UInteger) As Boolean Implements Primitives.LeveledOM._set_number_of_levels
			If Not _acceptable_number_of_levels(_new_number_of_levels) Then
				Return False
			End If
			_check_undo()
			' Callers pass the total level count and the field keeps it minus one: passing 3
			' stores 2, passing 1 stores 0.
			_new_number_of_levels -= 1
			_former_number_of_levels_invalid = False
			_former_number_of_levels = _number_of_levels
			_number_of_levels = _new_number_of_levels
			' _ways_per_level is filled in through its ByRef parameter.
			_compute_ways_per_level(_new_number_of_levels, _ways_per_level) ' last parameter passed 
			' Reassigning Modules with the current atom count re-lays the existing modules under
			' the new level arrangement.
			Modules() = Atoms.Length
			Return True
		End Function

		Private Function _obtain_atoms_extended_by_level_() As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))
			Return _obtain_atoms_extended_by_level()
		End Function

		Protected Sub _clear_former_graphics()
			_former_uppermost_graphic = Nothing
			_former_graphics_lower_levels = Nothing
		End Sub

		Protected Function _compute_trailing_ways(length As UInteger, ByRef _trailing_ways As UInteger) As Boolean
			' `/` yields a Double that is rounded, not truncated, when stored in a UInteger.
			Dim _number_of_ways As UInteger = length / _number
			' This local is the total level count and hides the field, so the field is reached
			' through Me.
			Dim _number_of_levels As UInteger = Me._number_of_levels + 1
			'-> trailing modules
			Dim _has_trailing_modules As Boolean = ((_number_of_ways Mod _number_of_levels) <> 0)
			If _has_trailing_modules Then
				' The trailing ways are whatever the lower levels leave over: with _ways_per_level
				' 5 that is 13 - 2*5 = 3. When there are none, _trailing_ways is left untouched.
				_trailing_ways = _number_of_ways - (Me._number_of_levels * _ways_per_level)
			End If
			Return _has_trailing_modules
		End Function

		Protected Overrides Sub _resize_graphic(length As UInteger)
			_check_undo()
			Dim _new_modules_per_level As UInteger, _new_number_of_levels As UInteger
			'-> possible to retain same number of levels
			If Not _possible_to_retain_number_of_levels(length, _number_of_levels, _ways_per_level) Then
				Dim _number_of_levels_ref As UInteger
				' When the length no longer fits the current levels, the root container supplies a
				' new total count. If it makes no update, the rail falls back to a single level.
				Dim _levels_updated = _obtain_root_container()._bring_up_din_rail_levels(Me, _number_of_levels_ref, True)
				' redo calculations
				_former_number_of_levels = _number_of_levels
				_former_number_of_levels_invalid = False
				If _levels_updated Then
					_number_of_levels = _number_of_levels_ref - 1
				Else
					_number_of_levels = 0
				End If
				_compute_ways_per_level(_number_of_levels, _ways_per_level)
			End If
			'-> ways per levels
			_new_modules_per_level = _ways_per_level
			Dim _rows As UInteger = _number()
			' Modules per level equal ways per level times rows: 5 ways over 2 rows gives 10.
			_new_modules_per_level *= _rows
			'-> trailing modules
			Dim _trailing_ways As UInteger
			Dim _has_trailing_modules As Boolean = (_compute_trailing_ways(length, _trailing_ways))
			' With no trailing ways, _trailing_ways stays 0 here, so this is True whenever
			' _ways_per_level is above 0.
			Dim _partial_last_level As Boolean = _trailing_ways < _ways_per_level
			Dim _trailing_modules As UInteger = _trailing_ways * _rows
			' The former graphics snapshot must exist while the levels are prepared, resized and
			' refilled, and it is dropped right after.
			_store_former_graphics()
			_prepare_levels_for_regrow(_number_of_levels, _has_trailing_modules, _trailing_modules)
			_resize_levels_for_regrow(_has_trailing_modules, _trailing_modules)
			_transfer_leveled_devices_for_regrow()
			_clear_former_graphics()
			'-> execute standard regrow (Re-place main circuits, levels handled by LeveledRail custom routines)
			If _has_trailing_modules AndAlso Not _partial_last_level Then
				MyBase._resize_graphic(_trailing_modules)
			Else
				MyBase._resize_graphic(_new_modules_per_level)
			End If
		End Sub

		Protected Overridable Function _obtain_uppermost_extensions() As List(Of CircuitOM)
			' Level index -1 denotes the uppermost level.
			Return _obtain_extensions_for_level_internal(-1)
		End Function

		Public Overridable Sub _update_graphics() Implements Primitives.LeveledOM._update_graphics
			' Both updates are skipped with no root container, while its events are suppressed, or
			' when there are no lower levels.
			Dim _root_container As RootContainer = _obtain_root_container()
			If _root_container Is Nothing Then Exit Sub
			If _root_container._no_events() Then Exit Sub
			If NumberOfLevels = 0 Then Exit Sub
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Update()
			Next
		End Sub

		Public Overridable Sub _alt_update_graphics() Implements Primitives.LeveledOM._alt_update_graphics
			Dim _root_container As RootContainer = _obtain_root_container()
			If _root_container Is Nothing Then Exit Sub
			If _root_container._no_events() Then Exit Sub
			If NumberOfLevels = 0 Then Exit Sub
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level._do_update()
			Next
		End Sub

		Protected Overridable Sub _reposition_lower_levels()
			' Level 0 is served from the uppermost box, then the indexed overload continues from
			' level 0. This needs at least one entry in _lower_levels, which callers ensure by
			' checking _number_of_levels first.
			_check_undo()
			Dim _circuits_for_level_zero As List(Of CircuitOM)
			Dim _level_serving_index As UInteger = 0
			Dim _level_serving As LowerLeveledFeeder = _lower_levels(_level_serving_index)
			Dim _circuits_for_level_minus_one As List(Of CircuitOM)
			Dim _level_serving_layout_box = _obtain_uppermost_box(_circuits_for_level_minus_one)
			Dim _level_receiving_index As UInteger = 0
			Dim _level_receiving_layout_box = _obtain_box_for_level(_level_receiving_index, _circuits_for_level_zero)
			Dim _extensions_for_lower_levels = _obtain_extensions_for_level(_level_receiving_index)
			_reposition_lower_levels_internal(_level_serving, _level_serving_layout_box, _level_receiving_layout_box, _
			  _circuits_for_level_zero, _extensions_for_lower_levels)
			_reposition_lower_levels(0)
		End Sub

		Protected Function _has_downstream_distribution_circuit_with_same_layer() As Boolean
			Dim _circuit As LayoutOM
			' Returns True on the first downstream circuit on the same layer that is not an acting
			' extension and is not a switchboard whose central switchboard already has a leveled
			' supply.
			For Each _position_info In _position_information(False)
				_circuit = TryCast(_position_info._circuit, LayoutOM)
				If _circuit Is Nothing OrElse _circuit._acting_extension OrElse Not _circuit.Layer(False) Is Layer(False) Then Continue For
				Dim _distribution_circuit_as_switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
				If Not _distribution_circuit_as_switchboard Is Nothing AndAlso _
				   _distribution_circuit_as_switchboard._obtain_central_switchboard()._has_leveled_supply Then Continue For
				Return True
			Next
			Return False
		End Function

		Private Overloads Sub _place_distribution_circuit_internal_( _
		  _supply As LayoutOM, _
		  _side As FeederSide, _
		  _way As gPoint, _
		  _terminal As gPoint, _
		  _group As CircuitOM)
			_place_distribution_circuit_internal(_supply, _side, _way, _terminal, _group)
		End Sub

		Protected Overrides Sub _standard_regrow_post_op_two()
			_check_undo()
			' Distribution circuits are prepared for a level change before the base post-regrow
			' step runs.
			_prepare_distribution_circuits_for_change_to_number_of_levels()
			MyBase._standard_regrow_post_op_two()
		End Sub

		Protected Overrides Sub _prepare_for_recreation()
			_check_undo()
			' Passing 1 stores 0, which collapses the rail to a single level before it is
			' recreated.
			If _number_of_levels <> 0 Then
				_set_number_of_levels(1)
			End If
		End Sub

		''' <summary>
		''' Returns the stored value, which is one less than the count given to
		''' _set_number_of_levels.
		''' </summary>
		Public ReadOnly Property NumberOfLevels() As UInteger Implements LeveledOM.NumberOfLevels
			Get
				Return _number_of_levels
			End Get
		End Property

		Protected Overrides Sub _post_untether_op(_group As LayoutOM, _index As Integer)
			' Only circuits on the rail's own layer are placed back as distribution circuits.
			If Not _group.Layer(False) Is Layer(False) Then Exit Sub
			_place_distribution_circuit(_group, _index)
		End Sub

		Protected Overrides Sub _do_the_preparations()
			MyBase._do_the_preparations()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level._preparations()
			Next
		End Sub

		Protected Overrides Sub _remove_figures()
			MyBase._remove_figures()
			_remove_levels_to_document()
		End Sub

		''' <summary>
		''' Once lower levels exist, group boxes are kept out of the bounding box.
		''' </summary>
		Protected Overrides Function _condition_to_not_add_group_boxes_to_bounding_box() As Boolean
			Return NumberOfLevels > 0
		End Function

		Protected Overrides Sub _post_db_description_change()
			' Redraw label if db description changes
			If NumberOfLevels > 0 Then Exit Sub
			MyBase._post_db_description_change()
		End Sub

		Protected Overrides Sub _post_db_cable_change()
			If NumberOfLevels > 0 Then Exit Sub
			' Recalculate cable if db description changes
			' Done when calculating power (at the db level).
			MyBase._post_db_cable_change()
		End Sub

		Public Overrides Sub _update_spare_label(_circuit As CircuitOM, height As Double)
			MyBase._update_spare_label(_circuit, height)
		End Sub


		Public Overrides Sub RemovePlaceHolders()
			' NoRegrow stays True only if it was True and no placeholder was removed from Internal
			' or any level. `And` does not short-circuit, so placeholders are removed from every
			' level even after NoRegrow turns False.
			NoRegrow = NoRegrow And Not Internal._remove_placeholders()
			Dim _lower_level As LowerLeveledFeeder
			For Each _lower_level In _lower_levels
				NoRegrow = NoRegrow And Not _lower_level._remove_placeholders()
			Next
		End Sub

	End Class
End Namespace
