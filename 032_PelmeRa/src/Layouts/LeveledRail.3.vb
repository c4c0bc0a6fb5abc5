Imports System.Runtime.Serialization
Imports MiviTro.Professional
Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts

	''' <summary>
	''' Lays out a rail over several stacked levels. The uppermost level is the rail's own Internal
	''' feeder, and each lower level is a LowerLeveledFeeder in _lower_levels. Global way indexes
	''' cover the uppermost first, then each lower level in list order. With _number_of_levels = 0
	''' the base class behaviour is used throughout.
	''' </summary>
	<Serializable>
	Public Class LeveledRail(Of ContainerType As {BasicContainer(Of CircuitOM), New})
		Inherits ExtendedSourceToGroup(Of LeveledFeeder, ContainerType)
		Implements System.Runtime.Serialization.ISerializable, Primitives.LeveledOM

		'MUST NOT BE PUT in the deserialization constructor
		<OnDeserialized()>
		Public Sub OnDeserializedLeveledRailCallback(ByVal context As System.Runtime.Serialization.StreamingContext)
			Dim _ll As LowerLeveledFeeder
			For Each _ll In _lower_levels
				_source._connect_graphics_handlers_internal(_ll)
				_ll.Ref = _source
			Next
		End Sub

		Public Overrides Sub _add_figures_to_group(ByVal _group As vdPrimaries.vdGroup)
			MyBase._add_figures_to_group(_group)
			Dim _figure As LowerLeveledFeeder
			If _lower_levels IsNot Nothing Then
				For Each _figure In _lower_levels
					If _figure IsNot Nothing Then _group.AddItem(_figure)
				Next
			End If
		End Sub


		Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
			MyBase.GetObjectData(info, context)
			info.AddValue("_lower_levels", _lower_levels)
			info.AddValue("_ways_per_level", _ways_per_level)
			info.AddValue("_number_of_levels", _number_of_levels)
			info.AddValue("_former_number_of_levels", _former_number_of_levels)
			info.AddValue("_former_number_of_levels_invalid", _former_number_of_levels_invalid)
		End Sub

		''' <summary>
		''' Entries are read by scanning, so a stream lacking any of these names still loads, and
		''' the field keeps its default. A missing "_lower_levels" leaves the list Nothing, and the
		''' deserialized callback then fails on it.
		''' </summary>
		Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
			For Each _perinfo As SerializationEntry In info
				If _perinfo.Name = "_lower_levels" Then
					_lower_levels = info.GetValue("_lower_levels", GetType(List(Of LowerLeveledFeeder)))
				ElseIf _perinfo.Name = "_ways_per_level" Then
					_ways_per_level = info.GetValue("_ways_per_level", GetType(UInt32))
				ElseIf _perinfo.Name = "_number_of_levels" Then
					_number_of_levels = info.GetValue("_number_of_levels", GetType(UInt32))
				ElseIf _perinfo.Name = "_former_number_of_levels" Then
					_former_number_of_levels = info.GetValue("_former_number_of_levels", GetType(Integer))
				ElseIf _perinfo.Name = "_former_number_of_levels_invalid" Then
					_former_number_of_levels_invalid = info.GetValue("_former_number_of_levels_invalid", GetType(Boolean))
				End If
			Next
		End Sub

		Protected Overrides Sub Size()

		End Sub

		''' <summary>
		''' Tethering is accepted only for a single-level rail.
		''' </summary>
		Public Function _tethering_acceptable() As Boolean
			Return Not _number_of_levels > 0
		End Function


		Protected Sub _LeveledRailDefaults()
			_lower_levels = New List(Of LowerLeveledFeeder)
			_number_of_levels = 0
			' -1 marks a count that was never changed; _check_for_treatment_following_paste and
			' the tether logic test for it.
			_former_number_of_levels = -1
			_former_number_of_levels_invalid = False
		End Sub

		Public Sub New(ByVal source_kind As String)
			MyBase.New(source_kind)
			_LeveledRailDefaults()
			_resize_graphic_extended()
		End Sub

		Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
			MyBase.New(source_kind, T1)
			_LeveledRailDefaults()
			_resize_graphic_extended()
		End Sub

		''' <summary>
		''' Each level is cloned, then wired to this rail's source and registered with this rail, so
		''' the copy shares no level with cp.
		''' </summary>
		Protected Sub _clone_levels_from_other_rail(ByVal cp As LeveledRail(Of ContainerType))
			_lower_levels = New List(Of LowerLeveledFeeder)(cp._clone_levels().Values)
			Dim _graphic As LowerLeveledFeeder
			For Each _graphic In _lower_levels
				_source._connect_graphics_handlers_internal(_graphic)
				_graphic.Ref = _source
				_RAddItem(_graphic, Nothing)
			Next
		End Sub

		Public Sub New(ByVal cp As LeveledRail(Of ContainerType))
			MyBase.New(cp)
			' The former level count is not copied; it stays at -1 from the defaults.
			_LeveledRailDefaults()
			_ways_per_level = cp._ways_per_level
			_number_of_levels = cp._number_of_levels
			_clone_levels_from_other_rail(cp)
		End Sub

		Public Sub New(ByVal cp As LeveledRail(Of ContainerType), ByVal _initialization_method As InitializationMethod)
			MyBase.New(cp, _initialization_method)
			' For undo nothing here is copied and _LeveledRailDefaults is not run, so
			' _lower_levels stays Nothing after this constructor.
			If Not _initialization_method = InitializationMethod.ForUndo Then
				_LeveledRailDefaults()
				_ways_per_level = cp._ways_per_level
				_number_of_levels = cp._number_of_levels
				_clone_levels_from_other_rail(cp)
			End If
		End Sub

		Public Overrides Function clone() As ExposedOM
			Return New LeveledRail(Of ContainerType)(Me)
		End Function

		Public Overrides Function clone_no_children() As ExposedLayoutOM
			Return New LeveledRail(Of ContainerType)(Me, InitializationMethod.Normal)
		End Function


		''' <summary>
		''' Lower levels are deep-cloned one by one; _rail._lower_levels must not contain Nothing.
		''' </summary>
		Public Overrides Sub _mirror(ByVal _cp As ComparableBaseOM)
			MyBase._mirror(_cp)
			Dim _rail As LeveledRail(Of ContainerType) = _cp
			_lower_levels = New List(Of LowerLeveledFeeder)
			Dim _lower_level As LowerLeveledFeeder
			For Each _lower_level In _rail._lower_levels
				_lower_levels.Add(_lower_level.Clone())
			Next
			_ways_per_level = _rail._ways_per_level
			_number_of_levels = _rail._number_of_levels
			_former_number_of_levels = _rail._former_number_of_levels
			_former_number_of_levels_invalid = _rail._former_number_of_levels_invalid
		End Sub


		Public Overrides Sub _update_shape_to_vdgroup()
			MyBase._update_shape_to_vdgroup()
		End Sub

		''' <summary>
		''' The level is put into the document before it is sized to its modules. It then takes the
		''' source's ECS matrix, so it lands in the source's coordinate system.
		''' </summary>
		Protected Sub _prepare_new_level(ByVal _new_level As LowerLeveledFeeder, ByVal _number_of_modules As UInt32)
			_check_undo()
			_lower_levels.Add(_new_level)
			_new_level.Ref = Source
			_source._connect_graphics_handlers_internal(_new_level)
			_add_level_to_document(_new_level)
			_new_level._resize(_number_of_modules, FeederSide.One)
			_new_level.Transformby(_source.Internal.ECSMatrix.Clone)
			_RAddItem(_new_level, Nothing)
		End Sub

		Protected Sub _create_new_level(ByVal _number_ways As UInt32)
			_check_undo()
			Dim _new_level As New LowerLeveledFeeder
			Dim _number_of_modules As UInt32 = Functions._number_of_ways_to_modules(_single_ph, _number_ways)
			_new_level.SetKind(_lower_level_source_kind)
			_prepare_new_level(_new_level, _number_of_modules)
		End Sub

		''' <summary>
		''' The level is removed first so that adding it twice never leaves two entries. Deleted is
		''' reset because removal set it. Without a document nothing happens; _post_document adds
		''' the levels later.
		''' </summary>
		Protected Sub _add_level_to_document(ByVal _level As LowerLeveledFeeder)
			If Document IsNot Nothing Then
				_remove_level_to_document(_level)
				_level.Deleted = False
				_level.SetUnRegisterDocument(Document)
				_level.setDocumentDefaults()
				Document.ActiveLayOut.Entities.AddItem(_level)
				_level.Layer = Layer
			End If
		End Sub

		''' <summary>
		''' Any exception from RemoveItem is ignored, so the level is still flagged Deleted even
		''' when it was not in the layout.
		''' </summary>
		Protected Sub _remove_level_to_document(ByVal _level As LowerLeveledFeeder)
			If Document IsNot Nothing Then
				Try
					Document.ActiveLayOut.Entities.RemoveItem(_level)
				Catch
				End Try
				_level.Deleted = True
			End If
		End Sub

		''' <summary>
		''' Replaces an existing slot; _level_index must already exist. Handlers move from the old
		''' level to the new one. The document is not touched here.
		''' </summary>
		Protected Sub _insert_level_internal(ByVal _level As LowerLeveledFeeder, ByVal _level_index As UInt32)
			Dim _graphic As LowerLeveledFeeder = _lower_levels(_level_index)
			_source._disconnect_graphics_handlers_internal(_graphic)
			_lower_levels(_level_index) = _level
			_source._connect_graphics_handlers_internal(_level)
			_level.Ref = _source
		End Sub

		Protected Sub _delete_level_internal(ByVal _level_index As UInt32)
			Dim _graphic As LowerLeveledFeeder = _lower_levels(_level_index)
			_source._disconnect_graphics_handlers_internal(_graphic)
			_lower_levels.RemoveAt(_level_index)
		End Sub

		''' <summary>
		''' The level is read before its slot is removed, because the later steps need the object.
		''' </summary>
		Protected Sub _delete_level(ByVal _level_index As UInt32)
			_check_undo()

			Dim _tmp As New List(Of Object)
			Dim _level As LowerLeveledFeeder = _lower_levels(_level_index)
			_delete_level_internal(_level_index)
			_LRemoveItem(_level, _tmp)
			_remove_level_to_document(_level)
		End Sub


		''' <summary>
		''' Global way indexes run through the uppermost feeder first, then each lower level in list
		''' order. Example: the uppermost has 5 ways, with lower levels of 5 and 4. Global 7 gives
		''' level 0, local 2; global 11 gives level 1, local 1. Uppermost ways return Nothing with
		''' level -1. An index at or beyond the total number of ways runs past the last level and
		''' throws.
		''' </summary>
		Public Overrides Function _determine_level_and_local_index(ByVal _global_index As UInt32, ByRef _level_index As Integer, ByRef _local_index As Integer) As LowerLeveledFeeder
			Dim _tmp As Object = Internal._number_of_ways
			If _global_index < _tmp Then
				_level_index = -1
				_local_index = _global_index
				Return Nothing
			End If
			_global_index -= _tmp
			Dim _i As Integer = 0
			If _lower_levels.Count > _i Then
				Dim _current As Integer
				Dim _graphic As LowerLeveledFeeder = _lower_levels(_i)
				_current = _graphic._number_of_ways(FeederSide.One)
				Do While _global_index >= _current
					_global_index -= _current
					_i += 1
					_graphic = _lower_levels(_i)
					_current = _graphic._number_of_ways(FeederSide.One)
				Loop
				_level_index = _i
				_local_index = _global_index
				Return _graphic
			End If
			' With no lower levels the returned local index has the uppermost way count already
			' subtracted.
			_level_index = -1
			_local_index = _global_index
			Return Nothing
		End Function


		Protected Overrides Sub MakeLayerInternal(ByVal layer As vdPrimaries.vdLayer, ByVal _post_op As Boolean)
			MyBase.MakeLayerInternal(layer, _post_op)
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Layer = layer
			Next
		End Sub

		Public Overridable Sub _set_layer_for_undo_action(ByVal _layer As vdPrimaries.vdLayer)
			_source.Internal.Layer = _layer
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Layer = _layer
			Next
		End Sub

		Protected Overrides Sub _store_layer_for_undo()
			Dim _item As New LeveledLayerUndoAction(Me, Layer)
			_add_undo_item(_item)
		End Sub

		''' <summary>
		''' Lower levels widen all three boxes; the box without incomer uses the level's _Box rather
		''' than its BoundingBox.
		''' </summary>
		Protected Overrides Sub _additional_update(ByVal _b As Box, ByVal _b_for_conductors As Box, ByVal _b_no_incomer As Box)
			MyBase._additional_update(_b, _b_for_conductors, _b_no_incomer)
			Dim _ll As LowerLeveledFeeder
			For Each _ll In _lower_levels
				If _ll IsNot Nothing Then
					_b_no_incomer.AddBox(_ll._Box)
					_b.AddBox(_ll.BoundingBox)
					_b_for_conductors.AddBox(_ll.BoundingBox)
				End If
			Next
		End Sub

		''' <summary>
		''' Finds the first Nothing and moves every later entry up one slot. Count does not change
		''' and the last slot keeps its previous entry.
		''' </summary>
		Protected Sub _shift_levels_down()
			Dim _i As Integer = 0
			Dim _found As Boolean = False
			For _i = 0 To _lower_levels.Count - 1
				If _lower_levels(_i) Is Nothing Then
					_found = True
					Exit For
				End If
			Next
			If _found Then
				Dim _j As Integer
				For _j = _i To _lower_levels.Count - 2
					_lower_levels(_j) = _lower_levels(_j + 1)
				Next
			End If
		End Sub

		Protected Overrides Function _has_graphic_for_undo() As Boolean
			Return _undo_history._has_leveled_graphic
		End Function

		Protected Overrides Function _create_undo_graphic() As Object
			Dim _replace_undo As New ReplaceLeveledFigureUndoAction(Me)
			_add_undo_item(_replace_undo)
		End Function

		''' <summary>
		''' Keys are the current levels and values their clones; Nothing entries are skipped.
		''' </summary>
		Protected Function _clone_levels() As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder) Implements LeveledOM._clone_levels
			Dim _levels As New Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)
			Dim _ll As LowerLeveledFeeder
			For Each _ll In _lower_levels
				If _ll IsNot Nothing Then _levels(_ll) = _ll.Clone()
			Next
			Return _levels
		End Function

		Public Overridable Sub _update_leveled_shapes_to_vdgroup(ByVal _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder))
			MyBase._update_leveled_shapes_to_vdgroup(Me, _levels)
		End Sub

		''' <summary>
		''' Values are taken by position: the i-th value replaces the i-th level, so _levels must
		''' hold no more entries than _lower_levels has.
		''' </summary>
		Public Sub _replace_leveled_graphics(ByVal _graphic As BaseShape, ByVal _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder))
			MyBase._replace_graphic(_graphic)
			Dim _lower_levels_tmp As New List(Of LowerLeveledFeeder)(_lower_levels)
			Dim _i As Integer
			Dim _ll As LowerLeveledFeeder
			For _i = 0 To _lower_levels.Count - 1
				_ll = _lower_levels(_i)
				If _ll IsNot Nothing Then _remove_level_to_document(_ll)
			Next
			For _i = 0 To _levels.Count - 1
				_ll = _levels.Values(_i)
				_insert_level_internal(_ll, _i)
			Next
		End Sub

		Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
			MyBase._presentation_mode_mirror_post_op(_original)
			For Each _level As LowerLeveledFeeder In _lower_levels
				_level.Ref = _source
				_source._connect_graphics_handlers_internal(_level)
			Next
		End Sub

		Public Overrides Sub _finish_undo_redo()
			MyBase._finish_undo_redo()
			For Each _ll As LowerLeveledFeeder In _lower_levels
				_ll.Ref = _source
				_source._connect_graphics_handlers_internal(_ll)
				_ll._check_for_block_labels_incl()
			Next
		End Sub

		Public Sub _check_levels_for_block_labels_incl() Implements LeveledOM._check_levels_for_block_labels_incl
			Internal._check_for_block_labels_incl()
			Dim _ll As LowerLeveledFeeder
			For Each _ll In _lower_levels
				If _ll IsNot Nothing Then _ll._check_for_block_labels_incl()
			Next
		End Sub

		Protected Sub _add_levels_to_document()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level IsNot Nothing Then _add_level_to_document(_level)
			Next
		End Sub

		Protected Sub _remove_levels_to_document()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level IsNot Nothing Then _remove_level_to_document(_level)
			Next
		End Sub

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
			_remove_levels_to_document()
		End Sub

		Protected Overrides Sub _post_document()
			MyBase._post_document()
			_add_levels_to_document()
		End Sub

		Public Overrides Property Origin(Optional ByVal _cond As Boolean = False) As gPoint
			Get
				Return MyBase.Origin(_cond)
			End Get
			Set(ByVal value As gPoint)
				If Not RootContainer.PointsEqual(value, Origin, 6) Then
					_check_undo_ecs_matrix()
					Dim _displacement As gPoint = value - MyBase.Origin
					MyBase.Origin(_cond) = value
					Dim _ll As LowerLeveledFeeder
					For Each _ll In _lower_levels
						_ll.Origin += _displacement
					Next
				End If
			End Set
		End Property

		''' <summary>
		''' The ECS matrix undo is recorded before the base class moves anything.
		''' </summary>
		Public Overrides WriteOnly Property Displacement(Optional ByVal _cond As Boolean = False) As Object
			Set(ByVal value As Object)
				_check_undo_ecs_matrix()
				MyBase.Displacement(_cond) = value
			End Set
		End Property

		Public Overrides WriteOnly Property QuickDisplacement As Object
			Set(value As Object)
				_check_undo_ecs_matrix()
				MyBase.QuickDisplacement = value
			End Set
		End Property


		''' <summary>
		''' Inverse of _determine_level_and_local_index. _feeder must be Internal or an entry of
		''' _lower_levels, or the walk indexes past the list and throws. Example with 5/5/4 ways:
		''' local 1 on level 1 gives 1 + 5 + 5 = 11. _offset is not written.
		''' </summary>
		Protected Overrides Function _circuits_container_index_and_offset(ByVal _feeder As DeviceManager, ByVal _index As Integer, ByRef _offset As Integer) As Integer
			If _feeder Is Internal Then Return _index
			_index += _source.Internal._number_of_ways
			Dim _i As Integer = 0
			Dim _tmp As MixedFeeder = _lower_levels(_i)
			Do While _tmp IsNot _feeder
				_index += _tmp._number_of_ways(FeederSide.One)
				_i += 1
				_tmp = _lower_levels(_i)
			Loop
			Return _index
		End Function

		''' <summary>
		''' Same mapping as _circuits_container_index_and_offset; _level must be in _lower_levels.
		''' </summary>
		Public Function _fetch_index_global(ByVal _level As LowerLeveledFeeder, ByVal _local_index As Integer) As Integer
			_local_index += _source.Internal._number_of_ways
			Dim _i As Integer = 0
			Dim _tmp As MixedFeeder = _lower_levels(_i)
			Do While _tmp IsNot _level
				_local_index += _tmp._number_of_ways(FeederSide.One)
				_i += 1
				_tmp = _lower_levels(_i)
			Loop
			Return _local_index
		End Function

		Protected Overrides Sub _do_the_layout_final_circuit(ByVal _circuit As CircuitOM, ByVal _index As Integer)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._do_the_layout_final_circuit(_circuit, _index)
				Exit Sub
			End If
			Dim _levels As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level_internal(Me.Atoms, Me.ManagedSwitchboards, True)
			If _index >= 0 Then
				Dim _level_index As Integer
				Dim _local_index As Integer
				Dim _graphic As LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
				If _graphic IsNot Nothing Then
					_playout_final_circuit_extension_board(_levels(_graphic), _circuit, _index, Internal, fpX, fpY, _graphic._BigBox)
				Else
					' Values(0) is the uppermost list, because Internal is always the first key.
					_playout_final_circuit_extension_board(_levels.Values(0), _circuit, _index, Internal, fpX, fpY, Internal._BigBox)
				End If
			End If
		End Sub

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

		Protected Overrides Function _obtain_graphic_from_index(ByVal _index As Integer) As MixedFeeder
			Dim _level_index As Integer
			Dim _local_index As Integer
			Dim _graphic As MixedFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
			If _graphic Is Nothing Then _graphic = _source.Internal
			Return _graphic
		End Function

		Protected Overrides Sub _fill_extensions_internal()
			_check_undo()
			Dim _i As Integer
			Dim _extension As LayoutOM
			Dim _graphic As MixedFeeder
			Dim _level_index As Integer
			Dim _local_index As Integer
			For _i = 0 To Atoms.Length - 1
				_graphic = _determine_level_and_local_index(_i, _level_index, _local_index)
				If _graphic Is Nothing Then _graphic = _source.Internal
				_extension = TryCast(_circuit_extended(_i, False), LayoutOM)
				If _extension IsNot Nothing AndAlso _extension._acting_extension AndAlso Not _extension._hidden_for_presentation_mode Then
					_graphic.Extension(_local_index, FeederSide.One) = _extension.Internal
				Else
					_graphic._remove_extension_at(_local_index, FeederSide.One)
				End If
			Next
		End Sub

		Protected Sub _layout_extension_board_final_circuits_for_levels(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _switchboards As BasicContainer(Of CircuitOM), ByVal _final_circuits As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)))
			_check_undo()
			Dim _level_feeder As MixedFeeder = Internal
			Dim _tmp As MixedFeeder
			' Box and enumerator are refreshed only when the feeder changes, which depends on the
			' contiguous level ranges.
			Dim _box As Box = _level_feeder._BigBoxQ(FeederSide.One)
			Dim _enumerator As IEnumerable(Of CircuitOM) = _final_circuits(_level_feeder)
			Dim _i As Integer
			Dim _extension_board As LayoutOM
			For _i = 0 To _atoms.Length - 1
				_tmp = _obtain_graphic_from_index(_i)
				If _tmp IsNot _level_feeder Then
					_level_feeder = _tmp
					_box = _level_feeder._BigBoxQ(FeederSide.One)
					_enumerator = _final_circuits(_level_feeder)
				End If
				_extension_board = TryCast(_atoms(_i), LayoutOM)
				If _extension_board Is Nothing Then _extension_board = TryCast(_switchboards(_i), LayoutOM)
				If _extension_board IsNot Nothing AndAlso _extension_board._acting_extension Then
					DirectCast(_extension_board, ExtensionBoardOM)._layout_final_circuits(_box, _enumerator)
				End If
			Next
		End Sub

		Protected Sub _replace_extensions_by_level()
			_check_undo()
			Internal._replace_extensions()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				If _level IsNot Nothing Then _level._replace_extensions(FeederSide.One)
			Next
		End Sub

		''' <summary>
		''' Groups circuits by the feeder that holds their way. This relies on each level's indexes
		''' being contiguous, so a new key starts whenever the feeder changes. Internal is always
		''' the first key inserted, which is why callers take Values(0) as the uppermost list. Empty
		''' ways fall back to ManagedSwitchboards. Extensions are expanded into their own atoms only
		''' when _include_extensions is set. GroupOM entries are never added.
		''' </summary>
		Protected Function _obtain_atoms_extended_by_level_internal(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _switchboards As BasicContainer(Of CircuitOM), _
		 Optional ByVal _include_extensions As Boolean = True) As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))
			Dim _current_circuit As CircuitOM
			Dim _previous_graphic As MixedFeeder
			Dim _current_graphic As MixedFeeder
			Dim _levels_atoms As New Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM))
			Dim _current_levels_atoms As New List(Of CircuitOM)
			_previous_graphic = Internal
			Dim _i As Integer
			For _i = 0 To _atoms.Length - 1
				_current_graphic = _obtain_graphic_from_index(_i)
				If _current_graphic IsNot _previous_graphic Then
					'A new level has started!
					_levels_atoms(_previous_graphic) = _current_levels_atoms
					_previous_graphic = _current_graphic
					_current_levels_atoms = New List(Of CircuitOM)
				End If
				_current_circuit = _atoms(_i)
				If _current_circuit Is Nothing Then _current_circuit = _switchboards(_i)
				If Helper._is_extension(_current_circuit) AndAlso _include_extensions Then
					_current_levels_atoms.AddRange(DirectCast(_current_circuit, ExtendableOM)._obtain_atoms_extended())
				ElseIf _current_circuit IsNot Nothing AndAlso Not TypeOf (_current_circuit) Is GroupOM Then
					_current_levels_atoms.Add(_current_circuit)
				End If
			Next
			_levels_atoms(_previous_graphic) = _current_levels_atoms
			Return _levels_atoms
		End Function

		''' <summary>
		''' The order matters. Final circuits are placed in each level box first, then extension
		''' boards lay out into the box of their level, then alignment runs, and conductors are
		''' drawn last.
		''' </summary>
		Protected Sub _layout_final_circuits_for_levels(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _switchboards As BasicContainer(Of CircuitOM), ByVal _side As FeederSide, ByVal _playout_final_circuits As Action(Of IEnumerable(Of CircuitOM), Object, Double, Double, Box), _
														ByVal _palign_final_circuits As _align_final_circuits_delegate, ByVal _pdraw_conductor_final_circuit As Action(Of IEnumerable(Of CircuitOM), Object, CircuitOM))
			_check_undo()
			Dim _levels_atoms As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level_internal(Me.Atoms, Me.ManagedSwitchboards, False)
			Dim _levels_atoms_including_extensions As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level_internal(Me.Atoms, Me.ManagedSwitchboards, True)
			Dim _level_atoms As KeyValuePair(Of MixedFeeder, IEnumerable(Of CircuitOM))
			For Each _level_atoms In _levels_atoms
				_playout_final_circuits(_level_atoms.Value, _source.Internal, fpX, fpY, _level_atoms.Key._BigBoxQ(_side))
			Next
			_layout_extension_board_final_circuits_for_levels(_atoms, _switchboards, _levels_atoms)
			For Each _level_atoms In _levels_atoms
				_palign_final_circuits(_level_atoms.Value, _level_atoms.Key)
			Next
			_draw_conductors_final_circuits(_atoms, _switchboards, _pdraw_conductor_final_circuit, False)
		End Sub

		Protected Sub _do_leveled_layout_internal(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _switchboards As BasicContainer(Of CircuitOM), ByVal _playout_final_circuits As Action(Of IEnumerable(Of CircuitOM), Object, Double, Double, Box), _
														 ByVal _palign_final_circuits As _align_final_circuits_delegate, ByVal _pdraw_conductor_final_circuit As Action(Of IEnumerable(Of CircuitOM), Object, CircuitOM), Optional ByVal _side As FeederSide = FeederSide.One)
			_check_undo()
			_replace_extensions_by_level()
			_layout_final_circuits_for_levels(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)
		End Sub

		Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase.Layout(_final_circuits)
				Exit Sub
			End If
			_do_leveled_layout_internal(Me.Atoms, Me.ManagedSwitchboards, AddressOf _playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor, FeederSide.One)
			_reposition_lower_levels()
		End Sub

		''' <summary>
		''' A circuit on the uppermost level moves every lower level; a circuit on level n moves
		''' only the levels below n.
		''' </summary>
		Public Overrides Sub LayoutFinalCircuit(ByVal circuit As CircuitOM, ByVal index As UInt32, Optional ByVal _handle_adjustment As Boolean = True)
			_check_undo()
			MyBase.LayoutFinalCircuit(circuit, index, _handle_adjustment)
			If _number_of_levels <= 0 Then Exit Sub
			Dim _level_index As Integer
			Dim _local_index As Integer
			_determine_level_and_local_index(index, _level_index, _local_index)
			If _level_index >= 0 Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
		End Sub

		Public Overrides Sub LayoutFinalCircuit(ByVal circuit As CircuitOM, Optional ByVal _handle_adjustment As Boolean = True)
			_check_undo()
			MyBase.LayoutFinalCircuit(circuit, _handle_adjustment)
			If _number_of_levels <= 0 Then Exit Sub
			Dim _level_index As Integer
			Dim _local_index As Integer
			_determine_level_and_local_index(_index_of(circuit), _level_index, _local_index)
			If _level_index >= 0 Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
		End Sub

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
		''' _new_number_of_levels counts every level, including the uppermost; the stored value
		''' counts lower levels only, so 1 means a single level. The previous count is kept for the
		''' tether decision in _prepare_distribution_circuits_for_change_to_number_of_levels.
		''' Nothing changes when the count is not acceptable.
		''' </summary>
		Public Function _set_number_of_levels(ByVal _new_number_of_levels As UInt32) As Boolean
			If Not _acceptable_number_of_levels(_new_number_of_levels) Then Return False
			_check_undo()
			_new_number_of_levels -= 1
			_former_number_of_levels_invalid = False
			_former_number_of_levels = _number_of_levels
			_number_of_levels = _new_number_of_levels
			_compute_ways_per_level(_new_number_of_levels, _ways_per_level)
			Modules = Atoms.Length
			Return True
		End Function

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
		''' Splits Atoms.Length, which counts modules, across _number_of_levels + 1 levels and
		''' returns the result in ways per level. It returns False and leaves _ways_per_level
		''' untouched when the count cannot be used. Examples with _number() = 1: 12 ways over 3
		''' levels gives 4 each. 9 ways over 2 levels gives Ceiling(4.5) = 5, leaving 4 for the last
		''' level. 11 ways over 3 levels gives Floor(11 / 2) = 5, leaving 1.
		''' </summary>
		Protected Function _compute_ways_per_level(ByVal _number_of_levels As UInt32, ByRef _ways_per_level As UInt32) As Boolean
			Dim _number_of_ways As UInt32 = Atoms.Length
			Dim _dividend As Int64 = _number_of_levels + 1
			' More levels than ways would leave some level with no way at all.
			If _dividend > Math.Ceiling(_number_of_ways / (1 * _number())) Then
				Return False
			ElseIf _dividend = 1 Then
				_ways_per_level = _number_of_ways / _number()
				Return True
			End If
			Dim _result As UInt32
			If Helper._number_of_ways_divides_cleanly_across_levels(_number_of_ways, _dividend, _result, _number()) Then
				_ways_per_level = _result
				Return True
			ElseIf _dividend = 2 Then
				Dim _tmp1 As Double = _number_of_ways / _number()
				If _tmp1 >= 2 Then
					_result = Math.Ceiling(_tmp1 / _dividend)
					_ways_per_level = _result
					Return True
				Else
					Return False
				End If
			ElseIf Helper._number_of_ways_divides_cleanly_across_levels(_number_of_ways, _dividend - 1, _result, _number()) Then
				Return False
			End If
			_ways_per_level = Math.Floor((_number_of_ways / (_dividend - 1)) / _number())
			Return True
		End Function

		Protected Function _compute_modules_per_level() As UInt32
			Return _ways_per_level * _number()
		End Function


		''' <summary>
		''' With levels the base adjustment is skipped and only the optional clean-up runs.
		''' </summary>
		Protected Overrides Sub _handle_adjustment_dbs(Optional ByVal _do_clean_up As Boolean = False)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._handle_adjustment_dbs(_do_clean_up)
			Else
				If _do_clean_up Then _clean_up()
			End If
		End Sub

		''' <summary>
		''' With lower levels distribution circuits are not laid out here; they are positioned
		''' through _place_distribution_circuit.
		''' </summary>
		Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM)
			_check_undo()
			If _number_of_levels <= 0 Then MyBase.LayoutDistributionCircuit(circuit)
		End Sub

		Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM, ByVal index As UInt32)
			_check_undo()
			If _number_of_levels <= 0 Then MyBase.LayoutDistributionCircuit(circuit, index)
		End Sub

		Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(ByVal circuit As CircuitOM, ByVal index As UInt32, ByVal _extension_board As LayoutOM, ByVal _extension_index As UInt32)
			_check_undo()
			If _number_of_levels <= 0 Then MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
		End Sub

		Protected Overridable Function _obtain_atoms_extended_by_level() As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) Implements LeveledOM._obtain_atoms_extended_by_level
			Return _obtain_atoms_extended_internal(Me.Atoms, Me.ManagedSwitchboards)
		End Function

		''' <summary>
		''' With levels and unchanged padding only alignment, conductors and level positions are
		''' redone; any other padding runs the full layout.
		''' </summary>
		Public Overrides Sub _HandleAdjustment(Optional ByVal _side As FeederSide = FeederSide.One)
			_check_undo()
			If _number_of_levels <= 0 Then
				MyBase._HandleAdjustment(_side)
			ElseIf LastLayoutPadding = PX Then
				Dim _levels_atoms As Dictionary(Of MixedFeeder, IEnumerable(Of CircuitOM)) = _obtain_atoms_extended_by_level()
				_replace_extensions_by_level()
				Dim _level_atoms As KeyValuePair(Of MixedFeeder, IEnumerable(Of CircuitOM))
				For Each _level_atoms In _levels_atoms
					_palign_final_circuits(_level_atoms.Value, _level_atoms.Key)
				Next
				_draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
				_reposition_lower_levels()
			Else
				_RunLayout(True)
			End If
		End Sub

		''' <summary>
		''' As soon as any lower level exists, both paddings are forced to the minimum after the
		''' base handler has run.
		''' </summary>
		Public Overrides Sub _padding_adjustment_handler()
			_check_undo()
			MyBase._padding_adjustment_handler()
			Dim _levels As Integer = 1
			If _lower_levels.Count > 0 Then _levels += _lower_levels.Count
			If _levels > 1 Then
				PX = Algo.minPadding
				PY = Algo.minPadding
			End If
		End Sub


		''' <summary>
		''' Trims levels from the end, or appends them until the list holds _number_of_levels, so
		''' existing levels keep their position. The ElseIf guarantees _number_of_levels is at least
		''' 1, so _number_of_levels - 1 cannot wrap. _trailing_modules is in modules and is
		''' converted back to ways before a level is created.
		''' </summary>
		Protected Overridable Sub _prepare_levels_for_regrow(ByVal _number_of_levels As UInt32, ByVal _has_trailing_modules As Boolean, ByVal _trailing_modules As UInt32)
			_check_undo()
			Dim _num As UInt32 = _number()
			If _number_of_levels < _lower_levels.Count Then
				Do While _number_of_levels < _lower_levels.Count
					Dim _graphic As LowerLeveledFeeder = _lower_levels(_lower_levels.Count - 1)
					_remove_level_to_document(_graphic)
					_delete_level_internal(_lower_levels.Count - 1)
				Loop
			ElseIf _number_of_levels > _lower_levels.Count Then
				Dim _tmp As Double = _trailing_modules / _num
				Dim _tmp_two As Boolean = _tmp < _ways_per_level
				Do While _number_of_levels - 1 > _lower_levels.Count
					_create_new_level(_ways_per_level)
				Loop
				If _has_trailing_modules AndAlso _tmp_two Then
					_create_new_level(_trailing_modules / _num)
				Else
					_create_new_level(_ways_per_level)
				End If
			End If
		End Sub

		'MUST NOT: be invoked before the preceding function since the need for addition or deletion must be considered
		Protected Overridable Sub _resize_levels_for_regrow(ByVal _has_trailing_modules As Boolean, ByVal _trailing_modules As UInt32)
			_check_undo()
			Dim _old_uppermost As UInt32 = _ways_per_level * _number()
			Dim _tmp As Double = _trailing_modules / _number()
			Dim _tmp_two As Boolean = _tmp < _ways_per_level
			Dim _current As UInt32 = _old_uppermost
			Dim _new_lowermost As UInt32 = If((_has_trailing_modules AndAlso Not _tmp_two), _trailing_modules, _old_uppermost)
			Internal._resize(_new_lowermost)
			_current = _new_lowermost
			Dim _i As Integer
			Dim _ll As LowerLeveledFeeder
			For _i = 0 To _lower_levels.Count - 2
				_ll = _lower_levels(_i)
				_ll._resize(_old_uppermost, FeederSide.One)
				_ll(FeederSide.One) = _current
				_current += _old_uppermost
			Next
			If _lower_levels.Count > 0 Then
				_ll = _lower_levels(_lower_levels.Count - 1)
				If _has_trailing_modules AndAlso _tmp_two Then
					_ll._resize(_trailing_modules, FeederSide.One)
				Else
					_ll._resize(_old_uppermost, FeederSide.One)
				End If
				_ll(FeederSide.One) = _current
			End If
		End Sub

		'Checks whether the former number of levels divides cleanly into the new length and result in a valid arrangement
		Protected Function _possible_to_retain_number_of_levels(ByVal length As UInt32, ByVal _former_number_of_levels As UInt32, ByRef _ways_per_level As UInt32) As Boolean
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


		Protected Function _determine_number_from_circuits_container() As UInt32
			If TypeOf (Atoms) Is WaysContainer(Of CircuitOM) Then
				Return 3
			Else
				Return 1
			End If
		End Function

		Public Sub _store_former_graphics()
			_former_modules_per_level = _source.Internal._number_of_ways
			_former_uppermost_graphic = _source.Internal._clone()
			_former_graphics_lower_levels = New List(Of LowerLeveledFeeder)
			Dim _ll As LowerLeveledFeeder
			For Each _ll In _lower_levels
				_former_graphics_lower_levels.Add(_ll.Clone())
			Next
		End Sub

		''' <summary>
		''' Walks indexes 0 to _index through the stored former arrangement and the current one at
		''' the same time. It returns each arrangement's level and local position for _index, with
		''' -1 meaning the uppermost. Local indexes restart at 0 on the first way of each new level.
		''' It returns False once either arrangement has no level left for the index.
		''' </summary>
		Protected Function _index_and_level_correction_for_resize(ByVal _index As Integer, ByRef _former_level_index As Integer, ByRef _former_level_local_index As Integer, ByRef _new_level_index As Integer, ByRef _new_level_local_index As Integer) As Boolean
			Dim _former_uppermost As Integer = -1
			Dim _former_uppermost_current_last_way As UInt32
			Dim _new_uppermost As Integer = -1
			Dim _new_ways_per_level As UInt32
			Dim _new_uppermost_current_last_way As UInt32
			Dim _former As MixedFeeder = _former_uppermost_graphic
			Dim _new As MixedFeeder = _source.Internal
			_new_ways_per_level = _ways_per_level * _number()
			_former_uppermost_current_last_way = _former._number_of_ways(FeederSide.One)
			_new_uppermost_current_last_way = _new._number_of_ways(FeederSide.One)
			_former_level_index = -1
			_new_level_index = -1
			_former_level_local_index = -1 : _new_level_local_index = -1
			Dim _j As Integer
			For _j = 0 To _index
				If _j >= _former_uppermost_current_last_way Then
					_former_uppermost += 1
					If _former_uppermost >= _former_graphics_lower_levels.Count Then Return False
					_former = _former_graphics_lower_levels(_former_uppermost)
					_former_level_index = _former_uppermost
					_former_uppermost_current_last_way += _former._number_of_ways(FeederSide.One)
					_former_level_local_index = -1
				End If
				If _j >= _new_uppermost_current_last_way Then
					_new_uppermost += 1
					If _new_uppermost >= _lower_levels.Count Then Return False
					_new = _lower_levels(_new_uppermost)
					_new_level_index = _new_uppermost
					_new_uppermost_current_last_way += _new._number_of_ways(FeederSide.One)
					_new_level_local_index = -1
				End If
				_former_level_local_index += 1
				_new_level_local_index += 1
			Next
			Return True
		End Function

		Protected Overridable Sub _clear_leveled_devices()
			_source.Internal._remove_all_devices()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level._remove_all_devices()
			Next
		End Sub


		''' <summary>
		''' Devices are cleared first and then copied way by way from the clones taken in
		''' _store_former_graphics. The loop stops at the first way that does not fit either
		''' arrangement, so later ways receive no devices.
		''' </summary>
		Protected Sub _transfer_leveled_devices_for_regrow()
			_clear_leveled_devices()
			Dim _i As Integer
			Dim _graphic_former As MixedFeeder
			Dim _graphic_new As MixedFeeder
			Dim _former_level_index As Integer
			Dim _former_level_local_index As Integer
			Dim _new_level_index As Integer
			Dim _new_level_local_index As Integer
			For _i = 0 To Atoms.Length - 1
				If Not _index_and_level_correction_for_resize(_i, _former_level_index, _former_level_local_index, _new_level_index, _new_level_local_index) Then Exit Sub
				If _former_level_index = -1 Then
					_graphic_former = _former_uppermost_graphic
				Else
					_graphic_former = _former_graphics_lower_levels(_former_level_index)
				End If
				If _new_level_index = -1 Then
					_graphic_new = _source.Internal
				Else
					_graphic_new = _lower_levels(_new_level_index)
				End If
				_graphic_new._copy_devices_at(_graphic_former, _former_level_local_index, _new_level_local_index, FeederSide.One, FeederSide.One, True, False, True, True)
			Next
		End Sub

		Protected Sub _clear_former_graphics()
			_former_uppermost_graphic = Nothing
			_former_graphics_lower_levels = Nothing
		End Sub

		''' <summary>
		''' A trailing part exists when the length in ways is not a multiple of the level count. The
		''' trailing ways are what remains after _number_of_levels full levels. Example: 11 ways, 3
		''' levels, wpl 5 gives 11 - 2 * 5 = 1. Example: 9 ways, 2 levels, wpl 5 gives 4.
		''' _trailing_ways is not written when no trailing part exists.
		''' </summary>
		Protected Function _compute_trailing_ways(ByVal length As UInt32, ByRef _trailing_ways As UInt32) As Boolean
			Dim _length_in_ways As UInt32 = length / _number()
			Dim _levels_count As UInt32 = _number_of_levels + 1
			Dim _whether_trailing_circuits_exist As Boolean = ((_length_in_ways Mod _levels_count) <> 0)
			If _whether_trailing_circuits_exist Then _trailing_ways = _length_in_ways - (_number_of_levels * _ways_per_level)
			Return _whether_trailing_circuits_exist
		End Function

		''' <summary>
		''' Keeps the current level count when _compute_ways_per_level accepts it; otherwise the
		''' root container supplies a new count. The order of the later steps matters. The former
		''' graphics must be cloned before levels are added or removed, because the device transfer
		''' copies from those clones.
		''' </summary>
		Protected Overrides Sub _resize_graphic(ByVal length As UInt32)
			_check_undo()
			If Not _possible_to_retain_number_of_levels(length, _number_of_levels, _ways_per_level) Then
				Dim _number_of_levels_tmp As UInt32
				Dim _new_levels As Boolean = _obtain_root_container()._bring_up_din_rail_levels(Me, _number_of_levels_tmp, True)
				_former_number_of_levels = _number_of_levels
				_former_number_of_levels_invalid = False
				If _new_levels Then
					' The root container counts every level, including the uppermost, while
					' _number_of_levels counts lower levels only, hence the minus one.
					_number_of_levels = _number_of_levels_tmp - 1
				Else
					_number_of_levels = 0
				End If
				_compute_ways_per_level(_number_of_levels, _ways_per_level)
			End If
			Dim _new_uppermost As UInt32 = _ways_per_level
			Dim _num As UInt32 = _number()
			_new_uppermost *= _num
			Dim _trailing_ways As UInt32
			Dim _trailing_module_exist As Boolean = _compute_trailing_ways(length, _trailing_ways)
			' When the trailing ways are at least _ways_per_level, the uppermost level takes the
			' trailing modules and every lower level takes a full _ways_per_level. Otherwise the
			' last lower level takes the trailing modules. Example with _number() = 1: 11 ways
			' over 5 levels gives wpl 2 and 3 trailing, so the uppermost has 3 and four lower
			' levels have 2.
			Dim _tmp_two As Boolean = _trailing_ways < _ways_per_level
			Dim _new_lowermost As UInt32 = _trailing_ways * _num
			_store_former_graphics()
			_prepare_levels_for_regrow(_number_of_levels, _trailing_module_exist, _new_lowermost)
			_resize_levels_for_regrow(_trailing_module_exist, _new_lowermost)
			_transfer_leveled_devices_for_regrow()
			_clear_former_graphics()
			If _trailing_module_exist AndAlso Not _tmp_two Then
				MyBase._resize_graphic(_new_lowermost)
			Else
				MyBase._resize_graphic(_new_uppermost)
			End If
		End Sub

		''' <summary>
		''' Lower levels take the rail's breadth and way width, then redraw their ways.
		''' </summary>
		Protected Overrides Sub _standard_regrow(ByVal length As UInt32)
			_check_undo()
			MyBase._standard_regrow(length)
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level._final_circuit_standard_breadth = _final_circuit_standard_breadth
				_level._way_width = _way_width
				_level._draw_ways(FeederSide.One)
			Next
		End Sub

		''' <summary>
		''' Produces the half-open global range [lower, upper) of one level; -1 is the uppermost.
		''' Example with 5/5/4 ways: level 0 gives [5, 10) and level 1 gives [10, 14).
		''' </summary>
		Protected Sub _determine_bounds_from_level(ByVal _level As Integer, ByRef _lower_bound As Integer, ByRef _upper_bound As Integer)
			If _level = -1 Then
				_lower_bound = 0
				_upper_bound = Internal._number_of_ways
			Else
				_lower_bound = 0
				_upper_bound = 0
				Dim _previous As CustomFeeder
				Dim _current As CustomFeeder = Internal
				_upper_bound = _current._number_of_ways(FeederSide.One)
				Dim _i As Integer
				For _i = 0 To _level
					_previous = _lower_levels(_i)
					_lower_bound += _current._number_of_ways(FeederSide.One)
					_upper_bound += _previous._number_of_ways(FeederSide.One)
					_current = _previous
				Next
			End If
		End Sub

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

		Protected Overridable Function _obtain_extensions_for_level_internal(ByVal _level As Integer) As List(Of CircuitOM)
			Dim _output As New List(Of CircuitOM)
			Dim _modules_per_level As UInt32 = _compute_modules_per_level()
			Dim _list As List(Of PositionInformation) = _position_information(False)
			Dim _lower_bound, _upper_bound As Integer
			_determine_bounds_from_level(_level, _lower_bound, _upper_bound)
			Dim _i As Integer
			Dim _direct_circuit As CircuitOM
			Dim _information As PositionInformation
			For _i = _lower_bound To _upper_bound - 1
				_information = _list(_i)
				_direct_circuit = _information._circuit
				If _direct_circuit IsNot Nothing AndAlso Helper._is_extension(_direct_circuit) Then _output.Add(_direct_circuit)
			Next
			Return _output
		End Function

		Protected Overridable Function _obtain_uppermost_extensions() As List(Of CircuitOM)
			Return _obtain_extensions_for_level_internal(-1)
		End Function

		Protected Overridable Function _obtain_extensions_for_level(ByVal _level As UInt32) As List(Of CircuitOM)
			Return _obtain_extensions_for_level_internal(_level)
		End Function


		Protected Overridable Function _obtain_uppermost_circuits(Optional ByVal _downstream As Boolean = True) As List(Of CircuitOM)
			Return _obtain_circuits_for_level_internal(-1, _downstream)
		End Function

		Protected Overridable Function _obtain_circuits_for_level(ByVal _level As UInt32, Optional ByVal _downstream As Boolean = True) As List(Of CircuitOM)
			Return _obtain_circuits_for_level_internal(_level, _downstream)
		End Function

		''' <summary>
		''' A circuit counts towards a level box when it is forced to display; otherwise only
		''' outside compacted mode and when its tree node is not a spare.
		''' </summary>
		Protected Function _condition_to_include_final_circuit_to_box_at_levels(ByVal _circuit As CircuitOM)
			If Not _circuit._forced_display Then
				If Not (Not CompactedMode AndAlso Not Helper._is_spare(_circuit.TreeNode)) Then Return False
			End If
			Return True
		End Function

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
		''' The box includes downstream extension circuits, while the list returned through
		''' _circuits_for_level holds only the level's direct circuits. Update runs first so
		''' _BigBoxQ reflects the current geometry.
		''' </summary>
		Protected Overridable Function _obtain_box_for_level(ByVal _level As UInt32, ByRef _circuits_for_level As List(Of CircuitOM)) As Box
			Dim _item As Box = New Box()
			Dim _circuits As List(Of CircuitOM) = _obtain_circuits_for_level(_level, True)
			Dim _circuit As CircuitOM
			_circuits_for_level = _obtain_circuits_for_level(_level, False)
			For Each _circuit In _circuits
				If _condition_to_include_final_circuit_to_box_at_levels(_circuit) Then _item.AddBox(_circuit.BoundingBox)
			Next
			_lower_levels(_level).Update()
			_item.AddBox(_lower_levels(_level)._BigBoxQ(FeederSide.One))
			Return _item
		End Function


		''' <summary>
		''' Skipped when there is no root, events are suppressed, or the rail has a single level.
		''' </summary>
		Public Overridable Sub _update_graphics()
			Dim _root As RootContainer = _obtain_root_container()
			If _root Is Nothing OrElse _root._no_events Then Exit Sub
			If NumberOfLevels = 0 Then Exit Sub
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level.Update()
			Next
		End Sub

		Public Overridable Sub _alt_update_graphics()
			Dim _root As RootContainer = _obtain_root_container()
			If _root Is Nothing OrElse _root._no_events Then Exit Sub
			If NumberOfLevels = 0 Then Exit Sub
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level._do_update()
			Next

		End Sub


		''' <summary>
		''' The first part of the displacement lines up the two box midpoints along the cumulative
		''' direction. The second adds the distance between T1._orig of the serving box and T1._term
		''' of the receiving box, plus T1._pX(2) / _pY(2), each weighted by T1's _plX / _plY. The
		''' level, its circuits and its extensions all receive the same displacement.
		''' </summary>
		Protected Overridable Sub _reposition_lower_levels_internal(ByVal _lower_level As LowerLeveledFeeder, ByVal _level_serving_layout_box As Box, ByVal _level_receiving_layout_box As Box, ByVal _circuits_for_lower_level As List(Of CircuitOM), ByVal _extensions_for_lower_level As List(Of CircuitOM))
			_check_undo()
			'the object passed is actually the rail with the lower level serving position as the one where the incomer is connected
			Dim _cumulative As Algo.Cumulative = Algo._cumulative(T1)
			Dim _displacement_for_lower_level As New gPoint()
			Dim _position_to_measure_from_the_level_serving As gPoint = T1._orig(_level_serving_layout_box)
			Dim _position_to_measure_from_the_level_receiving As gPoint = T1._term(_level_receiving_layout_box)
			Dim _mid_point_level_serving As gPoint = _level_serving_layout_box.MidPoint
			Dim _mid_point_level_receiving As gPoint = _level_receiving_layout_box.MidPoint
			_displacement_for_lower_level.x = _cumulative._plX * (_mid_point_level_serving.x - _mid_point_level_receiving.x)
			_displacement_for_lower_level.y = _cumulative._plY * (_mid_point_level_serving.y - _mid_point_level_receiving.y)
			'Displacement in x direction
			_displacement_for_lower_level.x += (T1._plX * ((_position_to_measure_from_the_level_serving.x - _position_to_measure_from_the_level_receiving.x) + T1._pX(2)))
			'Displacement in y direction
			_displacement_for_lower_level.y += T1._plY * ((_position_to_measure_from_the_level_serving.y - _position_to_measure_from_the_level_receiving.y) + T1._pY(2))
			_lower_level.Origin += _displacement_for_lower_level
			Dim _direct_circuit As CircuitOM
			For Each _direct_circuit In _circuits_for_lower_level
				_direct_circuit.Origin += _displacement_for_lower_level
				_direct_circuit.c_Origin = _displacement_for_lower_level
				_direct_circuit.Displacement(False) = _displacement_for_lower_level
			Next
			Dim _extension As CircuitOM
			For Each _extension In _extensions_for_lower_level
				_extension.Origin += _displacement_for_lower_level
				_extension.Displacement(False) = _displacement_for_lower_level
			Next
		End Sub

		''' <summary>
		''' Repositions only the levels below _beginning_level; that level itself stays put. Levels
		''' are handled top-down because each box is measured after the level above has moved.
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
				' This call overwrites the list from the previous line, so the circuits passed on
				' are those of level _n, which move together with it.
				_level_receiving_layout_box = _obtain_box_for_level(_n, _circuits_for_level_serving)
				Dim _extensions_for_level As List(Of CircuitOM) = _obtain_extensions_for_level(_n)
				_reposition_lower_levels_internal(_lower_level, _level_serving_layout_box, _level_receiving_layout_box, _circuits_for_level_serving, _extensions_for_level)
			Next
		End Sub

		''' <summary>
		''' Requires at least one lower level, because _lower_levels(0) is read unconditionally;
		''' callers test _number_of_levels first. Level 0 is placed against the uppermost box, then
		''' each further level against the level above it.
		''' </summary>
		Protected Overridable Sub _reposition_lower_levels()
			_check_undo()
			Dim _serving_layout_box As Box
			Dim _receiving_layout_box As Box
			Dim _circuits_for_level_serving As List(Of CircuitOM)
			Dim _lower_level As LowerLeveledFeeder = _lower_levels(0)
			_serving_layout_box = _obtain_uppermost_box(_circuits_for_level_serving)
			_receiving_layout_box = _obtain_box_for_level(0, _circuits_for_level_serving)
			Dim _extensions_for_level As List(Of CircuitOM) = _obtain_extensions_for_level(0)
			_reposition_lower_levels_internal(_lower_level, _serving_layout_box, _receiving_layout_box, _circuits_for_level_serving, _extensions_for_level)
			_reposition_lower_levels(0)
		End Sub


		''' <summary>
		''' Counts non-extension layouts on this rail's layer, except switchboards whose central
		''' switchboard has a leveled supply.
		''' </summary>
		Protected Function _has_downstream_distribution_circuit_with_same_layer() As Boolean
			For Each _information As PositionInformation In _position_information(False)
				Dim _layoutom As LayoutOM = TryCast(_information._circuit, LayoutOM)
				If _layoutom Is Nothing OrElse _layoutom._acting_extension Then Continue For
				If _layoutom.Layer IsNot Layer Then Continue For
				Dim _switchboard As SwitchBoardOM = TryCast(_layoutom, SwitchBoardOM)
				If _switchboard IsNot Nothing AndAlso _switchboard._obtain_central_switchboard()._has_leveled_supply() Then Continue For
				Return True
			Next
			Return False
		End Function


		''' <summary>
		''' _force_tether skips the question. Any answer other than No tethers.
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
		''' Presentation mode collapses the rail to a single level and tethers without asking.
		''' </summary>
		Public Overrides Sub _put_into_presentation_mode()
			If Not _number_of_levels = 0 Then
				_force_tether = True
				_set_number_of_levels(1)
			End If
			MyBase._put_into_presentation_mode()
		End Sub

		''' <summary>
		''' Same construction as the level displacement, but it uses the supply's rail on _side,
		''' offset index 1, and the vector from the terminal to the way.
		''' </summary>
		Protected Overridable Sub _place_distribution_circuit_internal(ByVal _supply As LayoutOM, ByVal _side As FeederSide, ByVal _way As gPoint, ByVal _terminal As gPoint, ByVal _group As CircuitOM) Implements LeveledOM._place_distribution_circuit_internal
			_check_undo()
			Dim _rail As Algo.Relative = _supply(_side)
			Dim _cumulative As Algo.Cumulative = Algo._cumulative(_rail)
			Dim _displacement As New gPoint()
			_displacement.x = _rail._plX * ((_way.x - _terminal.x) + _rail._pX(1))
			_displacement.y = _rail._plY * ((_way.y - _terminal.y) + _rail._pY(1))
			'x displacement
			_displacement.x += _cumulative._plX * (_way.x - _terminal.x)
			'y displacement
			_displacement.y += _cumulative._plY * (_way.y - _terminal.y)
			_group.Origin += _displacement
			_group.Displacement = _displacement
		End Sub

		Protected Overridable Sub _place_distribution_circuit(ByVal _circuit As CircuitOM, ByVal _index As UInt32)
			_check_undo()
			Dim _switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
			Dim SUPPLY As LayoutOM
			Dim SC As MixedFeeder
			Dim SIDE As FeederSide
			Dim TERMINAL As gPoint
			Dim WAY As gPoint
			If _switchboard IsNot Nothing Then
				_switchboard = _switchboard._obtain_central_switchboard()
				' Several ways can lead to the same central switchboard; when _placed_switchboards
				' is set, each one is placed only once per pass.
				If _placed_switchboards IsNot Nothing Then
					If _placed_switchboards.Contains(_switchboard) Then Exit Sub Else _placed_switchboards.Add(_switchboard)
				End If
				_circuit = _switchboard
				SUPPLY = _switchboard.LayoutManager
				SC = SUPPLY.Internal
				TERMINAL = _switchboard.Terminal(SUPPLY, _switchboard.LayoutManagerSupplyIndex)
				SIDE = SUPPLY._side(_switchboard.LayoutManagerFromIndex)
				WAY = _switchboard.ActiveSupply.Internal.Way(_switchboard.LayoutManagerFromIndex, SIDE)
			Else
				SUPPLY = Me
				TERMINAL = _circuit.Terminal(Nothing, 0)
				SIDE = SUPPLY._side(_index)
				WAY = Internal.Way(_index, SIDE)
			End If
			_place_distribution_circuit_internal(SUPPLY, SIDE, WAY, TERMINAL, _circuit)
		End Sub

		''' <summary>
		''' Going from levels to a single level offers to tether the distribution circuits; going
		''' from a single level to levels untethers them. It acts once per stored change: afterwards
		''' the flag is set invalid until _set_number_of_levels or _resize_graphic stores a new
		''' former count. A former count of -1 triggers neither branch.
		''' </summary>
		Protected Overridable Sub _prepare_distribution_circuits_for_change_to_number_of_levels()
			_check_undo()
			If Not _former_number_of_levels_invalid Then
				If _former_number_of_levels > 0 And _number_of_levels = 0 Then
					_possibly_tether_distribution_circuits()
				ElseIf _former_number_of_levels = 0 Then
					_untether_distribution_circuits(True)
				End If
			End If
			_former_number_of_levels_invalid = True
		End Sub

		''' <summary>
		''' Ways that hold no element in Atoms or AllSwitchboards are reset without phase. _j is
		''' reloaded before each lookup so both searches start from the same way.
		''' </summary>
		Public Overrides Sub _post_regrow_reset_connections_op()
			_source.Internal._reset_connections()
			Dim _i As Integer
			Dim _direct_circuit As CircuitOM
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				_level._reset_connections(FeederSide.One)
			Next
			Dim _j As Integer
			For _i = 0 To Atoms.Length - 1
				_j = _i
				_direct_circuit = Functions._find_element_from_way(_j, 0, Atoms)
				If _direct_circuit Is Nothing Then
					_j = _i
					_direct_circuit = Functions._find_element_from_way(_j, 0, AllSwitchboards)
				End If
				If _direct_circuit Is Nothing Then _reset_all_connections_without_phase(_i, FeederSide.One)
			Next
		End Sub

		Protected Overrides Sub _standard_regrow_post_op_two()
			_check_undo()
			_prepare_distribution_circuits_for_change_to_number_of_levels()
			MyBase._standard_regrow_post_op_two()
		End Sub

		''' <summary>
		''' Recreation always starts from a single level.
		''' </summary>
		Protected Overrides Sub _prepare_for_recreation()
			_check_undo()
			If Not _number_of_levels = 0 Then _set_number_of_levels(1)
		End Sub

		''' <summary>
		''' While the rail has levels and is not copying, a newly added non-extension group is
		''' untethered and placed at its way; an added extension instead untethers its own
		''' distribution circuits.
		''' </summary>
		Protected Overrides Sub _added_post_op_finally(ByVal node As Tree.TreeNode)
			If Copying Then Exit Sub
			If Not _number_of_levels = 0 Then
				Dim group As GroupOM = TryCast(node.ExtendedTag, GroupOM)
				If group IsNot Nothing Then
					Dim layout_group As LayoutOM = DirectCast(group, LayoutOM)
					If Not layout_group._acting_extension Then
						group.Untethered = True
						Dim switchboard As SwitchBoardOM = TryCast(group, SwitchBoardOM)
						If switchboard IsNot Nothing Then
							switchboard._handle_untether_internal()
						Else
							_do_the_untether(group)
						End If
						_place_distribution_circuit(group, _index_of(group))
					Else
						layout_group._untether_distribution_circuits(True)
					End If
				End If
			End If
			MyBase._added_post_op_finally(node)
		End Sub

		Public ReadOnly Property NumberOfLevels As UInt32 Implements LeveledOM.NumberOfLevels
			Get
				Return _number_of_levels
			End Get
		End Property

		Public ReadOnly Property LowerLevels As List(Of LowerLeveledFeeder) Implements LeveledOM.LowerLevels
			Get
				Return _lower_levels
			End Get
		End Property


		''' <summary>
		''' Only groups on this rail's layer are placed beside their way.
		''' </summary>
		Protected Overrides Sub _post_untether_op(ByVal _group As LayoutOM, ByVal _index As Integer)
			If Not _group.Layer Is Layer Then Exit Sub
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
			If NumberOfLevels > 0 Then Exit Sub
			MyBase._post_db_description_change()
		End Sub

		Protected Overrides Sub _post_db_cable_change()
			If NumberOfLevels > 0 Then Exit Sub
			MyBase._post_db_cable_change()
		End Sub

		Protected Overrides Sub _post_update_spare_label()
			If NumberOfLevels > 0 Then Exit Sub
			MyBase._post_update_spare_label()
		End Sub

		Public Overrides Sub _db_description_change(_db As Primitives.CircuitOM)
			MyBase._db_description_change(_db)
			If NumberOfLevels <= 0 Then Exit Sub
			Dim _index As Integer = _index_of(_db)
			Dim _level_index, _local_index As Integer
			If _index = -1 Then Exit Sub
			Dim _graphic As LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
			If _graphic IsNot Nothing Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
			AfterModification()
		End Sub

		Public Overrides Sub _db_cable_change(_db As Primitives.CircuitOM)
			MyBase._db_cable_change(_db)
			If NumberOfLevels <= 0 Then Exit Sub
			Dim _index As Integer = _index_of(_db)
			Dim _level_index, _local_index As Integer
			If _index = -1 Then Exit Sub
			Dim _graphic As LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
			If _graphic IsNot Nothing Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
			AfterModification()
		End Sub

		Public Overrides Sub _update_spare_label(_circuit As Primitives.CircuitOM)
			MyBase._update_spare_label(_circuit)
			If NumberOfLevels <= 0 Then Exit Sub
			Dim _index As Integer = _index_of(_circuit)
			Dim _level_index, _local_index As Integer
			If _index = -1 Then Exit Sub
			Dim _graphic As LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
			If _graphic IsNot Nothing Then
				_reposition_lower_levels(_level_index)
			Else
				_reposition_lower_levels()
			End If
			AfterModification()
		End Sub

		Protected Overrides Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM))
			_to_function = Function(ByVal _u As Integer) _u
			_from_function = Function(ByVal _u As Integer) _u
			_feeder = Internal
			_feeder_clone = clone_no_children.Internal
			_atoms = List
			_managed_switchboards = ListSwitchboards
			_all_switchboards = ListAllSwitchboards
		End Sub

		''' <summary>
		''' The copy constructors reset _former_number_of_levels to -1, so a copied rail with lower
		''' levels is recognised here and untethers its distribution circuits once.
		''' </summary>
		Public Sub _check_for_treatment_following_paste()
			If _former_number_of_levels = -1 AndAlso (_number_of_levels > 0) Then
				_untether_distribution_circuits(False)
				_former_number_of_levels_invalid = True
			End If
		End Sub

		Protected Overrides Sub _do_layout_for_spare(ByVal _index As Integer)
			If NumberOfLevels > 0 Then
				If _index = -1 Then Exit Sub
				Dim _level_index As Integer
				Dim _local_index As Integer
				Dim _graphic As LowerLeveledFeeder = _determine_level_and_local_index(_index, _level_index, _local_index)
				If _graphic IsNot Nothing Then
					_reposition_lower_levels(_level_index)
				Else
					_reposition_lower_levels()
				End If
				AfterModification()
			Else
				MyBase._do_layout_for_spare(_index)
			End If
		End Sub

		''' <summary>
		''' NoRegrow stays True only while no feeder removed any placeholder.
		''' </summary>
		Public Overrides Sub RemovePlaceHolders()
			NoRegrow = NoRegrow And Not Internal._remove_placeholders()
			Dim _level As LowerLeveledFeeder
			For Each _level In _lower_levels
				NoRegrow = NoRegrow And Not _level._remove_placeholders()
			Next
		End Sub

#Region "LeveledLayoutVariables"
		'Defines level elements for the layout
		Protected _lower_levels As List(Of LowerLeveledFeeder)
		''' <summary>
		''' Counted in ways, not modules; modules per level are _ways_per_level * _number().
		''' </summary>
		Protected _ways_per_level As UInt32
		''' <summary>
		''' Counts lower levels only; 0 means a single level.
		''' </summary>
		Protected _number_of_levels As UInt32
		Protected _lower_level_source_kind As String = "bar"


		'Used to store number of levels and re-establish the number of levels in the event of switching to the production mode
		Protected _former_number_of_levels As Integer 'Number of levels just before we switch to the production mode
		Protected _former_number_of_levels_invalid As Boolean  'determine when more than a shift has occured since the number of levels has been stored

		Protected _force_tether As Boolean = False 'Whether tethering is mandatory
		'Needed to store levels for regrow
		Protected _former_modules_per_level As UInt32
		Protected _former_uppermost_graphic As MixedFeeder
		Protected _former_graphics_lower_levels As List(Of LowerLeveledFeeder)
#End Region
	End Class


End Namespace
