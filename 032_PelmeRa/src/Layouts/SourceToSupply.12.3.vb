Imports System.Runtime.Serialization
Imports MiviTro
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        Public Overridable Function _DeviceLabelLocation(index As Integer, lindex As UInt32)
            _check_undo()
            ' Indices below Atoms.Length address side One. Higher indices address side Two after
            ' subtracting Atoms.Length. Example: with 4 atoms, index 6 is index 2 on side Two.
            Dim idx As UInt32 = Atoms.Length
            Dim r
            If index < idx Then
                r = Internal._device_label_location(index, lindex, VDFTypes.FeederSide.One)
            Else
                r = Internal._device_label_location(index - idx, lindex, VDFTypes.FeederSide.Two)
            End If
            Return r
        End Function

        Public Overridable Function _ExternalDeviceLabelLocation(index As Integer, lindex As UInt32)
            _check_undo()
            Dim idx As UInt32 = Atoms.Length
            Dim r
            If index < idx Then
                r = Internal._external_device_label_location(index, lindex, VDFTypes.FeederSide.One)
            Else
                r = Internal._external_device_label_location(index - idx, lindex, VDFTypes.FeederSide.Two)
            End If
            Return r
        End Function

        Public Overridable Sub _RemoveExternalDeviceAt(index As Integer, lindex As UInt32)
            _check_undo()
            Dim idx As UInt32 = Atoms.Length
            ' Side One returns early, so _supply_side_devices_post_op runs only after a
            ' supply-side change.
            If index < idx Then
                RemoveExternalDeviceAt(index, lindex, VDFTypes.FeederSide.One, 0)
                Return
            End If
            ' idx is passed as the offset of the side-Two range within the combined index.
            RemoveExternalDeviceAt(index - idx, lindex, VDFTypes.FeederSide.Two, idx)
            _supply_side_devices_post_op()
        End Sub


        Public Overridable Sub _InstallDevice(ByVal device As VDFTypes.Device, _grip_selection As Object())
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim idx As UInt32 = Atoms.Length
            If index < idx Then
                InstallDevice(device, index, 0, VDFTypes.FeederSide.One)
                Return
            End If
            InstallDevice(device, index - idx, 1, VDFTypes.FeederSide.One)
            _supply_side_devices_post_op()
        End Sub

        Public Overridable Sub _InstallExternalDevice(ByVal device As VDFTypes.Device, _grip_selection As Object())
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim idx As UInt32 = Atoms.Length
            If index < idx Then
                InstallExternalDevice(device, index, VDFTypes.FeederSide.One, 0)
                Return
            End If
            InstallExternalDevice(device, index - idx, VDFTypes.FeederSide.Two, idx)
            _supply_side_devices_post_op()
        End Sub

        Public Overridable Sub _InstallDeviceAt(device As VDFTypes.Device, _grip_selection As Object())
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim idx As UInt32 = Atoms.Length
            If index < idx Then
                InstallDeviceAt(device, index, lindex, 0, VDFTypes.FeederSide.One)
                Return
            End If
            InstallDeviceAt(device, index - idx, lindex, 1, VDFTypes.FeederSide.One)
            _supply_side_devices_post_op()
        End Sub

        Public Overridable Sub _InstallExternalDeviceAt(device As VDFTypes.Device, _grip_selection As Object())
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim idx As UInt32 = Atoms.Length
            If index < idx Then
                InstallExternalDeviceAt(device, index, lindex, VDFTypes.FeederSide.One, 0)
                Return
            End If
            InstallExternalDeviceAt(device, index - idx, lindex, VDFTypes.FeederSide.Two, idx)
            _supply_side_devices_post_op()
        End Sub

        Public Overridable Sub _RemoveDeviceAt(_grip_selection As Object())
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim idx As UInt32 = Atoms.Length
            If index < idx Then
                RemoveDeviceAt(index, lindex, 0, VDFTypes.FeederSide.One)
                Return
            End If
            RemoveDeviceAt(index - idx, lindex, 1, VDFTypes.FeederSide.One)
            _supply_side_devices_post_op()
        End Sub

        Public Overridable Sub _RemoveExternalDeviceAt(_grip_selection As Object())
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim idx As UInt32 = Atoms.Length
            If index < idx Then
                RemoveExternalDeviceAt(index, lindex, VDFTypes.FeederSide.One, 0)
                Return
            End If
            RemoveExternalDeviceAt(index - idx, lindex, VDFTypes.FeederSide.Two, idx)
            _supply_side_devices_post_op()
        End Sub


        ''' <summary>
        ''' Update supply
        ''' </summary>
        Public Sub _replace_supply_from_index(index As UInt32)
            ' Undo state is recorded before the supply is placed. Update then refreshes the
            ' layout.
            _check_undo()
            Dim supply As CircuitOM = Functions._find_element_from_way(index, 0, _supplies)
            Internal._place_supply(index, supply)
            Update()
        End Sub

        Protected Sub _add_supplies_boxes(_b As Geometry.Box, _b_for_conductors As Geometry.Box, _b_no_incomer As Geometry.Box)
            Dim bx As Geometry.Box
            For Each kc As CircuitOM In _supplies
                ' Only SingleSourceOM supplies contribute. Each box is added to all three
                ' accumulators.
                If TypeOf kc Is SingleSourceOM Then
                    bx = kc.BoundingBox
                    _b.AddBox(bx)
                    _b_for_conductors.AddBox(bx)
                    _b_no_incomer.AddBox(bx)
                End If
            Next
        End Sub

        Protected Sub _add_supplies_boxes(_b As Geometry.Box)
            Dim bx As Geometry.Box
            For Each kc As CircuitOM In _supplies
                If TypeOf kc Is SingleSourceOM Then
                    bx = kc.BoundingBox
                    _b.AddBox(bx)
                End If
            Next
        End Sub

        Protected Overrides Sub _add_circuits_boxes(_b As Geometry.Box, _b_for_conductors As Geometry.Box, _b_no_incomer As Geometry.Box)
            ' Circuits are added first, then supplies, so all three boxes cover both.
            MyBase._add_circuits_boxes(_b, _b_for_conductors, _b_no_incomer)
            _add_supplies_boxes(_b, _b_for_conductors, _b_no_incomer)
        End Sub

        Public Sub _install_closed_coupler()
            Internal._make_coupler_closed()
        End Sub

        Public Overrides Property BoundingBox As MiviTro.Geometry.Box
            Get
                ' Every board reports the box of its central switchboard, so boards linked to the
                ' same centre share one box.
                Dim l As SwitchBoardOM = ActiveSwitchboard
                Dim l_idx As SwitchBoardOM = l._obtain_central_switchboard()
                If l_idx Is Me Then Return MyBase.BoundingBox
                Return l_idx.BoundingBox
            End Get
            Set(value As MiviTro.Geometry.Box)
                MyBase.BoundingBox = value
            End Set
        End Property

        Public Overrides Property BoundingBoxForConductors() As MiviTro.Geometry.Box
            Get
                Dim l As SwitchBoardOM = ActiveSwitchboard
                Dim l_idx As SwitchBoardOM = l._obtain_central_switchboard()
                If l_idx Is Me Then Return MyBase.BoundingBoxForConductors
                Return l_idx.BoundingBoxForConductors
            End Get
            Set(value As MiviTro.Geometry.Box)
                MyBase.BoundingBox = value
            End Set
        End Property

        Public Overrides Sub _notify_vdgroups()
            If LayoutManager IsNot Nothing Then LayoutManager._update_shape_to_vdgroup(Me)
            _update_shape_to_vdgroup_internal(Me)
        End Sub

        Public Overrides Sub _update_shape_to_vdgroup(_circuit As CircuitOM)
            ' The flag blocks re-entry while LayoutManager or the internal update calls back into
            ' this board.
            If _updating_shape Then Return
            _updating_shape = True
            If LayoutManager IsNot Nothing Then LayoutManager._update_shape_to_vdgroup(_circuit)
            _update_shape_to_vdgroup_internal(_circuit)
            _updating_shape = False
        End Sub

        Public Overrides Sub _update_leveled_shapes_to_vdgroup(_circuit As CircuitOM, _levels As Dictionary(Of VDFTypes.LowerLeveledFeeder, VDFTypes.LowerLeveledFeeder))
            If _updating_shape Then Return
            _updating_shape = True
            If LayoutManager IsNot Nothing Then LayoutManager._update_leveled_shapes_to_vdgroup(_circuit, _levels)
            _update_leveled_shapes_to_vdgroup_internal(_circuit, _levels)
            _updating_shape = False
        End Sub

        Private Sub _update_internal()
            _check_undo_groupboxes()
            MyBase.Update()
        End Sub

        Public Overrides Sub Update()
            ' Without a central switchboard nothing is updated. A non-central board updates its
            ' own base state first, then the central board.
            Dim l_idx As SwitchBoardOM = _obtain_central_switchboard()
            If l_idx Is Nothing Then Return
            If l_idx Is Me Then
                _update_internal()
            Else
                MyBase.Update()
                l_idx.Update()
            End If
        End Sub


        Public Overrides Sub BoxDisplacement(gp As Geometry.gPoint)
            ' Displacement is ignored unless this is the active switchboard. Group boxes are
            ' recorded for undo before they move.
            If _active_switchboard Then
                _check_undo_groupboxes()
                MyBase.BoxDisplacement(gp)
            End If
        End Sub

        Public Overrides Function clone() As ExposedOM
            Dim mine As ExposedOM = New SourceToSupply(Of SourceType, ContainerType)(Me)
            Return mine
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Dim mine As ExposedLayoutOM = New SourceToSupply(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
            Return mine
        End Function

        Public Overridable Function clone_for_new_supply() As ExposedLayoutOM
            Dim mine As ExposedLayoutOM = New SourceToSupply(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.ForSupply)
            Return mine
        End Function

        Public Function clone_with_supplies(group As MiviTro.Professional.vdPrimaries.vdGroup,
                                             switchboards As ContainerType,
                                             supplies As ContainerType,
                                             supplies_indices As Object(),
                                             layout_manager As Ptr(Of LayoutOM),
                                             layout_manager_index As Ptr(Of Int32),
                                             layout_manager_supply_index As Ptr(Of Int32),
                                             active_supply As Ptr(Of LayoutOM),
                                             active_supply_index As Ptr(Of Int32),
                                             closed As Ptr(Of Boolean))
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, group, switchboards, supplies, supplies_indices, layout_manager, layout_manager_index, layout_manager_supply_index, active_supply, active_supply_index, closed)
        End Function

        Public Function clone_with_supplies() As Object
            Dim mine As Object = New SourceToSupply(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Copy)
            Return mine
        End Function

        Public Overrides Function clone_with_treenode() As CircuitOM
            Dim mine As CircuitOM = clone_with_supplies()
            Dim ext As SourceToSupply(Of SourceType, ContainerType) = mine
            Dim treeNodeExt As GroupOM = ext.Supplies(ActiveSupplyIndex)
            Dim node As ElectricalOMCommon.Tree.TreeNode
            ' The clone gets a copied tree node linked both ways to it. The node collection is
            ' rebuilt afterwards to include it.
            _obtain_tree_view().NeedCopyDistributionCircuit(TreeNode, node)
            mine.TreeNode = node
            node.ExtendedTag = mine
            _recreate_tree_node_collection()
            Return mine
        End Function

        Protected Sub _reset_connections_all_switchboards(u As UInt32, ph As ElectricalOMCommon.Elements.Phase)
            Dim sw As SourceToSupply(Of SourceType, ContainerType)
            For i As Integer = 0 To _switchboards.Length - 1
                ' Empty switchboard slots are skipped. Only side Two connections are reset.
                sw = _switchboards(i)
                If sw Is Nothing Then Continue For
                sw._reset_connections_from_phase(u, ph, VDFTypes.FeederSide.Two)
            Next
        End Sub


        Public Overrides Function _condition_for_clear_way(_kc As CircuitOM) As Boolean
            Dim tp As SwitchBoardOM = TryCast(_kc, SwitchBoardOM)
            ' A neighbouring board, next or previous of this one, never blocks the way. TryCast
            ' yields Nothing for Nothing, so a null circuit reaches the check below.
            If tp IsNot Nothing Then
                If tp.ActiveSwitchboard Is _get_active_next() Or tp.ActiveSwitchboard Is _get_active_previous() Then Return True
            End If
            If _kc Is Nothing Then Return True
            ' Other circuits clear the way only when the way is not shown in the current compacted
            ' mode.
            Return Elements.Functions._way_not_shown(_kc, CompactedMode)
        End Function

        ''' <summary>
        ''' An event handler generated by a device manager when ways are repositioned
        ''' </summary>
        Public Overrides Sub _ways_repositioned_handler(who As VDFTypes.LinearArrangement, feeder As DeviceManager, idx As Integer, side As VDFTypes.FeederSide)
            _check_undo()
            ' Side One arranges from the bottom. Side Two arranges the supply ways from the top.
            ' Other side values do nothing.
            If side = VDFTypes.FeederSide.One Then
                _ways_repositioned(Algo._bottom, who, feeder, idx, 0, VDFTypes.FeederSide.One)
            ElseIf side = VDFTypes.FeederSide.Two Then
                _ways_repositioned_power_supply(Algo._top, who, feeder, idx)
                Return
            End If
        End Sub

        Protected Overrides Sub _reset_external_connection(feeder As DeviceManager, idx As UInt32, Optional _index_offset As UInt32 = 0, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            _check_undo()
            If side = VDFTypes.FeederSide.One Then
                MyBase._reset_external_connection(feeder, idx, _index_offset, VDFTypes.FeederSide.One)
                Return
            End If
            Dim sp As CircuitOM = Functions._find_element_from_way(idx, 0, _supplies)
            ' Without a supply on this way nothing is repositioned.
            If sp Is Nothing Then Return
            Dim ans As Geometry.gPoint
            Dim axis As Geometry.gPoint
            ' For multi-phase supplies the three consecutive connections starting at idx are
            ' combined by _midpoint. Single-phase uses the internal connection of way idx
            ' directly.
            If Not _single_ph() Then
                Dim arr(2) As Geometry.gPoint
                For i As Integer = 0 To 2
                    arr(i) = feeder.Connection(idx + i, side)
                Next
                _midpoint(ans, axis, arr)
                feeder._external_device_connection(idx, axis, side)
            Else
                feeder._external_device_connection(idx, feeder.ConnectionInternal(idx, side), side)
            End If
            ' External devices are repositioned after their connection point is set.
            feeder._reposition_external_devices(idx, side)
        End Sub

        Protected Overridable Sub _ways_repositioned_power_supply(_r As Algo.Relative, who As VDFTypes.LinearArrangement, feeder As DeviceManager, idx As UInt32)
            ' Supplies not kept in a WaysContainer get no extensions or bridge, only their
            ' external device connections reset.
            If Not TypeOf _supplies Is WaysContainer(Of CircuitOM) Then
                feeder._reset_connections_external_devices(idx, VDFTypes.FeederSide.Two)
                Return
            End If
            _check_undo()
            Dim W As UInt32
            Dim ext As VDFTypes.ConductorExtension
            Dim br As VDFTypes.Bridge
            Dim mid As Geometry.gPoint
            Dim ax As Geometry.gPoint
            Dim l As Double
            Dim i As Integer
            Dim wh As Double = _r._pX(1D)
            Dim wi As Double = _r._pY(1D)
            Dim side As VDFTypes.FeederSide = VDFTypes.FeederSide.Two
            W = feeder._number_of_ways(side)
            i = 0
            'create an empty 2d array. each slot it maps one device
            Dim UL_COUNT As UInt32
            ' One slot per way on side Two, but only slot idx is filled here.
            who._ways = Array.CreateInstance(GetType(Geometry.gPoint()), W)
            Dim supl As CircuitOM = Functions._find_element_from_way(idx, 0, _supplies)
            If supl Is Nothing Then Return
            Select Case Phase
                Case ElectricalOMCommon.Elements.Phase.NULL, ElectricalOMCommon.Elements.Phase.SINGLE, ElectricalOMCommon.Elements.Phase.DC
                    ' Single-phase, DC and NULL use one conductor per way and three-phase uses
                    ' three, so connections idx to idx + UL_COUNT - 1 belong to this supply.
                    UL_COUNT = 1
                Case ElectricalOMCommon.Elements.Phase.THREE
                    UL_COUNT = 3
            End Select
            who._ways(idx) = Array.CreateInstance(GetType(Geometry.gPoint), UL_COUNT)
            'assign ways correctly
            For j As Integer = 0 To UL_COUNT - 1
                who._ways(idx)(j) = who._connections(idx + j)
            Next
            'A new coord system is defined
            'Old tie point is new origin.
            Dim ordfcn As Func(Of Geometry.gPoint, Geometry.gPoint, Integer)
            ' The comparator is picked by the sign of wh + wi. ordfcn returns 1 when its first
            ' point should replace o, so o ends as the extreme way point for the layout's
            ' direction and becomes the new origin.
            If wh + wi < 0 Then
                ordfcn = AddressOf _comp_pt_min
            Else
                ordfcn = AddressOf _comp_pt_max
            End If
            Dim o As Geometry.gPoint = who._ways(idx)(0)
            For j As Integer = 1 To who._ways(idx).Length - 1
                If ordfcn(who._ways(idx)(j), o) = 1 Then o = who._ways(idx)(j)
            Next
            For j As Integer = 0 To who._ways(idx).Length - 1
                ' Old extensions are removed before new ones are installed, so repeated
                ' repositioning does not stack extensions on a way.
                feeder._remove_conductor_extensions(idx + j, side)
                Dim pt As Geometry.gPoint = who._ways(idx)(j)
                l = (Math.Abs(wh * (pt.x - o.x)) + Math.Abs(wi * (pt.y - o.y)))
                l += 0.15
                ext = New VDFTypes.ConductorExtension(l)
                ext._layout_dependents_figure(Algo._bottom)
                feeder._extension_connection(idx + j, New Geometry.gPoint(pt), side)
                feeder.install_conductor_extension(ext, idx + j, side)
            Next

            l = 0.000000
            ' One way gives a point with a zero axis. Two ways give their midpoint and difference.
            ' Three ways give the middle point and the span between the outer two.
            Select Case who._ways(idx).Length
                Case 1
                    mid = who._ways(idx)(0)
                    ax = New Geometry.gPoint
                Case 2
                    mid = (who._ways(idx)(0) + who._ways(idx)(1)) / 2
                    ax = who._ways(idx)(0) - who._ways(idx)(1)
                Case 3
                    mid = who._ways(idx)(1)
                    ax = who._ways(idx)(0) - who._ways(idx)(2)
                Case Else
                    mid = New Geometry.gPoint
            End Select
            feeder._remove_bridge(idx, side)
            ' The bridge connection sits on the same line as the extension ends, 0.15 past o. Its
            ' length is the axis extent across the layout direction. Example: wh = 0 with ways at
            ' x = 0, 0.5 and 1 gives l = 1.
            If wh = 0 Then
                feeder._external_device_connection(idx, New Geometry.gPoint(mid.x, o.y + _r._pY(0.15D)), side)
                l = Math.Abs(ax.x)
            Else
                feeder._external_device_connection(idx, New Geometry.gPoint(o.x + _r._pX(0.15D), mid.y, 0), side)
                l = Math.Abs(ax.y)
            End If
            ' A single way has a zero axis. The clamp keeps the bridge length positive.
            l = Math.Max(l, 0.000001)
            br = New VDFTypes.Bridge(l)
            br._layout_dependents_figure(Algo._bottom)
            feeder._install_external_device_at(br, idx, 0, side)
        End Sub

        Public Overrides Function _off_r(Of R As _Abstract, D As _ExtBase)() As Geometry.gPoint
            Return _off_pair(Of R, D)(T1, T2)
        End Function
        ''' <summary>
        '''An event handler generated by internal switchboard
        ''' </summary>
        Public Sub _switchboard_removed_handler(u As UInt32, _switchboard As CircuitOM)
            ' u is mapped to this board's internal index and side. Devices are removed for the
            ' removed board's phase before the remaining ways shift down.
            Dim idx As UInt32 = _internal_index(u)
            Dim side As VDFTypes.FeederSide = _side(u)
            RemoveAllDevices(idx, _switchboard.Phase, side)
            _shift_down()
            Return
        End Sub

        Public Overrides Sub CircuitAddedHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            ' The pre-op runs before device initialization for the added circuit.
            _circuit_added_handler_pre_op_one(u, obj)
            InitializeDevices(u, obj)
        End Sub
    End Class
End Namespace
