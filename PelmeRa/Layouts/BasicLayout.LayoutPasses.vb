' Lays out the circuits that a layout group holds, reorients them, and keeps its conductor
' paddings in step. _SendForLayout, _SendForInitialLayout and _RunLayout first check the no-layout
' flags on the layout and on its root container. They then lay out either one distribution or
' final circuit, or the whole group through RunLayoutPass. Each of these passes runs again under a
' ForceLayout token while the Rearrangement flag comes back set, and cleans up once at the
' outermost call. NeedsLayout records passes skipped while layout was suppressed, so a later
' initial-layout request runs a full pass instead. Shift helpers find free slots, renumber moved
' circuits, reorient those that changed side and rebuild spare tree nodes; the board helpers put a
' new board in the group's parent slot and move its elements across.
Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, Primitives.FeederOM, New})
        Inherits Groups.BasicGroup(Of SourceType)
        Implements Primitives.LayoutOM
#Region "COPY AND MOVE"

        ''' <summary>
        ''' Re-derives one stored padding after the supply's orientation changed. The orientation is
        ''' taken from the side the supply assigns to _index, and nothing happens when the supply is
        ''' Nothing or no key exists for it.
        ''' </summary>
        Public Overridable Sub _reset_conductor_padding_with_reorientation_internal(ByVal _supply As Primitives.LayoutOM, ByVal _index As UInt32) Implements Primitives.LayoutOM._reset_conductor_padding_with_reorientation_internal
            If Not _supply Is Nothing Then
                Dim key As PaddingKey = _retrieve_key(_supply, _index)
                If Not key Is Nothing Then
                    ' Runs before any padding value is touched, so it always precedes the change.
                    _check_undo()
                    Dim _side As Algo.Relative = _supply.Orientation(Fix(_supply._side(_index)))
                    ' The correction is handed a new gPoint built from the stored one, not the
                    ' stored object itself.
                    Dim pad As New MiviTro.Geometry.gPoint(Me._conductor_padding(key))
                    Dim new_pad As MiviTro.Geometry.gPoint = _corrected_conductor_padding_orientations(pad, _side)
                    ' The corrected x and y are written into the stored point in place rather than
                    ' replacing the dictionary entry, so any holder of that point object sees the
                    ' new values.
                    With Me._conductor_padding(key)
                        .x = new_pad.x
                        .y = new_pad.y
                    End With
                End If
            End If
        End Sub

        ''' <summary>
        ''' Does the same as the _internal overload, but the supply and index come from the key
        ''' found through the parent. It also tolerates a key that is absent from the dictionary or
        ''' maps to Nothing.
        ''' </summary>
        Public Overridable Sub _reset_conductor_padding_with_reorientation_alt() Implements Primitives.LayoutOM._reset_conductor_padding_with_reorientation_alt
            Dim key As PaddingKey = _retrieve_key_from_parent()
            If Not key Is Nothing Then
                _check_undo()
                With key
                    ' The supply is cast to LayoutOM here, so the key's supply must implement it.
                    Dim _side As Algo.Relative = CType(._supply, Primitives.LayoutOM).Orientation(Fix(._supply._side(._index)))
                    If Me._conductor_padding.ContainsKey(key) Then
                        Dim pad As MiviTro.Geometry.gPoint = _conductor_padding(key)
                        If Not pad Is Nothing Then
                            Dim new_pad As MiviTro.Geometry.gPoint = _corrected_conductor_padding_orientations(New MiviTro.Geometry.gPoint(pad), _side)
                            With pad
                                .x = new_pad.x
                                .y = new_pad.y
                            End With
                        End If
                    End If
                End With
            End If
        End Sub

        ''' <summary>
        ''' Only stages the restricted copy in _pad_for_copy; the live _conductor_padding dictionary
        ''' and undo state are left as they are.
        ''' </summary>
        Public Overridable Sub _copy_from_conductor_paddings_restricted(ByVal _circuit As Primitives.LayoutOM) Implements Primitives.LayoutOM._copy_from_conductor_paddings_restricted
            _pad_for_copy = _circuit._copy_conductor_padding_restricted()
        End Sub

        ''' <summary>
        ''' Replaces the whole padding dictionary with the one the other circuit returns, after
        ''' _check_undo has run.
        ''' </summary>
        Public Overridable Sub _copy_from_conductor_paddings(ByVal _circuit As Primitives.LayoutOM, ByVal _old_ecs As MiviTro.Geometry.Matrix, ByVal _new_ecs As MiviTro.Geometry.Matrix) Implements Primitives.LayoutOM._copy_from_conductor_paddings
            Me._check_undo()
            Me._conductor_padding = _circuit._copy_conductor_padding_dictionary()
        End Sub
#End Region
#Region "SUB DB FORMING"
        ''' <summary>
        ''' Turns this group into a board that the parent builds through Extend, in the same slot.
        ''' The index is captured before removal so the replacement lands where this group stood.
        ''' </summary>
        Protected Shadows Sub MakeSplitDB()
            Me._check_undo()
            Dim ind As Int32 = Me._parent.List.IndexOf(Me)
            Dim _container As RootContainer = _obtain_root_container()
            Dim db As Primitives.CircuitOM
            With Me._parent
                ' Restores this group in the parent first when the root container still has an
                ' entry for it, before the group is removed and all its container entries are
                ' dropped.
                If _container._contains_key(Me) Then
                    .Restore(Me)
                End If
                .Remove(ind, False, False)
                _container._remove_group_all(Me)
                ' The parent must implement ExtendableOM. The new board is created at the old
                ' index and given this group's tree node.
                db = DirectCast(Me._parent, Primitives.ExtendableOM).Extend("bar", ind, Me.TreeNode)
                db.TreeNode = Me.TreeNode
                ' Labels come from the tree node's element, so TreeNode must be an
                ' ElectricalOMCommon.element.
                db._conductor_label(DirectCast(Me.TreeNode, ElectricalOMCommon.element).CableLabelForSchematic)
                db._general_label(DirectCast(Me.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic(False))
                ' Elements move only after the board is in place and labelled.
                BasicLayout(Of SourceType).MoveElements(Me, db)
            End With
        End Sub

        ''' <summary>
        ''' Replaces this group with a new DIN-rail board at the same parent index, choosing the
        ''' board type by phase.
        ''' </summary>
        Protected Shadows Sub MakeRegularDB()
            Me._check_undo()
            Dim ind As Int32 = Me._parent.List.IndexOf(Me)
            With Me._parent
                .Remove(ind, False, False)
                Me._obtain_root_container._remove_group_all(Me)
                Dim db As Primitives.CircuitOM
                ' A group on one line phase (L1, L2 or L3) gets a single-phase rail; any other
                ' phase value, including all, gets a three-phase rail.
                If Me.Phase = ElectricalOMCommon.Elements.Phase.L1 OrElse Me.Phase = ElectricalOMCommon.Elements.Phase.L2 OrElse Me.Phase = ElectricalOMCommon.Elements.Phase.L3 Then
                    db = New _1PhDinRail("distribution_board_h15_", Algo._bottom)
                Else
                    db = New _3PhDinRail("distribution_board_h15_", Algo._bottom)
                End If
                db.Phase = Me.Phase
                db.TreeNode = Me.TreeNode
                ' Points the tree node back at the new board so the tree and the layout refer to
                ' each other.
                Me.TreeNode.ExtendedTag = db
                .Add(db, ind)
                db._conductor_label(DirectCast(Me.TreeNode, ElectricalOMCommon.element).CableLabelForSchematic)
                db._general_label(DirectCast(Me.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic(False))
                BasicLayout(Of SourceType).MoveElements(Me, db)
            End With
        End Sub
#End Region
#Region "PRE EDITION"
        Public Overridable Sub RemovePlaceHolders() Implements Primitives.LayoutOM.RemovePlaceHolders
            ' NoRegrow is cleared when _remove_placeholders returns True and otherwise keeps its
            ' value; it is never set here.
            Me.NoRegrow = Me.NoRegrow And Not Me.Internal._remove_placeholders()
        End Sub
#End Region
#Region "CLEAN UP AND CONDITIONS"

        ''' <summary>
        ''' True only outside compacted mode, and then for circuits that are not hidden in normal
        ''' mode or that force their display. For example, a hidden circuit with _forced_display set
        ''' still passes.
        ''' </summary>
        Protected Function _condition_for_layout_final_circuit(ByVal circuit As Primitives.CircuitOM) As Boolean
            Return Not Me.CompactedMode AndAlso (Not circuit._hidden_for_normal_mode OrElse circuit._forced_display)
        End Function
#End Region
#Region "LAYOUT SUBS"
        ''' <summary>
        ''' Lays out a final circuit only when _condition_for_layout_final_circuit allows it;
        ''' otherwise the call does nothing.
        ''' </summary>
        Protected Overridable Sub LayoutFinalCircuitIfVisible(ByVal circuit As Primitives.CircuitOM)
            If Me._condition_for_layout_final_circuit(circuit) Then
                Me.LayoutFinalCircuit(circuit)
            End If
        End Sub

        Protected Overridable Sub LayoutFinalCircuitIfVisible(ByVal circuit As Primitives.CircuitOM, ByVal index As UInt32)
            If Me._condition_for_layout_final_circuit(circuit) Then
                Me.LayoutFinalCircuit(circuit, index)
            End If
        End Sub

        ''' <summary>
        ''' Clears Rearrangement before the pass so only this pass can set it. If the pass sets it,
        ''' the circuit is laid out again under a ForceLayout token, which DisableForceLayout
        ''' releases afterwards. The inner call passes False for clean-up, so _clean_up runs once at
        ''' the outermost level, and the inner call repeats in turn while passes keep setting the
        ''' flag.
        ''' </summary>
        Protected Overridable Sub LayoutDistributionCircuitWithRearrangement(ByVal circuit As Primitives.CircuitOM, Optional ByVal _do_clean_up As Boolean = True)
            Me.Rearrangement = False
            Me.LayoutDistributionCircuit(circuit)
            If Me.Rearrangement Then
                Me.Rearrangement = False
                Dim id As Guid = Me.ForceLayout
                Me.LayoutDistributionCircuitWithRearrangement(circuit, False)
                DisableForceLayout(id)
            End If
            If _do_clean_up Then
                Me._clean_up()
            End If
        End Sub

        ''' <summary>
        ''' Same repeat-while-rearranged scheme as the overload above, with the circuit's index
        ''' passed through to every pass.
        ''' </summary>
        Protected Overridable Sub LayoutDistributionCircuitWithRearrangement(ByVal circuit As Primitives.CircuitOM, ByVal index As UInt32, Optional ByVal _do_clean_up As Boolean = True)
            Me.Rearrangement = False
            Me.LayoutDistributionCircuit(circuit, index)
            If Me.Rearrangement Then
                Me.Rearrangement = False
                Dim id As Guid = Me.ForceLayout
                Me.LayoutDistributionCircuitWithRearrangement(circuit, index, False)
                DisableForceLayout(id)
            End If
            If _do_clean_up Then
                Me._clean_up()
            End If
        End Sub

        ''' <summary>
        ''' Runs a whole-layout pass that repeats while Rearrangement comes back set. Repeat passes
        ''' use False for _final_circuits and skip clean-up, so final circuits are only laid out by
        ''' the first pass and clean-up runs once.
        ''' </summary>
        Protected Overridable Sub RunLayoutPass(ByVal _final_circuits As Boolean, Optional ByVal _do_clean_up As Boolean = True)
            Dim _container As RootContainer = _obtain_root_container()
            ' Only the call that successfully noted the outline before layout forgets it. A
            ' missing root container or a False result leaves nothing to undo.
            Dim _flag_recorded_for_before_layout As Boolean = _container IsNot Nothing AndAlso _container._note_outline_before_layout(Me)
            Try
                Me.Rearrangement = False
                Me.Layout(_final_circuits)
                If Me.Rearrangement Then
                    Me.Rearrangement = False
                    Dim id As Guid = Me.ForceLayout
                    Me.RunLayoutPass(False, _do_clean_up:=False)
                    DisableForceLayout(id)
                End If
                If _do_clean_up Then
                    Me._clean_up()
                End If
            Finally
                ' Runs in Finally so the noted outline is released even when layout throws.
                If _flag_recorded_for_before_layout Then _container._forget_outline_before_layout(Me)
            End Try
        End Sub

        ''' <summary>
        ''' Side-specific variant: every repeat pass uses the same side, with final circuits off and
        ''' clean-up deferred to this call.
        ''' </summary>
        Protected Overridable Sub RunLayoutPass(ByVal _final_circuits As Boolean, ByVal _side As VDFTypes.FeederSide, Optional ByVal _do_clean_up As Boolean = True)
            Dim _container As RootContainer = _obtain_root_container()
            Dim _flag_recorded_for_before_layout As Boolean = _container IsNot Nothing AndAlso _container._note_outline_before_layout(Me)
            Try
                Me.Rearrangement = False
                Me.Layout(_side, _final_circuits)
                If Me.Rearrangement Then
                    Me.Rearrangement = False
                    Dim id As Guid = Me.ForceLayout
                    Me.RunLayoutPass(False, _side, False)
                    DisableForceLayout(id)
                End If
                If _do_clean_up Then
                    Me._clean_up()
                End If
            Finally
                If _flag_recorded_for_before_layout Then _container._forget_outline_before_layout(Me)
            End Try
        End Sub
#End Region
#Region "LAYOUT"
#Region "SEND FOR LAYOUT"
        ''' <summary>
        ''' The TryCast result is dereferenced directly, so where must implement Primitives.LayoutOM. index is
        ''' not used.
        ''' </summary>
        Protected Sub _send_board_for_layout_internal(ByVal where As Primitives.CircuitOM, ByVal index As UInt32)
            ' Uses the same branching as _SendForLayout, but without the no-layout checks or the
            ' final-circuit fallback.
            With where
                If Not TryCast(where, Primitives.LayoutOM)._acting_extension Then
                    If .Layer Is Me.Layer And Not where.IsManualMode Then
                        Me.LayoutDistributionCircuitWithRearrangement(where)
                    End If
                Else
                    Me.RunLayoutPass(True)
                End If
            End With
        End Sub

        ''' <summary>
        ''' A nested layout circuit that is not an acting extension gets a targeted pass, and only
        ''' when it is on this layer and not in manual mode. An acting extension triggers a full
        ''' pass of this layout instead, and any other circuit is treated as a final circuit.
        ''' </summary>
        Public Overridable Sub _SendForLayout(ByVal where As Primitives.CircuitOM) Implements Primitives.LayoutOM._SendForLayout
            ' The root container is dereferenced unconditionally here, so it must exist whenever
            ' this overload is called.
            If Not Me._no_layout And Not Me._obtain_root_container.NoLayout Then
                Dim _layout As Primitives.LayoutOM = TryCast(where, Primitives.LayoutOM)
                If Not _layout Is Nothing Then
                    If Not _layout._acting_extension Then
                        If where.Layer Is Me.Layer And Not where.IsManualMode Then
                            Me.LayoutDistributionCircuitWithRearrangement(where)
                        End If
                    Else
                        Me.RunLayoutPass(True)
                    End If
                Else
                    Me.LayoutFinalCircuitIfVisible(where)
                End If
            End If
        End Sub

        ''' <summary>
        ''' In compacted mode a nested layout forces a full pass and a plain final circuit is
        ''' ignored. Otherwise a pending NeedsLayout or an acting extension escalates to a full pass
        ''' on the side of where's slot, rather than a targeted one.
        ''' </summary>
        Public Overridable Sub _SendForInitialLayout(ByVal where As Primitives.CircuitOM) Implements Primitives.LayoutOM._SendForInitialLayout
            If Not Me._no_layout AndAlso Me._obtain_root_container() IsNot Nothing AndAlso Not Me._obtain_root_container.NoLayout Then
                Dim _layout As Primitives.LayoutOM = TryCast(where, Primitives.LayoutOM)
                If Me.CompactedMode Then
                    If Not _layout Is Nothing Then
                        Me.RunLayoutPass(True)
                    End If
                Else
                    If (_layout Is Nothing OrElse Not _layout._acting_extension) And Not Me.NeedsLayout Then
                        If Not _layout Is Nothing Then
                            If where.Layer Is Me.Layer And Not where.IsManualMode Then Me.LayoutDistributionCircuitWithRearrangement(where)
                        Else
                            Me.LayoutFinalCircuitIfVisible(where)
                        End If
                    Else
                        ' The side is looked up from where's index in this layout, so only that
                        ' side is laid out.
                        Me.RunLayoutPass(True, Me._side(Me._index_of(where)))
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' Index-aware variant: the targeted pass receives the index, and an acting extension lays
        ''' out only the side assigned to that index.
        ''' </summary>
        Public Overridable Sub _SendForLayout(ByVal where As Primitives.CircuitOM, ByVal index As UInt32) Implements Primitives.LayoutOM._SendForLayout
            If Not Me._no_layout And Not Me._obtain_root_container.NoLayout Then
                Dim _layout As Primitives.LayoutOM = TryCast(where, Primitives.LayoutOM)
                If Not _layout Is Nothing Then
                    If Not _layout._acting_extension Then
                        If where.Layer Is Me.Layer And Not where.IsManualMode Then
                            Me.LayoutDistributionCircuitWithRearrangement(where, index)
                        End If
                    Else
                        Me.RunLayoutPass(True, Me._side(index))
                    End If
                Else
                    Me.LayoutFinalCircuitIfVisible(where, index)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Like the single-argument version, but there is no compacted-mode branch, and escalation
        ''' goes through _RunLayout for the index's side. That path re-checks the guards and updates
        ''' NeedsLayout for that side.
        ''' </summary>
        Public Overridable Sub _SendForInitialLayout(ByVal where As Primitives.CircuitOM, ByVal index As UInt32) Implements Primitives.LayoutOM._SendForInitialLayout
            If Not Me._no_layout AndAlso Me._obtain_root_container() IsNot Nothing AndAlso Not Me._obtain_root_container.NoLayout Then
                Dim _layout As Primitives.LayoutOM = TryCast(where, Primitives.LayoutOM)
                If (_layout Is Nothing OrElse Not _layout._acting_extension) And Not Me.NeedsLayout Then
                    If Not _layout Is Nothing Then
                        If where.Layer Is Me.Layer And Not where.IsManualMode Then
                            Me.LayoutDistributionCircuitWithRearrangement(where, index)
                        End If
                    Else
                        Me.LayoutFinalCircuitIfVisible(where, index)
                    End If
                Else
                    Me._RunLayout(Me._side(index))
                End If
            End If
        End Sub
#End Region
#Region "RUN LAYOUT"
        ''' <summary>
        ''' When layout is suppressed, no pass runs and NeedsLayout is set instead. The next
        ''' _SendForInitialLayout then escalates to a full pass and this method clears the flag once
        ''' it runs.
        ''' </summary>
        Public Overridable Sub _RunLayout(Optional ByVal _final_circuits As Boolean = True) Implements Primitives.LayoutOM._RunLayout
            If Not Me._no_layout AndAlso Me._obtain_root_container() IsNot Nothing AndAlso Not Me._obtain_root_container.NoLayout Then
                Me.RunLayoutPass(_final_circuits)
                Me.NeedsLayout = False
            Else
                Me.NeedsLayout = True
            End If
        End Sub

        ''' <summary>
        ''' Runs the side's adjustment and then cleans up once; the default side is FeederSide.One.
        ''' </summary>
        Public Overridable Sub HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements Primitives.LayoutOM.HandleAdjustment
            If Not Me._no_layout And Not Me._obtain_root_container.NoLayout Then
                Me._HandleAdjustment(_side)
                Me._clean_up()
            End If
        End Sub

        Public Overridable Sub HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements Primitives.LayoutOM.HandleAdjustmentDistributionCircuits
            If Not Me._no_layout And Not Me._obtain_root_container.NoLayout Then
                Me._HandleAdjustmentDistributionCircuits(_side)
                Me._clean_up()
            End If
        End Sub

        ''' <summary>
        ''' Tracks NeedsLayout per side, so suppressing layout on one side leaves the other side's
        ''' flag as it was.
        ''' </summary>
        Public Overridable Sub _RunLayout(ByVal side As VDFTypes.FeederSide, Optional ByVal _final_circuits As Boolean = True) Implements Primitives.LayoutOM._RunLayout
            If Not Me._no_layout AndAlso Me._obtain_root_container() IsNot Nothing AndAlso Not Me._obtain_root_container.NoLayout Then
                Me.RunLayoutPass(_final_circuits, side)
                Me.NeedsLayout(side) = False
            Else
                Me.NeedsLayout(side) = True
            End If
        End Sub

        ''' <summary>
        ''' Reorients every circuit in the position table that sits on this layer. Switchboards are
        ''' included only when ManagedSwitchboards has an entry at their index. The argument is
        ''' copied into each circuit's RetainOrientation before _ReorientateDependent runs.
        ''' </summary>
        Public Overridable Sub ReorientateDependents(Optional ByVal ReorientateDependents As Boolean = False) Implements Primitives.LayoutOM.ReorientateDependents
            Dim circ As Primitives.CircuitOM
            For Each info As Groups.PositionInformation In Me._position_information
                circ = info._circuit
                If Not circ Is Nothing AndAlso circ.Layer Is Me.Layer Then
                    If Not TypeOf circ Is Primitives.SwitchBoardOM OrElse Me.ManagedSwitchboards.Item(info._index) IsNot Nothing Then
                        circ.RetainOrientation = ReorientateDependents
                        Me._ReorientateDependent(circ, info._index)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Same filter as ReorientateDependents, but groups marked Untethered are skipped entirely
        ''' and RetainOrientation is always cleared.
        ''' </summary>
        Public Overridable Sub ReorientateDependentsPreserveUntether() Implements Primitives.LayoutOM.ReorientateDependentsPreserveUntether
            Dim circ As Primitives.CircuitOM
            Dim _group As Primitives.GroupOM
            For Each info As Groups.PositionInformation In Me._position_information
                circ = info._circuit
                _group = TryCast(circ, Primitives.GroupOM)
                If Not circ Is Nothing Then
                    If _group Is Nothing OrElse Not _group.Untethered Then
                        If circ.Layer Is Me.Layer Then
                            If Not TypeOf circ Is Primitives.SwitchBoardOM OrElse Me.ManagedSwitchboards.Item(info._index) IsNot Nothing Then
                                circ.RetainOrientation = False
                                Me._ReorientateDependent(circ, info._index)
                            End If
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reorients every eligible circuit except those in _list, using reference matching through
        ''' List.Contains.
        ''' </summary>
        Public Overridable Sub ReorientateDependentsRestricted(ByVal _list As System.Collections.Generic.List(Of Primitives.CircuitOM)) Implements Primitives.LayoutOM.ReorientateDependentsRestricted
            Dim circ As Primitives.CircuitOM
            For Each info As Groups.PositionInformation In Me._position_information
                circ = info._circuit
                If Not circ Is Nothing AndAlso circ.Layer Is Me.Layer Then
                    If Not TypeOf circ Is Primitives.SwitchBoardOM OrElse Me.ManagedSwitchboards.Item(info._index) IsNot Nothing Then
                        If Not _list.Contains(circ) Then
                            circ.RetainOrientation = False
                            Me._ReorientateDependent(circ, info._index)
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Complement of the restricted version: only eligible circuits that appear in _list are
        ''' reoriented.
        ''' </summary>
        Public Overridable Sub ReorientateDependentsInclusive(ByVal _list As System.Collections.Generic.List(Of Primitives.CircuitOM)) Implements Primitives.LayoutOM.ReorientateDependentsInclusive
            Dim circ As Primitives.CircuitOM
            For Each info As Groups.PositionInformation In Me._position_information
                circ = info._circuit
                If Not circ Is Nothing AndAlso circ.Layer Is Me.Layer Then
                    If Not TypeOf circ Is Primitives.SwitchBoardOM OrElse Me.ManagedSwitchboards.Item(info._index) IsNot Nothing Then
                        If _list.Contains(circ) Then
                            circ.RetainOrientation = False
                            Me._ReorientateDependent(circ, info._index)
                        End If
                    End If
                End If
            Next
        End Sub
#End Region
        ''' <summary>
        ''' Reports the circuit's phase through _phase and whether that phase counts as single-phase
        ''' through _single_phase.
        ''' </summary>
        Protected Overridable Function _shift_phase(ByVal _circuit As Primitives.CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As ElectricalOMCommon.Elements.Phase)
            _phase = _circuit.Phase
            _single_phase = Elements.Functions._single_phase(_phase)
        End Function

        ''' <summary>
        ''' Scans from the slot after this node's real index toward _bound in steps of _step. It
        ''' returns True at the first slot free for ph in all three containers, leaving _free_index
        ''' on that slot. For example, with a real index of 4, a _step of 1 and a _bound of 10,
        ''' slots 5 to 10 are checked. It returns False when none is free.
        ''' </summary>
        Protected Function _shiftable_internal(ByVal _step As Int32, _bound As Int32, ByVal _node As ElectricalOMCommon.element, ByRef _free_index As Int32, ByRef _real_index As Int32, ByRef _shift_step_size As UInt32, ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM)) As Boolean
            _real_index = Me._find_real_index_from_node_index_for_shift(_node, Me.TreeNode)
            Dim circ As Primitives.CircuitOM = DirectCast(_node, ElectricalOMCommon.Tree.TreeNode).ExtendedTag
            Dim _single_phase As Boolean, _phase As ElectricalOMCommon.Elements.Phase
            Me._shift_phase(circ, _single_phase, _phase)
            Dim block As Primitives.CircuitOM, ph As ElectricalOMCommon.Elements.Phase = _phase
            _shift_step_size = 1
            ' A multi-phase circuit moves three slots at a time, a single-phase one moves one.
            If Not _single_phase Then _shift_step_size = 3
            For _free_index = _real_index + _step To _bound Step _step
                If Not (_atoms._available_index(_free_index, ph) And _managed_switchboards._available_index(_free_index, ph) And _all_switchboards._available_index(_free_index, ph)) Then
                    block = _circuit_extended_from_containers(_free_index, _atoms, _managed_switchboards, _all_switchboards)
                    ' A multi-phase blocker widens the search: later slots must be free for all
                    ' phases, and the step size becomes 3 even for a single-phase circuit.
                    If Not block Is Nothing AndAlso Not Elements.Functions._single_phase(block.Phase) Then
                        _shift_step_size = 3
                        ph = ElectricalOMCommon.Elements.Phase.all
                    End If
                Else
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' After a shift, collects each circuit in the range whose side differs from the side of
        ''' the slot it came from (i - _step), then reorients only those.
        ''' </summary>
        Protected Sub _post_shift_op_orientation(ByVal _start_index As Int32, ByVal _stop_index As Int32, ByVal _step As Int32, ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM)) Implements Primitives.LayoutOM._post_shift_op_orientation
            Dim _dependents As New System.Collections.Generic.List(Of Primitives.CircuitOM)
            Dim circ As Primitives.CircuitOM, _layout As Primitives.LayoutOM, _b_i As Int32
            Dim _list As New System.Collections.Generic.List(Of Primitives.CircuitOM)
            ' Walks from _start_index toward _stop_index, one slot past it, against the sign of
            ' _step. For example, a start of 5, a stop of 2 and a _step of 1 visit 5, 4 and 3.
            For _i As Int32 = _start_index To _stop_index + _step Step Math.Sign(-_step)
                circ = _circuit_extended_from_containers(_i, _atoms, _managed_switchboards, _all_switchboards)
                If Not circ Is Nothing Then
                    _b_i = _i - _step
                    If Not Me._side(_b_i) = Me._side(_i) Then
                        _layout = TryCast(circ, Primitives.LayoutOM)
                        If Not _layout Is Nothing Then
                            ' A nested layout that crossed sides is taken out of manual mode.
                            DirectCast(_layout, Primitives.CircuitOM).IsManualMode = False
                            ' It is reoriented only when its orientation still has the same type
                            ' as the orientation of its old slot. Plain circuits that crossed
                            ' sides are always reoriented.
                            If _layout.Orientation.GetType Is Me.Orientation(_b_i).GetType Then
                                _list.Add(_layout)
                            End If
                        Else
                            _list.Add(circ)
                        End If
                    End If
                End If
            Next
            Me.ReorientateDependentsInclusive(_list)

        End Sub

        ''' <summary>
        ''' Tells each moved layout, and separately each switchboard, that its index changed from i
        ''' - _step to i, using the same range walk as _post_shift_op_orientation. Both indexes
        ''' become UInt32, so i - _step must not be negative.
        ''' </summary>
        Protected Overridable Sub _post_shift_op_indexes(ByVal _start_index As Int32, ByVal _stop_index As Int32, ByVal _step As Int32, ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM), Optional ByVal _finish As Boolean = True) Implements Primitives.LayoutOM._post_shift_op_indexes
            Dim _layout As Primitives.LayoutOM
            For i As Int32 = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _layout = TryCast(_atoms.Item(i), Primitives.LayoutOM)
                ' Switchboards are skipped here so that the second loop notifies them from
                ' _all_switchboards.
                If Not _layout Is Nothing AndAlso Not TypeOf _layout Is Primitives.SwitchBoardOM Then
                    Dim new_index As UInt32 = i, old_index As UInt32 = i - _step
                    _layout._handle_change_of_index(Me, old_index, new_index)
                End If
            Next
            For i As Int32 = _start_index To _stop_index + _step Step Math.Sign(-_step)
                Dim mb As Primitives.SwitchBoardOM = _all_switchboards(i)
                If Not mb Is Nothing Then
                    Dim new_index As UInt32 = i, old_index As UInt32 = i - _step
                    mb._handle_change_of_index(Me, old_index, new_index)
                End If
            Next
            ' Pass False for _finish when more shifts follow, so that coordinates and switchboard
            ' indexes are rebuilt only once at the end.
            If _finish Then
                _atoms._reset_coords_no_order()
                _reset_switchboards_indexes_internal(_atoms, _managed_switchboards, _all_switchboards, True)
            End If
        End Sub

        ''' <summary>
        ''' Removes up to |_shift_step| tree nodes starting at the spare index, then inserts that
        ''' many new spare nodes at the shifted node's index.
        ''' </summary>
        Protected Sub _fix_nodes(ByVal _shifted_node_index As Int32, ByVal _spare_node_index As Int32, ByVal _shift_step As Int32)
            Dim sign_ As Int32 = Math.Sign(_shift_step)
            Dim abs_ As Int32 = Math.Abs(_shift_step)
            Dim dummies As New System.Collections.Generic.List(Of ElectricalOMCommon.Tree.TreeNode)
            ' Nodes are collected first and removed afterwards, because removing by index inside
            ' this loop would move later nodes down and pick the wrong ones; indexes past the end
            ' are ignored.
            For i As Int32 = 0 To abs_ - 1 Step 1
                If Me.TreeNode.Nodes.Count - 1 >= (_spare_node_index + i) Then
                    dummies.Add(Me.TreeNode.Nodes.Item(_spare_node_index + i))
                End If
            Next
            For Each dummy As ElectricalOMCommon.Tree.TreeNode In dummies
                Me.TreeNode.Nodes.Remove(dummy)
            Next
            Dim _start_n_i As Int32 = _shifted_node_index
            If _spare_node_index < _shifted_node_index Then
                ' When the spare nodes lay before the shifted node and the step is 3, insertion
                ' starts two positions earlier. For example, a spare index of 2, a shifted index
                ' of 8 and a _shift_step of -3 remove nodes 2 to 4 and insert at 6.
                If abs_ = 3 Then
                    _start_n_i = _start_n_i - 2
                End If
            End If
            ' Every spare is inserted at the same index, so each one goes in front of the ones
            ' already added.
            For i As Int32 = 0 To abs_ - 1 Step 1
                Me.TreeNode.Nodes.Insert(_start_n_i, New ElectricalOMCommon.spare)
            Next
        End Sub
#End Region
    End Class
End Namespace
