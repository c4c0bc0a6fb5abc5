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
	<Serializable()> Public Class LeveledRail(Of ContainerType As {New, BasicContainer(Of CircuitOM)})
		Inherits ExtendedSourceToGroup(Of LeveledFeeder, ContainerType)
		Implements LeveledOM

		' Primitives

		Protected _ways_per_level As UInteger

		Protected _padding_between_levels As Double

		''' <summary>
		''' The getter clamps values below 2 and stores the clamped value. The setter ignores equal
		''' values, records undo before changing, and regrows.
		''' </summary>
		Public Property padding_between_levels As Double
			Get
				If _padding_between_levels < 2 Then _padding_between_levels = 2 ' bare minimum
				Return _padding_between_levels
			End Get
			Set(value As Double)
				If value = _padding_between_levels Then Exit Property
				_check_undo()
				_padding_between_levels = value
				_Regrow()
			End Set
		End Property

		Protected _number_of_levels As UInteger

		Protected _former_number_of_levels As Integer

		Protected _former_number_of_levels_invalid As Boolean

		Protected _lower_levels As List(Of LowerLeveledFeeder)

		Protected ReadOnly _lower_level_source_kind As String = "bar"

		Protected _force_tether As Boolean = False


		'serialization mechanism
		<Runtime.Serialization.OnDeserialized()> _
		Sub OnDeserializedLeveledRailCallback(context As System.Runtime.Serialization.StreamingContext)
			' This runs after deserialization so that each level is wired back to the restored
			' source.
			Dim _lower_level As LowerLeveledFeeder
			For Each _lower_level In _lower_levels
				_source._connect_graphics_handlers_internal(_lower_level)
				_lower_level.ref = _source
			Next
		End Sub

		Public Overrides Sub _add_figures_to_group(_group As vdGroup)
			' dummy -> no circuits directly stored
		End Sub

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


		''' <summary>
		''' Iterating the entries keeps missing keys from throwing, so absent fields keep their
		''' defaults. If "_lower_levels" is absent, the list stays Nothing, since
		''' _LeveledRailDefaults is not called here. Key names must match GetObjectData.
		''' </summary>
		Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
			For Each entry In info
				If entry.Name = "_lower_levels" Then
					_lower_levels = info.GetValue("_lower_levels", GetType(List(Of LowerLeveledFeeder)))
				ElseIf entry.Name = "_ways_per_level" Then
					_ways_per_level = info.GetValue("_ways_per_level", GetType(UInteger)) ' *
				ElseIf entry.Name = "_number_of_levels" Then
					_number_of_levels = info.GetValue("_number_of_levels", GetType(UInteger)) ' *
				ElseIf entry.Name = "_former_number_of_levels" Then
					_former_number_of_levels = info.GetValue("_former_number_of_levels", GetType(Integer))
				ElseIf entry.Name = "_former_number_of_levels_invalid" Then
					_former_number_of_levels_invalid = info.GetValue("_former_number_of_levels_invalid", GetType(Boolean))
				ElseIf entry.Name = "_padding_between_levels" Then
					_padding_between_levels = info.GetValue("_padding_between_levels", GetType(Double))
				End If
			Next
		End Sub

		Protected Overrides Sub Size()
		End Sub

		Public Function _tethering_acceptable() As Boolean
			' Tethering is accepted only when there are no lower levels.
			Return _number_of_levels <= 0
		End Function

		Protected Sub _LeveledRailDefaults()
			_lower_levels = New List(Of LowerLeveledFeeder)
			_number_of_levels = 0 ' default -> no levels
			' -1 marks a rail whose level count was never changed; see
			' _check_for_treatment_following_paste.
			_former_number_of_levels = -1 ' not initialized
			_former_number_of_levels_invalid = False
		End Sub

		Public Sub New(ByVal source_kind As String)
			MyBase.New(source_kind)
			_LeveledRailDefaults()
			_resize_graphic_extended()
		End Sub

		Public Sub New(ByVal source_kind As String, T1 As Algo.Relative)
			MyBase.New(source_kind, T1)
			_LeveledRailDefaults()
			_resize_graphic_extended()
		End Sub

		Protected Sub _clone_levels_from_other_rail(cp As LeveledRail(Of ContainerType))
			' Null levels are skipped by _clone_levels, so the copy has no gaps.
			Dim _cp_lower_levels = cp._clone_levels()
			_lower_levels = New List(Of LowerLeveledFeeder)(_cp_lower_levels.Values)
			Dim _lower_level As LowerLeveledFeeder
			For Each _lower_level In _lower_levels
				_source._connect_graphics_handlers_internal(_lower_level)
				_lower_level.ref = _source
				_RAddItem(_lower_level)
			Next
		End Sub

		Public Sub New(cp As LeveledRail(Of ContainerType))
			MyBase.New(cp)
			_LeveledRailDefaults()
			_ways_per_level = cp._ways_per_level
			_number_of_levels = cp._number_of_levels
			_padding_between_levels = cp._padding_between_levels
			_clone_levels_from_other_rail(cp)
		End Sub

		Public Sub New(cp As LeveledRail(Of ContainerType), _initialization_method As InitializationMethod)
			MyBase.New(cp, _initialization_method)
			' Undo copies leave every level field at its default, including _lower_levels, which
			' stays Nothing.
			If _initialization_method = InitializationMethod.ForUndo Then Exit Sub
			_LeveledRailDefaults()
			_ways_per_level = cp._ways_per_level
			_number_of_levels = cp._number_of_levels
			_padding_between_levels = cp._padding_between_levels
			_clone_levels_from_other_rail(cp)
		End Sub

		Public Overrides Function clone() As ExposedOM
			Return New LeveledRail(Of ContainerType)(Me)
		End Function

		Public Overrides Function clone_no_children() As ExposedLayoutOM
			Return New LeveledRail(Of ContainerType)(Me, InitializationMethod.Normal)
		End Function

		Public Overrides Sub _mirror(_cp As ComparableBaseOM)
			MyBase._mirror(_cp)
			Dim cp As LeveledRail(Of ContainerType) = _cp
			' These clones are not wired to the source here. _finish_undo_redo and
			' _presentation_mode_mirror_post_op set ref and connect the handlers.
			_lower_levels = New List(Of LowerLeveledFeeder)
			Dim _cp_lower_level As LowerLeveledFeeder
			For Each _cp_lower_level In cp._lower_levels
				_lower_levels.Add(_cp_lower_level.Clone())
			Next
			_ways_per_level = cp._ways_per_level
			_number_of_levels = cp._number_of_levels
			_former_number_of_levels = cp._former_number_of_levels
			_former_number_of_levels_invalid = cp._former_number_of_levels_invalid
			_padding_between_levels = cp._padding_between_levels
		End Sub

		Public Overrides Sub _update_shape_to_vdgroup()
			MyBase._update_shape_to_vdgroup()
		End Sub

		Protected Sub _prepare_new_level(_new_level As LowerLeveledFeeder, _number_of_modules As UInteger)
			_check_undo()
			_lower_levels.Add(_new_level)
			_new_level.ref = Source
			_source._connect_graphics_handlers_internal(_new_level)
			_add_level_to_document(_new_level)
			_new_level._resize(_number_of_modules, FeederSide.One)
			' A clone of the source's ECS matrix places the new level in the rail's frame after it
			' has been sized.
			_new_level.Transformby(_source.Internal.ECSMatrix.Clone())
			_RAddItem(_new_level)
		End Sub

		Protected Sub _create_new_level(_number_ways As UInteger)
			_check_undo()
			Dim _new_level As New LowerLeveledFeeder
			Dim _number_modules = Functions._number_of_ways_to_modules(_single_ph(), _number_ways)
			_new_level.SetKind(_lower_level_source_kind)
			_prepare_new_level(_new_level, _number_modules)
		End Sub

		Protected Sub _add_level_to_document(_level As LowerLeveledFeeder)
			If Document Is Nothing Then Exit Sub
			' Removing first stops a level that is already in a document from being added twice.
			_remove_level_to_document(_level)
			_level.Deleted = False
			_level.SetUnRegisterDocument(Document)
			_level.setDocumentDefaults()
			Document.ActiveLayOut.Entities.AddItem(_level)
			_level.Layer = Layer(False)
		End Sub

		Protected Sub _remove_level_to_document(_level As LowerLeveledFeeder)
			If _level.Document Is Nothing Then Exit Sub
			' Removal failures are ignored, and the level is marked Deleted either way.
			Try
				_level.Document.ActiveLayOut.Entities.RemoveItem(_level)
			Catch
			End Try
			_level.Deleted = True
		End Sub

		Protected Sub _insert_level_internal(_level As LowerLeveledFeeder, _level_index As UInteger)
			' Replaces an existing slot, so _level_index must be below Count.
			Dim _former_level = _lower_levels(_level_index)
			_source._disconnect_graphics_handlers_internal(_former_level)
			_lower_levels(_level_index) = _level
			_source._connect_graphics_handlers_internal(_level)
			_level.ref = _source
		End Sub

		Protected Sub _delete_level_internal(_level_index As UInteger)
			Dim _former_level = _lower_levels(_level_index)
			_source._disconnect_graphics_handlers_internal(_former_level)
			_lower_levels.RemoveAt(_level_index)
		End Sub

		Protected Sub _delete_level(_level_index As UInteger)
			_check_undo()
			Dim _undone_items As New List(Of Object)
			Dim _level = _lower_levels(_level_index)
			_delete_level_internal(_level_index)
			_LRemoveItem(_level, _undone_items)
			_remove_level_to_document(_level)
		End Sub

		''' <summary>
		''' Global way indexes cover the main feeder first, then each lower level in list order. For
		''' an index on the main level, or when there are no lower levels, this returns Nothing with
		''' level -1. Example: main has 4 ways and the levels have 3 and 2. Global 8 becomes 4 after
		''' the main, then 1 on level 1. For an index past every level, the last level is returned
		''' with _level_index equal to the level count.
		''' </summary>
		Public Overrides Function _determine_level_and_local_index(_global_index As UInteger, ByRef _level_index As Integer, ByRef _local_index As Integer) As LowerLeveledFeeder
			Dim _number_of_main_ways = Internal._number_of_ways
			If _global_index < _number_of_main_ways Then
				_level_index = -1
				_local_index = _global_index
				Return Nothing
			Else
				_global_index -= _number_of_main_ways
			End If
			Dim _level_graphic As LowerLeveledFeeder, _number_of_ways_extended As Integer
			_level_index = 0
			If _lower_levels.Count <= _level_index Then
				_level_index = -1
				_local_index = _global_index
				Return Nothing
			End If
			_level_graphic = _lower_levels(_level_index)
			_number_of_ways_extended = _level_graphic._number_of_ways(FeederSide.One)
			While _global_index >= _number_of_ways_extended
				_global_index -= _number_of_ways_extended
				_level_index += 1
				If _level_index >= _lower_levels.Count Then Exit While
				_level_graphic = _lower_levels(_level_index)
				_number_of_ways_extended = _level_graphic._number_of_ways(FeederSide.One)
			End While
			_local_index = _global_index
			Return _level_graphic
		End Function

		Protected Overrides Sub MakeLayerInternal(layer As vdLayer, _post_op As Boolean)
			MyBase.MakeLayerInternal(layer, _post_op)
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Layer = layer
			Next
		End Sub

		Public Overridable Sub _set_layer_for_undo_action(_layer As vdLayer)
			_source.Internal.Layer = _layer
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Layer = _layer
			Next
		End Sub

		Protected Overrides Sub _store_layer_for_undo()
			Dim _action As New PelmeRa.Elements.LeveledLayerUndoAction(Me, Layer(False))
			_add_undo_item(_action)
		End Sub

		Protected Overrides Sub _additional_update(_b As Box, _b_for_conductors As Box, _b_no_incomer As Box)
			MyBase._additional_update(_b, _b_for_conductors, _b_no_incomer)
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level Is Nothing Then Continue For
				' The level's _Box goes into the no-incomer box, and its full BoundingBox into the
				' other two.
				_b_no_incomer.AddBox(_level._Box)
				_b.AddBox(_level.BoundingBox)
				_b_for_conductors.AddBox(_level.BoundingBox)
			Next
		End Sub

		Protected Sub _shift_levels_down()
			' Checks for a gap
			Dim _index As Integer = 0, _gap_detected As Boolean = False
			For _index = 0 To _lower_levels.Count - 1
				If _lower_levels(_index) Is Nothing Then
					' A gap has been detected
					_gap_detected = True
					Exit For
				End If
			Next
			' Shift required
			If _gap_detected Then
				For _shift_index = _index To _lower_levels.Count - 2
					_lower_levels(_shift_index) = _lower_levels(_shift_index + 1)
				Next
			End If
		End Sub

		Protected Overrides Function _has_graphic_for_undo() As Boolean
			Return _undo_history._has_leveled_graphic()
		End Function

		Protected Overrides Function _create_undo_graphic() As Object
			Dim _undo_action As New PelmeRa.Elements.ReplaceLeveledFigureUndoAction(Me)
			_add_undo_item(_undo_action)
		End Function

		Protected Function _clone_levels() As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)
			Dim _cloned_map As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder) = _
				New Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level Is Nothing Then Continue For
				_cloned_map(_level) = _level.Clone()
			Next
			Return _cloned_map
		End Function

		Private Function _clone_levels_() As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder) Implements LeveledOM._clone_levels
			Return _clone_levels()
		End Function

		Public Overridable Overloads Sub _update_leveled_shapes_to_vdgroup(
		  _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)
		) Implements LeveledOM._update_leveled_shapes_to_vdgroup
			MyBase._update_leveled_shapes_to_vdgroup(Me, _levels)
		End Sub

		Public Sub _replace_leveled_graphics( _
		  _graphic As BaseShape, _
		  _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder) _
		)
			MyBase._replace_graphic(_graphic)
			' Remove levels to document (including current entries)
			Dim _lower_levels_copy = New List(Of LowerLeveledFeeder)(_lower_levels)
			For _index = 0 To _lower_levels.Count - 1
				Dim _level As LowerLeveledFeeder = _lower_levels(_index)
				If Not _level Is Nothing Then _remove_level_to_document(_level) ' second check
			Next
			' Replace
			For _index = 0 To _levels.Count - 1
				Dim _level = _levels.Values(_index)
				_insert_level_internal(_level, _index)
			Next
			' Possible adjustment of layout at a later stage
		End Sub

		Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
			MyBase._presentation_mode_mirror_post_op(_original)
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.ref = _source
				_source._connect_graphics_handlers_internal(_level)
			Next
		End Sub

		Public Overrides Sub _finish_undo_redo()
			MyBase._finish_undo_redo()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.ref = _source
				_source._connect_graphics_handlers_internal(_level)
				_level._check_for_block_labels_incl()
			Next
		End Sub

		Public Sub _check_levels_for_block_labels_incl()
			Internal._check_for_block_labels_incl()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level Is Nothing Then Continue For
				_level._check_for_block_labels_incl()
			Next
		End Sub

		Protected Sub _add_levels_to_document()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level Is Nothing Then Continue For
				_add_level_to_document(_level)
			Next
		End Sub

		Protected Sub _remove_levels_to_document()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level Is Nothing Then Continue For
				_remove_level_to_document(_level)
			Next
		End Sub

		''' <summary>
		''' Lower levels are separate document entities and must be added and removed alongside the
		''' rail.
		''' </summary>
		Public Overrides Sub AddFigure()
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

		''' <summary>
		''' The offset is computed before the base setter changes Origin, then applied to each
		''' level. The levels are separate document entities and do not follow the rail otherwise.
		''' </summary>
		Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
			Get
				Return MyBase.Origin(_cond)
			End Get
			Set(ByVal value As gPoint)
				' ******************************* Dirty undo/redo *******************************
				If RootContainer.PointsEqual(value, Origin) Then Exit Property
				_check_undo_ecs_matrix()
				Dim _offset As gPoint = value - MyBase.Origin
				MyBase.Origin(_cond) = value
				Dim _lower_level As LowerLeveledFeeder
				For Each _lower_level In _lower_levels
					_lower_level.Origin += _offset
				Next
			End Set
		End Property

		''' <summary>
		''' Only the base moves here; lower levels are not displaced by this setter.
		''' </summary>
		Public Overloads Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
			Set(ByVal value As Object)
				' ******************************* Dirty undo/redo *******************************
				_check_undo_ecs_matrix()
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

		''' <summary>
		''' Converts a lower-level local index to a global one by adding the main ways and the ways
		''' of every preceding level. _feeder must be Internal or a lower level; _offset is not
		''' written.
		''' </summary>
		Protected Overrides Function _circuits_container_index_and_offset(_feeder As DeviceManager, _index As Integer, ByRef _offset As Integer) As Integer
			If _feeder Is Internal Then Return _index
			' Substracted and corrected from base
			_index += _source.Internal._number_of_ways
			Dim _level_index As Integer = 0
			Dim _level_graphic As MixedFeeder = _lower_levels(_level_index)
			While Not _level_graphic Is _feeder
				_index += _level_graphic._number_of_ways(FeederSide.One)
				_level_index += 1
				_level_graphic = _lower_levels(_level_index)
			End While
			Return _index
		End Function

		''' <summary>
		''' This is the inverse of _determine_level_and_local_index. Example: main has 4 ways and
		''' the levels have 3 and 2. Local 1 on level 1 gives 1 + 4 + 3 = 8. _level must be in
		''' _lower_levels, or indexing runs past the list and throws.
		''' </summary>
		Public Function _fetch_index_global(_level As LowerLeveledFeeder, _local_index As Integer) As Integer
			' Substracted and corrected from base
			Dim _global_index As Integer = _local_index + _source.Internal._number_of_ways
			Dim _level_index As Integer = 0
			Dim _level_graphic As LowerLeveledFeeder = _lower_levels(_level_index)
			While Not _level_graphic Is _level
				_global_index += _level_graphic._number_of_ways(FeederSide.One)
				_level_index += 1
				_level_graphic = _lower_levels(_level_index)
			End While
			Return _global_index
		End Function

		Protected Overrides Sub _do_the_layout_final_circuit(_circuit As CircuitOM, _index As Integer)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._do_the_layout_final_circuit(_circuit, _index)
				Exit Sub
			End If
			Dim _level_index As Integer, _local_index As Integer
			Dim _atoms_extended_by_level = _obtain_atoms_extended_by_level_internal(Atoms, ManagedSwitchboards, True)
			If _index >= 0 Then
				' Determine level
				Dim _level = _determine_level_and_local_index(_index, _level_index, _local_index)
				If Not _level Is Nothing Then
					_playout_final_circuit_extension_board(_atoms_extended_by_level(_level), _circuit, _index, Internal, fpX, fpY, _level._BigBox)
				Else
					' The first entry added to the map is the main level's, because the walk
					' starts on Internal. A negative index lays out nothing.
					_playout_final_circuit_extension_board(_atoms_extended_by_level.Values(0), _circuit, _index, Internal, fpX, fpY, Internal._BigBox)
				End If
			End If
		End Sub

		Protected Overrides Sub _do_the_layout_final_circuit_from_extension_board( _
		  _circuit As CircuitOM, _
		  _index As Integer, _
		  _extension_board As LayoutOM, _
		  _extension_index As UInteger)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._do_the_layout_final_circuit_from_extension_board(_circuit, _index, _extension_board, _extension_index)
				Exit Sub
			End If
			Dim _level_index As Integer, _local_index As Integer
			Dim _atoms_extended_by_level = _obtain_atoms_extended_by_level_internal(Atoms, ManagedSwitchboards, True)
			' Determine level
			Dim _level = _determine_level_and_local_index(_extension_index, _level_index, _local_index)
			If Not _level Is Nothing Then
				_playout_final_circuit_extension_board(_atoms_extended_by_level(_level), _circuit, _index, _extension_board.Internal, fpX, fpY, _level._BigBox)
			Else
				_playout_final_circuit_extension_board(_atoms_extended_by_level.Values(0), _circuit, _index, _extension_board.Internal, fpX, fpY, Internal._BigBox)
			End If
		End Sub

		Protected Overrides Function _obtain_graphic_from_index(_index As Integer) As MixedFeeder
			Dim _level_index As Integer, _local_index As Integer
			Dim _graphic As MixedFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
			If _graphic Is Nothing Then _graphic = _source.Internal
			Return _graphic
		End Function

		Protected Overrides Sub _fill_extensions_internal()
			_check_undo()
			Dim _extension As LayoutOM
			For _index As Integer = 0 To Atoms.Length - 1
				' Iterates over each way
				Dim _level_index As Integer, _local_index As Integer
				Dim _graphic As MixedFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
				If _graphic Is Nothing Then _graphic = _source.Internal
				_extension = TryCast(_circuit_extended(_index, False), LayoutOM)
				' Hidden or non-acting extensions are removed from the owning feeder's way.
				If Not _extension Is Nothing AndAlso _extension._acting_extension AndAlso Not _extension._hidden_for_presentation_mode Then
					_graphic.Extension(_local_index, FeederSide.One) = _extension.Internal
				Else
					_graphic._remove_extension_at(_local_index, FeederSide.One)
				End If
			Next
		End Sub

		Protected Sub _layout_extension_board_final_circuits_for_levels( _
		  _atoms As BasicContainer(Of CircuitOM), _
		  _switchboards As BasicContainer(Of CircuitOM), _
		  _final_circuits As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))
		)
			_check_undo()
			Dim _extension As LayoutOM
			' Main level
			Dim _previous_graphic As MixedFeeder = Internal
			Dim _graphic As MixedFeeder
			Dim _big_box As Box = _previous_graphic._BigBoxQ(FeederSide.One)
			Dim _atoms_for_graphic As IEnumerable(Of CircuitOM) = _final_circuits(_previous_graphic)
			' The box and circuit list are refreshed only when the owning feeder changes.
			' _final_circuits needs an entry for every feeder reached, otherwise the lookup
			' throws.
			For _circuit_index As Integer = 0 To _atoms.Length - 1
				' Iterates over each circuit, not just each way
				' Checks whether necessary to adjust graphic
				_graphic = _obtain_graphic_from_index(_circuit_index)
				If Not _graphic Is _previous_graphic Then
					_previous_graphic = _graphic
					_big_box = _previous_graphic._BigBoxQ(FeederSide.One)
					_atoms_for_graphic = _final_circuits(_previous_graphic)
				End If
				' Takes into account the circuit itself
				' Adjust as necessary
				_extension = TryCast(_atoms(_circuit_index), LayoutOM)
				If _extension Is Nothing Then _extension = TryCast(_switchboards(_circuit_index), LayoutOM)
				If Not _extension Is Nothing AndAlso _extension._acting_extension Then _
				  DirectCast(_extension, ExtensionBoardOM)._layout_final_circuits(_big_box, _atoms_for_graphic)
			Next
		End Sub

		Protected Sub _replace_extensions_by_level()
			_check_undo()
			Internal._replace_extensions() ' main level
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level Is Nothing Then Continue For
				_level._replace_extensions(FeederSide.One)
			Next
		End Sub

		''' <summary>
		''' Groups consecutive ways by their owning feeder, so each feeder's ways must be
		''' contiguous. A key is written when the walk leaves it, and the last key after the loop.
		''' With no atoms, the map holds only Internal with an empty list. Extension boards are
		''' expanded into their atoms when _include_extensions is True.
		''' </summary>
		Protected Function _obtain_atoms_extended_by_level_internal( _
		  _atoms As BasicContainer(Of CircuitOM), _
		  _switchboards As BasicContainer(Of CircuitOM), _
		  Optional _include_extensions As Boolean = True
		) As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))
			Dim _atoms_extended_by_level As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) = _
				New Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))
			Dim _atoms_of_level As List(Of CircuitOM) = New List(Of CircuitOM)
			Dim _previous_key As MixedFeeder = Internal
			Dim _current_key As MixedFeeder
			Dim _current_circuit As CircuitOM
			' Main level
			For _circuit_index As Integer = 0 To _atoms.Length - 1
				' Checks whether necessary to adjust key (and create a new list of atoms of the level)
				_current_key = _obtain_graphic_from_index(_circuit_index)
				If Not _current_key Is _previous_key Then
					_atoms_extended_by_level(_previous_key) = _atoms_of_level
					_previous_key = _current_key
					_atoms_of_level = New List(Of CircuitOM)
				End If
				' Takes into account the circuit itself
				_current_circuit = _atoms(_circuit_index)
				' A way with no atom falls back to the switchboards container at the same index.
				If _current_circuit Is Nothing Then _current_circuit = _switchboards(_circuit_index)
				If Helper._is_extension(_current_circuit) AndAlso _include_extensions Then
					_atoms_of_level.AddRange(DirectCast(_current_circuit, ExtendableOM)._obtain_atoms_extended())
				Else
					If Not _current_circuit Is Nothing AndAlso Not TypeOf _current_circuit Is GroupOM Then
						_atoms_of_level.Add(_current_circuit)
					End If
				End If
			Next
			_atoms_extended_by_level(_previous_key) = _atoms_of_level
			Return _atoms_extended_by_level
		End Function

		Protected Sub _layout_final_circuits_for_levels( _
		  _atoms As BasicContainer(Of CircuitOM), _
		  _switchboards As BasicContainer(Of CircuitOM), _
		  _side As FeederSide, _
		  _playout_final_circuits As Action(Of IEnumerable(Of CircuitOM), Object, Double, Double, Box), _
		  _palign_final_circuits As _align_final_circuits_delegate, _
		  _pdraw_conductor_final_circuit As Action(Of IEnumerable(Of CircuitOM), Object, CircuitOM) _
		)
			' The steps run in order. Each level's final circuits are laid out in its own box,
			' extension-board circuits are placed using those boxes, everything is aligned, and
			' conductors are drawn last because they depend on the final positions.
			_check_undo()
			Dim _atoms_extended_by_level = _obtain_atoms_extended_by_level_internal(Atoms, ManagedSwitchboards, False)
			Dim _atoms_extended_by_level_including_extensions = _obtain_atoms_extended_by_level_internal(Atoms, ManagedSwitchboards, True)
			' Layout each of final circuits of level
			For Each _kvp In _atoms_extended_by_level
				_playout_final_circuits(_kvp.Value, _source.Internal, fpX, fpY, _kvp.Key._BigBoxQ(_side))
			Next
			' Layout extension board circuits for other levels
			_layout_extension_board_final_circuits_for_levels(_atoms, _switchboards, _atoms_extended_by_level)
			' Aligns each of final circuits of level
			For Each _kvp In _atoms_extended_by_level
				_palign_final_circuits(_kvp.Value, _kvp.Key)
			Next
			' Draw conductor: All levels (circuit itself and extension board)
			_draw_conductors_final_circuits(_atoms, _switchboards, _pdraw_conductor_final_circuit, False)
		End Sub

		Protected Sub _do_leveled_layout_internal(
		  _atoms As BasicContainer(Of CircuitOM), _
		  _switchboards As BasicContainer(Of CircuitOM), _
		  _playout_final_circuits As Action(Of IEnumerable(Of CircuitOM), Object, Double, Double, Box), _
		  _palign_final_circuits As _align_final_circuits_delegate, _
		  _pdraw_conductor_final_circuit As Action(Of IEnumerable(Of CircuitOM), Object, CircuitOM), _
		  Optional _side As FeederSide = FeederSide.One
		)
			_check_undo()
			' Replace extensions by level
			_replace_extensions_by_level()
			' Layout final circuits by level
			_layout_final_circuits_for_levels(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)
		End Sub

		Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase.Layout(_final_circuits)
				Exit Sub
			End If
			_do_leveled_layout_internal(Atoms, ManagedSwitchboards, _
			  AddressOf _playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor, FeederSide.One)
			' Reposition levels
			_reposition_lower_levels()
		End Sub

		''' <summary>
		''' After the base layout, only the levels below the circuit's level move. A circuit on the
		''' main level moves all of them.
		''' </summary>
		Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInteger, Optional _handle_adjustment As Boolean = True)
			_check_undo()
			MyBase.LayoutFinalCircuit(circuit, index, _handle_adjustment)
			If _number_of_levels <= 0 Then Exit Sub
			' Reposition lower levels
			Dim _level_index As Integer = Nothing, _local_index As Integer = Nothing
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

		Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(
		  circuit As CircuitOM, _
		  index As UInteger, _
		  _extension_board As LayoutOM, _
		  _extension_index As UInteger, _
		  Optional _handle_adjustment As Boolean = True
		)
			_check_undo()
			MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, _handle_adjustment)
			If _number_of_levels <= 0 Then Exit Sub
			' Reposition lower levels
			Dim _level_index As Integer = Nothing, _local_index As Integer = Nothing
			Dim _level = _determine_level_and_local_index(_extension_index, _level_index, _local_index)
			If _level_index >= 0 Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
		End Sub

		''' <summary>
		''' The argument counts all levels including the main one, and the field stores lower levels
		''' only. So _set_number_of_levels(1) leaves a single main level. An unacceptable count is
		''' rejected before any undo state is recorded.
		''' </summary>
		Public Function _set_number_of_levels(_new_number_of_levels As UInteger) As Boolean
			If Not _acceptable_number_of_levels(_new_number_of_levels) Then
				Return False
			End If
			_check_undo()
			_new_number_of_levels -= 1
			' Recording the former count and clearing the invalid flag arms
			' _prepare_distribution_circuits_for_change_to_number_of_levels for the next regrow.
			_former_number_of_levels_invalid = False
			_former_number_of_levels = _number_of_levels
			_number_of_levels = _new_number_of_levels
			_compute_ways_per_level(_new_number_of_levels, _ways_per_level) ' last parameter passed 
			Modules() = Atoms.Length
			Return True
		End Function

		''' <summary>
		''' Returns the lower-level count, which is full levels plus one partial level, minus the
		''' main level. Example: length 30, 3 rows and 4 ways per level give floor(2.5) = 2 full
		''' levels covering 24 modules. The remaining 6 add a partial level, so 3 - 1 = 2.
		''' </summary>
		Protected Function _compute_number_of_levels(_length As UInteger) As UInteger
			Dim _number_of_rows As UInteger = _number()
			Dim _number_of_full_levels As UInteger = Math.Floor(_length / _number_of_rows / _ways_per_level)
			Dim _ways As UInteger = _number_of_full_levels * _ways_per_level * _number_of_rows
			Dim _has_trailing_ways As Boolean = (_length - _ways) > 0
			Return (CType(_number_of_full_levels + Convert.ToInt16(_has_trailing_ways), UInteger) - 1)
		End Function

		''' <summary>
		''' _number_of_levels here counts lower levels only; the total is that count + 1. The ByRef
		''' parameter shadows the field of the same name and is written only on success paths. The
		''' total may not exceed ceil(Atoms.Length / _number). One level takes everything. Two
		''' levels that do not split cleanly take ceil(half) each. Example: 15 modules with _number
		''' 3 gives 5 ways, and two levels give 3 + 2.
		''' </summary>
		Protected Function _compute_ways_per_level(_number_of_levels As UInteger, ByRef _ways_per_level As UInteger) As Boolean
			Dim _number_of_ways As UInteger = Atoms.Length
			Dim _number_of_levels_updated As Long = _number_of_levels + 1
			Dim _updated_ways_per_level As UInteger
			' Checks whether feasible
			If _number_of_levels_updated > Math.Ceiling(_number_of_ways / (1 * _number)) Then Return False
			If _number_of_levels_updated = 1 Then
				_ways_per_level = _number_of_ways / _number
				Return True
			End If
			' Possible to divide evenly?
			If Helper._number_of_ways_divides_cleanly_across_levels(_number_of_ways, _number_of_levels_updated, _updated_ways_per_level, _number) Then
				_ways_per_level = _updated_ways_per_level
			ElseIf _number_of_levels_updated = 2 Then
				Dim _float_number_of = _number_of_ways / _number
				If _float_number_of < 2 Then Return False
				_updated_ways_per_level = Math.Ceiling(_float_number_of / _number_of_levels_updated)
				_ways_per_level = _updated_ways_per_level
			ElseIf Helper._number_of_ways_divides_cleanly_across_levels(_number_of_ways, _number_of_levels_updated - 1, _updated_ways_per_level, _number) Then
				Return False
			Else
				_ways_per_level = Math.Floor(_number_of_ways / (_number_of_levels_updated - 1) / _number)
			End If
			Return True
		End Function

		Protected Function _compute_modules_per_level() As UInteger
			Return _ways_per_level * _number
		End Function

		Protected Overrides Sub _handle_adjustment_dbs(Optional _do_clean_up As Boolean = False)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._handle_adjustment_dbs(_do_clean_up)
				Exit Sub
			End If
			If _do_clean_up Then
				_clean_up()
			End If
		End Sub

		''' <summary>
		''' With lower levels, distribution circuits are not laid out here. They are placed through
		''' _place_distribution_circuit instead.
		''' </summary>
		Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
			_check_undo()
			If _number_of_levels > 0 Then Exit Sub
			MyBase.LayoutDistributionCircuit(circuit)
		End Sub

		Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInteger)
			_check_undo()
			If _number_of_levels > 0 Then Exit Sub
			MyBase.LayoutDistributionCircuit(circuit, index)
		End Sub

		Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger,
		  _extension_board As LayoutOM, _extension_index As UInteger)
			_check_undo()
			If _number_of_levels > 0 Then Exit Sub
			MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
		End Sub

		Protected Overridable Function _obtain_atoms_extended_by_level() As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))
			Return _obtain_atoms_extended_internal(Atoms, ManagedSwitchboards)
		End Function

		Private Function _obtain_atoms_extended_by_level_() As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) Implements LeveledOM._obtain_atoms_extended_by_level
			Return _obtain_atoms_extended_by_level()
		End Function

		Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._HandleAdjustment(_side)
				Exit Sub
			End If
			' When the last layout padding equals PositionX, the circuits are realigned and the
			' levels repositioned. Any other case triggers a full layout.
			If LastLayoutPadding = PositionX Then
				Dim _final_circuits_map = _obtain_atoms_extended_by_level()
				_replace_extensions_by_level()
				Dim _graphic_final_circuits As KeyValuePair(Of MixedFeeder, IEnumerable(Of CircuitOM))
				For Each _graphic_final_circuits In _final_circuits_map
					_palign_final_circuits(_graphic_final_circuits.Value, _graphic_final_circuits.Key)
				Next
				_draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
				_reposition_lower_levels()
			Else
				_RunLayout(True)
			End If
		End Sub

		Public Overrides Sub _padding_adjustment_handler()
			_check_undo()
			MyBase._padding_adjustment_handler()
			' Maximum of configuration for graphic and levels
			Dim _number As Integer = 1
			If _lower_levels.Count > 0 Then _number += _lower_levels.Count
			If _number > 1 Then
				PositionX = Algo.minPadding
				PositionY = Algo.minPadding
			End If
		End Sub

		Protected Overridable Sub _prepare_levels_for_regrow( _
		  _number_of_levels As UInteger, _
		  _has_trailing_modules As Boolean, _
		  _trailing_modules As UInteger
		)
			_check_undo()
			Dim _number_of_rows As UInteger = _number()
			' Remove levels
			If _number_of_levels < _lower_levels.Count Then
				While _number_of_levels < _lower_levels.Count
					Dim _level As LowerLeveledFeeder = _lower_levels(_lower_levels.Count - 1)
					_remove_level_to_document(_level)
					_delete_level_internal(_lower_levels.Count - 1)
				End While
			ElseIf _number_of_levels > _lower_levels.Count Then
				' Levels are appended until one short of the target, and the last is created
				' separately so it can be partial. Surplus levels are removed from the end, and
				' each is taken out of the document first.
				Dim _trailing_ways As Boolean = _trailing_modules / _number_of_rows < _ways_per_level
				' Up to (before last) levels
				While _number_of_levels - 1 > _lower_levels.Count
					_create_new_level(_ways_per_level)
				End While
				' Last level -> compatibility with no trailing modules
				If _has_trailing_modules Then
					If _trailing_ways Then
						' The last level holds only the trailing ways when they are fewer than a
						' full level.
						_create_new_level(_trailing_modules / _number_of_rows)
					Else
						_create_new_level(_ways_per_level)
					End If
				Else
					_create_new_level(_ways_per_level)
				End If
			End If
		End Sub

		Protected Overridable Sub _resize_levels_for_regrow( _
		  _has_trailing_modules As Boolean, _
		  _trailing_modules As UInteger
		)
			_check_undo()
			Dim _modules_per_level As UInteger = _ways_per_level * _number
			' True when the trailing part is smaller than a full level. The trailing modules then
			' go to the last lower level instead of the main feeder.
			Dim _trailing_ways As Boolean = (_trailing_modules / _number) < _ways_per_level ' => last level is not full
			' _position is the running global module offset at which each lower level starts.
			' Example: 3 ways per level with _number 3 gives 9 modules per level. The main level
			' holds 9, level 0 starts at 9, and level 1 starts at 18.
			Dim _position As UInteger = (_modules_per_level)
			Dim _trailing_modules_ As UInteger = If(_has_trailing_modules AndAlso Not _trailing_ways, _trailing_modules, _modules_per_level)
			Internal._resize(_trailing_modules_)
			_position = _trailing_modules_
			' Not last levels
			For _lower_level_index = 0 To _lower_levels.Count - 2
				Dim _level As LowerLeveledFeeder = _lower_levels(_lower_level_index)
				_level._resize(_modules_per_level, FeederSide.One)
				_level(FeederSide.One) = _position
				_position += _modules_per_level
			Next
			' Last level (if exists)
			If _lower_levels.Count > 0 Then
				Dim _lower_level_last = _lower_levels(_lower_levels.Count - 1)
				If _has_trailing_modules AndAlso _trailing_ways Then
					' trailing ways -> has_trailing_modules
					_lower_level_last._resize(_trailing_modules, FeederSide.One)
				Else
					_lower_level_last._resize(_modules_per_level, FeederSide.One)
				End If
				_lower_level_last(FeederSide.One) = _position
			End If
		End Sub

		Protected Function _possible_to_retain_number_of_levels( _
		  length As UInteger, _
		  _former_number_of_levels As UInteger, _
		  ByRef _ways_per_level As UInteger _
		) As Boolean
			Dim _new_ways_per_level As UInteger
			If _compute_ways_per_level(_former_number_of_levels, _new_ways_per_level) Then
				_ways_per_level = _new_ways_per_level
				Return True
			End If
			Return False
		End Function

		Protected Function _determine_number_from_circuits_container() As UInteger
			Return If(TypeOf Atoms Is WaysContainer(Of CircuitOM), 3, 1)
		End Function

		Dim _former_modules_per_level As UInteger
		Dim _former_uppermost_graphic As MixedFeeder
		Dim _former_graphics_lower_levels As IList(Of LowerLeveledFeeder)

		Public Sub _store_former_graphics()
			_former_modules_per_level = _source.Internal._number_of_ways
			_former_uppermost_graphic = _source.Internal._clone()
			_former_graphics_lower_levels = New List(Of LowerLeveledFeeder)
			For Each _lower_level In _lower_levels
				_former_graphics_lower_levels.Add(_lower_level.Clone)
			Next
		End Sub

		Protected Function _index_and_level_correction_for_resize( _
		  _index As Integer, _
		  ByRef _former_level_index As Integer, ByRef _former_level_local_index As Integer, _
		  ByRef _new_level_index As Integer, ByRef _new_level_local_index As Integer) As Boolean
			' * Does not take into account the circuit itself
			' * _index corresponds to the index of the circuit at the topmost level
			Dim _index_former_level = -1
			Dim _index_new_level = -1
			Dim _former_level As MixedFeeder = _former_uppermost_graphic
			Dim _new_level As MixedFeeder = _source.Internal
			Dim _new_modules_per_row = _ways_per_level * _number
			Dim _number_of_extended_ways_former_level As UInteger = _former_level._number_of_ways(FeederSide.One)
			Dim _number_of_extended_ways_new_level As UInteger = _new_level._number_of_ways(FeederSide.One)
			_former_level_index = -1
			_new_level_index = -1
			_former_level_local_index = -1
			_new_level_local_index = -1
			' Walks global way indexes 0.._index over two layouts in parallel: the former one (the
			' clones stored before the regrow) and the new one. Level index -1 means the main
			' feeder. Each local index is reset to -1 on a switch so that the increment below
			' brings it to 0. Example: former main has 4 ways and new main has 3. Index 3 then
			' maps from (-1, 3) to (0, 0).
			For _current_local_index = 0 To _index
				' Former level
				If _current_local_index >= _number_of_extended_ways_former_level Then
					' Switch to level
					_index_former_level += 1
					' Check that within bounds of levels
					If _index_former_level >= _former_graphics_lower_levels.Count Then Return False
					' Update level
					_former_level = _former_graphics_lower_levels.Item(_index_former_level)
					_former_level_index = _index_former_level
					_number_of_extended_ways_former_level += _former_level._number_of_ways(FeederSide.One)
					' Reset former level local index
					' Increment uppermost level local index after necessary switch
					_former_level_local_index = -1
				End If
				' New level
				If _current_local_index >= _number_of_extended_ways_new_level Then
					' update
					_index_new_level += 1
					If _index_new_level >= _lower_levels.Count Then Return False
					_new_level = _lower_levels(_index_new_level)
					_new_level_index = _index_new_level
					_number_of_extended_ways_new_level += _new_level._number_of_ways(FeederSide.One)
					' Reset new level local index
					' Increment new level local index after necessary switch
					_new_level_local_index = -1
				End If
				_former_level_local_index += 1
				_new_level_local_index += 1
			Next
			Return True
		End Function

		Protected Overridable Sub _clear_leveled_devices()
			_source.Internal._remove_all_devices()
			For Each _lower_level In _lower_levels
				_lower_level._remove_all_devices()
			Next
		End Sub

		Protected Sub _transfer_leveled_devices_for_regrow()
			_clear_leveled_devices()
			For _index As Integer = 0 To Atoms.Length - 1
				Dim _former_level_index As Integer, _new_level_index As Integer
				Dim _former_level_local_index As Integer, _new_level_local_index As Integer
				If Not _index_and_level_correction_for_resize( _
				  _index, _former_level_index, _former_level_local_index, _new_level_index, _new_level_local_index) Then Exit For
				Dim _former_feeder As MixedFeeder
				If _former_level_index = -1 Then
					_former_feeder = _former_uppermost_graphic
				Else
					_former_feeder = _former_graphics_lower_levels(_former_level_index)
				End If
				Dim _new_feeder As MixedFeeder
				If _new_level_index = -1 Then
					_new_feeder = _source.Internal
				Else
					_new_feeder = _lower_levels(_new_level_index)
				End If
				_new_feeder._copy_devices_at(_former_feeder, _former_level_local_index, _new_level_local_index, FeederSide.One, FeederSide.One, True, False, True, True)
			Next
		End Sub

		Protected Sub _clear_former_graphics()
			_former_uppermost_graphic = Nothing
			_former_graphics_lower_levels = Nothing
		End Sub

		Protected Function _compute_trailing_ways(length As UInteger, ByRef _trailing_ways As UInteger) As Boolean
			' VB "/" divides as floating point, and assigning to UInteger rounds rather than
			' truncates.
			Dim _number_of_ways As UInteger = length / _number
			Dim _number_of_levels As UInteger = Me._number_of_levels + 1
			'-> trailing modules
			Dim _has_trailing_modules As Boolean = ((_number_of_ways Mod _number_of_levels) <> 0)
			If _has_trailing_modules Then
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
			_new_modules_per_level *= _rows
			'-> trailing modules
			Dim _trailing_ways As UInteger
			Dim _has_trailing_modules As Boolean = (_compute_trailing_ways(length, _trailing_ways))
			' When there are no trailing modules, _trailing_ways keeps its default of 0, so this
			' is True.
			Dim _partial_last_level As Boolean = _trailing_ways < _ways_per_level
			Dim _trailing_modules As UInteger = _trailing_ways * _rows
			' The former graphics must be cloned before the levels are rebuilt and resized.
			' _transfer_leveled_devices_for_regrow copies devices out of these clones after the
			' live feeders have been emptied.
			_store_former_graphics()
			_prepare_levels_for_regrow(_number_of_levels, _has_trailing_modules, _trailing_modules)
			_resize_levels_for_regrow(_has_trailing_modules, _trailing_modules)
			_transfer_leveled_devices_for_regrow()
			' Releases the clones once the devices have been transferred.
			_clear_former_graphics()
			'-> execute standard regrow (Re-place main circuits, levels handled by LeveledRail custom routines)
			If _has_trailing_modules AndAlso Not _partial_last_level Then
				MyBase._resize_graphic(_trailing_modules)
			Else
				MyBase._resize_graphic(_new_modules_per_level)
			End If
		End Sub

		Protected Overrides Sub _standard_regrow(length As UInteger)
			_check_undo()
			MyBase._standard_regrow(length)
			' Levels are drawn separately, so they need the rail's breadth and way width before
			' their ways are redrawn.
			For Each _level In _lower_levels
				_level._final_circuit_standard_breadth = _final_circuit_standard_breadth
				_level._way_width = _way_width
				_level._draw_ways(FeederSide.One)
			Next
		End Sub

		''' <summary>
		''' Gives the half-open global way range [lower, upper) of a level, where -1 means the main
		''' feeder. Example: main has 4 ways and the levels have 3 and 2. Level 1 gives [7, 9).
		''' </summary>
		Protected Sub _determine_bounds_from_level(_level As Integer, ByRef _lower_bound As Integer, ByRef _upper_bound As Integer)
			If _level = -1 Then
				_lower_bound = 0
				_upper_bound = Internal._number_of_ways
			Else
				_lower_bound = 0
				_upper_bound = 0
				Dim _previous As CustomFeeder = Internal
				_upper_bound = _previous._number_of_ways(FeederSide.One)
				For _level_index = 0 To _level
					Dim _current = _lower_levels(_level_index)
					_lower_bound += _previous._number_of_ways(FeederSide.One)
					_upper_bound += _current._number_of_ways(FeederSide.One)
					_previous = _current
				Next
			End If
		End Sub

		Protected Overridable Function _obtain_circuits_for_level_internal(_level As Integer, _downstream As Boolean) As List(Of CircuitOM)
			Dim _res As List(Of CircuitOM) = New List(Of CircuitOM)
			Dim _modules_per_level As UInteger = _compute_modules_per_level()
			Dim _information As List(Of PositionInformation) = _position_information(False)
			Dim _circuit As CircuitOM
			Dim _lower_bound As Integer, _upper_bound As Integer
			_determine_bounds_from_level(_level, _lower_bound, _upper_bound)
			For _index = _lower_bound To _upper_bound - 1
				_circuit = _information(_index)._circuit
				If Not _circuit Is Nothing Then
					If Helper._is_extension(_circuit) Then
						If _downstream Then
							_res.AddRange(DirectCast(_circuit, ExtendableOM)._obtain_atoms_extended())
						End If
					Else
						If Not TypeOf _circuit Is GroupOM Then
							_res.Add(_circuit)
						End If
					End If
				End If
			Next
			Return _res
		End Function

		Protected Overridable Function _obtain_extensions_for_level_internal(_level As Integer) As List(Of CircuitOM)
			Dim _res As List(Of CircuitOM) = New List(Of CircuitOM)
			Dim _modules_per_level As UInteger = _compute_modules_per_level()
			Dim _information As List(Of PositionInformation) = _position_information(False)
			Dim _circuit As CircuitOM
			Dim _lower_bound As Integer, _upper_bound As Integer
			_determine_bounds_from_level(_level, _lower_bound, _upper_bound)
			For _index = _lower_bound To _upper_bound - 1
				_circuit = _information(_index)._circuit
				If Not _circuit Is Nothing AndAlso Helper._is_extension(_circuit) Then
					_res.Add(_circuit)
				End If
			Next
			Return _res
		End Function

		Protected Overridable Function _obtain_uppermost_extensions() As List(Of CircuitOM)
			Return _obtain_extensions_for_level_internal(-1)
		End Function

		Protected Overridable Function _obtain_extensions_for_level(_level As UInteger) As List(Of CircuitOM)
			Return _obtain_extensions_for_level_internal(_level)
		End Function

		Protected Overridable Function _obtain_uppermost_circuits(Optional _downstream As Boolean = True) As List(Of CircuitOM)
			Return _obtain_circuits_for_level_internal(-1, _downstream)
		End Function

		Protected Overridable Function _obtain_circuits_for_level(_level As UInteger, Optional _downstream As Boolean = True) As List(Of CircuitOM)
			Return _obtain_circuits_for_level_internal(_level, _downstream)
		End Function

		''' <summary>
		''' Forced display always counts. In compacted mode nothing else does, and otherwise spares
		''' are left out.
		''' </summary>
		Protected Function _condition_to_include_final_circuit_to_box_at_levels(_circuit As CircuitOM)
			If _circuit._forced_display Then Return True
			If CompactedMode Then Return False
			Return Not Helper._is_spare(_circuit.TreeNode)
		End Function

		Protected Overridable Function _obtain_uppermost_box(ByRef _uppermost_circuits As List(Of CircuitOM)) As Box
			Dim _box As New Box
			Dim _circuits_for_level = _obtain_uppermost_circuits(True)
			_uppermost_circuits = _obtain_uppermost_circuits(False)
			For Each _circuit In _circuits_for_level
				If _condition_to_include_final_circuit_to_box_at_levels(_circuit) Then _
				  _box.AddBox(_circuit.BoundingBox)
			Next
			' Update runs before the big box is read so that the box reflects the current ways.
			_source.Internal.Update()
			_box.AddBox(_source.Internal._BigBoxQ(FeederSide.One))
			Return _box
		End Function

		Protected Overridable Function _obtain_box_for_level(_level As UInteger, ByRef _circuits_for_level As List(Of CircuitOM)) As Box
			Dim _box As New Box
			' The box uses downstream circuits, while the ByRef list returns only the level's own
			' circuits, which are the ones moved with it.
			Dim _circuits_for_level_ = _obtain_circuits_for_level(_level)
			_circuits_for_level = _obtain_circuits_for_level(_level, False)
			For Each _circuit In _circuits_for_level_
				If _condition_to_include_final_circuit_to_box_at_levels(_circuit) Then _
				  _box.AddBox(_circuit.BoundingBox)
			Next
			_lower_levels(_level).Update()
			_box.AddBox(_lower_levels(_level)._BigBoxQ(FeederSide.One))
			Return _box
		End Function

		Public Overridable Sub _update_graphics()
			Dim _root_container As RootContainer = _obtain_root_container()
			If _root_container Is Nothing Then Exit Sub
			If _root_container._no_events() Then Exit Sub
			If NumberOfLevels = 0 Then Exit Sub
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Update()
			Next
		End Sub

		Public Overridable Sub _alt_update_graphics()
			Dim _root_container As RootContainer = _obtain_root_container()
			If _root_container Is Nothing Then Exit Sub
			If _root_container._no_events() Then Exit Sub
			If NumberOfLevels = 0 Then Exit Sub
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level._do_update()
			Next
		End Sub

		Protected Overridable Sub _reposition_lower_levels_internal( _
		  _lower_level As LowerLeveledFeeder, _
		  _level_serving_layout_box As Box, _
		  _level_receiving_layout_box As Box, _
		  _circuits_for_lower_level As List(Of CircuitOM), _
		  _extensions_for_lower_level As List(Of CircuitOM) _
		)
			_check_undo()
			Dim _displacement = New gPoint
			Dim _c As Algo.Cumulative = Algo._cumulative(Orientation2)
			Dim _orig_reference = Orientation2.OriginPoint(_level_serving_layout_box)
			Dim _term_reference = Orientation2.TerminalPoint(_level_receiving_layout_box)
			Dim _orig_displacement = _level_serving_layout_box.MidPoint
			Dim _term_displacement = _level_receiving_layout_box.MidPoint
			' The cumulative-axis component lines up the two midpoints, which centres the
			' receiving level on the serving one.
			_displacement.x = _c.ProjectionFactorX() * (_orig_displacement.x - _term_displacement.x)
			_displacement.y = _c.ProjectionFactorY() * (_orig_displacement.y - _term_displacement.y)
			' The orientation-axis component moves the receiving terminal point onto the serving
			' origin point, then adds padding_between_levels as the gap between levels.
			_displacement.x += Orientation2.ProjectionFactorX() * (_orig_reference.x - _term_reference.x + Orientation2.ProjectX(padding_between_levels))
			_displacement.y += Orientation2.ProjectionFactorY() * (_orig_reference.y - _term_reference.y + Orientation2.ProjectY(padding_between_levels))
			' The level, its circuits and its extensions all receive the same displacement, so
			' they stay in register with one another.
			_lower_level.Origin += _displacement
			For Each _circuit In _circuits_for_lower_level
				_circuit.Origin += _displacement
				_circuit.c_Origin = _displacement
				_circuit.Displacement(False) = _displacement
			Next
			For Each _extension In _extensions_for_lower_level
				_extension.Origin += _displacement
				_extension.Displacement = _displacement
			Next
		End Sub

		''' <summary>
		''' Repositions every lower level after _beginning_level, each against the one directly
		''' above it. The work runs top-down because each level is placed from its predecessor's
		''' box, which must already be final. Example: a change on level 1 moves levels 2, 3 and so
		''' on, but not level 1 itself.
		''' </summary>
		Protected Overridable Sub _reposition_lower_levels(_beginning_level As UInteger)
			_check_undo()
			Dim _level_serving_index As UInteger = _beginning_level + 1
			For _index As UInteger = _level_serving_index To _lower_levels.Count - 1
				Dim _level_index As UInteger = _index - 1
				Dim _level As LowerLeveledFeeder = _lower_levels(_index)
				Dim _circuits_for_level As List(Of CircuitOM)
				Dim _level_serving_layout_box = _obtain_box_for_level(_level_index, _circuits_for_level)
				' The same ByRef list is passed to both calls, so the second call overwrites it.
				' The circuits moved with the level are therefore those of the receiving level,
				' not the serving one.
				Dim _level_receiving_layout_box = _obtain_box_for_level(_index, _circuits_for_level)
				Dim _extensions_for_lower_levels = _obtain_extensions_for_level(_index)
				_reposition_lower_levels_internal(_level, _level_serving_layout_box, _level_receiving_layout_box, _
				  _circuits_for_level, _extensions_for_lower_levels)
			Next
		End Sub

		''' <summary>
		''' Places level 0 against the main level's box, then every further level against its
		''' predecessor. At least one lower level must exist, because _lower_levels(0) is read
		''' unconditionally.
		''' </summary>
		Protected Overridable Sub _reposition_lower_levels()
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
			For Each _position_info In _position_information(False)
				_circuit = TryCast(_position_info._circuit, LayoutOM)
				' Extensions, non-layout circuits, circuits on other layers, and switchboards
				' whose central switchboard is leveled-supplied do not count.
				If _circuit Is Nothing OrElse _circuit._acting_extension OrElse Not _circuit.Layer(False) Is Layer(False) Then Continue For
				Dim _distribution_circuit_as_switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
				If Not _distribution_circuit_as_switchboard Is Nothing AndAlso _
				   _distribution_circuit_as_switchboard._obtain_central_switchboard()._has_leveled_supply Then Continue For
				Return True
			Next
			Return False
		End Function

		Protected Overridable Sub _possibly_tether_distribution_circuits()
			_check_undo()
			If _force_tether Then
				_tether_distribution_circuits()
			Else
				If _has_downstream_distribution_circuit_with_same_layer() Then
					' Any answer other than No tethers the circuits.
					If MessageBox.Show("Would you like to tether the downstream distribution circuits?", "Message", MessageBoxButtons.YesNo,
				  MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) <> DialogResult.No Then
						_tether_distribution_circuits()
					End If
				End If
			End If
		End Sub

		''' <summary>
		''' Presentation mode collapses the rail to a single level and tethers without prompting.
		''' </summary>
		Public Overrides Sub _put_into_presentation_mode()
			If _number_of_levels <> 0 Then
				_force_tether = True ' no prompt
				_set_number_of_levels(1) ' reset
			End If
			MyBase._put_into_presentation_mode()
		End Sub

		Protected Overridable Sub _place_distribution_circuit_internal(
		  _supply As LayoutOM, _side As FeederSide,
			_way As gPoint, _terminal As gPoint, _group As CircuitOM
		)
			_check_undo()
			' See LayoutDistributionCircuit function in StandardLayout class
			Dim _supply_feeder As Algo.Relative = _supply(_side)
			' Repositions the feeder in the MCC
			Dim _c As Algo.Cumulative = Algo._cumulative(_supply_feeder)
			Dim _displacement As gPoint = New gPoint
			' Along the supply axis, the terminal moves onto the way plus one projected unit.
			' Along the cumulative axis, it lines up with the way.
			_displacement.x = _supply_feeder.ProjectionFactorX() * (_way.x - _terminal.x + _supply_feeder.ProjectX(1))
			_displacement.y = _supply_feeder.ProjectionFactorY() * (_way.y - _terminal.y + _supply_feeder.ProjectY(1))
			_displacement.x += _c.ProjectionFactorX() * (_way.x - _terminal.x)
			_displacement.y += _c.ProjectionFactorY() * (_way.y - _terminal.y)
			_group.Origin += _displacement
			_group.Displacement = _displacement
		End Sub

		Private Overloads Sub _place_distribution_circuit_internal_( _
		  _supply As LayoutOM, _
		  _side As FeederSide, _
		  _way As gPoint, _
		  _terminal As gPoint, _
		  _group As CircuitOM) Implements LeveledOM._place_distribution_circuit_internal
			_place_distribution_circuit_internal(_supply, _side, _way, _terminal, _group)
		End Sub

		Protected Overridable Sub _place_distribution_circuit(_circuit As CircuitOM, _index As UInteger)
			_check_undo()
			' See LayoutDistributionCircuit function in StandardLayout class
			Dim _switchboard = TryCast(_circuit, SwitchBoardOM)
			If Not _switchboard Is Nothing Then
				_switchboard = _switchboard._obtain_central_switchboard()
				If Not _placed_switchboards Is Nothing Then
					If _placed_switchboards.Contains(_switchboard) Then Exit Sub
					_placed_switchboards.Add(_switchboard)
				End If
				' A switchboard is placed through its central switchboard against its own
				' LayoutManager supply, not this rail. When _placed_switchboards is set, it keeps
				' a switchboard from being placed twice.
				_circuit = _switchboard
				Dim _supply_truss = _switchboard.LayoutManager
				Dim _supply_feeder = DirectCast(_supply_truss.Internal, MixedFeeder)
				Dim _terminal As gPoint = _switchboard.Terminal(_supply_truss, _switchboard.LayoutManagerSupplyIndex)
				Dim _side As FeederSide = _supply_truss._side(_switchboard.LayoutManagerFromIndex)
				Dim _way As gPoint = _switchboard.ActiveSupply.Internal.Way(_switchboard.LayoutManagerFromIndex, _side)
				_place_distribution_circuit_internal(_supply_truss, _side, _way, _terminal, _switchboard)
			Else
				Dim _supply_truss As LayoutOM = Me
				Dim _terminal As gPoint = _circuit.Terminal(Nothing, 0)
				Dim _side As FeederSide = _supply_truss._side(_index)
				Dim _way As gPoint = Internal.Way(_index, _side)
				_place_distribution_circuit_internal(_supply_truss, _side, _way, _terminal, _circuit)
			End If
		End Sub

		''' <summary>
		''' This runs once per change of level count, and the invalid flag blocks repeats until
		''' _set_number_of_levels or _resize_graphic rearms it. Going from levels to none offers to
		''' tether. Coming from none untethers, including a 0 to 0 change.
		''' </summary>
		Protected Overridable Sub _prepare_distribution_circuits_for_change_to_number_of_levels()
			_check_undo()
			If _former_number_of_levels_invalid Then Exit Sub
			If _former_number_of_levels > 0 And _number_of_levels = 0 Then
				_possibly_tether_distribution_circuits()
			ElseIf _former_number_of_levels = 0 Then
				_untether_distribution_circuits(True)
			End If
			_former_number_of_levels_invalid = True
		End Sub

		Public Overrides Sub _post_regrow_reset_connections_op()
			_source.Internal._reset_connections()
			For Each _level In _lower_levels
				_level._reset_connections(FeederSide.One)
			Next
			Dim _circuit As CircuitOM
			For _index As Integer = 0 To Atoms.Length - 1
				' A way with no circuit in Atoms or AllSwitchboards has its connections reset
				' without phase.
				_circuit = Functions._find_element_from_way(_index, 0, Atoms)
				If _circuit Is Nothing Then
					_circuit = Functions._find_element_from_way(_index, 0, AllSwitchboards)
				End If
				If _circuit Is Nothing Then
					_reset_all_connections_without_phase(_index, FeederSide.One)
				End If
			Next
		End Sub

		Protected Overrides Sub _standard_regrow_post_op_two()
			_check_undo()
			_prepare_distribution_circuits_for_change_to_number_of_levels()
			MyBase._standard_regrow_post_op_two()
		End Sub

		''' <summary>
		''' Recreation starts from a single level.
		''' </summary>
		Protected Overrides Sub _prepare_for_recreation()
			_check_undo()
			If _number_of_levels <> 0 Then
				_set_number_of_levels(1)
			End If
		End Sub

		Protected Overrides Sub _added_post_op_finally(node As ElectricalOMCommon.Tree.TreeNode)
			If Copying Then Exit Sub
			' With levels present, a newly added supply group that is not an extension is
			' untethered and placed beside its way. An extension board instead untethers its own
			' downstream circuits. Nothing happens while copying.
			If _number_of_levels > 0 Then
				Dim _supply = TryCast(node.ExtendedTag, GroupOM)
				If Not _supply Is Nothing Then
					Dim _supply_layout As LayoutOM = DirectCast(_supply, LayoutOM)
					If Not _supply_layout._acting_extension Then
						_supply.Untethered = True
						Dim _switchboard = TryCast(_supply, SwitchBoardOM)
						If _switchboard IsNot Nothing Then
							_switchboard._handle_untether_internal()
						Else
							_do_the_untether(_supply)
						End If
						_place_distribution_circuit(_supply, _index_of(_supply))
					Else
						_supply_layout._untether_distribution_circuits(True)
					End If
				End If
			End If
			MyBase._added_post_op_finally(node)
		End Sub

		Public ReadOnly Property NumberOfLevels() As UInteger Implements LeveledOM.NumberOfLevels
			Get
				Return _number_of_levels
			End Get
		End Property

		Public ReadOnly Property LowerLevels() As List(Of LowerLeveledFeeder)
			Get
				Return _lower_levels
			End Get
		End Property

		Protected Overrides Sub _post_untether_op(_group As LayoutOM, _index As Integer)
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

		Protected Overrides Function _condition_to_not_add_group_boxes_to_bounding_box() As Boolean
			Return NumberOfLevels > 0
		End Function

		Public Overrides Sub _add_conductors_below(_box As Box)
			If NumberOfLevels > 0 Then Exit Sub
			MyBase._add_conductors_below(_box)
		End Sub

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

		Protected Overrides Sub _post_update_spare_label()
			' Do nothing
			Exit Sub
		End Sub

		''' <summary>
		''' Only the levels below the changed board are repositioned. A board not found (-1) changes
		''' nothing.
		''' </summary>
		Public Overrides Sub _db_description_change(_db As CircuitOM)
			MyBase._db_description_change(_db)
			If NumberOfLevels <= 0 Then Exit Sub
			Dim _index As Integer = _index_of(_db)
			If _index = -1 Then Exit Sub
			Dim _local_index As Integer, _level_index As Integer
			Dim _level = _determine_level_and_local_index(_index, _level_index, _local_index)
			If _level Is Nothing Then
				_reposition_lower_levels()
			Else
				_reposition_lower_levels(_level_index)
			End If
			AfterModification()
		End Sub

		Public Overrides Sub _db_cable_change(_db As CircuitOM)
			MyBase._db_cable_change(_db)
			If NumberOfLevels <= 0 Then Exit Sub
			Dim _index As Integer = _index_of(_db)
			If _index = -1 Then Exit Sub
			Dim _local_index As Integer, _level_index As Integer
			Dim _level = _determine_level_and_local_index(_index, _level_index, _local_index)
			If _level Is Nothing Then
				_reposition_lower_levels()
			Else
				_reposition_lower_levels(_level_index)
			End If
			AfterModification()
		End Sub

		Public Overrides Sub _update_spare_label(_circuit As CircuitOM, height As Double)
			MyBase._update_spare_label(_circuit, height)
		End Sub

		Protected Overrides Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, _
			ByRef _atoms As BasicContainer(Of CircuitOM), _
			ByRef _managed_switchboards As BasicContainer(Of CircuitOM), _
			ByRef _all_switchboards As BasicContainer(Of CircuitOM))
			' Identity index mapping; the feeder clone comes from a copy made without children.
			_to_function = Function(_u As Integer) _u
			_from_function = Function(_u As Integer) _u
			_feeder = Internal
			_feeder_clone = clone_no_children().Internal
			_atoms = List
			_managed_switchboards = ListSwitchboards
			_all_switchboards = ListAllSwitchboards
		End Sub

		Public Sub _check_for_treatment_following_paste()
			' A former count of -1 occurs only after _LeveledRailDefaults, which every copy
			' constructor runs. A copied rail that already has levels therefore untethers its
			' distribution circuits once.
			If _former_number_of_levels = -1 AndAlso NumberOfLevels > 0 Then
				_untether_distribution_circuits(False)
				_former_number_of_levels_invalid = True
			End If
		End Sub

		Protected Overrides Sub _do_layout_for_spare(_index As Integer)
			If NumberOfLevels > 0 Then
				If _index = -1 Then Exit Sub
				Dim _local_index As Integer, _level_index As Integer
				Dim _level = _determine_level_and_local_index(_index, _level_index, _local_index)
				If _level Is Nothing Then
					_reposition_lower_levels()
				Else
					_reposition_lower_levels(_level_index)
				End If
				AfterModification()
			Else
				MyBase._do_layout_for_spare(_index)
			End If
		End Sub


		Public Overrides Sub RemovePlaceHolders()
			' NoRegrow is cleared as soon as any feeder's _remove_placeholders returns True.
			NoRegrow = NoRegrow And Not Internal._remove_placeholders()
			Dim _lower_level As LowerLeveledFeeder
			For Each _lower_level In _lower_levels
				NoRegrow = NoRegrow And Not _lower_level._remove_placeholders()
			Next
		End Sub

	End Class
End Namespace
