Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports System.Drawing
Imports PelmeRa.VDFTypes

Namespace Layouts
    ''' <summary>
    ''' Switchboard whose device indices span two sides. An index below Atoms.Length addresses a
    ''' source-side atom; anything at or above it addresses a supply, rebased by subtracting
    ''' Atoms.Length. Example: with 3 atoms, index 5 is supply 2 and index 2 is atom 2.
    ''' </summary>
    <Serializable>
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        Public Overridable Overloads Sub RemoveGEMCReader(index As Int32, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _check_undo()
            ' Always removes on FeederSide.One with 0 as the fourth argument, so this overload
            ' never touches the supply side.
            MyBase.RemoveGEMCReader(index, lindex, VDFTypes.FeederSide.One, 0, _label_properties)
        End Sub
        'accepts only atoms remove supplies
        Public Overridable Overloads Sub InstallDevice(device As VDFTypes.Device, _grip_selection() As Object)
            _check_undo()
            _InstallDevice(device, _grip_selection(1))
        End Sub
        Public Overridable Overloads Sub InstallExternalDevice(device As VDFTypes.Device, _grip_selection() As Object)
            _check_undo()
            _InstallExternalDevice(device, _grip_selection(1))
        End Sub
        ''' <summary>
        ''' _grip_selection(2) is the position along the atom or supply. CInt and CUInt throw if the
        ''' stored values cannot be converted, for example a negative value into CUInt.
        ''' </summary>
        Public Overridable Overloads Sub InstallDeviceAt(device As VDFTypes.Device, _grip_selection() As Object)
            _check_undo()
            _InstallDeviceAt(device, CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub InstallExternalDeviceAt(device As VDFTypes.Device, _grip_selection() As Object)
            _check_undo()
            _InstallExternalDeviceAt(device, CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub RemoveDeviceAt(_grip_selection() As Object)
            _check_undo()
            _RemoveDeviceAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub RemoveExternalDeviceAt(_grip_selection() As Object)
            _check_undo()
            _RemoveExternalDeviceAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub ChangeDeviceLabelOrientationAt(_grip_selection() As Object)
            _check_undo()
            _ChangeDeviceLabelOrientationAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Overloads Sub ChangeExternalDeviceLabelOrientationAt(_grip_selection() As Object)
            _check_undo()
            _ChangeExternalDeviceLabelOrientationAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overrides Overloads Sub MoveDeviceLabelAt(_grip_selection() As Object, _cursor_pos As gPoint)
            _check_undo()
            _MoveDeviceLabelAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)), _cursor_pos)
        End Sub
        Public Overrides Overloads Sub MoveExternalDeviceLabelAt(_grip_selection() As Object, _cursor_pos As gPoint)
            _check_undo()
            _MoveExternalDeviceLabelAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)), _cursor_pos)
        End Sub
        Public Overrides Overloads Function DeviceLabelLocation(_grip_selection() As Object) As Object
            _check_undo()
            Return _DeviceLabelLocation(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Function
        Public Overrides Overloads Function ExternalDeviceLabelLocation(_grip_selection() As Object) As Object
            _check_undo()
            Return _ExternalDeviceLabelLocation(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Function
        ''' <summary>
        ''' Runs after every supply-side install or remove. The supplies are re-placed first so the
        ''' layout or conductor pass sees their new extents. In manual mode only the conductors are
        ''' redrawn, so a full layout never moves shapes the user placed.
        ''' </summary>
        Protected Sub _supply_side_devices_post_op()
            _replace_supplies(True) 'eventually replace the bounding rect of the busbars
            If Not IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub
        Public Overridable Sub _InstallDevice(device As Device, index As Integer)
            _check_undo()
            Dim llen As UInt32 = Atoms.Length
            ' The comparison is the only thing that picks the side, so the Atoms count must be
            ' read before the base call changes anything. A supply-side index is rebased before it
            ' reaches the base class.
            If index < llen Then
                MyBase.InstallDevice(device, index)
            Else
                MyBase.InstallDevice(device, index - llen, 1)
                ' Only supply-side edits redraw the supplies. Source-side edits leave them
                ' untouched.
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallExternalDevice(device As Device, index As Integer)
            _check_undo()
            Dim lindex As UInt32 = Atoms.Length
            If index < lindex Then
                MyBase.InstallExternalDevice(device, index)
            Else
                MyBase.InstallExternalDevice(device, index - lindex, FeederSide.Two, lindex)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallDeviceAt(device As Device, index As Integer, lindex As UInt32)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.InstallDeviceAt(device, index, lindex)
            Else
                MyBase.InstallDeviceAt(device, index - lsup, lindex, 1)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallExternalDeviceAt(device As Device, index As Integer, lindex As UInt32)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.InstallExternalDeviceAt(device, index, lindex)
            Else
                MyBase.InstallExternalDeviceAt(device, index - lsup, lindex, FeederSide.Two, lsup)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _RemoveDeviceAt(index As Integer, lindex As UInt32)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.RemoveDeviceAt(index, lindex)
            Else
                MyBase.RemoveDeviceAt(index - lsup, lindex, 1)
                _supply_side_devices_post_op()
            End If
        End Sub

        Public Overridable Sub _ChangeExternalDeviceLabelOrientationAt(index As Int32, lindex As UInt32)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            ' Label orientation, label moves and label lookups never call
            ' _supply_side_devices_post_op. A label change does not alter supply geometry.
            If index < lsup Then
                Source.ChangeExternalDeviceLabelOrientationAt(index, lindex)
            Else
                Source.ChangeExternalDeviceLabelOrientationAt(index - lsup, lindex, FeederSide.Two)
            End If
        End Sub
        Public Overridable Sub _ChangeDeviceLabelOrientationAt(index As Int32, lindex As UInt32)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                Source.ChangeDeviceLabelOrientationAt(index, lindex)
            Else
                Source.ChangeDeviceLabelOrientationAt(index - lsup, lindex, FeederSide.Two)
            End If
        End Sub

        Public Overridable Sub _MoveExternalDeviceLabelAt(index As Int32, lindex As UInt32, _cursor_pos As gPoint)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                Source.MoveExternalDeviceLabelAt(index, lindex, _cursor_pos)
            Else
                Source.MoveExternalDeviceLabelAt(index - lsup, lindex, _cursor_pos, FeederSide.Two)
            End If
        End Sub
        Public Overridable Sub _MoveDeviceLabelAt(index As Int32, lindex As UInt32, _cursor_pos As gPoint)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                Source.MoveDeviceLabelAt(index, lindex, _cursor_pos)
            Else
                Source.MoveDeviceLabelAt(index - lsup, lindex, _cursor_pos, FeederSide.Two)
            End If
        End Sub
        Public Overridable Function _DeviceLabelLocation(index As Int32, lindex As UInt32) As Object
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                ' The source side is addressed explicitly as FeederSide.One here. The mutating
                ' calls leave the side argument out for source-side indices.
                Return Internal._device_label_location(index, lindex, FeederSide.One)
            Else
                Return Internal._device_label_location(index - lsup, lindex, FeederSide.Two)
            End If
        End Function
        Public Overridable Function _ExternalDeviceLabelLocation(index As Int32, lindex As UInt32) As Object
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                Return Internal._external_device_label_location(index, lindex, FeederSide.One)
            Else
                Return Internal._external_device_label_location(index - lsup, lindex, FeederSide.Two)
            End If
        End Function
        Public Overridable Sub _RemoveExternalDeviceAt(index As Int32, lindex As UInt32)
            _check_undo()
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.RemoveExternalDeviceAt(index, lindex)
            Else
                MyBase.RemoveExternalDeviceAt(index - lsup, lindex, FeederSide.Two, lsup)
                _supply_side_devices_post_op()
            End If
        End Sub

        'accepts only atoms remove supplies
        Public Overridable Sub _InstallDevice(device As Device, _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.InstallDevice(device, index)
            Else
                MyBase.InstallDevice(device, index - lsup, 1)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallExternalDevice(device As Device, _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.InstallExternalDevice(device, index)
            Else
                MyBase.InstallExternalDevice(device, index - lsup, FeederSide.Two, lsup)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallDeviceAt(device As Device, _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.InstallDeviceAt(device, index, lindex)
            Else
                MyBase.InstallDeviceAt(device, index - lsup, lindex, 1)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallExternalDeviceAt(device As Device, _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.InstallExternalDeviceAt(device, index, lindex)
            Else
                MyBase.InstallExternalDeviceAt(device, index - lsup, lindex, FeederSide.Two, lsup)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _RemoveDeviceAt(_grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.RemoveDeviceAt(index, lindex)
            Else
                MyBase.RemoveDeviceAt(index - lsup, lindex, 1)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _RemoveExternalDeviceAt(_grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim lsup As UInt32 = Atoms.Length
            If index < lsup Then
                MyBase.RemoveExternalDeviceAt(index, lindex)
            Else
                MyBase.RemoveExternalDeviceAt(index - lsup, lindex, FeederSide.Two, lsup)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' Re-places one supply, looked up by its index on way 0. Update follows so the placed
        ''' shape is shown.
        ''' </summary>
        Public Sub _replace_supply_from_index(index As UInt32)
            _check_undo()
            Dim _supply As CircuitOM = Functions._find_element_from_way(index, 0, _supplies)
            Internal._place_supply(index, _supply)
            Update()
        End Sub
#Region "Boxes"
        Protected Sub _add_supplies_boxes(_b As Box, _b_for_conductors As Box, _b_no_incomer As Box)
            Dim b_sub As Box
            For Each circuit As CircuitOM In _supplies
                ' Only SingleSourceOM supplies add to the boxes. Any other circuit type in
                ' _supplies does not widen the extents.
                If TypeOf circuit Is SingleSourceOM Then
                    b_sub = circuit.BoundingBox
                    _b.AddBox(b_sub)
                    _b_for_conductors.AddBox(b_sub)
                    _b_no_incomer.AddBox(b_sub)
                End If
            Next
        End Sub
        Protected Sub _add_supplies_boxes(_b As Box)
            Dim b_sub As Box
            For Each circuit As CircuitOM In _supplies
                If TypeOf circuit Is SingleSourceOM Then
                    b_sub = circuit.BoundingBox
                    _b.AddBox(b_sub)
                End If
            Next
        End Sub
        Protected Overrides Sub _add_circuits_boxes(ByVal _b As Box, _b_for_conductors As Box, _b_no_incomer As Box)
            ' The base circuits are added first, then the supplies are added to the same three
            ' boxes. The supplies therefore always count toward the normal, conductor and
            ' no-incomer extents.
            MyBase._add_circuits_boxes(_b, _b_for_conductors, _b_no_incomer)
            _add_supplies_boxes(_b, _b_for_conductors, _b_no_incomer)
        End Sub
#End Region

        Public Sub _install_closed_coupler()
            Internal._make_coupler_closed()
        End Sub

#Region "Box Override"
        Public Overrides Property BoundingBox As Box
            Get
                ' A board that is not the central switchboard reports the central board's box.
                ' Callers then see one shared extent for linked boards.
                Dim cent As SwitchBoardOM = ActiveSwitchboard._obtain_central_switchboard
                If cent Is Me Then
                    Return MyBase.BoundingBox
                Else
                    Return cent.BoundingBox
                End If
            End Get
            Set(value As Box)
                ' The setter always writes this board's own box, even when the getter would return
                ' the central board's.
                MyBase.BoundingBox = value
            End Set
        End Property
        Public Overrides Property BoundingBoxForConductors As Box
            Get
                Dim cent As SwitchBoardOM = ActiveSwitchboard._obtain_central_switchboard
                If cent Is Me Then
                    Return MyBase.BoundingBoxForConductors
                Else
                    Return cent.BoundingBoxForConductors
                End If
            End Get
            Set(value As Box)
                MyBase.BoundingBoxForConductors = value
            End Set
        End Property
#End Region
#Region "vdgroup"
        Public Overrides Sub _notify_vdgroups()
            If LayoutManager IsNot Nothing Then
                LayoutManager._update_shape_to_vdgroup(Me)
            End If
            ' Unlike the two methods below, this one does not check or set _updating_shape.
            _update_shape_to_vdgroup_internal(Me)
        End Sub
        Public Overrides Sub _update_shape_to_vdgroup(_circuit As CircuitOM)
            ' Reentrancy guard. If the LayoutManager update calls back into this method for the
            ' same board, the nested call returns at once instead of recursing.
            If _updating_shape Then Exit Sub
            _updating_shape = True
            If LayoutManager IsNot Nothing Then
                LayoutManager._update_shape_to_vdgroup(_circuit)
            End If
            _update_shape_to_vdgroup_internal(_circuit)
            _updating_shape = False
        End Sub
        Public Overrides Sub _update_leveled_shapes_to_vdgroup(_circuit As CircuitOM, _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder))
            ' Shares the _updating_shape flag with _update_shape_to_vdgroup. Neither update can
            ' start while the other is running on this board.
            If _updating_shape Then Exit Sub
            _updating_shape = True
            If LayoutManager IsNot Nothing Then
                LayoutManager._update_leveled_shapes_to_vdgroup(_circuit, _levels)
            End If
            _update_leveled_shapes_to_vdgroup_internal(_circuit, _levels)
            _updating_shape = False
        End Sub
        Private Sub _update_internal()
            _check_undo_groupboxes()
            MyBase.Update()
        End Sub
#End Region

    End Class

End Namespace
