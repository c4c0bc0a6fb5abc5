#Region "Imports directives"
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports ElectricalOMCommon.Tree
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports MiviTro.Geometry

#End Region

Namespace Layouts

    'Revised Source to Supply switchboard
    'Each switchboard is connected directly to the supply section
    <Serializable()>
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

#Region "Modifiers"
#Region "Install rcd,cpd on the feeder place point"
        Protected Sub _IncomerEarthHandler()
            _check_undo()
            Dim s As Integer = 0
            Dim asb, nsb As SwitchBoardOM, lsp As LayoutOM
            For i As Integer = s To _supplies.Length - 1
                lsp = _supplies(i)
                ' The plain And evaluates both tests, but AndAlso reads _switchboards(i) only when
                ' i is in range. Supplies beyond the last switchboard, or slots with no supply or
                ' board, are skipped.
                If (Not IsNothing(lsp) And i < _switchboards.Length) AndAlso Not IsNothing(_switchboards(i)) Then
                    Source.IncomerEarthHandler(_switchboards(i).TreeNode, i)
                    ' After each board's incomer is changed, its external connection on side Two
                    ' is reset so it matches the new incomer.
                    _reset_external_connection(Internal, i, 0, FeederSide.Two)
                End If
            Next
            ' The active supply is compared by reference with the next and previous boards. A
            ' match on next couples after this board, a match on previous couples before it, and
            ' anything else skips coupling.
            asb = _get_active_next()
            nsb = _get_active_previous()
            If Me.ActiveSupply Is asb Then
                Me._handle_coupled_incomer_earth(TreeNode, Nothing, Nothing, CoupledSide.After)
            ElseIf Me.ActiveSupply Is nsb Then
                Me._handle_coupled_incomer_earth(TreeNode, Nothing, Nothing, CoupledSide.Before)
            End If

            ' Internal is refreshed before the board itself, after every per-supply earth change
            ' and coupled change has been applied.
            Internal.Update()
            Update()
        End Sub
        Public Sub IncomerEarthHandler() Implements SwitchBoardOM.IncomerEarthHandler
            _check_undo()
            _IncomerEarthHandler()
            ' Supplies are replaced only after the internal handler has finished. In manual mode
            ' the conductor is redrawn instead of raising a full layout.
            _replace_supplies(True, False)
            If Not Me.IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub
        ''' <summary>
        ''' This only installs isolators per supply. Coupled boards and the Internal and board
        ''' updates are handled by _IncomerIsolatorHandler.
        ''' </summary>
        Protected Sub _install_incomer_isolator_under_supplies()
            Dim lsp As LayoutOM
            For i As Integer = 0 To _supplies.Length - 1
                lsp = _supplies(i)
                If (Not IsNothing(lsp) And i < _switchboards.Length) AndAlso Not IsNothing(_switchboards(i)) Then
                    Source.IncomerIsolatorHandler(_switchboards(i).TreeNode, i)
                    _reset_external_connection(Internal, i, 0, FeederSide.Two)
                End If
            Next
        End Sub
        Protected Sub _IncomerIsolatorHandler()
            _check_undo()
            _install_incomer_isolator_under_supplies()
            ' Unlike the earth and short-circuit handlers, this passes no coupled side. Either
            ' neighbour match leads to the same call.
            If Me.ActiveSupply Is _get_active_next() Or Me.ActiveSupply Is _get_active_previous() Then
                Me._handle_coupled_incomer_isolator(Nothing)
            End If
            Internal.Update()
            Update()
        End Sub
        Protected Sub _incomer_isolator_handler_internal()
            _check_undo()
            _IncomerIsolatorHandler()
        End Sub
        Public Sub IncomerIsolatorHandler() Implements SwitchBoardOM.IncomerIsolatorHandler
            _check_undo()
            _incomer_isolator_handler_internal()
            _replace_supplies(True, False)
            If Not Me.IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub

        Protected Sub _IncomerSCHandler()
            _check_undo()
            Dim s As Integer = 0
            Dim asb, nsb As SwitchBoardOM, lsp As LayoutOM
            For i As Integer = s To _supplies.Length - 1
                lsp = _supplies(i)

                If (Not IsNothing(lsp) And i < _switchboards.Length) AndAlso Not IsNothing(_switchboards(i)) Then
                    ' Boards are matched to supplies by position i, and that position is passed on
                    ' together with the board's tree node.
                    Source.IncomerSCHandler(_switchboards(i).TreeNode, i)
                    _reset_external_connection(Internal, i, 0, FeederSide.Two)
                End If
            Next
            asb = _get_active_next()
            nsb = _get_active_previous()
            If Me.ActiveSupply Is asb Then
                Me._handle_coupled_incomer_sc(TreeNode, Nothing, Nothing, CoupledSide.After)
            ElseIf Me.ActiveSupply Is nsb Then
                Me._handle_coupled_incomer_sc(TreeNode, Nothing, Nothing, CoupledSide.Before)
            End If

            Internal.Update()
            Update()
        End Sub

        Public Sub IncomerSCHandler() Implements SwitchBoardOM.IncomerSCHandler
            _check_undo()
            _IncomerSCHandler()
            _replace_supplies(True, False)
            If Not Me.IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub

        ''' <summary>
        ''' Conductors have no coupled-board step, unlike earth, isolator and short-circuit
        ''' handling.
        ''' </summary>
        Protected Sub _IncomerConductorHandler()
            _check_undo()
            Dim lsp As LayoutOM
            For i As Integer = 0 To _supplies.Length - 1
                lsp = _supplies(i)
                If (Not IsNothing(lsp) And i < _switchboards.Length) AndAlso Not IsNothing(_switchboards(i)) Then
                    Source.IncomerConductorHandler(_switchboards(i).TreeNode, i)
                    _reset_external_connection(Internal, i, 0, FeederSide.Two)
                End If
            Next
            Internal.Update()
            Update()
        End Sub

        ''' <summary>
        ''' This public entry updates conductors without replacing supplies or raising a layout or
        ''' redraw. Callers must trigger those themselves.
        ''' </summary>
        Public Sub _incomer_conductor_handler()
            _check_undo()
            _IncomerConductorHandler()
        End Sub
#End Region

#Region "Modifiers cpd,rcd,omd"
        Public Overridable Sub InstallCPD(ByVal device As Device, ByVal index As Integer) Implements SwitchBoardOM.InstallCPD
            _check_undo()
            ' A clone is installed, not the caller's object. CPDs always go on FeederSide.One with
            ' offset 0.
            MyBase.InstallCPD(device.Clone, index, FeederSide.One, 0)
        End Sub
        Public Overridable Sub InstallRCD(ByVal device As Device, ByVal index As Integer) Implements SwitchBoardOM.InstallRCD
            _check_undo()
            ' Same rule as InstallCPD: the RCD is cloned and placed on FeederSide.One with offset
            ' 0.
            MyBase.InstallRCD(device.Clone, index, FeederSide.One, 0)
        End Sub
        Public Overridable Sub InstallExternalDevice(ByVal device As Device, ByVal index As Integer) Implements SwitchBoardOM.InstallExternalDevice
            _check_undo()
            _InstallExternalDevice(device.Clone, index)
        End Sub
        Public Overridable Sub InstallDeviceAt(ByVal device As Device, ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.InstallDeviceAt
            _check_undo()
            _InstallDeviceAt(device.Clone, index, lindex)
        End Sub
        Public Overridable Sub InstallExternalDeviceAt(ByVal device As Device, ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.InstallExternalDeviceAt
            _check_undo()
            _InstallExternalDeviceAt(device.Clone, index, lindex)
        End Sub
        Public Overridable Sub RemoveDeviceAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.RemoveDeviceAt
            _check_undo()
            _RemoveDeviceAt(index, lindex)
        End Sub
        Public Overridable Sub RemoveExternalDeviceAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM.RemoveExternalDeviceAt
            _check_undo()
            _RemoveExternalDeviceAt(index, lindex)
        End Sub
        ''' <summary>
        ''' lindex and _label_properties are ByRef, so the base call can return values through them.
        ''' </summary>
        Public Overridable Sub RemoveCPD(ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            MyBase.RemoveCPD(index, lindex, FeederSide.One, 0, _label_properties)
        End Sub
        Public Overridable Sub RemoveRCD(ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            MyBase.RemoveRCD(index, lindex, FeederSide.One, 0, _label_properties)
        End Sub
        ''' <summary>
        ''' Element 1 of the grip selection is the flat board index. Element 0 is not read here.
        ''' </summary>
        Public Overridable Sub InstallDevice(ByVal device As Device, ByVal _grip_selection As Object())
            _check_undo()
            _InstallDevice(device.Clone, _grip_selection(1))
        End Sub
        Public Overridable Sub InstallExternalDevice(ByVal device As Device, ByVal _grip_selection As Object())
            _check_undo()
            _InstallExternalDevice(device.Clone, _grip_selection(1))
        End Sub
        Public Overridable Sub InstallDeviceAt(ByVal device As Device, ByVal _grip_selection As Object())
            _check_undo()
            ' Element 2 is the position along the board. CInt and CUInt throw if the elements
            ' cannot be converted.
            _InstallDeviceAt(device.Clone, CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Sub InstallExternalDeviceAt(ByVal device As Device, ByVal _grip_selection As Object())
            _check_undo()
            _InstallExternalDeviceAt(device.Clone, CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Sub RemoveDeviceAt(ByVal _grip_selection As Object())
            _check_undo()
            _RemoveDeviceAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Sub RemoveExternalDeviceAt(ByVal _grip_selection As Object())
            _check_undo()
            _RemoveExternalDeviceAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Sub ChangeDeviceLabelOrientationAt(ByVal _grip_selection As Object())
            _check_undo()
            _ChangeDeviceLabelOrientationAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overridable Sub ChangeExternalDeviceLabelOrientationAt(ByVal _grip_selection As Object())
            _check_undo()
            _ChangeExternalDeviceLabelOrientationAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Sub
        Public Overrides Sub MoveDeviceLabelAt(ByVal _grip_selection As Object(), ByVal _cursor_pos As gPoint)
            _check_undo()
            _MoveDeviceLabelAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)), _cursor_pos)
        End Sub
        Public Overrides Sub MoveExternalDeviceLabelAt(ByVal _grip_selection As Object(), ByVal _cursor_pos As gPoint)
            _check_undo()
            _MoveExternalDeviceLabelAt(CInt(_grip_selection(1)), CUInt(_grip_selection(2)), _cursor_pos)
        End Sub
        ''' <summary>
        ''' Returns whatever Source reports for the label. The caller must cast it.
        ''' </summary>
        Public Overrides Function DeviceLabelLocation(ByVal _grip_selection As Object()) As Object
            _check_undo()
            Return _DeviceLabelLocation(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Function
        Public Overrides Function ExternalDeviceLabelLocation(ByVal _grip_selection As Object()) As Object
            _check_undo()
            Return _ExternalDeviceLabelLocation(CInt(_grip_selection(1)), CUInt(_grip_selection(2)))
        End Function
        ''' <summary>
        ''' Shared tail for supply-side edits. It is the same sequence the public incomer handlers
        ''' run.
        ''' </summary>
        Protected Sub _supply_side_devices_post_op()
            _replace_supplies(True, False)
            If Not Me.IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub
        Public Overridable Sub _InstallDevice(ByVal device As Device, ByVal index As Integer)
            _check_undo()
            ' Atoms.Length splits one flat index range in two. Indices below it address
            ' feeder-side atoms; the rest address the supply side, shifted down by this count.
            ' With 4 atoms, index 6 becomes supply-side position 2.
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                MyBase.InstallDevice(device, index, 0, FeederSide.One)
            Else
                MyBase.InstallDevice(device, index - se_index, 1, FeederSide.One)
                ' Only supply-side changes rebuild supplies and request a layout or redraw here.
                ' Feeder-side changes leave that to the caller or the base class.
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallExternalDevice(ByVal device As Device, ByVal index As Integer)
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                MyBase.InstallExternalDevice(device, index, FeederSide.One, 0)
            Else
                ' External supply-side installs pass FeederSide.Two and the split count, whereas
                ' device installs stay on FeederSide.One with 1 as the fourth argument.
                MyBase.InstallExternalDevice(device, index - se_index, FeederSide.Two, se_index)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallDeviceAt(ByVal device As Device, ByVal index As Integer, ByVal lindex As UInt32)
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                MyBase.InstallDeviceAt(device, index, lindex, 0, FeederSide.One)
            Else
                MyBase.InstallDeviceAt(device, index - se_index, lindex, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _InstallExternalDeviceAt(ByVal device As Device, ByVal index As Integer, ByVal lindex As UInt32)
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                MyBase.InstallExternalDeviceAt(device, index, lindex, FeederSide.One, 0)
            Else
                MyBase.InstallExternalDeviceAt(device, index - se_index, lindex, FeederSide.Two, se_index)
                _supply_side_devices_post_op()
            End If
        End Sub
        Public Overridable Sub _RemoveDeviceAt(ByVal index As Integer, ByVal lindex As UInt32)
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                MyBase.RemoveDeviceAt(index, lindex, 0, FeederSide.One)
            Else
                ' Removal uses the same split as installs. Only supply-side removals trigger the
                ' post-op.
                MyBase.RemoveDeviceAt(index - se_index, lindex, 1, FeederSide.One)
                _supply_side_devices_post_op()
            End If
        End Sub
        '====================================================================================================
        'Change label orientation at
        '====================================================================================================
        Public Overridable Sub _ChangeExternalDeviceLabelOrientationAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM._ChangeExternalDeviceLabelOrientationAt
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            ' Label edits route through Source with the same index split, but never rebuild
            ' supplies or request a layout.
            If index < se_index Then
                Me.Source.ChangeExternalDeviceLabelOrientationAt(index, lindex)
            Else
                Me.Source.ChangeExternalDeviceLabelOrientationAt(index - se_index, lindex, FeederSide.Two)
            End If
        End Sub
        Public Overridable Sub _ChangeDeviceLabelOrientationAt(ByVal index As Integer, ByVal lindex As UInt32) Implements SwitchBoardOM._ChangeDeviceLabelOrientationAt
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                Me.Source.ChangeDeviceLabelOrientationAt(index, lindex)
            Else
                Me.Source.ChangeDeviceLabelOrientationAt(index - se_index, lindex, FeederSide.Two)
            End If
        End Sub
        '=====================================================================================================
        'commands 
        '=======================================================================================================
        Public Overridable Sub _MoveExternalDeviceLabelAt(ByVal index As Integer, ByVal lindex As UInt32, ByVal _cursor_pos As gPoint) _
        Implements SwitchBoardOM._MoveExternalDeviceLabelAt
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                Me.Source.MoveExternalDeviceLabelAt(index, lindex, _cursor_pos)
            Else
                Me.Source.MoveExternalDeviceLabelAt(index - se_index, lindex, _cursor_pos, FeederSide.Two)
            End If
        End Sub
        Public Overridable Sub _MoveDeviceLabelAt(ByVal index As Integer, ByVal lindex As UInt32, ByVal _cursor_pos As gPoint) Implements SwitchBoardOM._MoveDeviceLabelAt
            _check_undo()
            Dim se_index As UInt32 = Me.Atoms.Length
            If index < se_index Then
                Me.Source.MoveDeviceLabelAt(index, lindex, _cursor_pos)
            Else
                Me.Source.MoveDeviceLabelAt(index - se_index, lindex, _cursor_pos, FeederSide.Two)
            End If
        End Sub
#End Region

#End Region
    End Class


End Namespace
