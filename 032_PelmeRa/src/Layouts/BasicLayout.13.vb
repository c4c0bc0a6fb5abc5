Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports Algo
Imports MiviTro.Serialize
Imports PelmeRa.VDFTypes
Imports PelmeRa.Chain

Namespace Layouts
    <Serializable()>
    Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits Groups.BasicGroup(Of SourceType)
        Implements LayoutOM

#Region ":--- Readonly properties"
        Public ReadOnly Property LowerModulespX As Double Implements LayoutOM.modules_pX
            Get
                Return lowerModules_pX
            End Get
        End Property
        Public ReadOnly Property LowerModulespY As Double Implements LayoutOM.modules_pY
            Get
                Return lowerModules_pY
            End Get
        End Property

        Public Property LastLayoutPadding As Double Implements LayoutOM.LastLayoutPadding
            Get
                Return _last_layout_padding
            End Get
            Set(value As Double)
                ' Undo is checked only on a real change, and before the assignment, while the
                ' field still holds the previous value. Setting the same value records nothing.
                If Not value = _last_layout_padding Then
                    _check_undo()
                    _last_layout_padding = value
                End If
            End Set
        End Property

        Public ReadOnly Property NoRestore As Boolean
            Get
                Return _no_restore
            End Get
        End Property
#End Region

#Region ":--- Readwrite properties"
        Public Property _disableDisplacmentForReconnectinOrphan As Boolean Implements LayoutOM._disableDisplacmentForReconnectinOrphan
        Public Property CompactedMode As Boolean Implements LayoutOM.CompactedMode
            Get
                Return _compacted_mode
            End Get
            Set(value As Boolean)
                If Not value = _compacted_mode Then
                    _check_undo()
                    _compacted_mode = value
                End If
            End Set
        End Property

        Public Property ForceHideWays As Boolean Implements LayoutOM.ForceHideWays
            Get
                Return _force_hide_ways
            End Get
            Set(value As Boolean)
                If Not value = _force_hide_ways Then
                    _check_undo()
                    _force_hide_ways = value
                End If
            End Set
        End Property

        Public Function _has_hidden_final_circuit() As Boolean Implements LayoutOM._has_hidden_final_circuit
            For Each item In _position_information(False)
                If Not item._circuit Is Nothing Then
                    If TypeOf item._circuit Is GroupOM Then
                    Else
                        ' A circuit with forced display does not count as hidden, even when it is
                        ' hidden for normal mode.
                        If Not item._circuit._forced_display Then
                            If item._circuit._hidden_for_normal_mode Then
                                Return True
                            End If
                        End If
                    End If
                End If
            Next
            Return False
        End Function

        Public Function _has_shown_final_circuit() As Boolean Implements LayoutOM._has_shown_final_circuit
            For Each item In _position_information(False)
                If Not item._circuit Is Nothing Then
                    ' Groups are left out, so only final circuits decide the result. Forced
                    ' display is not considered here.
                    If TypeOf item._circuit Is GroupOM Then
                    Else
                        If Not item._circuit._hidden_for_normal_mode Then
                            Return True
                        End If
                    End If
                End If
            Next
            Return False
        End Function

        Public Function _acceptable_number_of_levels(_number_of_levels As UInteger) As Boolean Implements LayoutOM._acceptable_number_of_levels
            Return Helper._acceptable_number_of_levels_internal(Atoms.Length, _number_of_levels, _number())
        End Function

        Protected _tethering_distribution_circuits As Boolean

        Protected Overridable Sub _tether_distribution_circuits() Implements LayoutOM._tether_distribution_circuits
            If _tethering_distribution_circuits Then Return
            ' Guards against re-entry, since the recursive calls on extension layouts can come
            ' back here.
            _tethering_distribution_circuits = True
            _check_undo()
            ' Layout-after handling is held off until every group has been processed. If an outer
            ' caller already holds the lock, this token does not release it.
            Dim lock As Guid = DisableLayoutHandlerAfter()
            For Each fcl In _position_information(False)
                Dim gp As GroupOM = TryCast(fcl._circuit, GroupOM)
                ' Only groups on this layout's own layer are tethered. Extension layouts pass the
                ' call down instead of tethering themselves.
                If Not gp Is Nothing AndAlso gp.Layer(False) Is Layer(False) Then
                    Dim dc As LayoutOM = gp
                    If dc._acting_extension Then
                        dc._tether_distribution_circuits()
                    Else
                        Dim sw As SwitchBoardOM = TryCast(gp, SwitchBoardOM)
                        If Not sw Is Nothing Then
                            ' Work is done on the central switchboard, and it is skipped when its
                            ' supply is leveled. The Untethered flag is still set on the group as
                            ' listed.
                            sw = sw._obtain_central_switchboard()
                            If Not sw._has_leveled_supply() Then
                                gp.Untethered = False
                                fcl._circuit.IsManualMode = False
                                sw._handle_tether_internal()
                            End If
                        Else
                            gp.Untethered = False
                            fcl._circuit.IsManualMode = False
                            _do_the_tether(gp)
                        End If
                    End If
                End If
            Next
            EnableLayoutHandlerAfter(lock)
            _tethering_distribution_circuits = False
        End Sub

        Protected Overridable Sub _post_untether_op(_group As LayoutOM, _index As Integer)

        End Sub

        Protected _placed_switchboards As List(Of SwitchBoardOM)
        Protected _untethering_distribution_circuits As Boolean
        Protected Overridable Sub _untether_distribution_circuits(Optional _do_post_untether_op As Boolean = True) Implements LayoutOM._untether_distribution_circuits
            If _untethering_distribution_circuits Then Return
            _untethering_distribution_circuits = True
            _check_undo()
            ' This list exists only for the duration of an untether pass. It is set back to
            ' Nothing at the end, so overrides called from the loop can use it, but nothing can
            ' after the pass.
            _placed_switchboards = New List(Of SwitchBoardOM)
            Dim lock As Guid = DisableLayoutHandlerAfter()
            For Each fcl In _position_information(False)
                Dim gp As GroupOM = TryCast(fcl._circuit, GroupOM)
                If Not gp Is Nothing Then
                    Dim dc As LayoutOM = gp
                    If dc._acting_extension Then
                        dc._untether_distribution_circuits(_do_post_untether_op)
                    Else
                        ' Groups already untethered are skipped, so the post-untether step runs at
                        ' most once per group.
                        If Not gp.Untethered Then
                            gp.Untethered = True
                            Dim sw As SwitchBoardOM = TryCast(gp, SwitchBoardOM)
                            If Not sw Is Nothing Then
                                sw._obtain_central_switchboard()._handle_untether_internal()
                            Else
                                _do_the_untether(gp)
                            End If
                            If _do_post_untether_op Then
                                _post_untether_op(gp, CInt(fcl._index))
                            End If
                        End If
                    End If
                End If
            Next
            ' AfterModification runs only after the lock is released.
            EnableLayoutHandlerAfter(lock)
            AfterModification()
            _placed_switchboards = Nothing
            _untethering_distribution_circuits = False
        End Sub

        Protected Overridable Sub _clear_way(_index As UInteger)
            Dim internal_index As UInteger = _internal_index(_index)
            Dim feeder_side As FeederSide = _side(_index)
            Internal._clear_way(internal_index, feeder_side)
        End Sub
        Protected Overridable Sub _restore_way(_index As UInteger)
            Dim internal_index As UInteger = _internal_index(_index)
            Dim feeder_side As FeederSide = _side(_index)
            Internal._restore_way(internal_index, feeder_side)
        End Sub
        Protected Overridable Sub _clear_way_alternate(_index As UInteger, Optional _show_external_devices As Boolean = False)
            Dim internal_index As UInteger = _internal_index(_index)
            Dim feeder_side As FeederSide = _side(_index)
            Internal._prepare_way_for_presentation(internal_index, feeder_side)
            ' External devices are made visible before their appearance is forced.
            If _show_external_devices Then
                Internal._make_external_devices_visible_internal(internal_index, feeder_side)
                Internal._force_appearance_of_external_devices(internal_index, feeder_side)
            End If
        End Sub

        Protected Overridable Sub _restore_way_alternate(_index As UInteger)
            Dim internal_index As UInteger = _internal_index(_index)
            Dim feeder_side As FeederSide = _side(_index)
            Internal._restore_way_for_presentation(internal_index, feeder_side)
            ' Forced appearance of external devices is always undone, whether or not it was forced
            ' when the way was cleared.
            Internal._unforce_appearance_of_external_devices(internal_index, feeder_side)
        End Sub
        Public Overridable Function _condition_for_clear_way(_kc As CircuitOM) As Boolean Implements LayoutOM._condition_for_clear_way
            ' Groups are never cleared. An empty way is cleared only in compacted mode, and a
            ' circuit's way is cleared when it is not shown in the current mode.
            If Not _kc Is Nothing AndAlso Not TypeOf (_kc) Is GroupOM AndAlso CBool(Functions._way_not_shown(_kc, CompactedMode)) Then
                Return True
            ElseIf _kc Is Nothing And _compacted_mode Then
                Return True
            End If
            Return False
        End Function

        Public Overridable Sub _way_visibility_handler() Implements LayoutOM._way_visibility_handler
            ' In presentation mode visibility is left as it is and no undo step is recorded.
            If _presentation_mode Then
                Return
            End If
            _check_undo()
            _ways_visibility_from_container(List, ListSwitchboards, ListAllSwitchboards)
        End Sub

        Protected Function _determine_if_reversed() As Boolean Implements LayoutOM._determine_if_reversed
            Dim v = Internal._determine_sign
            ' The layout counts as reversed when the sign from Internal differs from the first
            ' cumulative pX plus pY.
            Return Not (Cumulative._pX(1) + Cumulative._pY(1)) = v
        End Function

        Protected Function _determine_sign() As Integer Implements LayoutOM._determine_sign
            Return Internal._determine_sign
        End Function

        Public Overridable Sub _incomer_devices_post_op() Implements LayoutOM._incomer_devices_post_op
            Update()
            Dim sp = _effective_group()
            ' A single-source group always gets a full layout. Otherwise, manual mode only redraws
            ' conductors.
            If Not sp Is Nothing AndAlso TypeOf sp Is SingleSourceOM Then
                RaiseNeedLayout()
            ElseIf Not IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub

        Public Overridable Function _allow_change_to_way(_element As element) As Boolean Implements LayoutOM._allow_change_to_way
            Return True
        End Function

        Public Property FinalCircuitStandardBreadth As Double
            Get
                Return _final_circuit_standard_breadth
            End Get
            Set(value As Double)
                ' Unlike the other padding properties, this setter records no undo step.
                _final_circuit_standard_breadth = value
            End Set
        End Property

        Public Overridable Sub _make_no_downstream_db_manual_mode(Optional _side As FeederSide = FeederSide.One)
            Dim trp As List(Of Triplet) = Nothing
            Dim lst As List(Of CircuitOM) = _obtain_managed_dbs(trp, _side, True)
            For Each item In lst
                item.IsManualMode = False
            Next
        End Sub
        Public Overridable Sub _make_downstream_db_manual_mode(Optional _side As FeederSide = FeederSide.One)
            Dim trp As List(Of Triplet) = Nothing
            Dim lst As List(Of CircuitOM) = _obtain_managed_dbs(trp, _side, True)
            For Each item In lst
                ' The board is switched to manual mode, but its conductors are then set back to
                ' non-manual.
                item.IsManualMode = True 'Assume all supply must be in manual mode
                RootContainer._make_conductors_non_manualmode(item)
            Next
        End Sub
#End Region

#Region ":--- Padding & Layout Dependents"

#Region ":--- XML Reader"


#End Region


#Region ":--- Conductor padding"
        Protected Sub _recreate_conductor_padding()
            _check_undo()
            Dim temp = _conductor_padding.ToArray
            ' Lookups build a fresh PaddingKey, so keys are matched by their contents. Rebuilding
            ' re-files entries whose key fields were changed in place. If two keys now hold equal
            ' contents, the later entry in the snapshot overwrites the earlier one.
            _conductor_padding = New Wintellect.PowerCollections.DictionaryImplementation(Of PaddingKey, gPoint)
            For i As Integer = 0 To temp.Length - 1
                _conductor_padding(temp(i).Key) = temp(i).Value
            Next
        End Sub

        ''' <summary>
        ''' No undo is recorded per key; one undo check covers the whole replacement.
        ''' </summary>
        Protected Sub _replace_conductor_padding(_old_circuit As CircuitOM, _new_circuit As CircuitOM, Optional _old_index As Integer = -1, Optional _new_index As Integer = -1) _
                Implements LayoutOM._replace_conductor_padding
            _check_undo()
            For Each item In _conductor_padding
                If item.Key._supply Is _old_circuit Then
                    item.Key._supply = _new_circuit
                    ' With either index left at -1, only the supply is swapped and every index is
                    ' kept. The index is remapped only when both are given, and only on keys that
                    ' held the old index.
                    If Not (_old_index = -1 Or _new_index = -1) Then
                        If item.Key._index = _old_index Then
                            item.Key._index = CUInt(_new_index)
                        End If
                    End If
                End If
            Next
            ' The loop above changed key fields in place, so the dictionary must be rebuilt before
            ' the next lookup.
            _recreate_conductor_padding()
        End Sub

        Protected Sub _replace_all_conductor_paddings(_new_circuit As CircuitOM)
            _check_undo()
            Dim _cct As CircuitOM
            Dim layout_ As LayoutOM
            For i As Integer = 0 To Atoms.Length - 1
                ' Each downstream layout re-keys its entries that name this layout as supply onto
                ' the new circuit.
                _cct = _circuit_extended(CUInt(i), False)
                layout_ = TryCast(_cct, LayoutOM)
                If Not layout_ Is Nothing Then
                    layout_._replace_conductor_padding(Me, _new_circuit, -1, -1)
                End If
            Next
        End Sub

        Public Sub _remove_conductor_padding(_circuit As CircuitOM, _from_index As UInteger)
            ' Undo must capture the current padding before the entry is removed.
            _check_undo_conductor_padding(_circuit, _from_index)
            _conductor_padding.Remove(_retrieve_key(_circuit, _from_index))
        End Sub

        Protected Sub _mirror_padding(_other_layout As Object) Implements LayoutOM._mirror_padding
            ' Late-bound: the other layout must expose each of these members by name, or the call
            ' fails at run time.
            Me.pX = _other_layout.pX
            Me.pY = _other_layout.pY
            Me.fpX = _other_layout.fpX
            Me.fpY = _other_layout.fpY
            Me._way_width = _other_layout._way_width
            Me._final_circuit_standard_breadth = _other_layout._final_circuit_standard_breadth
            Me.switchboards_pX = _other_layout.switchboards_pX
            Me.switchboards_pY = _other_layout.switchboards_pY
            Me.modules_pX = _other_layout.modules_pX
            Me.modules_pY = _other_layout.modules_pY
        End Sub

        Protected Sub _mirror_conductor_padding(_switchboard As BasicLayout(Of SourceType))
            ' The switchboard must be a BasicLayout of the same SourceType for this conversion to
            ' succeed.
            _conductor_padding = _switchboard._copy_conductor_padding_dictionary()
        End Sub

        Protected Overrides Sub _mirror_db(_switchboard As LayoutOM)
            ' The base mirror runs first. The undo checkpoint follows, before conductor padding
            ' and spacing are overwritten.
            MyBase._mirror_db(_switchboard)
            _check_undo()
            _mirror_conductor_padding(_switchboard)
            _mirror_padding(_switchboard)
        End Sub


        Protected Sub _store_conductor_padding(_supply As LayoutOM, _index As UInteger)
            ' The current value is stored as the old value; it is Nothing when no entry exists for
            ' the key.
            _add_undo_item(New _conductor_padding_action(ConductorPadding(_supply, _index), _supply, Me, _index))
        End Sub

        Public Shared Function _hierarchal(_circuit As CircuitOM) As Hierarchal
            Return New Hierarchal(_circuit.coord)
        End Function

        Public Sub _remove_conductor_paddings(_supply As CircuitOM)
            ' Keys are copied to an array first so that removing entries does not disturb the
            ' enumeration. No undo step is recorded here.
            Dim lst As PaddingKey() = _conductor_padding.Keys.ToArray
            For Each item In lst
                If item._supply Is _supply Then
                    _conductor_padding.Remove(item)
                End If
            Next
        End Sub
        Protected Overridable Sub _check_undo_conductor_padding(_supply As LayoutOM, _index As UInteger)
            If _undo_active Then
                ' Padding undo is recorded only while undo is active and _begin_undo agrees.
                If _begin_undo() Then
                    _store_conductor_padding(_supply, _index)
                End If
            End If
        End Sub
        Protected Function _retrieve_key(_supply As CircuitOM, _index As UInteger) As PaddingKey
            Return New PaddingKey(_supply, _index)
        End Function

        Protected Function _retrieve_key(_supply As CircuitOM) As PaddingKey
            ' The index is this layout's position within its Group.
            Return _retrieve_key(_supply, Group._index_of(Me))
        End Function

        Protected Overridable Function _retrieve_key_from_parent() As PaddingKey
            Return _retrieve_key(Group, Group._index_of(Me))
        End Function

        Default Public Property ConductorPadding(_supply As CircuitOM, _index As UInteger) As gPoint Implements LayoutOM.ConductorPadding
            Get
                Dim k As PaddingKey = _retrieve_key(_supply, _index)
                ' Both a missing key and a stored Nothing give Nothing. A found value is returned
                ' as a New gPoint built from it, not as the stored instance.
                If _conductor_padding.ContainsKey(k) Then
                    Dim _val = _conductor_padding.Item(k)
                    If Not _val Is Nothing Then
                        Return New gPoint(_val)
                    Else
                        Return Nothing
                    End If
                Else
                    Return Nothing
                End If

            End Get
            Set(value As gPoint)
                ' Undo captures the old value before the write.
                _check_undo_conductor_padding(_supply, _index)
                _conductor_padding.Item(_retrieve_key(_supply, _index)) = value
            End Set
        End Property
#End Region


#End Region

#Region ":--- Dependents on underlying layout"
        Public Overrides Sub LayoutDependentReceiver(_r As Relative)
            MyBase.LayoutDependentReceiver(_r)
            AfterModification()
        End Sub

        Public Overrides Function Terminal(Optional _source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0) As gPoint
            ' AfterModification runs after the base terminal is computed, on every call.
            Dim rslt = MyBase.Terminal(_source, index)
            AfterModification()
            Return rslt
        End Function

#Region ":--- Disable / Enable discovers"
        Protected _no_layout_handler_after As Boolean
        Protected _lock_layout_handler_after As Object
        ''' <summary>
        ''' Only one holder at a time, with no nesting count. A second call while the lock is held
        ''' returns the default Guid, which does not match the stored token, so that caller's Enable
        ''' call leaves the lock in place. Only the first caller's token releases it.
        ''' </summary>
        Public Function DisableLayoutHandlerAfter() As Guid Implements LayoutOM.DisableLayoutHandlerAfter
            If _lock_layout_handler_after Is Nothing Then
                Dim res As Guid = Guid.NewGuid
                _lock_layout_handler_after = res
                _no_layout_handler_after = True
                Return res
            End If
        End Function

        Public Sub EnableLayoutHandlerAfter(_guid As Guid) Implements LayoutOM.EnableLayoutHandlerAfter
            If Not _lock_layout_handler_after Is Nothing Then
                If _lock_layout_handler_after.Equals(_guid) Then
                    _lock_layout_handler_after = Nothing
                    _no_layout_handler_after = False
                End If
            End If
        End Sub

        Protected _no_handler As Boolean
        Protected _lock_no_handler As Object
        Protected _disable_circuit_add_remove_handler As Boolean
        Protected _disable_add_remove_lock As Object
        Public Function DisableCircuitAddRemoveHandler() As Guid
            ' The undo check runs even when the lock is already held and no token is issued.
            _check_undo()
            If _disable_add_remove_lock Is Nothing Then
                _disable_circuit_add_remove_handler = True
                _disable_add_remove_lock = Guid.NewGuid
                Return _disable_add_remove_lock
            End If
        End Function

        Public Sub EnableCircuitAddRemoveHandler(_guid As Guid)
            _check_undo()
            If Not _disable_add_remove_lock Is Nothing Then
                If _guid.Equals(_disable_add_remove_lock) Then
                    _disable_circuit_add_remove_handler = False
                    _disable_add_remove_lock = Nothing
                End If
            End If
        End Sub

        Protected _no_layout As Boolean
        Protected _lock_no_layout As Object
        Public Function DisableLayout() As Guid Implements LayoutOM.DisableLayout
            If _lock_no_layout Is Nothing Then
                Dim res As Guid = Guid.NewGuid
                _lock_no_layout = res
                _no_layout = True
                Return res
            End If
        End Function

        Public Sub EnableLayout(_guid As Guid) Implements LayoutOM.EnableLayout
            If Not _lock_no_layout Is Nothing Then
                If _lock_no_layout.Equals(_guid) Then
                    _lock_no_layout = Nothing
                    _no_layout = False
                End If
            End If
        End Sub

        Protected _no_regrow As Boolean
        Protected _lock_no_regrow As Object
        Public Function DisableRegrow() As Guid Implements LayoutOM.DisableRegrow
            If _lock_no_regrow Is Nothing Then
                Dim res As Guid = Guid.NewGuid
                _lock_no_regrow = res
                _no_regrow = True
                Return res
            End If
        End Function

        Public Sub EnableRegrow(_guid As Guid) Implements LayoutOM.EnableRegrow
            If Not _lock_no_regrow Is Nothing Then
                If _lock_no_regrow.Equals(_guid) Then
                    _lock_no_regrow = Nothing
                    _no_regrow = False
                End If
            End If
        End Sub

        Protected _no_restore As Boolean
        Protected _lock_no_restore As Object
        Public Function DisableRestore() As Guid
            If _lock_no_restore Is Nothing Then
                Dim res As Guid = Guid.NewGuid
                _lock_no_restore = res
                _no_restore = True
                Return res
            End If
        End Function

        Public Sub EnableRestore(_guid As Guid)
            If Not _lock_no_restore Is Nothing Then
                If _lock_no_restore.Equals(_guid) Then
                    _lock_no_restore = Nothing
                    _no_restore = False
                End If
            End If
        End Sub
#End Region

        Public Sub SetBreadth(extra_breadth As Double, heighScale As Boolean)
            ' A change is applied only if the breadth stays at least 1.5. The way width moves by a
            ' third of the change, rounded to 2 places. For example, from 4, an extra of -2.5
            ' gives a breadth of 1.5 and a way width change of -0.83, while -3 would give 1 and is
            ' ignored.
            If _final_circuit_standard_breadth + extra_breadth >= 1.5 Then
                _final_circuit_standard_breadth += extra_breadth
                _way_width += Math.Round(extra_breadth / 3, 2)
                ' The position lock is cleared for the regrow and then set True, whatever it was
                ' before. A second regrow runs when heighScale is set.
                Algo._possition_locked = False
                Update()
                Regrow()
                If heighScale Then Regrow()
                Algo._possition_locked = True
            End If
        End Sub
#End Region


        Protected Overridable Sub _default_padding_internal()
            _way_width = 1.5
            _final_circuit_standard_breadth = 4
            fpX = 1.5
            fpY = 1.5
        End Sub


#Region ":---Default padding"
        Protected Overridable Sub _default_padding() Implements LayoutOM._default_padding
            _default_padding_internal()
            ' Overrides of the internal defaults change the way and breadth values, but pX and pY
            ' are always reset to 5.5 here.
            pX = 5.5
            pY = 5.5
        End Sub
#End Region

        <Serializable()>
        Protected Class _conductor_padding_action
            Inherits Action

            Public Sub New()
            End Sub

            Public Sub New(_old_value As gPoint, _supply As CircuitOM, _layout As BasicLayout(Of SourceType), _index As UInteger)
                Me._old_value = _old_value
                Me._supply = _supply
                Me._layout = _layout
                Me._index = _index
            End Sub

            Public _new_value As gPoint
            Protected _old_value As gPoint
            Protected _supply As CircuitOM
            Protected _layout As BasicLayout(Of SourceType)
            Protected _index As UInteger

            Public Overrides Sub undo()
                IM = True
                MyBase.undo()
                ' This writes straight to the dictionary rather than through ConductorPadding, so
                ' replaying the step does not record another undo item.
                _layout._conductor_padding(_layout._retrieve_key(_supply, _index)) = New gPoint(_old_value)
                IM = False
                _layout._recreate_conductor_padding()
            End Sub

            Public Overrides Sub redo()
                IM = True
                MyBase.redo()
                _layout._conductor_padding(_layout._retrieve_key(_supply, _index)) = New gPoint(_new_value)
                IM = False
                _layout._recreate_conductor_padding()
            End Sub
#Region ":--- XML Reader"


#End Region

        End Class



    End Class
End Namespace
