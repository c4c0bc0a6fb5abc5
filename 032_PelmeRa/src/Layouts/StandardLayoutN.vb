Option Explicit On
Option Infer Off
Imports Algo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Groups
Imports System.Runtime.Serialization
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    ''' <summary>
    ''' Defines an abstract schematic layout, in which the inflection points are search automatically. Therefore, compared with StandardSchematicLayout(Of SourceType), this object is not capable of interacting with the ways, since they are not explicitly mentioned when laying out this object.
    ''' </summary>
    <Serializable()> _
    Public MustInherit Class StandardLayoutN(Of SourceType As {Class, New, Primitives.FeederOM}, ContainerType As {New, Container(Of CircuitOM)})
        Inherits BasicLayout(Of SourceType)


        ''' <summary>
        ''' Only the base data is written; the wired handlers are not stored and are attached again
        ''' by _on_deserialized_callback.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub


        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
        End Sub
        Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal cp As StandardLayoutN(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(cp As StandardLayoutN(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub
        Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        ''' <summary>
        ''' Runs after the whole object graph has been deserialized, so Atoms and _source are
        ''' populated by the time handlers are attached.
        ''' </summary>
        <OnDeserialized>
        Public Sub _on_deserialized_callback(context As System.Runtime.Serialization.StreamingContext)
            _connect_handlers()
        End Sub
        ''' <summary>
        ''' Must attach exactly the handlers that _disconnect_handlers removes, so that a disconnect
        ''' followed by a connect never leaves a handler attached twice.
        ''' </summary>
        Public Overrides Sub _connect_handlers()
            MyBase._connect_handlers()
            AddHandler Me.Atoms.Resized, AddressOf Resize
            AddHandler Me.Atoms.Added, AddressOf Me.ResetConnectionsHandler
            AddHandler Me.Atoms.Removed, AddressOf Me.ResetConnectionsHandler
            AddHandler CType(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub
        Public Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()
            RemoveHandler Me.Atoms.Resized, AddressOf Resize
            RemoveHandler Me.Atoms.Added, AddressOf Me.ResetConnectionsHandler
            RemoveHandler Me.Atoms.Removed, AddressOf Me.ResetConnectionsHandler
            RemoveHandler CType(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub

        ''' <summary>
        ''' Container index that Terminal and Reterminal report. It defaults to 0, the first
        ''' container.
        ''' </summary>
        Friend _index_receiver As UInteger = 0
        Protected Property Receiver As UInteger
            Get
                Return _index_receiver
            End Get
            Set(value As UInteger)
                _index_receiver = value
            End Set
        End Property

        ''' <summary>
        ''' A BC, CNA or BCN circuit also resets the next way, and a BCNA circuit resets the next
        ''' two. The extra ways go through the _suppress_event variant before the circuit's own way
        ''' is reset with _reset_connections.
        ''' </summary>
        Protected Sub _reset_connections_from_element_index(index As UInteger,
                                                            _circuit As CircuitOM,
                                                            _number_container As UInteger)


            Dim f As Phase = _circuit.Phase
            Select Case f
                Case Phase.BC
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.CNA
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.BCN
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.BCNA
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                    Internal._reset_connections_suppress_event(_number_container, index + 2)
                Case Else
            End Select
            Internal._reset_connections(_number_container, index)


        End Sub

        ''' <summary>
        ''' Same as the overload above, but the phase comes from the circuit found at way index in
        ''' the container numbered _number_container.
        ''' </summary>
        Protected Sub _reset_connections_from_element_index(index As UInteger, _number_container As UInteger)

            Dim _container As ContainerType = CType(Me.Atoms, ContainerN(Of CircuitOM, ContainerType))._containers(_number_container)
            Dim f As Phase = _find_element_from_way(index,
                                                    0,
                                                    _container _
                                                    ).Phase
            Select Case f
                Case Phase.BC
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.CNA
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.BCN
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                Case Phase.BCNA
                    Internal._reset_connections_suppress_event(_number_container, index + 1)
                    Internal._reset_connections_suppress_event(_number_container, index + 2)
                Case Else
            End Select
            Internal._reset_connections(_number_container, index)


        End Sub
        Protected Sub _reset_connections_external_devices(index As UInteger, _number_container As UInteger)
            Internal._reset_connections_external_devices(_number_container, index)
        End Sub


        Protected Overridable Function _Terminal(container_index As UInteger) As gPoint
            Return Internal._terminal(container_index)
        End Function
        Protected Overridable Function _Reterminal(container_index As UInteger) As gPoint
            Return Internal._reterminal(container_index)
        End Function

        ''' <summary>
        ''' Both arguments are ignored and index is never assigned; the result depends only on
        ''' Receiver.
        ''' </summary>
        Public Overrides Function Terminal(Optional source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0) As gPoint
            Return _Terminal(_index_receiver)
        End Function
        Public Overrides Function Reterminal(Optional source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0) As gPoint
            Return _Reterminal(_index_receiver)
        End Function
        ''' <summary>
        ''' The container is added before Internal.Initialize runs.
        ''' </summary>
        Public Overridable Sub Initialize(T1 As Algo.Relative)

            CType(Me.Atoms, ContainerN(Of CircuitOM, ContainerType)).AddContainer()
            Internal.Initialize(T1)

        End Sub


        Protected Sub _ways_repositioned(who As LinearArrangement, feeder As DeviceManager, idx As UInteger, _container As BasicContainer(Of CircuitOM))
            Dim rd As Algo.Relative = feeder.RelativeLayout
            Dim xi As Double = rd.ProjectX(1D)
            Dim xj As Double = rd.ProjectY(1D)
            ' who._ways is replaced on every call, so afterwards only the entry at idx holds
            ' points.
            Dim n As UInteger = feeder._number_of_ways(VDFTypes.FeederSide.One)
            who._ways = New gPoint(n - 1)() {}
            Dim rp As UInteger
            Dim c As CircuitOM = _find_element_from_way(idx, 0, _container)
            ' With no circuit at idx, nothing on the feeder is touched.
            If c Is Nothing Then Exit Sub
            ' The old external device is removed here and reinstalled as a new bridge at the end.
            feeder._remove_external_device_at(idx, 0, VDFTypes.FeederSide.One)
            ' Number of ways the circuit occupies: B, C and CN take one, BC, BCN and CNA take two,
            ' BCNA takes three. The same widths are used when resetting connections and removing
            ' devices.
            Select Case c.Phase
                Case Phase.B : rp = 1
                Case Phase.C : rp = 1
                Case Phase.CN : rp = 1
                Case Phase.BC : rp = 2
                Case Phase.BCN : rp = 2
                Case Phase.CNA : rp = 2
                Case Phase.BCNA : rp = 3
            End Select
            who._ways(idx) = New gPoint(rp - 1) {}
            For t As Integer = 0 To rp - 1
                who._ways(idx)(t) = who._connections(idx + t)
            Next
            ' The comparator ranks points by their position along the layout direction, x*|xi| +
            ' y*|xj|. When the direction is negative (xi + xj < 0) the order is reversed, so the
            ' loop below always picks the outermost point in the direction of travel.
            Dim _compare__prima As Func(Of gPoint, gPoint, Integer)
            If xi + xj < 0 Then
                _compare__prima = Function(t, g) As Integer
                                      Dim f1 As Double = t.x * Math.Abs(xi) + t.y * Math.Abs(xj)
                                      Dim f2 As Double = g.x * Math.Abs(xi) + g.y * Math.Abs(xj)
                                      If f1 < f2 Then
                                          Return 1
                                      ElseIf f1 = f2 Then
                                          Return 0
                                      End If
                                      Return -1
                                  End Function
            Else
                _compare__prima = Function(t, g) As Integer
                                      Dim f1 As Double = t.x * Math.Abs(xi) + t.y * Math.Abs(xj)
                                      Dim f2 As Double = g.x * Math.Abs(xi) + g.y * Math.Abs(xj)
                                      If f1 > f2 Then
                                          Return 1
                                      ElseIf f1 = f2 Then
                                          Return 0
                                      End If
                                      Return -1
                                  End Function
            End If


            Dim po, pd, ppd, pm As gPoint
            po = who._ways(idx)(0)

            ' po ends as the outermost connection of the circuit's ways, and every extension is
            ' measured from it.
            For t As Integer = 1 To who._ways(idx).Length - 1
                If _compare__prima(who._ways(idx)(t), po) = 1 Then
                    po = who._ways(idx)(t)
                End If
            Next
            Dim dx As Double
            For t As Integer = 0 To who._ways(idx).Length - 1
                ' Old extensions are removed before new ones are installed, so repeated
                ' repositioning leaves one extension per way.
                feeder._remove_conductor_extensions(idx + t, VDFTypes.FeederSide.One)
                pd = who._ways(idx)(t)
                ' Example: with xi = 1 and xj = 0, ways at x = 2.0, 2.4 and 2.8 give po.x = 2.8
                ' and lengths 0.95, 0.55 and 0.15. All three end at x = 2.95.
                dx = Math.Abs(xi * (pd.x - po.x)) + Math.Abs(xj * (pd.y - po.y))
                dx = dx + 0.15
                Dim d1 As New ConductorExtension(dx)
                ' Each figure gets its own clone of the feeder pen colour.
                If TypeOf feeder Is CustomFeeder Then _
                    d1._pen_vdcolor = CType(feeder, CustomFeeder)._pen_vdcolor.Clone
                feeder._layout_dependents_figure(d1, VDFTypes.FeederSide.One)

                feeder._extension_connection(idx + t, New gPoint(pd), VDFTypes.FeederSide.One)

                feeder.install_conductor_extension(d1, idx + t, VDFTypes.FeederSide.One)
            Next

            dx = 0.0R
            _midpoint(ppd, pm, who._ways(idx))
            ' With xi = 0 the layout runs along Y. The device point then keeps the midpoint's x
            ' and lies 0.15 beyond po along Y, and the bridge length comes from the across
            ' component ppd.x. Otherwise the roles of x and y swap.
            If xi = 0 Then
                feeder._external_device_connection(idx, New gPoint(pm.x, po.y + rd.ProjectY(0.15D)), VDFTypes.FeederSide.One)
                dx = Math.Abs(ppd.x)
            Else
                feeder._external_device_connection(idx, New gPoint(po.x + rd.ProjectX(0.15D), pm.y, 0), VDFTypes.FeederSide.One)
                dx = Math.Abs(ppd.y)
            End If

            ' When the span across the ways is zero, no bridge is installed, so the external
            ' device removed above stays removed.
            If Not dx = 0 Then
                Dim d As New Bridge(dx)
                If TypeOf feeder Is CustomFeeder Then _
                    d._pen_vdcolor = CType(feeder, CustomFeeder)._pen_vdcolor.Clone
                feeder._layout_dependents_figure(d, VDFTypes.FeederSide.One)

                feeder._install_external_device_at(d, idx, 0, VDFTypes.FeederSide.One)


            End If
        End Sub


        ''' <summary>
        ''' The page description comes from the TreeNode of the stored entry at index, which must be
        ''' an ElectricalOMCommon.element for the cast to succeed. A full layout follows.
        ''' </summary>
        Public Overridable Sub Page(ByVal container_index As UInteger,
                                      ByVal index As UInteger,
                                      ByVal circuit As CircuitOM,
                                      Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Dim _container As ContainerN(Of CircuitOM, ContainerType) = Me.Atoms
            Internal._page(container_index,
                           index,
                           circuit.Incomer(),
                           CType(_container._containers(container_index).ActualStore(index).TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic(False, False))
            _RunLayout(True)

        End Sub
        ''' <summary>
        ''' Same as Page, but it only calls AfterModification and does not run the layout.
        ''' </summary>
        Public Overridable Sub PageNoLayout(ByVal container_index As UInteger,
                                      ByVal index As UInteger,
                                      ByVal circuit As CircuitOM,
                                      Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Dim _container As ContainerN(Of CircuitOM, ContainerType) = Me.Atoms
            Internal._page(container_index,
                           index,
                           circuit.Incomer(),
                           CType(_container._containers(container_index).ActualStore(index).TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic(False, False))
            Me.AfterModification()

        End Sub
        ''' <summary>
        ''' Connections are reset only after the restore, so they reflect the restored state.
        ''' </summary>
        Public Overridable Sub Restore(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._restore(container_index, index)
            _reset_connections_from_element_index(index, container_index)

            _RunLayout(True)

        End Sub
        ''' <summary>
        ''' Collapsing lays out the dependent devices of that circuit instead of resetting its
        ''' connections.
        ''' </summary>
        Public Overridable Sub Collapse(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._collapse(container_index, index)
            Internal._layout_dependents_devices(container_index, index)

            _RunLayout(True)
        End Sub
        ''' <summary>
        ''' Same as Collapse without running the layout.
        ''' </summary>
        Public Overridable Sub CollapseNoLayout(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._collapse(container_index, index)
            Internal._layout_dependents_devices(container_index, index)

            Me.AfterModification()
        End Sub
        ''' <summary>
        ''' Connections are reset after the expansion, including the extra ways of multi-way phases.
        ''' </summary>
        Public Overridable Sub Expand(ByVal container_index As UInteger, _
                                        ByVal index As UInteger, _
                                        Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._expand(container_index, index)
            _reset_connections_from_element_index(index, container_index)


            _RunLayout(True)
        End Sub

        ''' <summary>
        ''' Contact devices call Update and request a layout through RaiseNeedLayout instead of
        ''' running one directly.
        ''' </summary>
        Public Sub InstallContactDevice(ByVal number_container As UInteger,
                                        ByVal device As VDFTypes.Device)

            Internal._install_my_contact_device(number_container, device)
            Me.Update()

            Me.RaiseNeedLayout()

        End Sub
        Public Sub InstallContactDeviceAt(ByVal number_container As UInteger,
                                          ByVal device As VDFTypes.Device,
                                          ByVal lindex As UInteger)
            Internal._install_my_contact_device_at(number_container, device, lindex)
            Me.Update()
            Me.RaiseNeedLayout()
        End Sub
        Public Sub RemoveContactDeviceAt(ByVal number_container As UInteger,
                                             ByVal lindex As UInteger)
            Internal._remove_my_contact_device_at(number_container, lindex)
            Me.Update()
            Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Devices on the circuit itself reset the connections of every way the circuit occupies.
        ''' External, CPD and RCD variants reset only the external device connections.
        ''' </summary>
        Public Overridable Sub InstallDevice(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger)
            Internal._install_device(container_index, device, index)
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)
        End Sub
        Public Overridable Sub InstallExternalDevice(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger)
            Internal._install_external_device(container_index, device, index)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)
        End Sub
        Public Overridable Sub InstallCPD(ByVal container_index As UInteger,
                                    ByVal device As VDFTypes.Device,
                                    ByVal index As UInteger)
            Internal._install_cpd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)

        End Sub
        Public Overridable Sub InstallRCD(ByVal container_index As UInteger,
                                    ByVal device As VDFTypes.Device,
                                    ByVal index As UInteger)
            Internal._install_rcd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)
        End Sub
        Public Overridable Sub InstallGEMCReader(ByVal container_index As Integer,
                                    ByVal device As VDFTypes.Device,
                                    ByVal index As Integer)
            Internal._install_rcd(container_index, device, index)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)
        End Sub


        Public Overridable Sub InstallDeviceAt(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger,
                                            ByVal lindex As UInteger)
            Internal._install_device_at(container_index, device, index, lindex)
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)
        End Sub
        Public Overridable Sub InstallExternalDeviceAt(ByVal container_index As UInteger,
                                            ByVal device As VDFTypes.Device,
                                            ByVal index As UInteger,
                                            ByVal lindex As UInteger)
            Internal._install_external_device_at(container_index, device, index, lindex)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)

        End Sub

        Public Overridable Sub RemoveDeviceAt(ByVal container_index As UInteger, ByVal index As UInteger, ByVal lindex As UInteger)

            Internal._remove_device_at(container_index, index, lindex)
            _reset_connections_from_element_index(index, container_index)
            _RunLayout(True)

        End Sub
        Public Overridable Sub RemoveExternalDeviceAt(ByVal container_index As UInteger, ByVal index As UInteger, ByVal lindex As UInteger)

            Internal._remove_external_device_at(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)

            _RunLayout(True)

        End Sub
        Public Overridable Sub RemoveCPD(ByVal container_index As UInteger, ByVal index As UInteger, ByVal lindex As UInteger, ByRef _label_properties As LabelProperties)
            Internal._remove_cpd(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)
        End Sub
        Public Overridable Sub RemoveRCD(ByVal container_index As UInteger, ByVal index As UInteger, ByVal lindex As UInteger, ByRef _label_properties As LabelProperties)
            Internal._remove_rcd(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)
        End Sub
        Public Overridable Sub RemoveGEMCReader(ByVal container_index As Integer,
                                     ByVal index As Integer,
                                     ByVal lindex As Integer,
                                     ByRef _label_properties As LabelProperties)
            Internal._remove_gemcreader(container_index, index, lindex)
            _reset_connections_external_devices(index, container_index)
            _RunLayout(True)
        End Sub


        ''' <summary>
        ''' The phase is passed in by the caller rather than read from the circuit. Like the
        ''' connection resets, BC, CNA and BCN clear one extra way and BCNA clears two.
        ''' </summary>
        Public Sub RemoveAllDevices(ByVal container_index As UInteger, ByVal index As UInteger, ByVal ph As Phase)
            Internal._remove_all_devices(container_index, index)
            Select Case ph
                Case Phase.BC : Internal._remove_all_devices(container_index, index + 1)
                Case Phase.CNA : Internal._remove_all_devices(container_index, index + 1)
                Case Phase.BCN : Internal._remove_all_devices(container_index, index + 1)
                Case Phase.BCNA
                    Internal._remove_all_devices(container_index, index + 1)
                    Internal._remove_all_devices(container_index, index + 2)
                Case Else

            End Select
        End Sub
        ''' <summary>
        ''' Always lays out the receiver of container 0.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(_r As Relative)
            Internal._layout_dependent_receiver(_r, 0)
        End Sub


        Protected Overrides Sub LayoutDependentDevices()
            Internal._layout_dependents_devices()

        End Sub
        Protected Overridable Sub _LayoutDependentDevices(container_index As UInteger)
            Internal._layout_dependents_devices(container_index)


        End Sub
    End Class
End Namespace
