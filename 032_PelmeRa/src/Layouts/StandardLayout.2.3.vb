Namespace Layouts
    <Serializable>
    Partial Public MustInherit Class StandardLayout(Of SourceType As {New, Class, Primitives.FeederOM})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Rebuilds this row as a busbar when _new &gt; 0, otherwise as a DIN rail. _new 1 or 3
        ''' also reverses the target, and 1 or 2 makes it alternating. Returns the new layout, which
        ''' takes over this row's tree node and its index in the group.
        ''' </summary>
        Public Function RecreateDB(_new As UInteger, Optional _conversion_operation As Boolean = False) As Object

            _check_undo()

            Dim lvel = TryCast(Me, Primitives.LeveledOM)
            Dim _leveled_backup As Object = Nothing
            If lvel IsNot Nothing Then
                ' The lower levels are copied before preparation so they can be marked deleted and
                ' removed from the active layout after RemoveFigure.
                _leveled_backup = New List(Of VDFTypes.LowerLeveledFeeder)(lvel.LowerLevels)
            End If

            _prepare_for_recreation()

            Dim _root_container As RootContainer = _obtain_root_container()

            'accomodating in all switchboards
            Dim _new_guid As Guid = Guid.NewGuid

            Dim _all_copy = AllSwitchboards.ActualStore.Clone

            Dim cp = TryCast(Atoms, Groups.ContainerPair(Of Primitives.CircuitOM))
            Dim _half_length_selected As Boolean = False
            Dim _selected_length As UInteger
            Dim _alternating_applied As Boolean
            Dim _source_alternating As Boolean

            Dim wcp = TryCast(Atoms, Groups.WaysContainerPair(Of Primitives.CircuitOM))

            Dim _reverse As Boolean

            ' Read before the group is removed from the root container. It is reused later to
            ' decide the layer replacement, the layer copy and the label rebuild.
            Dim __contained = CType(_root_container._contains_key(Me), Boolean)

            Dim _element = CType(TreeNode, ElectricalOMCommon.element)

            ' CalcsApplied is saved here and set as ApplyCalcsFlag once the new circuit is in the
            ' group.
            _reverse = _element.CalcsApplied

            If cp IsNot Nothing Then
                _half_length_selected = True
                _selected_length = cp.HalfLength
            ElseIf wcp IsNot Nothing Then
                _half_length_selected = True
                _selected_length = wcp.HalfLength
            End If

            Dim _recreate_target As Primitives.LayoutOM

            Dim _change_ways As Boolean = False

            If _new > 0 Then
                _change_ways = True
                _recreate_target = BusBarFromPhase()

                _set_kind(_recreate_target.Internal, CType(CType(TreeNode, ElectricalOMCommon.db).kind, UShort))
            Else
                _recreate_target = DinRailFromPhase()
            End If

            CType(_recreate_target, Primitives.CircuitOM).Phase = Me.Phase

            Dim _target_internal = _recreate_target.Internal

            _root_container._remove_group_all_below(Me)

            Dim g As Object = Me.Group

            ' The index is taken before removal so the target can be reinserted at the same place.
            Dim __rnode As UInteger = g.List.IndexOf(Me)

            CType(g, Primitives.LayoutOM)._RemoveNoLayout(CType(Me, Primitives.CircuitOM), False)
            If __contained Then
                _root_container._replace_circuit_layer(Me, _recreate_target)
            End If

            Dim _disable_install_devices = g.DisableInstallDevices

            RemoveFigure()

            If _leveled_backup IsNot Nothing Then
                For Each l In _leveled_backup
                    l.Deleted = True
                    CType(Me, BasicLayout(Of SourceType)).Document.ActiveLayOut.Entities.RemoveItem(l)
                Next
            End If

            Dim __treenode As Object = Me.TreeNode
            Dim __circuit = CType(_recreate_target, Primitives.CircuitOM)

            __circuit.TreeNode = __treenode

            ' The tree node now points at the target, so the node follows the replacement.
            __treenode.ExtendedTag = _recreate_target

            Dim _disable_regrow As Guid = Nothing

            ' Regrow is disabled only for dynamic groups, which matches the re-enable and Regrow
            ' further down.
            If TypeOf g Is Primitives.DynamicOM Then
                _disable_regrow = g.DisableRegrow()
            End If

            ' Group layout stays disabled while the target is populated. It is enabled again only
            ' near the end, after the target has regrown.
            Dim _disable_layout As Guid = g.DisableLayout()
            Dim _disable_raise_above = _recreate_target.DisableRaiseDrawConductorAbove
            Dim _disable_raise = _recreate_target.DisableRaiseDrawConductor


            g._AddNoLayout(_recreate_target, __rnode)

            _element.ApplyCalcsFlag = _reverse
            __circuit._general_label(_element.getDescriptionForSchematic)

            If _disable_install_devices IsNot Nothing Then
                g.EnableInstallDevices(_disable_install_devices)
            End If

            Dim _disable_layout_final As Guid
            Dim _disable_regrow_final As Guid
            Dim _disable_install_devices_final As Guid
            Dim _disable_layouthandlerafter_final As Guid

            ' The target's own layout, regrow, device install and after-layout handler are
            ' suspended here. Each is released below in a fixed order, with devices first and the
            ' after-layout handler last.
            _disable_layout_final = _recreate_target.DisableLayout
            _disable_regrow_final = _recreate_target.DisableRegrow
            _disable_install_devices_final = _recreate_target.DisableInstallDevices
            _disable_layouthandlerafter_final = _recreate_target.DisableLayoutHandlerAfter

            ' Sized to the source atom count so every transferred position has a slot.
            _recreate_target.Resize(Me.Atoms.Length)

            _make_default_orientation_bus_bar(_recreate_target)

            If _new = 1 Or _new = 3 Then
                _target_internal.Reversed = True
            End If

            If _new = 1 Or _new = 2 Then
                _target_internal.Alternating = True
                _alternating_applied = True
            End If

            If _half_length_selected Then
                ' Only paired sources can be read as alternating. Any other source is treated as
                ' one sequence.
                _source_alternating = Internal.Alternating
            End If

            If Not _conversion_operation Then
                CType(__circuit, Primitives.CircuitOM).LayoutDependentReceiver(CType(g.Orientation, Algo.Relative))
            Else
                ' A conversion orients dependents by the mirrored absolute orientation of the
                ' source instead of by the group orientation.
                CType(__circuit, Primitives.CircuitOM).LayoutDependentReceiver(Algo._mirror(CType(Internal.AbsoluteOrientation, Algo.Relative)))
            End If


            If __contained Then
                CType(_recreate_target, Primitives.BaseOM).Layer(False) = Me.Layer(False)
                CType(CType(_recreate_target, Primitives.CircuitOM), Primitives.CircuitOM).DeleteConductors()
            End If

            Dim __new_l As UInteger
            If _change_ways Then
                __new_l = CType(_recreate_target.List, Object).HalfLength
            End If

            Dim __corr As Func(Of UInteger, UInteger) = Nothing

            If Not _conversion_operation Then
                ' Maps a source position to a target position. Example: with an alternating
                ' source, i=5 is on the right side at side index 2; an alternating target gives 5,
                ' and a split target with __new_l=4 gives 6. With a split source of
                ' _selected_length=3, i=4 is on the right at side index 1, giving 3 when
                ' alternating or 5 when __new_l=4.
                __corr = Function(_i As UInteger) As UInteger
                             Dim __side_index As UInteger = _i
                             Dim __right_side As Boolean = False
                             If _source_alternating Then
                                 __right_side = (_i Mod 2UI) = 1UI
                                 __side_index = _i \ 2UI
                             ElseIf _selected_length > 0UI AndAlso _i >= _selected_length Then
                                 __right_side = True
                                 __side_index = _i - _selected_length
                             End If
                             If _alternating_applied Then
                                 Return __side_index * 2UI + If(__right_side, 1UI, 0UI)
                             End If
                             ' A DIN rail leaves __new_l at 0 and is never alternating, so its
                             ' positions stay unchanged.
                             If __new_l = 0UI Then
                                 Return _i
                             End If
                             If __right_side Then
                                 Return __new_l + __side_index
                             End If
                             Return __side_index
                         End Function
            Else
                ' A conversion keeps every position index as it is.
                __corr = Function(_i) _i
            End If

            For Each __item In _position_information(False)

                Dim __position As UInteger = __item._index
                Dim __new_position As UInteger

                Dim __new_circuit = _circuit_extended(__position, False)

                ' This same mapping drives the device copy, the three list transfers and the
                ' downstream index change, so all of them stay aligned.
                __new_position = __corr(__position)

                Dim __lindex As UInteger = _recreate_target._internal_index(__new_position)
                Dim __lside As VDFTypes.FeederSide = _recreate_target._side(__new_position)

                Dim _org As UInteger = _internal_index(__position)
                Dim _org_side As VDFTypes.FeederSide = _side(__position)

                _target_internal._copy_devices_at(Me.Internal, _org, __lindex, _org_side, __lside)

                'transfer
                _recreate_target.List._transfer_from(Me.List, __position, __new_position)
                _recreate_target.ListSwitchboards._transfer_from(Me.ListSwitchboards, __position, __new_position)
                _recreate_target.ListAllSwitchboards._transfer_from(Me.ListAllSwitchboards, __position, __new_position)

                If __item._circuit IsNot Nothing Then
                    Dim __lay = TryCast(__item._circuit, Primitives.LayoutOM)
                    If __lay Is Nothing OrElse Not __lay.Untethered Then
                        Dim sb = TryCast(__item._circuit, Primitives.SwitchBoardOM)
                        If sb IsNot Nothing Then
                            ' A switchboard managed by this row loses its conductor padding only
                            ' when it is central and starts at this index. Boards managed by
                            ' another layout always lose it when they are layouts. Untethered
                            ' layouts are left untouched.
                            If sb.LayoutManager Is Me Then

                                __item._circuit.IsManualMode = False
                                If sb._is_central AndAlso __item._index = sb.LayoutManagerFromIndex Then
                                    __lay._remove_conductor_padding(Me, __item._index)
                                End If
                            Else
                                __item._circuit.IsManualMode = False
                                If __lay IsNot Nothing Then
                                    __lay._remove_conductor_padding(Me, __item._index)
                                End If
                            End If
                        End If
                    End If
                End If


            Next

            Dim ___circuit = CType(_recreate_target, Primitives.CircuitOM)

            _recreate_target.MakeNonFloating()
            _recreate_target._mirror_padding(Me)
            _copy_vdgroup_items_to(vdGroup, _recreate_target.vdGroup, Internal)

            _recreate_target._add_vdgroup_items_upstream()

            _recreate_target._reset_downstream_group(Me)
            _recreate_target._downstream_change_of_index(__corr)

            _recreate_target.List._reset_coords_no_order(0UI, Nothing)
            _recreate_target.ListSwitchboards._reset_coords_no_order(0UI, Nothing)

            CType(_recreate_target, Primitives.GroupOM)._add_group_coord_below(Nothing)

            _recreate_target._add_group_all_below()

            _recreate_target.EnableInstallDevices(_disable_install_devices_final)
            ' Conductor paddings are translated between the source and target ECS matrices.
            _recreate_target._copy_from_conductor_paddings(Me, Internal.ECSMatrix, _recreate_target.Internal.ECSMatrix)

            _target_internal._copy_contact_devices(Me.Internal)

            _recreate_target._padding_adjustment_handler()

            _recreate_target.EnableLayout(_disable_layout_final)

            _recreate_target.EnableRegrow(_disable_regrow_final)
            _recreate_target.AddFigure()
            _recreate_target.ReorientateDependentsPreserveUntether()
            _recreate_target.CompactedMode = Me.CompactedMode
            _move_board_to_location(_recreate_target)

            ' Manual mode and the untethered flag are copied only after the figure has been added
            ' and the dependents reoriented.
            ___circuit.IsManualMode = Me.IsManualMode
            _recreate_target.Untethered = Me.Untethered

            _recreate_target.Regrow()

            _recreate_target.EnableLayoutHandlerAfter(_disable_layouthandlerafter_final)
            _recreate_target.EnableRaiseDrawConductor(_disable_raise)
            _recreate_target.EnableRaiseDrawConductorAbove(_disable_raise_above)
            g.EnableLayout(_disable_layout)

            If TypeOf g Is Primitives.DynamicOM Then
                g.EnableRegrow(_disable_regrow)
                g.Regrow()
            Else
                g._SendForLayout(_recreate_target)
            End If

            ' Only a manual-mode target redraws its conductors here.
            If ___circuit.IsManualMode Then
                ___circuit.RaiseDrawConductor()
            End If

            If __contained Then
                CType(_recreate_target, Primitives.CircuitOM)._recreate_db_labels()
            End If

            _recreate_db_labels()

            Dim _nbox = _recreate_target.BoundingBox

            Dim __doc = _root_container._doc
            ' Zooms to the new row, then enlarges the view by a quarter for margin, so a view size
            ' of 400 becomes 500.
            __doc.ZoomWindow(_nbox.Min, _nbox.Max)
            __doc.ViewSize *= 1.25

            ' The undo state carries over to the replacement.
            _recreate_target._undo_active = _undo_active

            Return _recreate_target

        End Function

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(Doc As Object)

            MyBase.New(Doc)

            Source.LayoutDependentFigure(T1)

        End Sub


        Public Sub New()

            MyBase.New()
            Source.LayoutDependentFigure(T1)

        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            Source.LayoutDependentFigure(T1)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)

            MyBase.New(source_kind)
            Source.LayoutDependentFigure(_T1)

        End Sub

        Public Sub New(cp As StandardLayout(Of SourceType))
            MyBase.New(CType(cp, BasicLayout(Of SourceType)))
        End Sub

        Public Sub New(cp As StandardLayout(Of SourceType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        ''' <summary>
        ''' T1 is the internal orientation and T2 its mirror. The constructors pass T1, or the given
        ''' orientation, to the source figure.
        ''' </summary>
        Protected ReadOnly Property T1 As Algo.Relative
            Get
                Return Me.Internal._orientation
            End Get
        End Property

        Protected ReadOnly Property T2 As Algo.Relative
            Get
                Return Algo._mirror(T1)
            End Get
        End Property

        Protected Overridable Function _initialize_bridge() As Boolean

            ' Single-phase layouts get no bridge.
            If _single_ph() Then
                Return False
            End If
            Return True
        End Function


        ''' <summary>
        ''' Every device in the list, in list order, is passed through Clone, prepared for the side
        ''' and installed at _in_index + _lindex. An empty list installs nothing.
        ''' </summary>
        Protected Overridable Sub _initialize_devices_internal(_list As LinkedList(Of VDFTypes.BaseShape), _in_index As UInteger, _lindex As UInteger, _side As VDFTypes.FeederSide)

            If _list.First IsNot Nothing Then

                Dim _current = _list.First
                Dim _copy_device = _current.Value.Clone

                Internal._prepare_device_for_orientation(_copy_device, _side)
                Internal._install_device_q(_copy_device, _in_index + _lindex, _side)

                Do While _current.Next IsNot Nothing

                    _current = _current.Next
                    _copy_device = _current.Value.Clone

                    Internal._prepare_device_for_orientation(_copy_device, _side)
                    Internal._install_device_q(_copy_device, _in_index + _lindex, _side)


                Loop

            End If

        End Sub

        ''' <summary>
        ''' True only when the following node is a Device flagged SpecialDevice. A last node or a
        ''' non-device gives False.
        ''' </summary>
        Protected Function _next_node_is_special(_node As LinkedListNode(Of VDFTypes.BaseShape)) As Boolean

            If _node.Next IsNot Nothing Then
                Dim _dev_next = TryCast(_node.Next.Value, VDFTypes.Device)
                If _dev_next IsNot Nothing Then
                    Dim type = _dev_next._grip_selection_type
                    Return type.HasFlag(Primitives.GripSelection.SpecialDevice)
                End If
            End If

            Return False

        End Function

    End Class


End Namespace
