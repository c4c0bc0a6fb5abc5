Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Render.IBlocks
Imports Algo
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports PelmeRa.My_Number
Imports PelmeRa.Groups
Imports PelmeRa.TreeManagment.Functions
Imports PelmeRa.Elements

Namespace Layouts
    ''' <summary>
    ''' Layout over several circuit containers fed by one feeder. Atoms must be a ContainerN(Of
    ''' CircuitOM, ContainerType), because every cast below depends on it.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class StandardLayoutN(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New}, ContainerType As {Container(Of CircuitOM), New})
        Inherits BasicLayout(Of SourceType)


#Region "New Constructor"

        ''' <summary>
        ''' Nothing beyond the base data is written. _index_receiver is not stored, so Receiver is 0
        ''' after a serialization round trip.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)

        End Sub
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo,
                       ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Sub New(ByVal Doc As Object)
            MyBase.New(Doc)

        End Sub
        Sub New()
            MyBase.New()
        End Sub

        Sub New(ByVal cp As StandardLayoutN(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub

        Sub New(ByVal cp As StandardLayoutN(Of SourceType, ContainerType),
                ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub


#Region "Events"


        ''' <summary>
        ''' Handlers are attached only after the whole object graph is deserialized, when Atoms and
        ''' _source are available.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()>
        Public Sub _on_deserialized_callback(ByVal context As System.Runtime.Serialization.StreamingContext)

            _connect_handlers()

        End Sub


        Private Function _resized_lambda() As BasicContainer(Of CircuitOM).ResizedEventHandler
            Return New BasicContainer(Of CircuitOM).ResizedEventHandler(AddressOf Resize)
        End Function


        ''' <summary>
        ''' Connect and disconnect must stay paired. A second connect without a disconnect
        ''' subscribes every handler twice.
        ''' </summary>
        Public Overrides Sub _connect_handlers()

            MyBase._connect_handlers()

            AddHandler Me.Atoms.Resized, _resized_lambda()

            AddHandler Me.Atoms.Added, AddressOf ResetConnectionsHandler
            AddHandler Me.Atoms.Removed, AddressOf ResetConnectionsHandler

            AddHandler _source.Repositioned, AddressOf _ways_repositioned_handler

        End Sub


        Public Overrides Sub _disconnect_handlers()

            MyBase._disconnect_handlers()

            ' A fresh delegate still removes the one added in _connect_handlers, because delegates
            ' compare equal by target and method.
            RemoveHandler Me.Atoms.Resized, _resized_lambda()

            RemoveHandler Me.Atoms.Added, AddressOf ResetConnectionsHandler
            RemoveHandler Me.Atoms.Removed, AddressOf ResetConnectionsHandler

            RemoveHandler _source.Repositioned, AddressOf _ways_repositioned_handler

        End Sub


#End Region


#End Region


        ''' <summary>
        ''' Index of the container whose terminal and reterminal this layout reports.
        ''' </summary>
        Private _index_receiver As UInt32 = 0

        Protected Property Receiver() As UInt32
            Get
                Return _index_receiver
            End Get
            Set(ByVal value As UInt32)
                _index_receiver = value
            End Set
        End Property


#Region "Layout Utilities"

        Protected Sub _reset_connections_from_element_index(ByVal index As UInt32,
                                                            ByVal _circuit As CircuitOM,
                                                            ByVal _number_container As UInt32)

            ' A multi-phase circuit also owns the next one or two ways. Those are reset with
            ' events suppressed, and the reset at index runs last, so only one notification fires
            ' and by then every way is reset. Single-phase circuits need only the final reset.
            Select Case _circuit.Phase
                Case Phase.L1, Phase.L2, Phase.L3
                Case Phase.L12
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.L13, Phase.L23
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.L123
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                    Internal._reset_connections_suppress_event(_number_container, index + 2)
            End Select

            Internal._reset_connections(_number_container, index)

        End Sub

        Protected Sub _reset_connections_from_element_index(ByVal index As UInt32,
                                                            ByVal _number_container As UInt32)

            Dim _circuit As CircuitOM = Nothing
            Dim c As UInt32 = 0, container As ContainerType

            container = CType(Atoms, ContainerN(Of CircuitOM, ContainerType))._containers(_number_container)

            ' index must be a way that holds a circuit. A Nothing result fails on the Phase access
            ' below.
            _circuit = Groups.Functions._find_element_from_way(index, 0, container)

            Select Case _circuit.Phase
                Case Phase.L1, Phase.L2, Phase.L3
                Case Phase.L12
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.L13, Phase.L23
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.L123
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                    Internal._reset_connections_suppress_event(_number_container, index + 2)
            End Select

            Internal._reset_connections(_number_container, index)


        End Sub


        Protected Sub _reset_connections_external_devices(ByVal index As UInt32, ByVal _number_container As UInt32)

            Internal._reset_connections_external_devices(_number_container, index)

        End Sub


        Protected Overridable Function _Terminal(ByVal container_index As UInt32) As gPoint
            Return Internal._terminal(container_index)
        End Function

        Protected Overridable Function _Reterminal(ByVal container_index As UInt32) As gPoint
            Return Internal._reterminal(container_index)
        End Function

        ''' <summary>
        ''' The source and index arguments are ignored. The terminal always comes from the Receiver
        ''' container.
        ''' </summary>
        Public Overrides Function Terminal(Optional ByVal source As Primitives.LayoutOM = Nothing,
                                           Optional ByRef index As UInt32 = 0) As gPoint

            Return _Terminal(Me._index_receiver)

        End Function


        Public Overrides Function Reterminal(Optional ByVal source As Primitives.LayoutOM = Nothing,
                                             Optional ByRef index As UInt32 = 0) As gPoint

            Return _Reterminal(Me._index_receiver)

        End Function


        Overridable Overloads Sub Initialize(ByVal T1 As Relative)

            Dim cnt = CType(Me.Atoms, ContainerN(Of CircuitOM, ContainerType))


            ' Each call adds another container before Internal is initialised.
            cnt.AddContainer()

            Internal.Initialize(T1)

        End Sub


        Protected Sub _ways_repositioned(ByVal who As LinearArrangement,
                                         ByVal feeder As DeviceManager,
                                         ByVal idx As UInt32,
                                         ByVal _container As BasicContainer(Of CircuitOM))

            Dim vi As Double, vj As Double
            Dim R As Relative

            R = feeder.R

            vi = R._pX(1)
            vj = R._pY(1)

            Dim number As UInt32
            Dim ckt As CircuitOM
            Dim g As gPoint, maxpoint As gPoint, pt As gPoint, midpoint As gPoint
            Dim dx As Double
            Dim _extension As Double, _bridge As Bridge
            Dim ff As Func(Of gPoint, gPoint, Integer)
            Dim _number_of_sides As UInt32 = feeder._number_of_ways(FeederSide.One)
            Dim _conductor_extension As ConductorExtension

            ' ReDim without Preserve drops every previous way list. After this call only entry idx
            ' is filled, and an early exit leaves the array cleared.
            ReDim who._ways(_number_of_sides - 1)

            ckt = Groups.Functions._find_element_from_way(idx, 0, _container)

            If ckt Is Nothing Then
                Exit Sub
            End If

            ' This removal happens only when a circuit is found at idx. An empty way keeps
            ' whatever device it had.
            Call feeder._remove_external_device_at(idx, 0, FeederSide.One)

            ' The phase must be one of these cases. Otherwise number stays 0, the way list is
            ' empty and reading entry 0 below fails.
            Select Case ckt.Phase
                Case Phase.L1, Phase.L2, Phase.L3
                    number = 1
                Case Phase.L12, Phase.L13, Phase.L23
                    number = 2
                Case Phase.L123
                    number = 3
            End Select

            ReDim who._ways(idx)(number - 1)

            ' A multi-phase circuit occupies consecutive ways, so _connections must hold at least
            ' idx + number entries.
            For i As Integer = 0 To number - 1
                who._ways(idx)(i) = who._connections(idx + i)
            Next

            ' Both comparers rank points by their projection onto the feeder axis (|vi|, |vj|) and
            ' return 1 when p1 lies further out. On a negative axis a smaller projection is
            ' further out. Example: vi = 0, vj = -1 makes the lowest y win.
            If vi + vj < 0 Then
                ff = Function(p1, p2)

                         Dim det1 As Double, det2 As Double

                         det1 = p1.x * Math.Abs(vi) + p1.y * Math.Abs(vj)
                         det2 = p2.x * Math.Abs(vi) + p2.y * Math.Abs(vj)

                         If det1 < det2 Then
                             Return 1
                         ElseIf det1 = det2 Then
                             Return 0
                         Else
                             Return -1
                         End If

                     End Function

            Else

                ff = Function(p1, p2)

                         Dim det1 As Double, det2 As Double

                         det1 = p1.x * Math.Abs(vi) + p1.y * Math.Abs(vj)
                         det2 = p2.x * Math.Abs(vi) + p2.y * Math.Abs(vj)

                         If det1 > det2 Then
                             Return 1
                         ElseIf det1 = det2 Then
                             Return 0
                         Else
                             Return -1
                         End If

                     End Function

            End If


            ' maxpoint ends as the outermost of this circuit's ways. Ties keep the earlier point,
            ' because only a result of 1 replaces it.
            maxpoint = who._ways(idx)(0)

            For i As Integer = 1 To who._ways(idx).Length - 1
                If ff(who._ways(idx)(i), maxpoint) = 1 Then
                    maxpoint = who._ways(idx)(i)
                End If
            Next

            'per estensione dei conduttori

            For i As Integer = 0 To who._ways(idx).Length - 1

                ' Old extensions are removed first so that repeated repositioning does not stack
                ' extensions on the same way.
                feeder._remove_conductor_extensions(idx + i, FeederSide.One)

                g = who._ways(idx)(i)
                dx = Math.Abs(vi * (g.x - maxpoint.x)) + Math.Abs(vj * (g.y - maxpoint.y))
                dx += 0.15D
                _conductor_extension = New ConductorExtension(dx)

                feeder._layout_dependents_figure(_conductor_extension, FeederSide.One)
                feeder._extension_connection(idx + i, New gPoint(g), FeederSide.One)
                feeder.install_conductor_extension(_conductor_extension, idx + i, FeederSide.One)


            Next


            _extension = 0.0

            ' pt and midpoint are only used as results of _midpoint from here on. pt gives the
            ' bridge span across the ways.
            _midpoint(pt, midpoint, who._ways(idx))

            If vi = 0 Then
                ' The device point sits 0.15 past maxpoint along the feeder axis, the same line
                ' the conductor extensions reach, and centred across the ways.
                feeder._external_device_connection(idx, New gPoint(midpoint.x, maxpoint.y + R._pY(0.15)), FeederSide.One)
                _extension = Math.Abs(pt.x)
            Else
                feeder._external_device_connection(idx, New gPoint(maxpoint.x + R._pX(0.15), midpoint.y, 0.0), FeederSide.One)
                _extension = Math.Abs(pt.y)
            End If

            ' A zero span installs no bridge, so the external device removed above is left without
            ' a replacement.
            If _extension <> 0 Then

                _bridge = New Bridge(_extension)
                feeder._layout_dependents_figure(_bridge, FeederSide.One)
                feeder._install_external_device_at(_bridge, idx, 0, FeederSide.One)

            End If

        End Sub

        Public Overridable Overloads Sub Page(ByVal container_index As UInt32,
                                              ByVal index As UInt32,
                                              ByVal circuit As CircuitOM,
                                              Optional ByVal side As VDFTypes.FeederSide = FeederSide.One)

            Dim container As ContainerN(Of CircuitOM, ContainerType) = CType(Atoms, ContainerN(Of CircuitOM, ContainerType))

            ' The element stored at index must be an ElectricalOMCommon.element, or the DirectCast
            ' throws. Its tree-node description becomes the page label.
            Internal._page(container_index,
                                   index,
                                   circuit.Incomer,
                                   DirectCast(container._containers(container_index).ActualStore(index), ElectricalOMCommon.element).TreeNode.getDescriptionForSchematic)


            _RunLayout(True)


        End Sub

        Public Overridable Overloads Sub PageNoLayout(ByVal container_index As UInt32,
                                              ByVal index As UInt32,
                                              ByVal circuit As CircuitOM,
                                              Optional ByVal side As VDFTypes.FeederSide = FeederSide.One)

            Dim container As ContainerN(Of CircuitOM, ContainerType) = CType(Atoms, ContainerN(Of CircuitOM, ContainerType))

            Internal._page(container_index,
                                   index,
                                   circuit.Incomer,
                                   DirectCast(container._containers(container_index).ActualStore(index), ElectricalOMCommon.element).TreeNode.getDescriptionForSchematic)


            ' Same as Page, but it only records the modification and leaves the layout run to the
            ' caller.
            AfterModification()


        End Sub

        Public Overridable Overloads Sub Restore(ByVal container_index As UInt32,
                                                 ByVal index As UInt32,
                                                 Optional ByVal side As VDFTypes.FeederSide = FeederSide.One)

            ' Restore and Expand reset connections over the whole phase span of the circuit now at
            ' index.
            Internal._restore(container_index, index)

            _reset_connections_from_element_index(index, container_index)


            _RunLayout(True)


        End Sub

        Public Overridable Overloads Sub Collapse(ByVal container_index As UInt32,
                                                  ByVal index As UInt32,
                                                  Optional ByVal side As VDFTypes.FeederSide = FeederSide.One)

            ' Collapsing does not reset connections. Only the dependent devices at index are laid
            ' out again.
            Internal._collapse(container_index, index)

            Internal._layout_dependents_devices(container_index, index)

            _RunLayout(True)


        End Sub

        Public Overridable Overloads Sub CollapseNoLayout(ByVal container_index As UInt32,
                                                          ByVal index As UInt32,
                                                          Optional ByVal side As VDFTypes.FeederSide = FeederSide.One)

            ' Same as Collapse, but it only records the modification and leaves the layout run to
            ' the caller.
            Internal._collapse(container_index, index)

            Internal._layout_dependents_devices(container_index, index)

            AfterModification()

        End Sub


        Public Overridable Overloads Sub Expand(ByVal container_index As UInt32,
                                                ByVal index As UInt32,
                                                Optional ByVal side As VDFTypes.FeederSide = FeederSide.One)

            Internal._expand(container_index, index)

            _reset_connections_from_element_index(index, container_index)

            _RunLayout(True)


        End Sub

        Public Sub InstallContactDevice(ByVal number_container As UInt32, ByVal device As Device)

            ' Contact devices request a layout through RaiseNeedLayout instead of running one
            ' here.
            Internal._install_my_contact_device(number_container, device)

            Update()

            RaiseNeedLayout()

        End Sub

        Public Sub InstallContactDeviceAt(ByVal number_container As UInt32, ByVal device As Device, ByVal lindex As UInt32)

            Internal._install_my_contact_device_at(number_container, device, lindex)

            Update()

            RaiseNeedLayout()

        End Sub

        Public Sub RemoveContactDeviceAt(ByVal number_container As UInt32, ByVal lindex As UInt32)

            Internal._remove_my_contact_device_at(number_container, lindex)

            Update()

            RaiseNeedLayout()

        End Sub


        Public Overridable Overloads Sub InstallDevice(ByVal container_index As UInt32,
                                                       ByVal device As Device,
                                                       ByVal index As UInt32)


            Internal._install_device(container_index, device, index)
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)


        End Sub

        Public Overridable Overloads Sub InstallExternalDevice(ByVal container_index As UInt32,
                                                               ByVal device As Device,
                                                               ByVal index As UInt32)

            ' External, CPD and RCD changes reset only the external-device connections at index,
            ' not the circuit's phase span.
            Internal._install_external_device(container_index, device, index)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub InstallCPD(ByVal container_index As UInt32,
                                                    ByVal device As Device,
                                                    ByVal index As UInt32)

            Internal._install_cpd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub InstallRCD(ByVal container_index As UInt32,
                                                    ByVal device As Device,
                                                    ByVal index As UInt32)

            Internal._install_rcd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub InstallDeviceAt(ByVal container_index As UInt32,
                                                         ByVal device As Device,
                                                         ByVal index As UInt32,
                                                         ByVal lindex As UInt32)

            Internal._install_device_at(container_index, device, index, lindex)
            _reset_connections_from_element_index(index, container_index)

            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt(ByVal container_index As UInt32,
                                                                 ByVal device As Device,
                                                                 ByVal index As UInt32,
                                                                 ByVal lindex As UInt32)

            Internal._install_external_device_at(container_index, device, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)
        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(ByVal container_index As UInt32,
                                                        ByVal index As UInt32,
                                                        ByVal lindex As UInt32)

            Internal._remove_device_at(container_index, index, lindex)
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal container_index As UInt32,
                                                                ByVal index As UInt32,
                                                                ByVal lindex As UInt32)

            Internal._remove_external_device_at(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub RemoveCPD(ByVal container_index As UInt32,
                                                   ByVal index As UInt32,
                                                   ByVal lindex As UInt32,
                                                   ByRef _label_properties As LabelProperties)

            Internal._remove_cpd(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overridable Overloads Sub RemoveRCD(ByVal container_index As UInt32,
                                                   ByVal index As UInt32,
                                                   ByVal lindex As UInt32,
                                                   ByRef _label_properties As LabelProperties)

            Internal._remove_rcd(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub

        Public Overloads Sub RemoveAllDevices(ByVal container_index As UInt32,
                                              ByVal index As UInt32,
                                              ByVal ph As Phase)

            ' The phase comes from the caller and is not looked up. It must match the circuit's
            ' phase so the same one to three ways are cleared.
            Internal._remove_all_devices(container_index, index)

            Select Case ph
                Case Phase.L1, Phase.L2, Phase.L3
                Case Phase.L12, Phase.L13, Phase.L23
                    Internal._remove_all_devices(container_index, index + 1)
                Case Phase.L123
                    Internal._remove_all_devices(container_index, index + 1)
                    Internal._remove_all_devices(container_index, index + 2)
            End Select

        End Sub


        Public Overrides Sub LayoutDependentReceiver(ByVal _r As Relative)
            Internal._layout_dependent_receiver(_r, 0)
        End Sub

        Protected Overrides Sub LayoutDependentDevices()
            Internal._layout_dependents_devices()
        End Sub

        Protected Overridable Sub _LayoutDependentDevices(ByVal container_index As UInt32)
            Internal._layout_dependents_devices(container_index)
        End Sub


#End Region

    End Class

End Namespace
