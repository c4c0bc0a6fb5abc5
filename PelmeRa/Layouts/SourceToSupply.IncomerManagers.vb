' Rebuilds the devices coupled to a switchboard's incoming side, such as the incomer conductor,
' incomer earth RCD, SPD and GEMC reader, and wraps the base-class install and remove calls with a
' fixed feeder side. Each coupled-device handler first removes the current device through a
' removal delegate picked by CoupledSide. That delegate hands back the old slot and label
' properties, and a new device built from the node goes into that slot or is appended. The public
' Incomer...Handler methods run an internal handler, call _replace_supplies(True, False), and then
' request either a conductor redraw in manual mode or a full layout. The handlers and the
' Install/Remove wrappers call _check_undo before they change anything.
#Region "Imports"

Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

#End Region

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {FeederOM, Class, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM


        'Utilities
#Region "Utilities"
        ''' <summary>
        ''' Replaces the coupled conductor on the chosen side of the incomer with a fresh Incomer
        ''' built from the node's cable label. If the node is missing or its conductor is hidden, it
        ''' only removes the existing one.
        ''' </summary>
        Protected Sub _handle_coupled_conductor(ByVal node As DistributionBoard, _device_type_in As String, _description_sc As String, ByVal _coupled_side As CoupledSide) Implements SwitchBoardOM._handle_coupled_conductor
            ' While the root container is adding a supply, this returns with nothing removed or
            ' installed.
            If RootContainer.UnderAddingSupplyGlobal Then
                Return
            End If
            ' d and r are ByRef outputs of the removal delegate: the slot the removed device
            ' occupied (Nothing if none) and its label properties.
            Dim d As Object
            Dim r As LabelProperties
            _check_undo()
            _get_active_next()
            _get_active_previous()
            Dim remove_delegate As _device_removal_delegate
            Dim install_next As Action(Of Device)
            Dim install_device_next_at As Action(Of Device, UInteger)
            ' After uses the "next" remove and install routines and Before uses the "previous"
            ' ones. Any other CoupledSide value returns with nothing removed.
            If _coupled_side = CoupledSide.After Then
                remove_delegate = AddressOf RemoveCoupledConductorNext
                ' The install actions are only built when a node exists, which is the only branch
                ' that calls them.
                If node IsNot Nothing Then
                    install_next = Sub(a0 As Device) Internal._install_coupled_conductor_next(Of Incomer)(a0)
                    install_device_next_at = Sub(a0 As Device, a1 As UInteger) Internal._install_coupled_device_next_at(Of Incomer)(a0, a1)
                End If
            ElseIf _coupled_side = CoupledSide.Before Then
                remove_delegate = AddressOf RemoveCoupledConductorPrevious
                If node IsNot Nothing Then
                    install_next = Sub(a0 As Device) Internal._install_coupled_conductor_previous(Of Incomer)(a0)
                    install_device_next_at = Sub(a0 As Device, a1 As UInteger) Internal._install_coupled_device_previous_at(Of Incomer)(a0, a1)
                End If
            Else
                Return
            End If
            ' A missing node or HideConductor = True takes the Else branch, so the old conductor
            ' is removed and nothing replaces it.
            If node IsNot Nothing AndAlso node.HideConductor = False Then
                remove_delegate(d, r)
                Dim l, u As String
                ' The cable symbolization is set on the node before CableLabelForSchematic is
                ' read, so the label reflects that setting.
                Electrical2OMeditionFunctions.setCableSymbolization(node, False, 0, 0, -1)
                l = node.CableLabelForSchematic
                u = CType(node, element).DeviceInSC.SymbolName
                Dim _inc As Incomer
                _inc = VDFTypes.Incomer.getFromElement(node)
                ' Orientation is set before the label text is applied. The removed device's label
                ' properties r are then reapplied, so user label settings survive the swap.
                _inc.LabelOneOrientationReversed = True
                _inc._apply_label_one(l, True)
                _inc._apply_properties_label_one(r)
                ' A removed device that had slot 3 gives d = 3, so the new Incomer is inserted at
                ' slot 3. If nothing was removed, d stays Nothing and the device is appended.
                If d Is Nothing Then
                    install_next(_inc)
                Else
                    install_device_next_at(_inc, CType(d, UInteger))
                End If
            Else
                remove_delegate(d, r)
            End If
            ' _have_placement runs on every path that gets past the side check, including
            ' removal-only.
            _have_placement()
        End Sub
        ''' <summary>
        ''' Replaces the incomer earth RCD on the chosen side. The new IncomerRCD is created when
        ''' the node uses an incomer earth and incomer is True, or when an explicit device type is
        ''' passed in.
        ''' </summary>
        Protected Sub _handle_coupled_incomer_earth(ByVal node As DistributionBoard, _device_type_in As String, _description_sc As String, ByVal _coupled_side As CoupledSide, incomer As Boolean) Implements SwitchBoardOM._handle_coupled_earth
            Dim d As Object
            Dim r As LabelProperties
            _check_undo()
            _get_active_next()
            _get_active_previous()
            Dim install_next As Action(Of Device)
            Dim install_device_next_at As Action(Of Device, UInteger)
            Dim remove_delegate As _device_removal_delegate
            If _coupled_side = CoupledSide.After Then
                remove_delegate = AddressOf RemoveCoupledIncomerRcdNext
                install_next = Sub(a0 As Device) Internal._install_coupled_incomer_rcd_next(Of RCD)(a0)
                install_device_next_at = Sub(a0 As Device, a1 As UInteger) Internal._install_coupled_device_next_at(Of RCD)(a0, a1)
            ElseIf _coupled_side = CoupledSide.Before Then
                remove_delegate = AddressOf RemoveCoupledIncomerRcdPrevious
                install_next = Sub(a0 As Device) Internal._install_coupled_incomer_rcd_previous(Of RCD)(a0)
                install_device_next_at = Sub(a0 As Device, a1 As UInteger) Internal._install_coupled_device_previous_at(Of RCD)(a0, a1)
            Else
                Return
            End If
            ' Removal happens first so that d and r hold the old slot and label properties before
            ' the replacement is built.
            remove_delegate(d, r)
            If (node.useIncomerEarth AndAlso incomer) OrElse _device_type_in IsNot Nothing Then
                Dim s As String
                Dim t As String
                ' An explicit _device_type_in and _description_sc take priority over the node's
                ' own RCD symbol name and earth description.
                If _device_type_in IsNot Nothing Then
                    s = CStr(_device_type_in.Clone)
                    t = CStr(_description_sc.Clone)
                Else
                    s = CStr(node.DeviceInIncomerRCD.SymbolName.Clone)
                    t = CStr(node.IncomerDescriptionEARTH(False).Clone)
                End If
                Dim ic As RCD = New IncomerRCD(s, t)
                ' The new RCD is recorded on the node so that later property handling can reach
                ' the device just created.
                CType(node, element)._tmp_device_symbol_for_propery = ic
                ic._apply_properties_label_one(r)
                ' Same slot rule as for the conductor: Nothing appends, and a value inserts at
                ' that slot.
                If d Is Nothing Then
                    install_next(ic)
                Else
                    install_device_next_at(ic, CType(d, UInteger))
                End If
            Else
                remove_delegate(d, r)
            End If
            _have_placement()
        End Sub
#End Region

        'Managers
#Region "Managers"

        ''' <summary>
        ''' Handler pattern shared by the public Incomer...Handler methods. The internal handler
        ''' updates the devices, supplies are replaced, then manual mode redraws only the conductor
        ''' and otherwise a full layout is requested.
        ''' </summary>
        Sub IncomerEarthHandler() Implements SwitchBoardOM.IncomerEarthHandler
            _check_undo()
            Me._IncomerEarthHandler()
            Me._replace_supplies(True, False)
            If IsManualMode = True Then
                Me.RaiseDrawConductor()
            Else
                Me.RaiseNeedLayout()
            End If
        End Sub

        ''' <summary>
        ''' Runs the isolator handler without replacing supplies or raising a redraw.
        ''' </summary>
        Protected Sub _incomer_isolator_handler_internal()
            _check_undo()
            _IncomerIsolatorHandler()
        End Sub
        Sub IncomerIsolatorHandler() Implements SwitchBoardOM.IncomerIsolatorHandler
            _check_undo()
            Me._incomer_isolator_handler_internal()
            Me._replace_supplies(True, False)
            If IsManualMode = True Then
                Me.RaiseDrawConductor()
            Else
                Me.RaiseNeedLayout()
            End If
        End Sub
        Sub IncomerSCHandler() Implements SwitchBoardOM.IncomerSCHandler
            _check_undo()
            Me._IncomerSCHandler()
            Me._replace_supplies(True, False)
            If IsManualMode = True Then
                Me.RaiseDrawConductor()
            Else
                Me.RaiseNeedLayout()
            End If
        End Sub

        ''' <summary>
        ''' For each supply slot i that holds a supply and has a switchboard at the same index, it
        ''' forwards the switchboard's tree node and i to Source. It then resets the external
        ''' connection on FeederSide.Two for that slot.
        ''' </summary>
        Protected Sub _IncomerSPDHandler()
            _check_undo()
            For i As Integer = 0 To _supplies.Length - 1
                ' And binds tighter than AndAlso, so the index bound is checked before
                ' _switchboards(i) is read. Slots past the switchboard count are skipped.
                If _supplies.ActualStore(i) IsNot Nothing And i < _switchboards.Length AndAlso _switchboards(CUInt(i)) IsNot Nothing Then
                    Source.IncomerSPDHandler(_switchboards(CUInt(i)).TreeNode, CUInt(i))
                    _reset_external_connection(Internal, CUInt(i), 0, VDFTypes.FeederSide.Two)
                End If
            Next
            _get_active_next()
            _get_active_previous()
            ' Internal is updated before this board's own Update, so the board refresh sees the
            ' internal changes.
            Internal.Update()
            [Update]()
        End Sub
        Sub IncomerSPDHandler() Implements Primitives.SwitchBoardOM.IncomerSPDHandler
            _check_undo()
            Me._IncomerSPDHandler()
            Me._replace_supplies(True, False)
            If IsManualMode = True Then
                Me.RaiseDrawConductor()
            Else
                Me.RaiseNeedLayout()
            End If
        End Sub

        ''' <summary>
        ''' Same per-slot loop as the SPD handler, calling the GEMC reader handler on Source for
        ''' each supply that has a matching switchboard.
        ''' </summary>
        Protected Sub _IncomerGEMCReaderHandler()
            _check_undo()
            For i As Integer = 0 To _supplies.Length - 1
                If _supplies.ActualStore(i) IsNot Nothing And i < _switchboards.Length AndAlso _switchboards(CUInt(i)) IsNot Nothing Then
                    Source.IncomerGEMCreaderHandler(_switchboards(CUInt(i)).TreeNode, CUInt(i))
                    _reset_external_connection(Internal, CUInt(i), 0, VDFTypes.FeederSide.Two)
                End If
            Next
            _get_active_next()
            _get_active_previous()
            Internal.Update()
            [Update]()
        End Sub
        Sub IncomerGEMCReaderHandler() Implements Primitives.SwitchBoardOM.IncomerGEMCReaderHandler
            _check_undo()
            Me._IncomerGEMCReaderHandler()
            Me._replace_supplies(True, False)
            If IsManualMode = True Then
                Me.RaiseDrawConductor()
            Else
                Me.RaiseNeedLayout()
            End If
        End Sub
        ''' <summary>
        ''' Unlike the public handlers, this neither replaces supplies nor raises a redraw or layout
        ''' request.
        ''' </summary>
        Sub _incomer_conductor_handler()
            _check_undo()
            Me._IncomerConductorHandler()
        End Sub


#End Region

        'Installers
#Region "Installers"

        ''' <summary>
        ''' this method handles incoming connection point on the _supplies(index) devices of type Device
        ''' it provides a mean to install a device "extenal to the main drawing but on incoming conductor" and make a selctive adaptation of the
        ''' drawing conductor(underling devices are not included)
        ''' </summary>
        ''' <param name="device">the device layout to be installed </param>
        ''' <param name="index">the _supplies(index) where the device is to install. The _supplies(index) must be valid (<see cref="IsValidIndex"/>)</param>
        ''' <remarks>
        ''' the precondition here is that the index is not already installed !!!
        ''' device.DeviceTypeOM &lt;&gt; DeviceTypeOM.NA
        ''' IsValidIndex(index)=true
        ''' A PRECONDITION IS THAT THE DEVICE TO INSTALL IS NOT ALREADY INSTALLED!!!
        ''' </remarks>
        Public Overridable Overloads Sub InstallCPD(ByVal device As Device, ByVal index As Integer) Implements SwitchBoardOM.InstallCPD
            ' CUInt throws OverflowException for a negative index. The device is always installed
            ' on FeederSide.One with 0 as the last argument.
            _check_undo()
            MyBase.InstallCPD(device, CUInt(index), VDFTypes.FeederSide.One, 0)
        End Sub
        ''' <summary>
        ''' this method handles incoming connection point on the _supplies(index) devices of type Device
        ''' it provides a mean to install a device "extenal to the main drawing but on incoming conductor" and make a selctive adaptation of the
        ''' drawing conductor(underling devices are not included)
        ''' </summary>
        ''' <param name="device">the device layout to be installed </param>
        ''' <param name="index">the _supplies(index) where the device is to install. The _supplies(index) must be valid (<see cref="IsValidIndex"/>)</param>
        ''' <remarks>
        ''' the precondition here is that the index is not already installed !!!
        ''' device.DeviceTypeOM &lt;&gt; DeviceTypeOM.NA
        ''' IsValidIndex(index)=true  
        ''' A PRECONDITION IS THAT THE DEVICE TO INSTALL IS NOT ALREADY INSTALLED!!!
        ''' </remarks>
        Public Overridable Overloads Sub InstallRCD(ByVal device As Device, ByVal index As Integer) Implements SwitchBoardOM.InstallRCD
            _check_undo()
            MyBase.InstallRCD(device, CUInt(index), VDFTypes.FeederSide.One, 0)
        End Sub

        ''' <summary>
        ''' Passes the index through without conversion, on FeederSide.One with 0.
        ''' </summary>
        Public Overridable Overloads Sub InstallGEMCReader(ByVal device As Device, ByVal index As Integer)
            _check_undo()
            MyBase.InstallGEMCReader(device, index, VDFTypes.FeederSide.One, 0)
        End Sub
        ''' <summary>
        ''' lindex and _label_properties come back from the base call. A caller can hand them to a
        ''' later install to put a device back where the removed one was.
        ''' </summary>
        Public Overridable Overloads Sub RemoveCPD(ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            MyBase.RemoveCPD(CUInt(index), lindex, VDFTypes.FeederSide.One, 0, _label_properties)
        End Sub
        Public Overridable Overloads Sub RemoveRCD(ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            MyBase.RemoveRCD(CUInt(index), lindex, VDFTypes.FeederSide.One, 0, _label_properties)
        End Sub


        ''' <summary>Removes one coupled device, handing back its slot and its label settings.</summary>
        Public Delegate Sub _device_removal_delegate(ByRef lindex As Object, ByRef _label_properties As LabelProperties)

        ''' <summary>
        ''' Delegate targets used by the coupled handlers. Each forwards to Internal with the device
        ''' type fixed, returning the removed slot and label properties by reference.
        ''' </summary>
        Protected Sub RemoveCoupledConductorNext(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_conductor_next(Of VDFTypes.Incomer)(lindex, _label_properties)
        End Sub
        Protected Sub RemoveCoupledConductorPrevious(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_conductor_previous(Of VDFTypes.Incomer)(lindex, _label_properties)
        End Sub
        Protected Sub RemoveCoupledIncomerRcdNext(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_incomer_rcd_next(Of VDFTypes.RCD)(lindex, _label_properties)
        End Sub
        Protected Sub RemoveCoupledIncomerRcdPrevious(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_incomer_rcd_previous(Of VDFTypes.RCD)(lindex, _label_properties)
        End Sub
        ''' <summary>
        ''' The CPD and isolator removers follow the same forwarding pattern for the short-circuit
        ''' and isolator devices.
        ''' </summary>
        Protected Sub RemoveNextCpdIncomer(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_incomer_sc_next(Of VDFTypes.CPD)(lindex, _label_properties)
        End Sub
        Protected Sub RemoveCoupledIncomerScPrevious(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_incomer_sc_previous(Of VDFTypes.CPD)(lindex, _label_properties)
        End Sub
        Protected Sub RemoveNextIsolatorIncomer(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_incomer_isolator_next(Of VDFTypes.Isolator)(lindex, _label_properties)
        End Sub
        Protected Sub RemovePreviousIsolatorIncomer(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_coupled_incomer_isolator_previous(Of VDFTypes.Isolator)(lindex, _label_properties)
        End Sub

#End Region

    End Class


End Namespace
