Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Geometry

Namespace Layouts

    <Serializable>
    Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Rebuilds this layout as a new one and returns it. _new above 0 gives a busbar and 0
        ''' gives a DIN rail. _new 1 is reversed and alternating, 2 is alternating only, and 3 is
        ''' reversed only. _conversion_operation keeps pole numbering and mirrors the internal
        ''' orientation.
        ''' </summary>
        Public Function RecreateDB(_new As UInteger, Optional _conversion_operation As Boolean = False)
            _check_undo()

            Dim _leveled As LeveledOM = TryCast(Me, LeveledOM)

            Dim lst_level As Object = Nothing
            If _leveled IsNot Nothing Then
                ' The lower levels are copied into a new list before preparation, so the removal
                ' loop further down works on that copy.
                lst_level = New List(Of VDFTypes.LowerLeveledFeeder)(_leveled.LowerLevels)
            End If

            _prepare_for_recreation()

            Dim _root_container As RootContainer = _obtain_root_container()

            Dim _old_index As UInt32,
                _new_internal_index As UInt32,
                _old_pole As UInt32
            Dim _old_side As FeederSide,
                _new_side As FeederSide

            Dim _rmmd = AllSwitchboards.ActualStore.Clone

            Dim _contr_pair As ContainerPair(Of CircuitOM) = TryCast(Atoms, ContainerPair(Of CircuitOM))
            Dim _ways_contain_pair As WaysContainerPair(Of CircuitOM) = TryCast(Atoms, WaysContainerPair(Of CircuitOM))

            Dim _is_pair As Boolean = False
            Dim _new_pair As UInt32
            Dim _alternating As Boolean
            Dim _was_alternating As Boolean

            Dim _passed_through_bar As Boolean = False
            Dim _new_brings As UInt32

            Dim _laff As LayoutOM

            ' Root membership is read before this layout leaves its group, and later steps that
            ' apply only to root layouts use this value.
            Dim _in_root As Boolean = _root_container._contains_key(Me)
            Dim _tree_element As ElectricalOMCommon.element = CType(TreeNode, ElectricalOMCommon.element)
            ' The calculation flag is saved here and written back once the new layout sits in the
            ' tree.
            Dim _calcs_applied As Boolean = _tree_element.CalcsApplied

            If _contr_pair IsNot Nothing Then
                _is_pair = True
                _new_pair = _contr_pair.HalfLength
            ElseIf _ways_contain_pair IsNot Nothing Then
                _is_pair = True
                _new_pair = _ways_contain_pair.HalfLength
            End If

            'converts to busbar case bringing field to synchronization bar case
            If _new > 0 Then
                _passed_through_bar = True
                _laff = BusBarFromPhase()
                _set_kind(_laff.Internal, CType(TreeNode, ElectricalOMCommon.db).kind)
            Else
                _laff = DinRailFromPhase()
            End If

            CType(_laff, CircuitOM).Phase = Phase

            Dim _ff As Object = _laff.Internal

            _root_container._remove_group_all_below(Me)

            Dim _group = Group
            ' The position is taken before removal so the new layout is inserted at the same place
            ' in the group.
            Dim _a As UInt32 = _group.List.IndexOf(Me)

            CType(_group, LayoutOM)._RemoveNoLayout(Me, False)

            If _in_root Then
                _root_container._replace_circuit_layer(Me, _laff)
            End If

            Dim oldInstallDevices = _group.DisableInstallDevices
            RemoveFigure()

            If lst_level IsNot Nothing Then
                For Each _obj In lst_level
                    _obj.Deleted = True
                    Document.ActiveLayOut.Entities.RemoveItem(_obj)
                Next
            End If

            ' The tree node and the new layout are linked both ways, so the node's tag points to
            ' the rebuilt layout.
            Dim _node As Object = TreeNode
            Dim _circ As CircuitOM = _laff
            _circ.TreeNode = _node
            _node.ExtendedTag = _laff

            ' Each Disable call returns a Guid that must be handed to the matching Enable call.
            ' The group and the new layout stay suppressed until all content has been moved.
            Dim _no_regrow As Guid
            If TypeOf _group Is DynamicOM Then
                _no_regrow = _group.DisableRegrow()
            End If

            Dim _dis_layout As Guid = _group.DisableLayout
            Dim _draw_above As Guid = _laff.DisableRaiseDrawConductorAbove
            Dim _draw_cond As Guid = _laff.DisableRaiseDrawConductor

            _group._AddNoLayout(_laff, _a)

            _tree_element.ApplyCalcsFlag = _calcs_applied

            _circ._general_label(_tree_element.getDescriptionForSchematic())

            If oldInstallDevices IsNot Nothing Then
                _group.EnableInstallDevices(oldInstallDevices)
            End If

            Dim _no_regrw As Guid = _laff.DisableLayout()
            Dim _rm_regrow As Guid = _laff.DisableRegrow()
            Dim _install_dev As Guid = _laff.DisableInstallDevices()
            Dim _dis_lay_after As Guid = _laff.DisableLayoutHandlerAfter()

            _laff.Resize(Atoms.Length)

            _make_default_orientation_bus_bar(_laff)

            ' Only the internal object is flagged here. The new layout keeps its default bus bar
            ' orientation.
            If _new = 1 Or _new = 3 Then
                _ff.Reversed = True
            End If

            If _new = 1 Or _new = 2 Then
                _ff.Alternating = True
                _alternating = True
            End If
            If _is_pair Then
                _was_alternating = Internal.Alternating
            End If

            If Not _conversion_operation Then
                _circ.LayoutDependentReceiver(_group.Orientation)
            Else
                _circ.LayoutDependentReceiver(Algo._mirror(Internal.AbsoluteOrientation))
            End If

            If _in_root Then
                CType(_laff, BaseOM).Layer(False) = Layer(False)
                ' For root layouts the layer is carried over and conductors are deleted, so they
                ' can be laid again from the mirrored padding.
                CType(_laff, CircuitOM).DeleteConductors()
            End If

            If _passed_through_bar Then
                _new_brings = _laff.List.HalfLength
            End If

            ' Maps a position in this layout to a pole in the new one. Outside conversion the
            ' order is mirrored, so with Order 6, index 0 becomes 5 and index 5 becomes 0. _u must
            ' be below Order because the UInt32 result cannot go negative.
            Dim _translation_f_external As Func(Of UInt32, UInt32)
            If _conversion_operation Then
                _translation_f_external = Function(_u As UInt32) _u
            Else
                _translation_f_external = Function(_u As UInt32)
                                              Return Order - 1 - _u
                                          End Function
            End If

            Dim _new_index As UInt32

            For Each _di As Groups.PositionInformation In _position_information(False)
                _new_index = _di._index
                Dim _baf As CircuitOM = _circuit_extended(_new_index, False)

                _old_pole = _translation_f_external(_new_index)

                _new_internal_index = _laff._internal_index(_old_pole)
                _new_side = _laff._side(_old_pole)

                _old_index = _internal_index(_new_index)
                _old_side = _side(_new_index)

                'must change the map and change collision parts
                _ff._copy_devices_at(Internal, _old_index, _new_internal_index, _old_side, _new_side)

                _laff.List._transfer_from(List, _new_index, _old_pole)

                _laff.ListSwitchboards._transfer_from(ListSwitchboards, _new_index, _old_pole)

                _laff.ListAllSwitchboards._transfer_from(ListAllSwitchboards, _new_index, _old_pole)

                ' Untethered layouts are left as they are. A central switchboard managed by this
                ' layout loses padding only at its LayoutManagerFromIndex position. Other tethered
                ' circuits lose it at every position.
                If _di._circuit IsNot Nothing Then
                    Dim _lo As LayoutOM = TryCast(_di._circuit, LayoutOM)
                    If _lo Is Nothing OrElse _lo.Untethered = False Then
                        Dim _swb As SwitchBoardOM = TryCast(_di._circuit, SwitchBoardOM)
                        If _swb IsNot Nothing Then
                            If _swb.LayoutManager Is Me Then
                                _di._circuit.IsManualMode = False

                                If _swb._is_central = True Then
                                    If _di._index = _swb.LayoutManagerFromIndex Then
                                        _lo._remove_conductor_padding(Me, _di._index)
                                    End If
                                End If
                            Else
                                _di._circuit.IsManualMode = False
                                If _lo IsNot Nothing Then
                                    _lo._remove_conductor_padding(Me, _di._index)
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            Dim _ref_circ As CircuitOM = _laff
            _laff.MakeNonFloating()

            'creating padding and laying conductors here
            _laff._mirror_padding(Me)

            _copy_vdgroup_items_to(vdGroup, _laff.vdGroup, Internal)
            _laff._add_vdgroup_items_upstream()

            _laff._reset_downstream_group(Me)

            'need to change all ides of node-objects contained within the switchboard 
            'since swbd are contained by the field in vdraw list

            _laff._downstream_change_of_index(_translation_f_external)

            _laff.List._reset_coords_no_order(0UI, Nothing)
            _laff.ListSwitchboards._reset_coords_no_order(0UI, Nothing)

            CType(_laff, GroupOM)._add_group_coord_below(Nothing)
            _laff._add_group_all_below()

            'prepare switchboard for drawing
            _laff.EnableInstallDevices(_install_dev)

            _laff._copy_from_conductor_paddings(Me, Internal.ECSMatrix, _laff.Internal.ECSMatrix)

            'preparing switchboard for possible contact devices
            _ff._copy_contact_devices(Internal)

            _laff._padding_adjustment_handler()

            _laff.EnableLayout(_no_regrw)
            _laff.EnableRegrow(_rm_regrow)

            _laff.AddFigure()
            _laff.ReorientateDependentsPreserveUntether()

            _laff.CompactedMode = CompactedMode

            _move_board_to_location(_laff)

            _ref_circ.IsManualMode = IsManualMode
            _laff.Untethered = Untethered
            _laff.Regrow()

            ' The handler and conductor events are enabled only after Regrow, so they fire once on
            ' the finished layout.
            _laff.EnableLayoutHandlerAfter(_dis_lay_after)
            _laff.EnableRaiseDrawConductor(_draw_cond)
            _laff.EnableRaiseDrawConductorAbove(_draw_above)

            _group.EnableLayout(_dis_layout)
            ' A dynamic group regrows itself. Any other group sends only the new layout for
            ' layout.
            If TypeOf _group Is DynamicOM Then
                _group.EnableRegrow(_no_regrow)
                _group.Regrow()
            Else
                _group._SendForLayout(_laff)
            End If

            ' Conductors are drawn explicitly only in manual mode, which was copied from this
            ' layout.
            If _ref_circ.IsManualMode = True Then
                _ref_circ.RaiseDrawConductor()
            End If

            If _in_root Then
                CType(_laff, CircuitOM)._recreate_db_labels()
            End If

            _recreate_db_labels()

            Dim _bb As Box = _laff.BoundingBox
            With _root_container._doc
                .ZoomWindow(_bb.Min, _bb.Max)
                ' This leaves a margin around the new layout, so a view size of 100 becomes 125.
                .ViewSize = .ViewSize * 1.25
            End With

            _laff._undo_active = _undo_active

            RecreateDB = _laff
        End Function


#Region "Serialize"

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
            ' Applies the internal orientation to the source figure. The copy constructors skip
            ' this step.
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

        ''' <summary>
        ''' Creates a Layout Based on an orientaion of the source 
        ''' </summary>
        Public Sub New(source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind)
            Source.LayoutDependentFigure(_T1)
        End Sub

        Public Sub New(ByVal cp As StandardLayout(Of SourceType))
            MyBase.New(cp)
        End Sub

        Public Sub New(ByVal cp As StandardLayout(Of SourceType),
                       ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region

        ''' <summary>
        ''' T1 is the internal orientation, and T2 is its mirror.
        ''' </summary>
        Protected ReadOnly Property T1 As Algo.Relative
            Get
                T1 = Internal._orientation
            End Get
        End Property

        Protected ReadOnly Property T2 As Algo.Relative
            Get
                T2 = Algo._mirror(T1)
            End Get
        End Property

        Protected Overridable Function _initialize_bridge() As Boolean
            ' A bridge is created only for layouts that are not single phase.
            _initialize_bridge = Not _single_ph()
        End Function

        ''' <summary>
        ''' Every device in _list is cloned and installed, in list order, into slot _in_index +
        ''' _lindex (for example 4 + 2 gives slot 6) on _side. An empty list installs nothing.
        ''' </summary>
        Protected Overridable Sub _initialize_devices_internal(_list As LinkedList(Of BaseShape),
                _in_index As UInt32, _lindex As UInt32, _side As FeederSide)

            Dim _tr As LinkedListNode(Of BaseShape) = _list.First

            If _tr IsNot Nothing Then
                Dim _bs = _tr.Value.Clone

                Internal._prepare_device_for_orientation(_bs, _side)
                Internal._install_device_q(_bs, _in_index + _lindex, _side)

                While _tr.Next IsNot Nothing
                    _tr = _tr.Next

                    _bs = _tr.Value.Clone()

                    Internal._prepare_device_for_orientation(_bs, _side)
                    Internal._install_device_q(_bs, _in_index + _lindex, _side)

                End While
            End If
        End Sub

        ''' <summary>
        ''' Checks if next element in device list exists and is special
        ''' </summary>
        Protected Function _next_node_is_special(_node As LinkedListNode(Of BaseShape)) As Boolean
            ' Returns False for the last node and when the next value is not a Device.
            If _node.Next IsNot Nothing Then
                Dim _dev As Device = TryCast(_node.Next.Value, Device)
                If _dev IsNot Nothing Then
                    Return _dev._grip_selection_type.HasFlag(GripSelection.SpecialDevice)
                End If
            End If
            Return False
        End Function

    End Class
End Namespace
