' Routes edits on a source-to-supply switchboard and keeps its shape and layout in step. Each edit
' takes one flat position: positions below the length of Atoms address the source side, and higher
' ones have that length subtracted and address the supply side. A supply-side edit then rebuilds
' the supplies and either redraws conductors (manual mode) or asks for a new layout. Every edit
' calls _check_undo before changing anything. Bounding boxes and Update are routed to the central
' switchboard, so only the central board reports its own boxes and runs the internal update.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports PelmeRa.Elements

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {Class, New, FeederOM}, ContainerType As {Groups.BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
#Region "Public Layout Manipulation Interfaces"

        'end of public layout manipulation--------------------------------------------------------------------------------------------------------------

        Public Overridable Overloads Sub InstallDevice(ByVal device As VDFTypes.Device, ByVal _grip_selection() As Object)
            ' Element 1 of a grip selection holds the flat position. device.Clone is passed on,
            ' not the caller's argument.
            _check_undo()
            Me._InstallDevice(CType(device.Clone, VDFTypes.Device), CInt(_grip_selection(1)))
        End Sub

        ''' <summary>
        ''' Same as InstallDevice, but routed to the external-device path, whose sides are chosen
        ''' differently.
        ''' </summary>
        Public Overridable Overloads Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal _grip_selection() As Object)
            _check_undo()
            Me._InstallExternalDevice(CType(device.Clone, VDFTypes.Device), CInt(_grip_selection(1)))
        End Sub

        ''' <summary>
        ''' Runs after every supply-side edit. _replace_supplies(True, False) rebuilds the supplies
        ''' first, so the redraw or layout that follows sees them. Manual mode only redraws
        ''' conductors and returns early, leaving the user's placement alone. Otherwise a full
        ''' layout is requested.
        ''' </summary>
        Protected Sub _supply_side_devices_post_op()
            Me._replace_supplies(True, False)
            If Me.IsManualMode Then
                Me.RaiseDrawConductor()
                Return
            End If
            Me.RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' Splits the flat index at Atoms.Length. For example, with 4 atoms, index 2 stays 2 on way
        ''' 0, while index 6 becomes 2 on way 1 and triggers the supply post-op. An index equal to
        ''' Atoms.Length is the first supply-side slot.
        ''' </summary>
        Public Overridable Sub _InstallDevice(ByVal device As VDFTypes.Device, ByVal index As Integer)
            _check_undo()
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallDevice(device, index, 0, FeederSide.One)
            Else
                ' Supply-side devices sit on way 1 but still use FeederSide.One. The external
                ' variants switch side instead.
                MyBase.InstallDevice(device, index - _atoms_len, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' External devices keep way selection out of the call. The source side uses FeederSide.One
        ''' with offset 0, and the supply side uses FeederSide.Two with offset _atoms_len.
        ''' </summary>
        Public Overridable Sub _InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal index As Integer)
            _check_undo()
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallExternalDevice(device, index, FeederSide.One, 0)
            Else
                ' The index is local to the supply side, but _atoms_len is passed along, so the
                ' base can relate it back to the flat numbering.
                MyBase.InstallExternalDevice(device, index - _atoms_len, FeederSide.Two, _atoms_len)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' lindex is passed through unchanged. Only index is split between the source and supply
        ''' sides.
        ''' </summary>
        Public Overridable Sub _InstallDeviceAt(ByVal device As VDFTypes.Device, ByVal index As Integer, ByVal lindex As UInt32)
            _check_undo()
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallDeviceAt(device, index, lindex, 0, FeederSide.One)
            Else
                MyBase.InstallDeviceAt(device, index - _atoms_len, lindex, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub

        Public Overridable Sub _InstallExternalDeviceAt(ByVal device As VDFTypes.Device, ByVal index As Integer, ByVal lindex As UInt32)
            _check_undo()
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallExternalDeviceAt(device, index, lindex, FeederSide.One, 0)
            Else
                MyBase.InstallExternalDeviceAt(device, index - _atoms_len, lindex, FeederSide.Two, _atoms_len)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' Removal mirrors _InstallDeviceAt: the same split, and the supply post-op runs only for
        ''' supply-side positions.
        ''' </summary>
        Public Overridable Sub _RemoveDeviceAt(ByVal index As Integer, ByVal lindex As UInt32)
            _check_undo()
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.RemoveDeviceAt(index, lindex, 0, FeederSide.One)
            Else
                MyBase.RemoveDeviceAt(index - _atoms_len, lindex, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' Mirrors _InstallExternalDeviceAt for removal, including the FeederSide.Two and
        ''' _atoms_len arguments on the supply side.
        ''' </summary>
        Public Overridable Sub _RemoveExternalDeviceAt(ByVal index As Integer, ByVal lindex As UInt32)
            _check_undo()
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.RemoveExternalDeviceAt(index, lindex, FeederSide.One, 0)
            Else
                MyBase.RemoveExternalDeviceAt(index - _atoms_len, lindex, FeederSide.Two, _atoms_len)
                _supply_side_devices_post_op()
            End If
        End Sub
        'public layout manipulation interfaces-----------------------------------------------------------------------------------------------------
        Public Overridable Sub _InstallDevice(ByVal device As VDFTypes.Device, ByVal _grip_selection() As Object)
            _check_undo()
            ' Unlike the public InstallDevice, this overload reads the grip position directly and
            ' hands the device over without cloning it.
            Dim index As UInt32 = _grip_selection(1)
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallDevice(device, index, 0, FeederSide.One)
            Else
                MyBase.InstallDevice(device, index - _atoms_len, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' Same routing as the integer-index _InstallExternalDevice, with the position taken from
        ''' element 1 of the grip selection.
        ''' </summary>
        Public Overridable Sub _InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallExternalDevice(device, index, FeederSide.One, 0)
            Else
                MyBase.InstallExternalDevice(device, index - _atoms_len, FeederSide.Two, _atoms_len)
                _supply_side_devices_post_op()
            End If
        End Sub

        Public Overridable Sub _InstallDeviceAt(ByVal device As VDFTypes.Device, ByVal _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            ' "At" grip selections also carry the secondary index in element 2, which is passed
            ' through without offset.
            Dim lindex As UInt32 = _grip_selection(2)
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallDeviceAt(device, index, lindex, 0, FeederSide.One)
            Else
                MyBase.InstallDeviceAt(device, index - _atoms_len, lindex, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub

        Public Overridable Sub _InstallExternalDeviceAt(ByVal device As VDFTypes.Device, ByVal _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.InstallExternalDeviceAt(device, index, lindex, FeederSide.One, 0)
            Else
                MyBase.InstallExternalDeviceAt(device, index - _atoms_len, lindex, FeederSide.Two, _atoms_len)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' Element 1 is split at Atoms.Length as elsewhere. Element 2 is used as the secondary
        ''' index on either side.
        ''' </summary>
        Public Overridable Sub _RemoveDeviceAt(ByVal _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.RemoveDeviceAt(index, lindex, 0, FeederSide.One)
            Else
                MyBase.RemoveDeviceAt(index - _atoms_len, lindex, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub

        ''' <summary>
        ''' External removal from a grip selection, split the same way as _RemoveExternalDeviceAt.
        ''' </summary>
        Public Overridable Sub _RemoveExternalDeviceAt(ByVal _grip_selection() As Object)
            _check_undo()
            Dim index As UInt32 = _grip_selection(1)
            Dim lindex As UInt32 = _grip_selection(2)
            Dim _atoms_len As UInt32 = Me.Atoms.Length
            If index < _atoms_len Then
                MyBase.RemoveExternalDeviceAt(index, lindex, FeederSide.One, 0)
            Else
                MyBase.RemoveExternalDeviceAt(index - _atoms_len, lindex, FeederSide.Two, _atoms_len)
                _supply_side_devices_post_op()
            End If
        End Sub
        'end of public layout manipulation--------------------------------------------------------------------------------------------------------------
#End Region

        ''' <summary>
        ''' Looks up the supply at this index on way 0 of _supplies and places it again through
        ''' Internal. It then calls Update, which routes the refresh through the central
        ''' switchboard.
        ''' </summary>
        Sub _replace_supply_from_index(ByVal index As UInt32)
            _check_undo()
            Dim _supply As CircuitOM = Groups.Functions._find_element_from_way(index, 0, _supplies)
            Internal._place_supply(index, _supply)
            Update()
        End Sub

#Region "switchboard relative"

        Public Overrides Property BoundingBox() As MiviTro.Geometry.Box
            Get
                ' Boards other than the central one report the central board's box. All boards
                ' linked to the active switchboard therefore share one outline.
                Dim active_source_board As SwitchBoardOM = Me.ActiveSwitchboard
                Dim _central As SwitchBoardOM = active_source_board._obtain_central_switchboard()
                If _central Is Me Then
                    Return MyBase.BoundingBox
                Else
                    Return _central.BoundingBox
                End If

            End Get
            Set(ByVal value As MiviTro.Geometry.Box)
                ' The setter writes this board's own base box even when the getter would return
                ' the central one, so a set value may not be read back.
                MyBase.BoundingBox = value
            End Set
        End Property
        Public Overrides Property BoundingBoxForConductors() As MiviTro.Geometry.Box
            Get
                ' Same central routing as BoundingBox, for the box used when drawing conductors.
                Dim active_source_board As SwitchBoardOM = Me.ActiveSwitchboard
                Dim _central As SwitchBoardOM = active_source_board._obtain_central_switchboard()
                If _central Is Me Then
                    Return MyBase.BoundingBoxForConductors
                Else
                    Return _central.BoundingBoxForConductors
                End If
            End Get
            Set(ByVal value As MiviTro.Geometry.Box)
                MyBase.BoundingBoxForConductors = value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' Has no reentrancy guard, unlike _update_shape_to_vdgroup. It notifies the layout manager
        ''' when one exists, then updates this board's own group shape.
        ''' </summary>
        Public Overrides Sub _notify_vdgroups() Implements Primitives.CircuitOM._notify_vdgroups
            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._update_shape_to_vdgroup(Me)
            Me._update_shape_to_vdgroup_internal(Me)
        End Sub
        Public Overrides Sub _update_shape_to_vdgroup(ByVal _circuit As Primitives.CircuitOM) Implements Primitives.GroupOM._update_shape_to_vdgroup
            ' _updating_shape turns any nested call made while the update runs into an immediate
            ' return. This stops the layout manager and the internal update from re-entering each
            ' other.
            If _updating_shape Then Return
            _updating_shape = True
            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._update_shape_to_vdgroup(_circuit)
            Me._update_shape_to_vdgroup_internal(_circuit)
            _updating_shape = False
        End Sub

        Public Overrides Sub _update_leveled_shapes_to_vdgroup(ByVal _circuit As Primitives.CircuitOM, ByVal _levels As System.Collections.Generic.Dictionary(Of VDFTypes.LowerLeveledFeeder, VDFTypes.LowerLeveledFeeder)) Implements Primitives.GroupOM._update_leveled_shapes_to_vdgroup
            ' Shares the _updating_shape flag with _update_shape_to_vdgroup, so neither kind of
            ' update can start while the other is running.
            If _updating_shape Then Return
            _updating_shape = True
            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._update_leveled_shapes_to_vdgroup(_circuit, _levels)
            Me._update_leveled_shapes_to_vdgroup_internal(_circuit, _levels)
            _updating_shape = False
        End Sub

        Private Sub _update_internal()
            ' Records the group boxes for undo before the base update changes them.
            Me._check_undo_groupboxes()
            MyBase.Update()
        End Sub
        Public Overrides Sub Update()
            ' With no central switchboard nothing is updated. The central board runs the
            ' undo-recording internal update. Any other board updates its own base and then the
            ' central board, so the central one is always refreshed last.
            Dim _central As SwitchBoardOM = Me._obtain_central_switchboard()
            If _central Is Nothing Then Return
            If _central Is Me Then
                Me._update_internal()
            Else
                MyBase.Update()
                _central.Update()
            End If
        End Sub

        Public Overrides Sub BoxDisplacement(ByVal gp As MiviTro.Geometry.gPoint) Implements Primitives.GroupOM.BoxDisplacement
            ' Only the active switchboard may be displaced. The others return without recording
            ' undo or moving.
            If Not Me._active_switchboard Then Return
            Me._check_undo_groupboxes()
            MyBase.BoxDisplacement(gp)
        End Sub

    End Class
End Namespace
