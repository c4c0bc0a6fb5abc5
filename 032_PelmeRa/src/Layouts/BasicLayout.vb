Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace Layouts
	<Serializable()>
	Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
		Inherits BasicGroup(Of SourceType)
		Implements LayoutOM

		Public Property _disableDisplacmentForReconnectinOrphan As Boolean

		Public ReadOnly Property LowerModulespX As Double Implements LayoutOM.LowerModulespX
			Get
				Return lowerModules_pX
			End Get
		End Property

		Public ReadOnly Property LowerModulespY As Double Implements LayoutOM.LowerModulespY
			Get
				Return lowerModules_pY
			End Get
		End Property


#Region "Incomer devices sxh"

		Public Sub refreshIncomerDevices()
		End Sub

#End Region

#Region "presentation properties"

		Public Property LastLayoutPadding As Double
			Get
				Return _last_layout_padding
			End Get
			Set(value As Double)
				' Assigning the current value returns before _check_undo, so no undo entry is
				' recorded for a no-op.
				If value = _last_layout_padding Then Exit Property
				_check_undo()
				_last_layout_padding = value
			End Set
		End Property


		Public Property CompactedMode As Boolean Implements LayoutOM.CompactedMode
			Get
				Return _compacted_mode
			End Get
			Set(ByVal value As Boolean)
				If value = _compacted_mode Then Exit Property
				_check_undo()
				_compacted_mode = value
			End Set
		End Property

		Public Property StraightLayout As Boolean Implements LayoutOM.StraightLayout
			Get
				Return _straight_layout
			End Get
			Set(ByVal value As Boolean)
				If value = _straight_layout Then Exit Property
				_check_undo()
				_straight_layout = value
			End Set
		End Property


		Public Property ForceHideWays As Boolean Implements LayoutOM.ForceHideWays
			Get
				Return _force_hide_ways
			End Get
			Set(value As Boolean)
				If value = _force_hide_ways Then Exit Property
				_check_undo()
				_force_hide_ways = value
			End Set
		End Property

#End Region

#Region "This region includes lockers related to the layouts for enabling disabling features"

#End Region

		Public Function _has_hidden_final_circuit() As Boolean
			Dim _all = _position_information(False)
			For Each pinf In _all
				' A way counts as hidden only if it is not a group, is hidden in normal mode, and
				' is not forced on.
				If pinf._circuit IsNot Nothing AndAlso TypeOf pinf._circuit IsNot GroupOM AndAlso
					Not pinf._circuit._forced_display AndAlso pinf._circuit._hidden_for_normal_mode Then Return True
			Next

			Return False
		End Function

		Public Function _has_shown_final_circuit() As Boolean
			Dim _all = _position_information(False)
			For Each pinf In _all
				' Forced display is ignored here, so a forced-on way that is hidden in normal mode
				' does not count as shown.
				If pinf._circuit IsNot Nothing AndAlso TypeOf pinf._circuit IsNot GroupOM AndAlso Not pinf._circuit._hidden_for_normal_mode Then Return True
			Next

			Return False
		End Function

		Public Function _acceptable_number_of_levels(_number_of_levels As UInteger) As Boolean Implements LayoutOM._acceptable_number_of_levels
			Return _acceptable_number_of_levels_internal(Me.Atoms.Length, _number_of_levels, Me._number)
		End Function


		Protected Overridable Sub _tether_distribution_circuits()
			' Re-entry guard: a pass already running on this layout returns at once. The flag is
			' set before any nested layout is visited and cleared only at the end.
			If _tethering_distribution_circuits Then Exit Sub

			_tethering_distribution_circuits = True

			_check_undo()

			' Layout-after handling stays off for the whole loop and is re-enabled with the same
			' Guid, so an outer holder of the lock is not released here.
			Dim _guid = DisableLayoutHandlerAfter()

			For Each pinf In _position_information(False)

				Dim _kc = TryCast(pinf._circuit, GroupOM)

				' Only downstream groups on this layout's own layer are tethered. Groups on other
				' layers keep their state.
				If _kc IsNot Nothing AndAlso _kc.Layer Is Me.Layer Then

					Dim _clo = CType(_kc, LayoutOM)

					' An extension runs its own tether pass over its contents instead of being
					' tethered itself.
					If _clo._acting_extension Then
						_clo._tether_distribution_circuits()
					Else

						Dim sb = TryCast(_kc, SwitchBoardOM)

						If sb IsNot Nothing Then
							' A switchboard is tethered through its central switchboard. A central
							' board with a leveled supply is left untouched.
							sb = sb._obtain_central_switchboard()

							If Not sb._has_leveled_supply() Then
								' Untethered is cleared and manual mode switched off before the
								' tether handler runs.
								_kc.Untethered = False
								pinf._circuit.IsManualMode = False
								sb._handle_tether_internal()
							End If
						Else
							_kc.Untethered = False
							pinf._circuit.IsManualMode = False
							_do_the_tether(_kc)

						End If

					End If
				End If

			Next

			EnableLayoutHandlerAfter(_guid)

			_tethering_distribution_circuits = False

		End Sub

		Private Sub _tether_distribution_circuits_op() Implements LayoutOM._tether_distribution_circuits
			_tether_distribution_circuits()
		End Sub

		Protected Overridable Sub _post_untether_op(_group As LayoutOM, _index As Integer)

		End Sub

		Protected Overridable Sub _untether_distribution_circuits(Optional _do_post_untether_op As Boolean = True)
			If _untethering_distribution_circuits Then Exit Sub

			_untethering_distribution_circuits = True

			_check_undo()

			' This list exists only while an untether pass runs and is set back to Nothing at the
			' end.
			_placed_switchboards = New List(Of SwitchBoardOM)

			Dim _guid = DisableLayoutHandlerAfter()

			For Each pinf In _position_information(False)
				Dim _kc = TryCast(pinf._circuit, GroupOM)

				If _kc IsNot Nothing Then

					Dim _group = CType(_kc, LayoutOM)

					' Extensions are always recursed into. Other groups that are already
					' untethered are skipped, so a repeated call does not run the post-untether
					' hook twice.
					If _group._acting_extension Then
						_group._untether_distribution_circuits(_do_post_untether_op)
					ElseIf Not _kc.Untethered Then

						_kc.Untethered = True

						Dim sb = TryCast(_kc, SwitchBoardOM)
						If sb IsNot Nothing Then
							sb._obtain_central_switchboard()._handle_untether_internal()
						Else
							_do_the_untether(_kc)
						End If

						' The hook receives the position index of the group in this layout. The
						' base hook does nothing.
						If _do_post_untether_op Then _post_untether_op(_kc, CType(pinf._index, Integer))
					End If

				End If
			Next

			EnableLayoutHandlerAfter(_guid)

			' AfterModification runs only after the layout-after handler has been re-enabled.
			AfterModification()
			_placed_switchboards = Nothing
			_untethering_distribution_circuits = False
		End Sub

		Private Sub _untether_distribution_circuits_with_check(Optional _do_post_untether_op As Boolean = True) Implements LayoutOM._untether_distribution_circuits
			_untether_distribution_circuits(_do_post_untether_op)
		End Sub

		Protected Overridable Sub _clear_way(_index As UInteger)
			Dim private_index As UInteger = _internal_index(_index)
			Dim private_side As FeederSide = _side(_index)
			[Internal]._clear_way(private_index, private_side)
		End Sub

		Protected Overridable Sub _restore_way(_index As UInteger)

			Dim private_index As UInteger = _internal_index(_index)
			Dim private_side As FeederSide = _side(_index)

			[Internal]._restore_way(private_index, private_side)
		End Sub


		''' <summary>
		''' Prepare the layout for presentation in a distribution circuit
		''' </summary>
		''' <param name="_index">The selected index</param>
		Protected Overridable Sub _clear_way_alternate(_index As UInteger, Optional _show_external_devices As Boolean = False)
			Dim private_index As UInteger = _internal_index(_index)
			Dim private_side As FeederSide = _side(_index)
			[Internal]._prepare_way_for_presentation(private_index, private_side)

			' External devices are forced visible only on request. _restore_way_alternate always
			' unforces them.
			If _show_external_devices Then
				[Internal]._make_external_devices_visible_internal(private_index, private_side)
				[Internal]._force_appearance_of_external_devices(private_index, private_side)
			End If

		End Sub

		''' <summary>
		''' Restore its layout in a distribution circuit
		''' </summary>
		''' <param name="_index">The selected index</param>
		Protected Overridable Sub _restore_way_alternate(_index As UInteger)

			Dim private_index As UInteger = _internal_index(_index)
			Dim private_side As FeederSide = _side(_index)

			[Internal]._restore_way_for_presentation(private_index, private_side)
			[Internal]._unforce_appearance_of_external_devices(private_index, private_side)

		End Sub

		Public Overridable Function _condition_for_clear_way(_kc As CircuitOM) As Boolean Implements LayoutOM._condition_for_clear_way
			' A non-group circuit whose way is not shown is cleared. An empty way (Nothing) is
			' cleared only in compacted mode.
			If _kc IsNot Nothing AndAlso Not TypeOf _kc Is GroupOM AndAlso _way_not_shown(_kc, CompactedMode) Then Return True
			If _kc Is Nothing And _compacted_mode Then Return True
			Return False
		End Function

		''' <summary>
		''' Make adjustments to the layouts based on the content of the innere switchboards
		''' </summary>
		Public Overridable Sub _way_visibility_handler() Implements LayoutOM._way_visibility_handler
			' In presentation mode way visibility is left as it is and no undo entry is taken.
			If _presentation_mode Then Exit Sub

			_check_undo()

			_ways_visibility_from_container(Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards)
		End Sub

		Protected Function _determine_if_reversed() As Boolean Implements LayoutOM._determine_if_reversed
			Dim all_sign = [Internal]._determine_sign
			' The layout counts as reversed when ProjectX(1) + ProjectY(1) differs from the
			' internal sign. For example, a sum of -1 against a sign of 1 returns True.
			Return Not (Cumulative.ProjectX(1) + Cumulative.ProjectY(1) = all_sign)
		End Function

		Protected Function _determine_sign() As Integer Implements LayoutOM._determine_sign
			Return [Internal]._determine_sign
		End Function

		''' <summary>
		''' It does the part of the the _add_incomer_devices procedure that came after all the devices were added to the layout
		''' </summary>
		Public Overridable Sub _incomer_devices_post_op() Implements LayoutOM._incomer_devices_post_op

			Update()

			Dim _sp = _effective_group

			' A single-source group always gets a full relayout. Otherwise manual mode only
			' redraws the conductors.
			If _sp IsNot Nothing AndAlso TypeOf _sp Is SingleSourceOM Then
				RaiseNeedLayout()
			Else
				If IsManualMode Then
					RaiseDrawConductor()
				Else
					RaiseNeedLayout()
				End If
			End If
		End Sub


		Public Overridable Function _allow_change_to_way(_element As ElectricalOMCommon.element) As Boolean Implements LayoutOM._allow_change_to_way
			Return True
		End Function

		Public Property FinalCircuitStandardBreadth As Double Implements LayoutOM.FinalCircuitStandardBreadth
			Get
				Return _final_circuit_standard_breadth
			End Get
			Set(value As Double)
				_final_circuit_standard_breadth = value
			End Set
		End Property


		Public Overridable Sub _make_no_downstream_db_manual_mode(Optional _side As FeederSide = FeederSide.One) Implements LayoutOM._make_no_downstream_db_manual_mode
			Dim _dbs = CType(_obtain_managed_dbs(Nothing, _side, True), List(Of CircuitOM))

			For Each _db In _dbs
				_db.IsManualMode = False
			Next
		End Sub

		Public Overridable Sub _make_downstream_db_manual_mode(Optional _side As FeederSide = FeederSide.One) Implements LayoutOM._make_downstream_db_manual_mode
			Dim _dbs = CType(_obtain_managed_dbs(Nothing, _side, True), List(Of CircuitOM))

			For Each _db In _dbs
				_db.IsManualMode = True
				' Each board switched to manual mode has its conductors set to non-manual mode by
				' the root container.
				RootContainer._make_conductors_non_manualmode(_db)
			Next
		End Sub


#Region "conductor padding key handling"
		Protected Sub _recreate_conductor_padding()
			_check_undo()
			' Keys are changed in place by the replace methods, so their stored hashes are stale.
			' Copying the pairs out and inserting them into a fresh dictionary files each entry
			' under its current key.
			Dim _arr = _conductor_padding.ToArray
			_conductor_padding = New Wintellect.PowerCollections.DictionaryImplementation(Of PaddingKey, gPoint)

			For I = 0 To _arr.Length - 1
				_conductor_padding(_arr(I).Key) = _arr(I).Value
			Next
		End Sub


		Protected Sub _replace_conductor_padding(_old_circuit As CircuitOM, _new_circuit As CircuitOM, Optional _old_index As Integer = -1, Optional _new_index As Integer = -1) Implements LayoutOM._replace_conductor_padding

			_check_undo()

			' Keys are mutated during enumeration. The dictionary is not usable for lookups until
			' the rebuild below. The index is remapped only when both indexes are given and the
			' key's index equals the old one.
			For Each ky In _conductor_padding

				If ky.Key._supply Is _old_circuit Then
					ky.Key._supply = _new_circuit
					If _old_index <> -1 AndAlso _new_index <> -1 AndAlso ky.Key._index = _old_index Then ky.Key._index = _new_index
				End If

			Next

			_recreate_conductor_padding()

		End Sub

		''' <summary>
		''' For all paddings that concern distibution circuits (until the application of the doubling of the conductors we don't have to store the index that the circuit
		''' is connected upstream) replace _old_circuit with _new_circuit (the call of this function must always be followed by the reorder of the dictionary because we
		''' are producing invalid keys.
		''' </summary>
		Protected Sub _replace_all_conductor_paddings(_new_circuit As CircuitOM) Implements LayoutOM._replace_all_conductor_paddings
			_check_undo()

			' Each nested layout swaps this layout for _new_circuit as the supply in its own keys
			' and rebuilds its own dictionary. Key indexes are kept, because no indexes are passed
			' on.
			For _i = 0 To Me.Atoms.Length - 1
				' if the item at _i is an inner switchboard which has multiple outputs then theoretically in _padding we have multiple keys associated with this circuit
				' because the supply (extension output) shifted upwards the multiplicity of the keys for the conductor padding is reduced
				Dim _layout = TryCast(_circuit_extended(CUInt(_i), False), LayoutOM)
				If _layout IsNot Nothing Then
					_layout._replace_conductor_padding(Me, _new_circuit)
				End If
			Next

		End Sub

		''' <summary>
		''' Remove a female flange of the layout
		''' </summary>
		''' <param name="_circuit">The female flange key of _supply</param>
		Public Sub _remove_conductor_padding(_circuit As CircuitOM, _from_index As UInteger) Implements LayoutOM._remove_conductor_padding
			' The undo record is taken before removal, so undo can bring the old offset back.
			_check_undo_conductor_padding(_circuit, _from_index)
			_conductor_padding.Remove(_retrieve_key(_circuit, _from_index))
		End Sub

		''' <summary>
		''' The argument is typed Object, so every member below is resolved at run time. An argument
		''' lacking one of them fails with a missing-member error.
		''' </summary>
		Protected Sub _mirror_padding(_other_layout As Object) Implements LayoutOM._mirror_padding
			PositionX = _other_layout.PositionX
			PositionY = _other_layout.PositionY
			fpX = _other_layout.fpX
			fpY = _other_layout.fpY
			_way_width = _other_layout._way_width
			_final_circuit_standard_breadth = _other_layout._final_circuit_standard_breadth
			switchboards_pX = _other_layout.switchboards_pX
			switchboards_pY = _other_layout.switchboards_pY
			modules_pX = _other_layout.modules_pX
			modules_pY = _other_layout.modules_pY
		End Sub

		Protected Sub _mirror_conductor_padding(_switchboard As BasicLayout(Of SourceType))
			_conductor_padding = _switchboard._copy_conductor_padding_dictionary()
		End Sub


		Protected Overrides Sub _mirror_db(_switchboard As LayoutOM)
			' Base mirroring runs first. Undo is then checked before conductor offsets and spacing
			' are overwritten.
			MyBase._mirror_db(_switchboard)

			_check_undo()

			_mirror_conductor_padding(CType(_switchboard, BasicLayout(Of SourceType)))
			_mirror_padding(_switchboard)

		End Sub

		Protected Sub _store_conductor_padding(_supply As LayoutOM, _index As UInteger)
			' The undo item holds the value the getter returns: a fresh gPoint, or Nothing when no
			' offset is stored.
			_add_undo_item(New _conductor_padding_action(ConductorPadding(_supply, _index), _supply, Me, _index))
		End Sub

		Shared Function _hierarchal(_circuit As CircuitOM) As Hierarchal
			Return New Hierarchal(_circuit.coord)
		End Function

		''' <summary>
		''' Remove both female flanges of the layout
		''' </summary>
		''' <param name="_supply">The female flange key of _supply</param>
		Public Sub _remove_conductor_paddings(_supply As CircuitOM)
			' The keys are copied to an array first, because removing entries while enumerating
			' the live key collection would break the enumeration.
			Dim _all_keys = _conductor_padding.Keys.ToArray
			For Each ky In _all_keys
				If ky._supply Is _supply Then _conductor_padding.Remove(ky)
			Next
		End Sub

		''' <summary>
		''' It checks if we are de facto needed to store the conductor padding and adds a conductor_padding_action to the undo stack
		''' </summary>
		Protected Overridable Sub _check_undo_conductor_padding(_supply As LayoutOM, _index As UInteger)
			' An entry is recorded only when undo is active and _begin_undo returns True.
			If _undo_active AndAlso _begin_undo() Then _store_conductor_padding(_supply, _index)
		End Sub

		''' <summary>
		''' It returns the appropriate key from the _conductor_padding dictionary
		''' </summary>
		''' <param name="_supply">The supply of the layout (the circuit that feeds us with electric power)</param>
		''' <param name="_index">The index in which the governing layout is connected to _supply</param>
		Protected Function _retrieve_key(_supply As CircuitOM, _index As UInteger) As PaddingKey
			Return New PaddingKey(_supply, _index)
		End Function

		Protected Function _retrieve_key(_supply As CircuitOM) As PaddingKey
			' The key index is the position this layout holds in its Group.
			Return _retrieve_key(_supply, Group._index_of(Me))
		End Function

		''' <summary>
		''' Returns the appropriate key from the _conductor_padding dictionary
		''' </summary>
		Protected Overridable Function _retrieve_key_from_parent() As PaddingKey
			Return _retrieve_key(Group, Group._index_of(Me))
		End Function

		Public Property ConductorPadding(_supply As CircuitOM, _index As UInteger) As gPoint
			Get
				Dim _key = _retrieve_key(_supply, _index)
				' A missing key and a stored Nothing both read back as Nothing.
				If _conductor_padding.ContainsKey(_key) Then
					Dim _pt As gPoint = _conductor_padding(_key)
					If _pt IsNot Nothing Then
						' A new gPoint is returned, so a caller editing the result does not alter
						' the stored entry.
						Return New gPoint(_pt)
					Else
						Return Nothing
					End If
				Else
					Return Nothing
				End If
			End Get
			Set(ByVal _value As gPoint)
				_check_undo_conductor_padding(_supply, _index)
				' The setter stores the given reference as it is, and Nothing is accepted.
				_conductor_padding(_retrieve_key(_supply, _index)) = _value
			End Set
		End Property

#End Region
		Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
			MyBase.LayoutDependentReceiver(_r)
			AfterModification()
		End Sub

		Public Overrides Function Terminal(Optional _source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0) As gPoint Implements LayoutOM.Terminal
			Terminal = MyBase.Terminal(_source, index)
			AfterModification()
		End Function


		Public Function DisableLayoutHandlerAfter() As Guid
			' Only the first caller gets the lock's Guid. A nested caller gets no lock Guid back,
			' so its Enable call cannot release the outer lock.
			If _lock_layout_handler_after Is Nothing Then
				Dim _g = Guid.NewGuid
				_lock_layout_handler_after = _g
				_no_layout_handler_after = True
				Return _g
			End If
		End Function

		Public Sub EnableLayoutHandlerAfter(_guid As Guid)

			If _lock_layout_handler_after IsNot Nothing Then
				' Only the Guid that took the lock releases it. Any other value leaves it in
				' place.
				If _lock_layout_handler_after.Equals(_guid) Then
					_lock_layout_handler_after = Nothing
					_no_layout_handler_after = False
				End If
			End If
		End Sub

		Public Function DisableCircuitAddRemoveHandler() As Guid
			' _check_undo runs even when the lock is already held.
			_check_undo()
			If _disable_add_remove_lock Is Nothing Then

				_disable_circuit_add_remove_handler = True
				_disable_add_remove_lock = Guid.NewGuid
				Return CType(_disable_add_remove_lock, Guid)

			End If
		End Function

		Public Sub EnableCircuitAddRemoveHandler(_guid As Guid)
			_check_undo()
			If _disable_add_remove_lock IsNot Nothing Then
				If _guid.Equals(_disable_add_remove_lock) Then
					_disable_circuit_add_remove_handler = False
					_disable_add_remove_lock = Nothing
				End If
			End If
		End Sub

		Public Function DisableLayout() As Guid

			If _lock_no_layout Is Nothing Then
				Dim _g = Guid.NewGuid
				_lock_no_layout = _g
				_no_layout = True
				Return _g
			End If

		End Function

	End Class
End Namespace
