' Part of a generic layout class: it tethers and untethers the distribution groups listed in
' `_position_information`, and passes way clearing and restoring to the `Internal` object after
' converting each layout index to an internal index and a feeder side. It also keeps the
' `_conductor_padding` dictionary, which stores a padding point per supply circuit and index. Most
' changes to that dictionary go through `_check_undo` or `_check_undo_conductor_padding` first, so
' undo can capture the earlier state. Batch operations disable the layout handler with a `Guid`
' token, re-enable it with the same token, and then call `AfterModification` once. The add/remove
' handler uses a similar token scheme.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports System.Runtime.InteropServices
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports PelmeRa.Layouts.Algo
Imports System.Collections.Generic
Imports PelmeRa.VDFTypes
Imports Wintellect.PowerCollections


Namespace Layouts

    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM, System.Runtime.Serialization.ISerializable

#Region "some accesors for this classes and subclasses"


        ''' <summary>
        ''' This property should prevent duplication of code when dealing with the final circuits hidden in normal mode.
        ''' </summary>
        ''' <returns>True provided there is at least one final circuit hidden in normal mode</returns>
        Public Function _has_hidden_final_circuit() As Boolean Implements LayoutOM._has_hidden_final_circuit
            ' Only non-group circuits are examined; a circuit with `_forced_display` set is
            ' skipped, so it never counts as hidden even when `_hidden_for_normal_mode` is true.
            Dim l As List(Of PositionInformation) = Me._position_information
            For Each pi As PositionInformation In l
                If Not pi._circuit Is Nothing AndAlso Not TypeOf pi._circuit Is GroupOM Then
                    If Not pi._circuit._forced_display Then
                        If pi._circuit._hidden_for_normal_mode Then Return True
                    End If
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' This property should prevent duplication of code when dealing with the final circuits shown in normal mode.
        ''' </summary>
        ''' <returns>True provided there is at least one final circuit shown in normal mode</returns>
        Public Function _has_shown_final_circuit() As Boolean Implements LayoutOM._has_shown_final_circuit
            ' Groups and null entries are ignored; unlike the hidden check, `_forced_display` is
            ' not consulted, so any non-group circuit without `_hidden_for_normal_mode` makes this
            ' return True.
            Dim l As List(Of PositionInformation) = Me._position_information
            For Each pi As PositionInformation In l
                If Not pi._circuit Is Nothing AndAlso Not TypeOf pi._circuit Is GroupOM Then
                    If Not pi._circuit._hidden_for_normal_mode Then Return True
                End If
            Next
            Return False
        End Function

#End Region

#Region "tether and untether"

        ''' <summary>
        ''' This method will be only used within layout structures whose core group acts like a bypass.
        ''' (Like the catch in switchboards). It will effectively tether
        ''' the normal distribution circuits that should be otherwise untethered.
        ''' </summary>
        Protected Overridable Sub _tether_distribution_circuits() Implements LayoutOM._tether_distribution_circuits
            ' The flag guards against re-entry, so a nested call made while this pass is running
            ' does nothing; the flag is cleared only at the end of the pass.
            If Not _tethering_distribution_circuits Then
                _tethering_distribution_circuits = True
                ' Undo state is captured before any circuit's tether or manual mode changes.
                Me._check_undo()
                ' The returned token must be handed back to `EnableLayoutHandlerAfter` below, so
                ' layout runs once after the whole loop instead of once per circuit.
                Dim handlerAfterId As Guid = DisableLayoutHandlerAfter()
                For Each pi As PositionInformation In Me._position_information
                    Dim tc As GroupOM = TryCast(pi._circuit, GroupOM)
                    If Not tc Is Nothing Then
                        ' Only groups on this layout's own layer are tethered; groups on other
                        ' layers keep their current state.
                        If tc.Layer Is [Layer] Then
                            Dim ts As LayoutOM = tc
                            ' A group that acts as an extension is not tethered itself; the call
                            ' is passed down to it so that its own children get tethered.
                            If ts._acting_extension Then
                                ts._tether_distribution_circuits()
                            Else
                                Dim tsc As SwitchBoardOM
                                tsc = TryCast(tc, SwitchBoardOM)
                                If Not tsc Is Nothing Then
                                    Dim centralBoard As SwitchBoardOM = tsc._obtain_central_switchboard()
                                    ' The decision is made on the central switchboard, not on the
                                    ' listed one; a central board with a leveled supply is left
                                    ' entirely untouched, including its manual mode.
                                    If centralBoard._has_leveled_supply Then
                                        Continue For
                                    End If
                                    tc.Untethered = False
                                    ' Tethering also turns manual mode off, so the circuit goes
                                    ' back to automatic layout.
                                    pi._circuit.IsManualMode = False
                                    centralBoard._handle_tether_internal()
                                Else
                                    tc.Untethered = False
                                    pi._circuit.IsManualMode = False
                                    _do_the_tether(tc)
                                End If
                            End If
                        End If
                    End If
                Next
                Me.EnableLayoutHandlerAfter(handlerAfterId)
                AfterModification()
                _tethering_distribution_circuits = False
            End If
        End Sub


        ''' <summary>
        ''' Hook called once for each group that this layout untethers itself, with the group and
        ''' its position index; it is empty here, so a subclass supplies the behaviour.
        ''' </summary>
        Protected Overridable Sub _post_untether_op(ByVal _group As LayoutOM, ByVal _index As Integer)
            '               Basically empty
        End Sub

        ''' <summary>
        ''' This method will also be only used within layout structures whose core acts like a bypass.
        ''' (Like the catch in switchboards).
        ''' In the current set up, it is just basically a converse transformation relatively to the previous one.
        ''' Also the switchboards will override this method with something more interesting.
        ''' </summary>
        Protected Overridable Sub _untether_distribution_circuits(Optional ByVal _do_post_untether_op As Boolean = True) Implements LayoutOM._untether_distribution_circuits
            ' Uses the same re-entry guard pattern as tethering; unlike tethering, there is no
            ' layer filter, so every group in the position list is considered.
            If Not _untethering_distribution_circuits Then
                _untethering_distribution_circuits = True
                Me._check_undo()
                ' Holds the switchboards placed during this pass only; it is reset to Nothing once
                ' the pass ends.
                _placed_switchboards = New List(Of SwitchBoardOM)
                Dim gid As Guid = Me.DisableLayoutHandlerAfter()
                For Each pi As PositionInformation In Me._position_information
                    Dim tc As GroupOM = TryCast(pi._circuit, GroupOM)
                    If Not tc Is Nothing Then
                        Dim ts As LayoutOM = tc
                        If ts._acting_extension Then
                            ' Extensions pass the post-op flag down and skip the hook here, so the
                            ' hook runs in the layout that actually untethers the group.
                            ts._untether_distribution_circuits(_do_post_untether_op)
                            Continue For
                        End If
                        ' Groups that are already untethered are skipped, so repeated calls
                        ' neither untether twice nor run the hook twice.
                        If tc.Untethered Then Continue For
                        tc.Untethered = True
                        Dim tsc As SwitchBoardOM
                        tsc = TryCast(tc, SwitchBoardOM)
                        If Not tsc Is Nothing Then
                            tsc._obtain_central_switchboard()._handle_untether_internal()
                        Else
                            _do_the_untether(tc)
                        End If
                        ' Passing False for the post-op flag switches the hook off for this layout
                        ' and for every extension reached from it.
                        If _do_post_untether_op Then Me._post_untether_op(tc, pi._index)
                    End If
                Next
                Me.EnableLayoutHandlerAfter(gid)
                AfterModification()
                _placed_switchboards = Nothing
                _untethering_distribution_circuits = False
            End If

        End Sub

#End Region

#Region "_clear_way and restore in layout logic - the two methods are identical on the surface level in terms of implmementation"

        Protected Overridable Sub _clear_way(ByVal _index As UInt32)
            ' The layout index is converted to an internal index and a side, because `Internal`
            ' addresses ways by that pair.
            Dim _i As UInt32 = _internal_index(_index)
            Dim _s As FeederSide = _side(_index)
            Internal._clear_way(_i, _s)
        End Sub

        Protected Overridable Sub _restore_way(ByVal _index As UInt32)
            Dim _i As UInt32 = _internal_index(_index)
            Dim _s As FeederSide = _side(_index)
            Internal._restore_way(_i, _s)
        End Sub

#End Region

#Region "_clear_way and restore way in layout logic for the presentation mode only"

        ''' <summary>
        ''' This is the presentation-mode variant; external devices are made visible and forced to
        ''' appear only when the caller asks for it.
        ''' </summary>
        Protected Overridable Sub _clear_way_alternate(ByVal _index As UInteger, Optional ByVal _show_external_devices As Boolean = False)
            Dim _i As UInt32 = _internal_index(_index)
            Dim _s As FeederSide = _side(_index)
            Internal._prepare_way_for_presentation(_i, _s)
            If _show_external_devices Then
                Internal._make_external_devices_visible_internal(_i, _s)
                Internal._force_appearance_of_external_devices(_i, _s)
            End If
        End Sub

        Protected Overridable Sub _restore_way_alternate(ByVal _index As UInt32)
            Dim _i As UInt32 = _internal_index(_index)
            Dim _s As FeederSide = _side(_index)
            Internal._restore_way_for_presentation(_i, _s)
            ' The forced appearance is always undone, whether or not `_clear_way_alternate` forced
            ' it.
            Internal._unforce_appearance_of_external_devices(_i, _s)
        End Sub

#End Region


#Region "_way_visibility_handler"



        Protected Function _determine_if_reversed() As Boolean Implements LayoutOM._determine_if_reversed
            ' `Object` makes the comparison below late bound. The layout counts as reversed when
            ' `Cumulative._pX(1) + _pY(1)` differs from the internal sign: for example, 1 + 0
            ' against a sign of 1 gives False, and against -1 gives True.
            Dim _i As Object = Me.Internal._determine_sign
            Return Not (Me.Cumulative._pX(1) + Me.Cumulative._pY(1) = _i)
        End Function

        Protected Function _determine_sign() As Integer Implements LayoutOM._determine_sign
            Return Me.Internal._determine_sign()
        End Function

#End Region

#Region "_incomer_devices_post_op"

        Public Overridable Sub _incomer_devices_post_op() Implements LayoutOM._incomer_devices_post_op
            ' The effective group decides how much is redrawn: a `SingleSourceOM` group always
            ' triggers a full layout; otherwise manual mode limits the work to redrawing
            ' conductors, with no layout requested.
            Me.Update()
            Dim _group As LayoutOM = Me._effective_group
            If Not _group Is Nothing AndAlso TypeOf _group Is SingleSourceOM Then
                Me.RaiseNeedLayout()
            Else
                If Not Me.IsManualMode Then
                    Me.RaiseNeedLayout()
                Else
                    Me.RaiseDrawConductor()
                End If
            End If
        End Sub

#End Region

#Region "_allow_change_to_way"

#End Region

        ''' <summary>
        ''' This one sets the final circuit standard breadth.
        ''' </summary>
        Protected _final_circuit_standard_breadth As Double

#Region "_make_no_downstream_db_manual_mode"
        ''' <summary>
        ''' This method comes in handy in cases where the manual mode is checked on / off for an underlying switchboard
        ''' fed by this distribution circuit.
        ''' </summary>
        Public Overridable Sub _make_no_downstream_db_manual_mode(Optional ByVal _side As FeederSide = FeederSide.One) Implements LayoutOM._make_no_downstream_db_manual_mode
            Dim _triplets As List(Of Triplet) = Nothing
            ' Collects the managed downstream circuits on the given side, defaulting to side One,
            ' and switches every one of them out of manual mode.
            Dim l As List(Of CircuitOM) = Me._obtain_managed_dbs(_triplets, _side, True)
            For Each db As CircuitOM In l
                db.IsManualMode = False
            Next
        End Sub
#End Region

#Region "_make_downstream_db_manual_mode"



#End Region

#Region "_recreate_conductor_padding"

        Protected Sub _recreate_conductor_padding()
            _check_undo()
            ' The pairs are copied out and reinserted into a new dictionary, so the lookup is
            ' rebuilt from the keys' current field values. `_replace_conductor_padding` changes
            ' those values in place. If two keys now compare equal, the later pair in the snapshot
            ' overwrites the earlier one.
            Dim l As KeyValuePair(Of PaddingKey, gPoint)() = _conductor_padding.ToArray
            _conductor_padding = New DictionaryImplementation(Of PaddingKey, gPoint)
            For _index As Integer = 0 To l.Length - 1
                _conductor_padding.Item(l(_index).Key) = l(_index).Value
            Next
        End Sub

        Protected Sub _replace_conductor_padding(ByVal _old_circuit As CircuitOM, ByVal _new_circuit As CircuitOM, Optional ByVal _old_index As Integer = -1, Optional ByVal _new_index As Integer = -1) Implements LayoutOM._replace_conductor_padding
            _check_undo()
            ' Keys are changed in place while enumerating; this is allowed because no entry is
            ' added or removed during the loop.
            For Each kvp As KeyValuePair(Of PaddingKey, gPoint) In _conductor_padding
                If kvp.Key._supply Is _old_circuit Then
                    kvp.Key._supply = _new_circuit
                    ' The index is remapped only when both indices are supplied. For example, with
                    ' old 2 and new 5, key (old, 2) becomes (new, 5), while key (old, 3) becomes
                    ' (new, 3).
                    If Not (_old_index = -1 Or _new_index = -1) Then
                        If kvp.Key._index = _old_index Then
                            kvp.Key._index = _new_index
                        End If
                    End If
                End If
            Next
            ' Rebuilding is needed because the keys' supply and index fields changed after the
            ' entries were inserted.
            _recreate_conductor_padding()
        End Sub

#End Region

#Region "_remove_conductor_padding"

        Public Sub _remove_conductor_padding(ByVal _circuit As CircuitOM, ByVal _from_index As UInt32) Implements LayoutOM._remove_conductor_padding
            ' The current padding is recorded for undo before it is removed.
            Me._check_undo_conductor_padding(_circuit, _from_index)
            ' The key is freshly built, so removal relies on `PaddingKey` equality rather than on
            ' instance identity.
            Me._conductor_padding.Remove(Me._retrieve_key(_circuit, _from_index))
        End Sub

#End Region

#Region "_mirror_padding _mirror_conductor_padding _mirror_db"
        Protected Sub _mirror_padding(ByVal _other_layout As Object) Implements LayoutOM._mirror_padding
            ' Copies are late bound, because the other layout is typed as `Object`. Only spacing
            ' values are copied here; the padding dictionary itself is copied by
            ' `_mirror_conductor_padding`.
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

        Protected Sub _mirror_conductor_padding(ByVal _switchboard As BasicLayout(Of SourceType))
            ' The other layout's dictionary is replaced by a copy that it produces itself; it is
            ' not shared.
            Me._conductor_padding = _switchboard._copy_conductor_padding_dictionary()
        End Sub

#End Region

#Region "_store_conductor padding"
        Protected Sub _store_conductor_padding(ByVal _supply As LayoutOM, ByVal _index As UInt32)
            ' The undo item captures the value returned by the `ConductorPadding` getter, which is
            ' a copy or Nothing, so later edits to the stored point do not alter the undo record.
            _add_undo_item(New _conductor_padding_action(Me.ConductorPadding(_supply, _index), _supply, Me, _index))
        End Sub

        Public Shared Function _hierarchal(ByVal _circuit As CircuitOM) As Hierarchal
            Return New Hierarchal(_circuit.coord)
        End Function

#End Region

#Region "_remove_conductor_paddings"

        Public Sub _remove_conductor_paddings(ByVal _supply As CircuitOM) Implements Primitives.LayoutOM._remove_conductor_paddings
            ' The keys are copied to an array first, so the dictionary is not modified while its
            ' key collection is being enumerated. No undo entry is recorded here, unlike the
            ' single-key removal.
            Dim _keys As PaddingKey() = Me._conductor_padding.Keys.ToArray
            For Each _key As PaddingKey In _keys
                If _key._supply Is _supply Then Me._conductor_padding.Remove(_key)
            Next
        End Sub

#End Region

        Protected Overridable Sub _check_undo_conductor_padding(ByVal _supply As LayoutOM, ByVal _index As UInt32)
            ' Recording happens only when undo is active and `_begin_undo` agrees.
            If Me._undo_active AndAlso Me._begin_undo() Then
                Me._store_conductor_padding(_supply, _index)
            End If
        End Sub


        Protected Function _retrieve_key(ByVal _supply As CircuitOM, ByVal _index As UInt32) As PaddingKey
            Return New PaddingKey(_supply, _index)
        End Function

        Protected Function _retrieve_key(ByVal _supply As CircuitOM) As PaddingKey
            ' The index is this layout's position within its parent `Group`.
            Return _retrieve_key(_supply, Me.Group._index_of(Me))
        End Function

        Protected Overridable Function _retrieve_key_from_parent() As PaddingKey
            ' This layout's own key under its parent, using the parent as the supply.
            Return _retrieve_key(Me.Group, Me.Group._index_of(Me))
        End Function

        Public Property ConductorPadding(ByVal _supply As CircuitOM, ByVal _index As UInt32) As gPoint Implements LayoutOM.ConductorPadding
            Get
                Dim l As PaddingKey = Me._retrieve_key(_supply, _index)
                ' Both a missing key and a stored Nothing return Nothing; otherwise a new `gPoint`
                ' is built from the stored one, so a caller cannot change the dictionary entry
                ' through the result.
                If Me._conductor_padding.ContainsKey(l) Then
                    Dim _p As gPoint = Me._conductor_padding(l)
                    If _p Is Nothing Then Return Nothing
                    Return New gPoint(_p)
                End If
                Return Nothing
            End Get
            Set(ByVal value As gPoint)
                ' Undo is recorded before the write, and Nothing can be stored as a value.
                Me._check_undo_conductor_padding(_supply, _index)
                Me._conductor_padding(Me._retrieve_key(_supply, _index)) = value
            End Set
        End Property

        Public Overrides Sub LayoutDependentReceiver(ByVal _r As Relative)
            ' The base handling runs first; `AfterModification` then runs for every relative
            ' received.
            MyBase.LayoutDependentReceiver(_r)
            Me.AfterModification()
        End Sub

        Public Overrides Function Terminal(Optional ByVal _source As LayoutOM = Nothing, Optional ByRef index As UInt32 = CType(Nothing, UInt32)) As gPoint Implements LayoutOM.Terminal
            ' The terminal is computed by the base class, and `AfterModification` runs on every
            ' call before the point is returned.
            Dim _g As gPoint = MyBase.Terminal(_source, index)
            Me.AfterModification()
            Return _g
        End Function

#Region "DisableLayoutHandlerAfter - EnableLayoutHandlerAfter"


#End Region

#Region "DisableCircuitAddRemoveHandler - EnableCircuitAddRemoveHandler"

        Public Function DisableCircuitAddRemoveHandler() As Guid Implements Primitives.LayoutOM.DisableCircuitAddRemoveHandler
            Me._check_undo()
            ' Works as a single-holder lock. Only the first caller gets a new `Guid`; a second
            ' call made while the lock is held falls through and returns the default `Guid`, so
            ' only the first caller's token can re-enable the handler.
            If _disable_add_remove_lock Is Nothing Then
                _disable_circuit_add_remove_handler = True
                _disable_add_remove_lock = Guid.NewGuid
                Return CType(_disable_add_remove_lock, Guid)
            End If
        End Function

        Public Sub EnableCircuitAddRemoveHandler(ByVal _guid As Guid) Implements Primitives.LayoutOM.EnableCircuitAddRemoveHandler
            Me._check_undo()
            If _disable_add_remove_lock Is Nothing Then Exit Sub
            ' A mismatched token is silently ignored and the handler stays disabled.
            If _guid.Equals(_disable_add_remove_lock) Then
                _disable_circuit_add_remove_handler = False
                _disable_add_remove_lock = Nothing
            End If
        End Sub

#End Region

#Region "DisableLayout-EnableLayout"


#End Region

#Region "DisableRegrow-EnableRegrow"


#End Region

#Region "DisableRestore - EnableRestore"

#End Region

        Public Sub SetBreadth(ByVal new_breadth As Double)
            ' After the breadth changes, the layout regrows and the whole document is redrawn.
            Me._final_circuit_standard_breadth = new_breadth
            Me.Regrow()
            Me.Document.Redraw(True)
        End Sub
    End Class


End Namespace
