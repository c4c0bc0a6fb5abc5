' Switches a board between two modes: acting as an extension inside its effective group, or laid
' out on its own. The choice is held in __acting_extension. Nearly every layout, regrow,
' adjustment and drawing override tests that flag. When it is set, the override refreshes Internal
' (_replace_extensions, then Update) and hands the work to the effective group, or to the upstream
' db, at the side and index this board holds there; otherwise it runs the base behaviour. The two
' force routines flip the flags behind an undo checkpoint and then regrow the parent, and the
' three mode flags are carried through mirroring, copying and serialization.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.SettingsManager
Imports PelmeRa.Elements
Imports PelmeRa.MappingManagers
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups

Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports PelmeRa.Layouts.Algo

Namespace Layouts
    
    Partial Public Class BaseExtensionBoard(Of SourceType As {New, FeederOM, Class}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits DynamicExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements ExtensionBoardOM


        ''' <summary>
        ''' Only groups other than SingleSourceOM are realigned. The side is found from this board's
        ''' index in the group, and the group is asked to match orientations only when T1's runtime
        ''' type differs from the type of the orientation on that side; the second argument is True
        ''' exactly when the side is FeederSide.Two.
        ''' </summary>
        Protected Overridable Sub _reorientate_to_parent()
            Dim _g = _effective_group()
            If Not TypeOf _g Is SingleSourceOM Then
                Dim _s = _g._side(_g._index_of(Me))
                If Not T1.GetType() Is _g.Orientation(_s).GetType() Then
                    _g._make_orientation_same(Me, _s = FeederSide.Two, True)
                End If
            End If
        End Sub

        Protected Sub _remove_conductors()
            Me.DeleteConductors()
        End Sub

        Protected Overrides Sub _handle_orientation_for_presentation_mode()
            ' In extension mode the base presentation-mode orientation handling is skipped, so
            ' orientation is left to the parent-group realignment done when extension mode is
            ' forced.
            If Me.__acting_extension Then Return
            MyBase._handle_orientation_for_presentation_mode()
        End Sub

        ''' <summary>
        ''' Enters extension mode. The undo checkpoint comes first so the flag changes and conductor
        ''' removal can be undone together. Internal and the board are updated before realignment
        ''' and the parent regrow, so the parent works from the refreshed geometry.
        ''' </summary>
        Protected Overridable Sub _force_extension_layout_internal()

            Me._check_undo()
            Me.__force_normal_layout = False
            Me._acting_extension = True
            Me._remove_conductors()
            ' The hidden-conductor setting is carried over only when the tree node is a db that
            ' has _HideConductor set.
            If TypeOf Me.TreeNode Is db Then If CType(Me.TreeNode, db)._HideConductor Then _HideConductor(True)
            Me.Internal.Update()
            Me.Update()

            Me._reorientate_to_parent()
            Me._regrow_parent()

        End Sub

        ''' <summary>
        ''' Only sets the mode flags; the layout consequences are left to
        ''' _force_normal_layout_internal, which calls this before detaching from the extension
        ''' cable.
        ''' </summary>
        Protected Overridable Sub _apply_fields_normal_layout() Implements ExtensionBoardOM._apply_fields_normal_layout

            Me.__force_normal_layout = True
            Me._acting_extension = False

        End Sub

        ''' <summary>
        ''' Untethers this board from its group only when a group exists and the upstream db is a
        ''' LeveledOM with at least one level; with no group, a non-leveled upstream or zero levels,
        ''' nothing happens.
        ''' </summary>
        Protected Overridable Sub _force_normal_layout_post_op()
            Dim _up As LeveledOM
            Dim _g = Me._effective_group()
            _up = TryCast(Me._obtain_upstream_db(), LeveledOM)
            If Not _g Is Nothing Then
                If Not _up Is Nothing Then
                    If _up.NumberOfLevels > 0 Then _g._do_the_untether(Me)
                End If
            End If
        End Sub


        ''' <summary>
        ''' Leaves extension mode in a fixed order: an undo checkpoint, the flags, detaching from
        ''' the extension cable parent, leaving manual mode, regrowing the parent, and finally the
        ''' conditional untether.
        ''' </summary>
        Protected Overridable Sub _force_normal_layout_internal()

            Me._check_undo()
            Me._apply_fields_normal_layout()
            Me._remove_extension_cable_parent()
            Me.IsManualMode = False
            Me._regrow_parent()
            Me._force_normal_layout_post_op()

        End Sub

        Public Overrides Sub _mirror(ByVal _cp As ComparableBaseOM)

            MyBase._mirror(_cp)
            ' DirectCast throws if _cp is not the same generic BaseExtensionBoard type; the three
            ' mode flags are copied straight from the backing fields, so the setters' undo
            ' checkpoints are not triggered.
            With DirectCast(_cp, BaseExtensionBoard(Of SourceType, ContainerType))

                Me.__acting_extension = .__acting_extension
                Me.__force_normal_layout = .__force_normal_layout
                Me.__formerly_acting_extension = .__formerly_acting_extension

            End With

        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)

            MyBase._presentation_mode_mirror_post_op(_original)

        End Sub

        ''' <summary>
        ''' __force_normal_layout is stored under the key "__force_extension", and the deserializing
        ''' constructor reads that same key, so the two must stay in step for saved data to load
        ''' back.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo,
                                           ByVal context As System.Runtime.Serialization.StreamingContext)

            MyBase.GetObjectData(info, context)

            info.AddValue("__acting_extension", Me.__acting_extension)
            info.AddValue("__force_extension", Me.__force_normal_layout)
            info.AddValue("__formerly_acting_extension", Me.__formerly_acting_extension)

        End Sub

        ''' <summary>
        ''' When BetaVersionOldOpening is set, the mode flags are left at False. Otherwise the
        ''' entries are scanned by name, so data lacking any of the three keys loads with that flag
        ''' left False rather than failing on a missing value.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)

            MyBase.New(info, context)
            If ElectricalOMCommon.Functions.BetaVersionOldOpening Then Return
            For Each entry As SerializationEntry In info

                If entry.Name = "__acting_extension" Then
                    Me.__acting_extension = CBool(info.GetValue("__acting_extension", GetType(Boolean)))
                ElseIf entry.Name = "__force_extension" Then
                    Me.__force_normal_layout = CBool(info.GetValue("__force_extension", GetType(Boolean)))
                ElseIf entry.Name = "__formerly_acting_extension" Then
                    Me.__formerly_acting_extension = CBool(info.GetValue("__formerly_acting_extension", GetType(Boolean)))
                End If
            Next

        End Sub

        ''' <summary>
        ''' Unlike the overload that takes an InitializationMethod, this copy constructor always
        ''' resets __formerly_acting_extension to False and copies only the other two flags.
        ''' </summary>
        Public Sub New(ByVal cp As BaseExtensionBoard(Of SourceType, ContainerType))

            MyBase.New(cp)
            Me.__acting_extension = cp.__acting_extension
            Me.__force_normal_layout = cp.__force_normal_layout
            Me.__formerly_acting_extension = False

        End Sub

        Public Sub New(ByVal cp As BaseExtensionBoard(Of SourceType, ContainerType), ByVal _initialization_method As InitializationMethod)

            MyBase.New(cp, _initialization_method)
            Me.__acting_extension = cp.__acting_extension
            Me.__force_normal_layout = cp.__force_normal_layout
            Me.__formerly_acting_extension = cp.__formerly_acting_extension

        End Sub

        Public Sub New(ByVal source_kind As String)

            MyBase.New(source_kind)

        End Sub

        ''' <summary>
        ''' When a node is added to a board in extension mode that has a group, the new layout is
        ''' placed on the upstream leveled db. A layout that is not itself an extension is
        ''' untethered and placed as a distribution circuit on FeederSide.One. An extension layout
        ''' instead has its own distribution circuits untethered. Nothing runs while Copying, and
        ''' that early return also skips the base call.
        ''' </summary>
        Protected Overrides Sub _added_post_op_finally(ByVal node As ElectricalOMCommon.Tree.TreeNode)

            If Me.Copying Then Return

            If Me._acting_extension Then
                If Not Me._effective_group() Is Nothing Then
                    Dim layout As LayoutOM
                    layout = TryCast(node.ExtendedTag, LayoutOM)
                    If layout IsNot Nothing Then
                        If Not layout._acting_extension Then
                            Dim _supply_layout = Me._obtain_upstream_db()
                            Dim _l = TryCast(_supply_layout, LeveledOM)
                            ' NumberOfLevels is used as a Boolean here, so any non-zero level
                            ' count counts as True.
                            If _l IsNot Nothing AndAlso _l.NumberOfLevels Then
                                Dim _b = TryCast(layout, SwitchBoardOM)
                                Dim _index As UInteger
                                Dim _way, _terminal As gPoint
                                layout.Untethered = True
                                ' A switchboard is resolved to its central switchboard first. Its
                                ' supply index selects the terminal, and LayoutManagerFromIndex
                                ' selects the way on this board's Internal.
                                If _b IsNot Nothing Then
                                    _b = _b._obtain_central_switchboard()
                                    _index = _b.LayoutManagerSupplyIndex
                                    _terminal = DirectCast(_b, CircuitOM).Terminal(Me, _index)
                                    _way = Me.Internal.Way(_b.LayoutManagerFromIndex)
                                    _b._handle_untether_internal()
                                Else
                                    ' For a plain circuit the terminal is taken at index 0 with no
                                    ' reference circuit, and the way comes from the circuit's
                                    ' position in this board; DirectCast throws if ExtendedTag is
                                    ' not a CircuitOM.
                                    Dim _circuit = DirectCast(node.ExtendedTag, CircuitOM)
                                    _index = 0
                                    _terminal = _circuit.Terminal(Nothing, _index)
                                    _way = Me.Internal.Way(Me._index_of(_circuit))
                                    Me._do_the_untether(_circuit)
                                End If
                                _l._place_distribution_circuit_internal(DirectCast(_supply_layout, LayoutOM), FeederSide.One,
                                                                        _way, _terminal, DirectCast(layout, CircuitOM))

                            End If
                        Else
                            Dim _supply_layout = Me._obtain_upstream_db()
                            Dim _l = TryCast(_supply_layout, LeveledOM)
                            If _l IsNot Nothing AndAlso _l.NumberOfLevels Then
                                layout._untether_distribution_circuits(True)
                            End If
                        End If
                    End If
                End If

            End If

            MyBase._added_post_op_finally(node)

        End Sub

        Public Overrides Sub LayoutFinalCircuit(ByVal circuit As CircuitOM, ByVal _circuit_index As UInteger, Optional ByVal _handle_adjustment As Boolean = True)

            ' In CompactedMode only circuits with _forced_display are laid out; every other
            ' circuit returns before either path runs.
            If CompactedMode Then
                If Not circuit._forced_display Then Return
            End If
            If Me._acting_extension Then
                Me.Update()
                ' DirectCast passes Nothing through, so a missing group is caught by the check
                ' below, but a group that is not ExtendableOM throws. The group always receives
                ' True for adjustment, whatever _handle_adjustment was.
                Dim _g = DirectCast(Me._effective_group(), ExtendableOM)
                If _g IsNot Nothing Then
                    _g.LayoutFinalCircuitFromExtensionBoard(circuit, _circuit_index, Me, CUInt(Me._effective_group()._index_of_incl(Me)), True)
                End If
            Else
                MyBase.LayoutFinalCircuit(circuit, _circuit_index, _handle_adjustment)
            End If

        End Sub

        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM)

            If Me._acting_extension Then
                Dim _g = DirectCast(Me._effective_group(), ExtendableOM)
                Me.Internal._replace_extensions()
                Me.Update()
                If _g IsNot Nothing Then
                    Dim _index = Me._effective_group()._index_of_incl(Me)
                    ' The circuit's index is looked up among Atoms first and then among
                    ' ManagedSwitchboards. The group is given the index together with this board's
                    ' index counted by _index_of_incl.
                    Dim index = Me.Atoms.IndexOf(circuit)
                    If index = -1 Then index = Me.ManagedSwitchboards.IndexOf(circuit)

                    _g.LayoutDistributionCircuitFromExtensionBoard(circuit, index, Me, _index)
                End If

            Else
                MyBase.LayoutDistributionCircuit(circuit)
            End If

        End Sub

        ''' <summary>
        ''' Unlike the overload above, Internal is refreshed before the group is fetched, and the
        ''' caller's index is passed on without any lookup.
        ''' </summary>
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM, ByVal _circuit_index As UInteger)

            If Me._acting_extension Then
                Me.Internal._replace_extensions()
                Me.Update()
                Dim _g = DirectCast(Me._effective_group(), ExtendableOM)
                If _g IsNot Nothing Then
                    Dim _index = Me._effective_group()._index_of_incl(Me)
                    _g.LayoutDistributionCircuitFromExtensionBoard(circuit, _circuit_index, Me, _index)
                End If

            Else
                MyBase.LayoutDistributionCircuit(circuit, _circuit_index)
            End If

        End Sub

        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)

            ' In extension mode no layout is done here; the request becomes a need-layout signal,
            ' which sends this board to its group.
            If Me._acting_extension Then
                Me.RaiseNeedLayout()
            Else
                MyBase.Layout(_final_circuits)
            End If

        End Sub

        Public Overrides Sub Layout(ByVal _side As FeederSide, Optional ByVal _final_circuits As Boolean = True)

            If Me._acting_extension Then
                Me.RaiseNeedLayout()
            Else
                MyBase.Layout(_side, _final_circuits)
            End If

        End Sub

        ''' <summary>
        ''' In extension mode the board is sent to the group only when _no_need_layout is False and
        ''' a group exists, and Internal is refreshed in every case. Normal mode goes through
        ''' _RaiseNeedLayoutInternal.
        ''' </summary>
        Public Overrides Sub RaiseNeedLayout()
            If Me._acting_extension Then
                Dim _g = Me._effective_group()
                Me.Internal._replace_extensions()
                Me.Update()
                If Not Me._no_need_layout Then
                    If Not _g Is Nothing Then
                        _g._SendForLayout(Me)
                    End If
                End If
            Else
                Me._RaiseNeedLayoutInternal()
            End If
        End Sub

        Protected Overrides Function _condition_to_raise_draw_conductor() As Boolean
            ' And is not short-circuiting, so the base condition is always evaluated before the
            ' mode flag is checked.
            Return MyBase._condition_to_raise_draw_conductor() And (Not Me._acting_extension)
        End Function

        Public Overrides Sub DrawConductor(ByVal who As CircuitOM)

            ' An acting extension draws no conductors of its own, matching the conductor removal
            ' done when extension mode is forced.
            If Me._acting_extension Then Return
            MyBase.DrawConductor(who)

        End Sub

        ''' <summary>
        ''' In extension mode the upstream layout's side-specific group-drawing function runs first.
        ''' It is given the managed dbs on the upstream side and the upstream's pX/pY, and the base
        ''' drawing runs afterwards. If any step throws, only the base drawing runs, so the upstream
        ''' part is silently dropped.
        ''' </summary>
        Public Overrides Sub DrawConductorGroups(ByVal who As CircuitOM)
            Dim _upstream_layout As LayoutOM, _upstream_circuit_index As UInteger, _upstream_side As FeederSide, _triplets As List(Of Triplet)
            If Me._acting_extension Then
                Try
                    Me._upstream_index(_upstream_layout, _upstream_circuit_index, _upstream_side)
                    Dim _dbs = _upstream_layout._obtain_managed_dbs(_triplets, _upstream_side, False)
                    _upstream_layout._func_draw_conductor_groups(_upstream_side).Invoke(_dbs, _upstream_layout, Me, _upstream_layout.pX, _upstream_layout.pY, who)
                    MyBase.DrawConductorGroups(who)
                Catch ex As Exception
                    MyBase.DrawConductorGroups(who)
                End Try
            Else
                MyBase.DrawConductorGroups(who)
            End If

        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As CircuitOM)

            If Me._acting_extension Then
                ' A circuit being replaced is drawn through this board's own group drawing; any
                ' other circuit is handed to the upstream db in auto mode, or skipped when there
                ' is no upstream.
                If who.UndergoingReplacement Then
                    Me.DrawConductorGroups(who)
                Else
                    Dim _upstream = Me._obtain_upstream_db()
                    If Not _upstream Is Nothing Then _upstream.DrawConductorGroupsAutoMode(who)
                End If
            Else
                MyBase.DrawConductorGroupsAutoMode(who)
            End If

        End Sub

        ''' <summary>
        ''' Need-layout raising and the after-layout handler are suspended during the base regrow
        ''' and Update. They are re-enabled with the values the Disable calls returned.
        ''' </summary>
        Protected Overridable Sub _RegrowInternal()

            Dim _g = Me.DisableRaiseNeedLayout,
                _g1 = Me.DisableLayoutHandlerAfter
            MyBase._Regrow()
            Me.Update()
            Me.EnableRaiseNeedLayout(_g)
            Me.EnableLayoutHandlerAfter(_g1)

        End Sub

        Protected Overridable Function _condition_no_raise_need_layout() As Boolean
            Return Me._acting_extension
        End Function

        Public Overrides Sub _Regrow()

            ' In extension mode layout, need-layout raising and conductor drawing are all
            ' suspended while the board regrows and replaces its extensions. Only after they are
            ' re-enabled is the parent group regrown, so the group works with the final size.
            If Me._acting_extension Then
                Dim _g = Me.DisableLayout,
                    _g1 = Me.DisableRaiseNeedLayout,
                    _g3 = Me.DisableRaiseDrawConductor
                Me._RegrowInternal()
                Me.Internal._replace_extensions()
                Me.EnableLayout(_g)
                Me.EnableRaiseNeedLayout(_g1)
                Me.EnableRaiseDrawConductor(_g3)
                Dim _parent = Me._effective_group()
                If Not _parent Is Nothing Then _parent.Regrow()
            Else
                MyBase._Regrow()
            End If

        End Sub

        Protected Overrides Sub _d(ByVal circuit As CircuitOM, Optional ByVal _do_clean_up As Boolean = True)

            ' In extension mode the distribution-circuit layout is rerouted through the group, and
            ' _do_clean_up has no effect.
            If Me._acting_extension Then
                Me.LayoutDistributionCircuit(circuit)
            Else

                MyBase._d(circuit, _do_clean_up)
            End If

        End Sub

        Protected Overrides Sub _d(ByVal circuit As CircuitOM, ByVal index As UInteger, Optional ByVal _do_clean_up As Boolean = True)
            If Me._acting_extension Then
                Me.LayoutDistributionCircuit(circuit, index)
            Else
                MyBase._d(circuit, index, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub _l(ByVal _final_circuits As Boolean, Optional ByVal _do_clean_up As Boolean = True)

            ' The group runs layout for the side on which this board sits in the group, not a side
            ' chosen by the caller.
            If Me._acting_extension Then
                Dim _g = Me._effective_group()
                Me.Internal._replace_extensions()
                Me.Update()
                If Not _g Is Nothing Then
                    _g._RunLayout(_g._side(_g._index_of_incl(Me)), _final_circuits)
                End If
            Else
                MyBase._l(_final_circuits, _do_clean_up)
            End If

        End Sub

        Protected Overrides Sub _l(ByVal _final_circuits As Boolean, ByVal _side As FeederSide, Optional ByVal _do_clean_up As Boolean = True)

            If Me._acting_extension Then
                Dim _g = Me._effective_group()
                ' The _side argument only limits which extensions are replaced; the group layout
                ' still uses this board's own side in the group.
                Me.Internal._replace_extensions(_side)
                Me.Update()
                If Not _g Is Nothing Then
                    _g._RunLayout(_g._side(_g._index_of_incl(Me)), _final_circuits)
                End If
            Else
                MyBase._l(_final_circuits, _side, _do_clean_up)
            End If

        End Sub

        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As FeederSide = FeederSide.One)

            ' In extension mode the caller's _side is ignored and the adjustment runs on the group
            ' at this board's side there.
            If Me._acting_extension Then
                Dim _g = Me._effective_group()
                Me.Internal._replace_extensions()
                Me.Update()
                If Not _g Is Nothing Then
                    _g._HandleAdjustmentDistributionCircuits(_g._side(_g._index_of_incl(Me)))
                End If
            Else
                MyBase._HandleAdjustmentDistributionCircuits(_side)
            End If

        End Sub

        Public Overrides Sub _HandleAdjustment(Optional ByVal _side As FeederSide = FeederSide.One)

            ' Same forwarding as for distribution-circuit adjustment; the default FeederSide.One
            ' applies only in normal mode.
            If Me._acting_extension Then
                Dim _g = Me._effective_group()
                Me.Internal._replace_extensions()
                Me.Update()
                If Not _g Is Nothing Then
                    _g._HandleAdjustment(_g._side(_g._index_of_incl(Me)))
                End If
            Else
                MyBase._HandleAdjustment(_side)
            End If

        End Sub

        Public Overrides Sub _finish_undo_redo()

            MyBase._finish_undo_redo()
            ' After the base undo/redo, the group's extension container is rebuilt. DirectCast
            ' throws if the group is not ExtendableOM.
            If Me._acting_extension Then
                Dim _g = Me._effective_group()
                If Not _g Is Nothing Then
                    Dim _sb = DirectCast(_g, ExtendableOM)
                    _sb._fill_extensions_container()
                End If
            End If

        End Sub

        Public Overrides Sub _padding_adjustment_handler()

            If Me._acting_extension Then
                Dim _g = Me._effective_group()
                If Not _g Is Nothing Then _g._padding_adjustment_handler()
            Else
                MyBase._padding_adjustment_handler()
            End If

        End Sub

        ''' <summary>
        ''' Works recursively. Nested extension boards on FeederSide.One place their final circuits
        ''' into the same list first, then this board places its own Atoms within _source_box at
        ''' fpX/fpY. Only its non-group atoms are added afterwards, so the list holds nested boards'
        ''' circuits ahead of this board's.
        ''' </summary>
        Public Overrides Sub _layout_final_circuits(ByVal _source_box As Box, ByVal _final_circuits As List(Of CircuitOM)) Implements Primitives.ExtensionBoardOM._layout_final_circuits

            Dim _layout As ExtensionBoardOM

            For Each _layout In Me._iterate_extension_boards(FeederSide.One)
                _layout._layout_final_circuits(_source_box, _final_circuits)
            Next

            Me._playout_final_circuits_extension_board(Me.Atoms, Me.Internal, Me.fpX, Me.fpY, _source_box)
            _final_circuits.AddRange(Me.Atoms.Where(Function(ByVal _circuit As CircuitOM) TypeOf _circuit IsNot GroupOM))

        End Sub

        Public Overrides Sub _draw_conductors_extension_board() Implements Primitives.ExtensionBoardOM._draw_conductors_extension_board

            Dim _circuit As CircuitOM

            ' An empty Atoms gives the range 0 To -1, so the loop does not run. Entries for which
            ' _circuit_extended returns Nothing are skipped.
            For _index As Integer = 0 To CInt(Me.Atoms.Length - 1)
                _circuit = Me._circuit_extended(_index, False)
                If Not _circuit Is Nothing Then

                    ' Nested extension boards draw their own conductors recursively, groups are
                    ' skipped, and every other circuit is drawn through this board's Atoms and
                    ' Internal.
                    If Helper._is_extension(_circuit) Then

                        CType(_circuit, ExtensionBoardOM)._draw_conductors_extension_board()

                    ElseIf Not TypeOf _circuit Is GroupOM Then

                        Me._pdraw_conductor(Me.Atoms, Me.Internal, _circuit)

                    End If

                End If
            Next

        End Sub

        Public Overrides Property _acting_extension() As Boolean Implements ExtensionBoardOM._acting_extension
            Get
                Return Me.__acting_extension
            End Get
            Set(ByVal value As Boolean)
                ' The undo checkpoint is taken only on a real change, so assigning the current
                ' value records nothing.
                If Me.__acting_extension <> value Then
                    Me._check_undo()
                    Me.__acting_extension = value
                End If
            End Set
        End Property


        ''' <summary>
        ''' Declared Shadows, so a call made through a base-class reference reaches the base member,
        ''' while calls through ExtensionBoardOM reach this one; the setter records undo only on
        ''' change.
        ''' </summary>
        Public Shadows Property _formerly_acting_extension() As Boolean Implements ExtensionBoardOM._formerly_acting_extension
            Get
                Return Me.__formerly_acting_extension
            End Get
            Set(ByVal value As Boolean)
                If value <> Me.__formerly_acting_extension Then
                    Me._check_undo()
                    Me.__formerly_acting_extension = value
                End If
            End Set
        End Property

        Public Overrides Sub _switchboards_padding_information(ByVal _source As LayoutOM,
                                                     ByVal _switchboard As SwitchBoardOM,
                                                     ByRef _display_index As UInteger,
                                                     ByRef _display_length As UInteger,
                                                     Optional ByVal _side As FeederSide = FeederSide.One)
            ' The three locals are declared without a type and so are Object, which makes the
            ' calls below late-bound.
            Dim _upstream, _upstream_circuit_index, _upstream_side
            ' In extension mode the padding information comes from the upstream layout on the
            ' upstream side, and the caller's _side is ignored.
            If Me._acting_extension Then
                Me._upstream_index(_upstream, _upstream_circuit_index, _upstream_side)
                _upstream._switchboards_padding_information(_source, _switchboard, _display_index, _display_length, _upstream_side)
            Else
                MyBase._switchboards_padding_information(_source, _switchboard, _display_index, _display_length, _side)
            End If

        End Sub

        Public Overrides Function _should_appear_in_presentation_mode() As Boolean

            ' A board in normal mode always appears in presentation mode; an acting extension
            ' appears only when it has groups.
            If Not Me._acting_extension Then Return True
            If Me._has_groups Then Return True
            Return False

        End Function


    End Class

End Namespace
