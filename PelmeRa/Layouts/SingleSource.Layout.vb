' Lays out a power source that feeds either its own circuits or a switchboard, held in
' __switch_board (read through _switch_board and switch_board in places). When a switchboard is
' present, shape updates, reorientation and displacement go to it first; otherwise the source's
' own atoms and internal feeder take them. Moves use the _running_layout flag so the Origin setter
' ignores assignments made while a child is being shifted. Device rebuilding always works on
' feeder side One. A tree node added under the source either reuses the circuit in its ExtendedTag
' or gets a new circuit, which is initialised while layout is disabled and then sent for initial
' layout.
Namespace Layouts
    Partial Public Class SingleSource
        Inherits PowerSource(Of VDFTypes.PowerSource, Groups.Container(Of Primitives.CircuitOM))

        Implements Primitives.SingleSourceOM

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            ' The switchboard is serialised under the key "_switch_board", after the base class
            ' has written its own values.
            info.AddValue("_switch_board", Me._switch_board)
        End Sub

        Public Sub New(ByVal kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(ByVal kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(kind, _T1)
        End Sub
        Public Sub New(ByVal cp As SingleSource)
            MyBase.New(cp)
        End Sub
        ''' <summary>
        ''' With a switchboard, the parameterless overload handles the update; without one, the
        ''' source updates its own shape.
        ''' </summary>
        Public Overloads Overrides Sub _notify_vdgroups() Implements Primitives.CircuitOM._notify_vdgroups
            If Me._switch_board IsNot Nothing Then
                Me._update_shape_to_vdgroup()
            Else
                Me._update_shape_to_vdgroup_internal(Me)
            End If
        End Sub
        Public Overloads Overrides Sub _update_shape_to_vdgroup(ByVal _circuit As Primitives.CircuitOM) Implements Primitives.GroupOM._update_shape_to_vdgroup
            ' The switchboard is updated before the circuit so the circuit's shape follows it.
            If Me.__switch_board IsNot Nothing Then
                Me.__switch_board._update_shape_to_vdgroup(_circuit)
            End If
            Me._update_shape_to_vdgroup_internal(_circuit)
        End Sub
        Public Overrides Sub _mirror(ByVal _cp As Primitives.ComparableBaseOM)
            MyBase._mirror(_cp)
            ' An implicit cast: _cp must be a SingleSource, or the conversion fails at run time.
            Dim _copy_command As SingleSource = _cp
            Me.__switch_board = _copy_command.__switch_board
            Me._receiving_layout = _copy_command._receiving_layout
        End Sub
        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As Primitives.CircuitOM) Implements Primitives.ComparableBaseOM._presentation_mode_mirror_post_op
            MyBase._presentation_mode_mirror_post_op(_original)
            ' Runs after the base post-op, so the repair sees the fully mirrored state.
            Me.__switch_board = Me._repaired_circuit(Me.__switch_board)
        End Sub
        Public Property receiving_layout() As Boolean Implements Primitives.SingleSourceOM.receiving_layout
            Get
                Return Me._receiving_layout
            End Get
            Set(ByVal value As Boolean)
                Me._receiving_layout = value
            End Set
        End Property
        Public Overrides Property Origin(Optional ByVal _cond As Boolean = False) As MiviTro.Geometry.gPoint
            Get
                ' The _cond argument is ignored; the base origin is always read with False.
                Return MyBase.Origin(False)
            End Get
            Set(ByVal value As MiviTro.Geometry.gPoint)
                ' While Displacement is moving a child, assignments here are ignored so the box is
                ' not displaced twice.
                If Not _running_layout Then
                    ' The third argument is passed as a precision of 6; points within it count as
                    ' unchanged. Example: moving from (7,5) to (10,5) gives deltaV (3,0), which is
                    ' applied to Source.Origin and then to the box.
                    If Not RootContainer.PointsEqual(value, Me(False), 6) Then
                        Dim deltaV As MiviTro.Geometry.gPoint = value - Me(False)
                        Me.Source.Origin = value
                        Me.BoxDisplacement(deltaV)
                    End If
                End If
            End Set
        End Property

        Public Overrides WriteOnly Property Displacement(Optional ByVal _cond As Boolean = False) As Object
            Set(ByVal value)
                ' The first atom is moved; if it is Nothing, the switchboard is moved instead. If
                ' both are Nothing, the call has no effect.
                Dim first As Primitives.CircuitOM = Me.Atoms(0)
                If first Is Nothing Then
                    first = Me.__switch_board
                End If
                If first IsNot Nothing Then
                    ' The flag stays set only around the child's move and displacement, which
                    ' blocks this object's Origin setter for that span.
                    Me._running_layout = True
                    first.Origin += CType(value, MiviTro.Geometry.gPoint)
                    first.Displacement = value
                    Me._running_layout = False
                End If
            End Set
        End Property
        Public Overrides Sub Reorientate(ByVal modification_kind As LayoutModificationKind, Optional ByVal _upstream As Boolean = True, Optional ByVal _layout As Boolean = True, Optional ByVal _reapply_receiver As Boolean = True)

            Dim sboard As Primitives.SwitchBoardOM = Me._switch_board
            If sboard IsNot Nothing Then
                ' A switchboard, if present, reorients through its active switchboard instead of
                ' the base logic.
                sboard.ActiveSwitchboard.Reorientate(modification_kind, _upstream, _layout, _reapply_receiver)
            Else
                MyBase.Reorientate(modification_kind, _upstream, _layout, _reapply_receiver)
            End If
        End Sub
        Public Overrides Sub ReorientateFigures(ByVal M As MiviTro.Geometry.Matrix, ByVal reappply_receiver As Boolean)
            MyBase.ReorientateFigures(M, reappply_receiver)
            ' Update runs after the figures have been transformed, so it sees their new positions.
            Me.Update()
        End Sub

        Public Overrides Sub _Regrow()
            Me.Internal._draw_ways()
            ' index starts at 0 and is passed into the connection reset as is.
            Dim index As UInteger
            Me.Internal._reset_connections(index)
            ' Side B devices are prepared only after ways are drawn and connections reset.
            Me._prepare_devices_side_b()
        End Sub
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM)
            ' The circuit argument is ignored; the whole source is laid out again.
            Me.Layout(True)
        End Sub
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger)
            ' Both the circuit and the index are ignored, as in the other overload.
            Me.Layout(True)
        End Sub
        Protected Overrides Sub _InitializeDevices(ByVal _circuit As Primitives.CircuitOM, ByVal _in_index As System.UInt32, ByVal _side As VDFTypes.FeederSide)
            ' Devices are taken from the node first, so the device lists read below already
            ' include them.
            Me._transfer_devices_from_node(_circuit)
            If _circuit.Devices IsNot Nothing Then
                ' Only the first device list (Devices(0)) is initialised, with offset 0.
                Dim _devices As LinkedList(Of VDFTypes.BaseShape) = _circuit.Devices(0)
                Me._initialize_devices_internal(_devices, _in_index, 0, _side)
            End If
            If _circuit.ExternalDevices IsNot Nothing Then
                Dim _devices As LinkedList(Of VDFTypes.BaseShape) = _circuit.ExternalDevices
                Me._initialize_external_devices_internal(_devices, _in_index, _side)
            End If
        End Sub
        ''' <summary>
        ''' Empty body: drawing a single conductor does nothing here and the base behaviour does not
        ''' run.
        ''' </summary>
        Public Overrides Sub DrawConductor(ByVal who As Primitives.CircuitOM)

        End Sub
        ''' <summary>
        ''' Empty body: paging does nothing for this source.
        ''' </summary>
        Public Overrides Sub Page(ByVal circuit As Primitives.CircuitOM, Optional ByVal force_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing)

        End Sub
        ''' <summary>
        ''' Empty body: restore does nothing for this source.
        ''' </summary>
        Public Overrides Sub Restore(ByVal circuit As Primitives.CircuitOM)

        End Sub

        Public Overrides Sub DrawConductorGroups(ByVal who As Primitives.CircuitOM)
            ' Switchboards draw their own conductors; only other circuits are drawn from the atoms
            ' and the internal feeder.
            If TryCast(who, Primitives.SwitchBoardOM) Is Nothing Then
                Me._pdraw_conductor(Me.Atoms, Me.Internal, who)
            End If
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As Primitives.CircuitOM)
            Me.DrawConductorGroups(who)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM Implements Primitives.ExposedOM.clone
            Return New SingleSource(Me)
        End Function


        Public Overrides Sub Add(ByVal who As Primitives.CircuitOM, ByVal index As UInteger)
            MyBase.Add(who, index)
        End Sub
        Protected Sub _check_to_remove_as_switch_board(ByVal _circuit As Primitives.LayoutOM)
            Dim sb As Primitives.SwitchBoardOM = TryCast(_circuit, Primitives.SwitchBoardOM)
            ' The switchboard link is cleared unless the circuit is a switchboard in the middle of
            ' changing supply. A non-switchboard or a switchboard that is not changing clears it;
            ' only a changing one keeps it.
            If sb Is Nothing OrElse Not sb.ChangingSupply Then
                Me.switch_board = Nothing
            End If

        End Sub
        Public Overrides Sub _reset_connections_from_phase(ByVal index As System.UInt32, ByVal phase As ElectricalOMCommon.Elements.Phase, ByVal side As VDFTypes.FeederSide)
            ' The phase argument is not used; only the index and side reach the feeder.
            Me.Internal._reset_connections(index, side)
        End Sub

        Protected Overrides Sub _reset_external_connection(ByVal feeder As Primitives.DeviceManager, ByVal _index As UInteger, Optional ByVal _index_offset As UInteger = 0, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' CUShort raises an OverflowException for indices above 65535. The point is copied
            ' into a new gPoint before it is passed back to the feeder. _index_offset is not used.
            Dim con As MiviTro.Geometry.gPoint = New MiviTro.Geometry.gPoint(feeder.Connection(CUShort(_index), side))
            feeder._external_device_connection(CUShort(_index), con, side)
            feeder._reposition_external_devices(CInt(_index), side)
        End Sub
        Public Overrides Sub RemoveAllDevices(ByVal index As UInteger, ByVal ph As ElectricalOMCommon.Elements.Phase, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' The undo check runs before anything is changed.
            Me._check_undo()
            Dim feeder As VDFTypes.CustomFeeder = Me.Internal

            Dim t_node As ElectricalOMCommon.supply = Me.TreeNode

            Dim sslabelone As VDFTypes.LabelProperties
            Dim sslabeltwo As VDFTypes.LabelProperties
            Dim sslabelthree As VDFTypes.LabelProperties
            Dim sslabelfour As VDFTypes.LabelProperties
            ' Labels are captured only for special devices in use; the others stay at their
            ' default value when reinstalled below.
            If t_node.UsingSpecialDeviceOne Then
                sslabelone = Me.Internal._get_special_device_one_label_one()
            End If
            If t_node.UsingSpecialDeviceTwo Then
                sslabeltwo = Me.Internal._get_special_device_two_label_one()
            End If
            If t_node.UsingSpecialDeviceThree Then
                sslabelthree = Me.Internal._get_special_device_three_label_one()
            End If
            If t_node.UsingSpecialDeviceFour Then
                sslabelfour = Me.Internal._get_special_device_four_label_one()
            End If

            ' Devices are always removed from side One, whatever side is passed; index and ph are
            ' the only other inputs and ph is unused.
            feeder._remove_all_devices(index, VDFTypes.FeederSide.One)
            ' Each special device slot is reinstalled with no device but its saved label, so the
            ' labels survive the removal.
            Me._install_special_device_one_internal(Nothing, sslabelone)
            Me._install_special_device_two_internal(Nothing, sslabeltwo)
            Me._install_special_device_three_internal(Nothing, sslabelthree)
            Me._install_special_device_four_internal(Nothing, sslabelfour)
            ' Connections are reset last, once the device set is final.
            feeder._reset_connections(VDFTypes.FeederSide.One)

        End Sub
        Protected Overrides Sub _ways_repositioned(ByVal _r As Algo.Relative, ByVal who As VDFTypes.LinearArrangement, ByVal feeder As Primitives.DeviceManager, ByVal _index As System.UInt32, Optional ByVal _index_offset As System.UInt32 = 0, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' Only side One is repositioned; other sides leave this call with no effect.
            If side = VDFTypes.FeederSide.One Then
                Dim _px As Double = _r._pX(1)
                Dim _py As Double = _r._pY(1)
                Dim sindex As UInteger = _index
                ' ce is the length of the conductor extension, also used to offset the external
                ' device point.
                Dim ce = 0.15
                Dim atom As Primitives.CircuitOM = Groups.Functions._find_element_from_way(_index, _index_offset, Me.Atoms)
                If atom Is Nothing Then
                    ' _index is restored from sindex before the switchboard search, so that search
                    ' starts from the original index.
                    _index = sindex
                    atom = Groups.Functions._find_element_from_way(_index, _index_offset, Me.ManagedSwitchboards)
                End If
                ' einde records whether the feeder expanded, so it is collapsed at the end only in
                ' that case.
                Dim einde As Boolean = feeder._expand_if_necessary(_index, side)
                ' The connection point is copied before the extensions are removed and
                ' reinstalled.
                Dim _connection_point As MiviTro.Geometry.gPoint = New MiviTro.Geometry.gPoint(who._connections(_index))

                feeder._remove_conductor_extensions(_index, side)

                Dim cext As VDFTypes.ConductorExtension = New VDFTypes.ConductorExtension(ce)
                cext._layout_dependents_figure(_r)

                feeder._extension_connection(_index, _connection_point, side)
                feeder.install_conductor_extension(cext, _index, side)
                ' A zero x from the relative frame takes the offset along y; otherwise it goes
                ' along x. Example: connection (2,4) with _px 0 and _r._pY(0.15) = 0.15 puts the
                ' external devices at (2,4.15).
                If _px = 0 Then
                    feeder._external_device_connection(_index, New MiviTro.Geometry.gPoint(_connection_point.x, _connection_point.y + _r._pY(ce)), side)
                Else
                    feeder._external_device_connection(_index, New MiviTro.Geometry.gPoint(_connection_point.x + _r._pX(ce), _connection_point.y, 0), side)
                End If
                feeder._reposition_external_devices(CInt(_index), side)
                If einde Then
                    feeder._collapse_if_necessary(_index, side)
                End If
            End If
        End Sub
        Protected Overrides Sub _apply_phase(ByVal _circuit As Primitives.CircuitOM, ByVal node As ElectricalOMCommon.Tree.TreeNode)
            ' The node argument is not used; the phase comes from this source.
            _circuit.Phase = Me.Phase
            _apply_phase_labels(_circuit)
        End Sub
        Protected Overridable Sub _NodeAddedDistributionBoard(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            ' Members read with a leading dot are late-bound on the node object, so a missing
            ' member fails only at run time.
            With CObj(node)
                Dim root As RootContainer = Me._obtain_root_container
                Dim _circuit As Primitives.CircuitOM = TryCast(node.ExtendedTag, Primitives.CircuitOM)
                Dim layout As Primitives.LayoutOM
                Dim real_index As UInteger
                If _circuit IsNot Nothing Then
                    Me._apply_phase(_circuit, node)
                    ' When copying, the index is taken from the last coord entry and the copy path
                    ' replaces orientation matching and initialisation.
                    If Not Me.Copying Then
                        real_index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                        Me._make_orientation_same(_circuit, False)
                        Me._general_initialization(_circuit, node, real_index)
                    Else
                        real_index = _circuit.coord(_circuit.coord.Length - 1)._val
                        Me._AddCopy(_circuit, real_index)
                    End If

                Else
                    ' Layout stays disabled while the new circuit is built, so no layout runs on a
                    ' partly initialised circuit.
                    Dim layoutLock As Guid = Me.DisableLayout
                    real_index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                    _circuit = Me._create_distribution_circuit_from_node(node)
                    _circuit.TreeNode = node
                    ' The node and circuit are linked both ways, so a later call for this node
                    ' takes the reuse branch above.
                    node.ExtendedTag = _circuit
                    _circuit.Phase = Me.Phase
                    Me._general_initialization(_circuit, node, real_index)

                    layout = _circuit
                    ' The circuit's layout handler is held off while Modules is set. Example:
                    ' ways_value 4 and type 3 give 12 modules.
                    Dim circuitHandlerLock As Guid = layout.DisableLayoutHandlerAfter
                    CType(_circuit, Primitives.GroupOM).Modules = .ways_value * .type
                    layout.EnableLayoutHandlerAfter(circuitHandlerLock)
                    ' The locks are released in reverse order before the circuit is sent for its
                    ' initial layout.
                    Me.EnableLayout(layoutLock)
                    Me._SendForInitialLayout(_circuit, real_index)


                End If


            End With
        End Sub

    End Class
End Namespace
