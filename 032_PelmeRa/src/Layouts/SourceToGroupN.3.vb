Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Actions
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.utils
Imports PelmeRa.Devices
Imports PelmeRa.utils

Namespace Layouts
    ''' <summary>
    ''' One source feeds several containers of circuits. Atoms maps a flat circuit index onto a
    ''' container number and a slot within it, and most members here translate through that mapping
    ''' before calling the base layout.
    ''' </summary>
    <Serializable>
    Public Class SourceToGroupN(Of SourceType As {Class, FeederOM, New}, ContainerType As {Container(Of CircuitOM), New}) _
        : Inherits StandardLayoutN(Of SourceType, ContainerType) : Implements ISerializable, ExposedOM
        ''' <summary>
        ''' This is the relative placement passed to Initialize. It is serialized under "t1", which
        ''' must match the key read in the deserialization constructor.
        ''' </summary>
        Protected T1 As Algo.Relative = Algo._bottom

        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("t1", T1)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.new(info, context)
            T1 = info.GetValue("t1", GetType(Algo.Relative))
        End Sub
        Public Sub New(ByVal Doc)
            MyBase.New(Doc)
            _Defaults()
        End Sub
        Public Sub New()
            _Defaults()
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.new(source_kind)
            _Defaults()
        End Sub
        ''' <summary>
        ''' Copy constructor. Layout-dependent devices are placed on both feeder sides, then each
        ''' circuit of cp is cloned into the same flat index. Collapsed slots are collapsed without
        ''' layout, so a single Update and one connection reset at the end cover all circuits.
        ''' </summary>
        Public Sub New(ByVal cp As SourceToGroupN(Of SourceType, ContainerType))
            MyBase.new(cp)
            Source.LayoutDependentDevices()
            Source.LayoutDependentDevices(FeederSide.Two)
            Dim container As Integer
            Dim c As Integer = Atoms.Length
            For container = 0 To c - 1
                Dim s As CircuitOM = cp.ElementAt(container)
                If s IsNot Nothing Then
                    Dim f = DirectCast(s.clone(), CircuitOM)
                    _AddCopy(f, container)
                    If Atoms(container) Then _CollapseNoLayout(container)
                End If
            Next
            Update()
            Internal._reset_connections()
        End Sub
        ''' <summary>
        ''' This copy takes no circuits, so only the side-One dependent devices are laid out.
        ''' </summary>
        Public Sub New(ByVal cp As SourceToGroupN(Of SourceType, ContainerType), ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            Source.LayoutDependentDevices()
            Update()
            Internal._reset_connections()
        End Sub
        Public Overrides Sub SetSourceKind(source_kind As String)
            Internal.SetKind(source_kind)
        End Sub
        Protected Sub _Defaults()
            Atoms = New ContainerN(Of CircuitOM, ContainerType)
            Initialize(T1)
        End Sub
        Default Public Overrides ReadOnly Property ElementFromStore(ByVal idx As Integer) As CircuitOM
            Get
                Return Atoms.ElementAt(idx)
            End Get
        End Property
        Public Overrides ReadOnly Property Collapsed(idx As Integer) As Boolean
            Get
                Return Atoms(idx)
            End Get
        End Property

        ''' <summary>
        ''' _container must be one of this layout's containers, since its number is found by
        ''' reference.
        ''' </summary>
        Public Overrides Sub ResetConnectionsHandler(ByVal u As UInteger, ByVal obj As CircuitOM, ByVal _container As BasicContainer(Of CircuitOM))
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim n As UInteger = c._containers.IndexOf(_container)
            _reset_connections_from_element_index(u, obj, n)
        End Sub
        ''' <summary>
        ''' The width is the standard breadth times the number of ways; a breadth of 20 with a
        ''' length of 6 gives 120. Breadth and way width are pushed before _resize and _draw_ways so
        ''' that both use the current values. Connections are then rebuilt only for occupied slots.
        ''' </summary>
        Public Overridable Sub _RegrowN(ByVal number_container As UInteger, ByVal length As UInteger)
            Dim g1 = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As BasicContainer(Of CircuitOM) = g1._containers(number_container)
            Dim _devices() = _container.ActualModules
            Dim _d = _final_circuit_standard_breadth * length
            Internal._set_final_circuit_standard_breadth(number_container, _final_circuit_standard_breadth)
            Internal._set_way_width(number_container, _way_width)
            Internal._resize(number_container, _d)
            Internal._draw_ways(number_container)
            Dim i As Integer
            For i = 0 To _devices.Length - 1
                If _devices(i) IsNot Nothing Then _reset_connections_from_element_index(i, number_container)
            Next
        End Sub

        ''' <summary>
        ''' Every container is regrown to its own current length, and only then are a single Update
        ''' and a layout request raised.
        ''' </summary>
        Public Overrides Sub _Regrow()
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim u As UInteger = 0
            For container As Integer = 0 To c._containers.Count - 1
                _RegrowN(container, c._containers(container).Length)
            Next
            Update()
            RaiseNeedLayout()
        End Sub
        Public Overrides Sub _AddNoLayout(ByVal who As CircuitOM, ByVal idx As UInteger)
            _LayoutDependents(who, idx)
            MyBase._AddNoLayout(who, idx)
        End Sub
        ''' <summary>
        ''' The slot is the first one free for the circuit's phase.
        ''' </summary>
        Public Overrides Sub Add(ByVal who As CircuitOM)
            Dim idx As Integer = _first_available_index(who.Phase)
            MyBase._Add(who, idx)
        End Sub
        Public Overrides Sub Add(ByVal who As CircuitOM, ByVal idx As UInteger)
            _LayoutDependents(who, idx)
            MyBase._Add(who, idx)
        End Sub
        Public Overrides Sub Paste(ByVal who As CircuitOM)
            Dim i = _first_available_index(who.Phase)
            MyBase._Paste(who, i)
        End Sub
        ''' <summary>
        ''' The circuit is updated after its dependents are laid out and before the base paste
        ''' places it.
        ''' </summary>
        Public Overrides Sub Paste(ByVal who As CircuitOM, ByVal idx As UInteger)
            _LayoutDependents(who, idx)
            who.Update()
            MyBase._Paste(who, idx)
        End Sub
        Public Overrides Sub Remove(ByVal where As CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim _layout As UInteger
            Dim it As UInteger
            ' The container, slot and phase are read from the circuit before MyBase._Remove runs,
            ' because after removal the circuit can no longer be located. Devices are removed
            ' first, while their positions are still valid.
            Dim idx = c._index_of(where, _container, _layout, it)
            Dim ph As Phase
            ph = where.Phase
            If remove_devices Then RemoveAllDevices(it, _layout, ph)
            MyBase._Remove(where, dispose)
        End Sub
        ''' <summary>
        ''' The flat index is split into a container and a slot; ContainerIndex returns -1 when no
        ''' container holds it, and that case is rejected before anything is removed.
        ''' </summary>
        Public Overrides Sub Remove(ByVal idx As UInteger, Optional ByVal remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim _c1 = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim where As CircuitOM

            Dim _container As ContainerType = Nothing
            Dim _layout As UInteger
            Dim it As Object
            Dim pp = _c1.ContainerIndex(idx, _container, it)
            If pp = -1 Then Throw New Exception("Bad index at SourceToGroupN::Remove().")
            _layout = pp
            where = _container(_layout)

            Dim ph As Phase
            ph = where.Phase
            If remove_devices Then RemoveAllDevices(CType(it, UInteger), _layout, ph)
            MyBase._Remove(where, idx, dispose)
        End Sub
        Public Overrides Sub Cut(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True)
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim _layout, it As UInteger
            Dim idx = c._index_of(where, _container, _layout, it)
            Dim ph As Phase
            ph = where.Phase
            If remove_devices Then RemoveAllDevices(it, _layout, ph)
            MyBase._Cut(where)
        End Sub
        ''' <summary>
        ''' NoLayoutDependents acts as a one-shot flag. When it is set, this insertion skips the
        ''' dependents and clears the flag, so the next insertion of the same circuit lays them out
        ''' again.
        ''' </summary>
        Protected Sub _LayoutDependents(who As CircuitOM, ByVal index As UInteger)
            If who.NoLayoutDependents = False Then
                Dim c As Integer
                Dim s1 As ContainerN(Of CircuitOM, ContainerType) = Atoms
                Dim _container As ContainerType = Nothing
                Dim index_in_group As UInteger
                c = s1.ContainerIndex(index, _container, index_in_group)
                Internal._layout_dependents_circuit(index_in_group, who)
            Else
                who.NoLayoutDependents = False
            End If
        End Sub
        ''' <summary>
        ''' The last coord entry holds the circuit's flat index in this layout. The order matters:
        ''' the figure is removed and the slot collapsed before the circuit's groups below are
        ''' dropped and a new layer is created for it. Only after that are the coordinate and group
        ''' added below and the base Page called.
        ''' </summary>
        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As vdLayer = Nothing)
            Dim c As Integer
            Dim last_coord As Integer = circuit.coord(circuit.coord.Length - 1)._val
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            c = s.ContainerIndex(last_coord, _container, index_in_group)
            Dim s1 = _obtain_root_container()

            _container(c).RemoveFigure()
            _container.Collapse(c)
            s1._remove_group_all_below(circuit)
            s1._create_layer(circuit, True)
            CType(circuit, GroupOM)._add_group_coord_below()
            _obtain_root_container()._add_group_below(circuit)
            MyBase.Page(index_in_group, c, circuit, FeederSide.One)
        End Sub
        ''' <summary>
        ''' This reverses Page. The figure is added back and the slot expanded before the circuit's
        ''' layer is removed, and the base Restore runs last.
        ''' </summary>
        Public Overrides Sub Restore(ByVal circuit As CircuitOM)
            Dim c As Integer
            Dim last_coord As Integer = circuit.coord(circuit.coord.Length - 1)._val
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            c = s.ContainerIndex(last_coord, _container, index_in_group)
            _container(c).AddFigure()
            _container.Expand(c)
            _obtain_root_container()._remove_layer(circuit)
            CType(circuit, GroupOM)._add_group_coord_below()
            MyBase.Restore(index_in_group, c, FeederSide.One)
        End Sub
        ''' <summary>
        ''' The figure is removed before the slot is marked collapsed. Expand performs the same
        ''' steps in reverse order.
        ''' </summary>
        Public Overrides Sub Collapse(ByVal index As UInteger)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            _container(_layout).RemoveFigure()
            _container(_layout).Collapsed = True
            _container.Collapse(_layout)
            MyBase.Collapse(index_in_group, _layout, FeederSide.One)
        End Sub
        ''' <summary>
        ''' This matches Collapse except for the base call, which skips layout. The copy constructor
        ''' relies on this so it can lay out once at the end.
        ''' </summary>
        Public Overrides Sub _CollapseNoLayout(ByVal index As UInteger)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            _container(_layout).RemoveFigure()
            _container(_layout).Collapsed = True
            _container.Collapse(_layout)
            MyBase.CollapseNoLayout(index_in_group, _layout, FeederSide.One)
        End Sub
        Public Overrides Sub Expand(ByVal index As UInteger)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            _container.Expand(_layout)
            _container(_layout).Collapsed = False
            _container(_layout).AddFigure()
            MyBase.Expand(index_in_group, _layout, FeederSide.One)
        End Sub
        Public Sub _Resize(ByVal number_container As UInteger, ByVal u As UInteger)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            s._resize(number_container, u)
        End Sub

        ''' <summary>
        ''' The container number is found by reference, so _container must belong to this layout.
        ''' </summary>
        Protected Overrides Sub Resize(ByVal u As UInteger, ByVal _container As Container(Of CircuitOM))
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim number_container As UInteger
            number_container = c._containers.IndexOf(_container)
            Internal._resize(number_container, u)
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            ' ContainerIndex returns the slot inside _container, which is passed as index, while
            ' index_in_group is the value passed as container_index. The same pairing is used by
            ' every caller in this class.
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            RemoveCPD(index_in_group, _layout, lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' Nothing happens unless the node uses a CPD. With no lindex the device goes to the
        ''' standard CPD position; otherwise it is installed as an external device at lindex.
        ''' </summary>
        Public Overrides Sub _install_protective_device_cpd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            If Not node.useCPD Then Exit Sub
            Dim lndx As UInteger
            ' When lindex is Nothing this conversion yields 0, but lndx is read only in the branch
            ' where lindex is set.
            lndx = lindex
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            Dim fd = node.DeviceInSC.SymbolName
            Dim _device = New CPD(fd, node.DeviceInSC.getShortDescription(node.DeviceSettings, node.CPDPoles, node.ParallelProtection, node.AFDD, node._rcbo_type, False, False, True, Nothing, node.HideKA))
            If lindex Is Nothing Then
                InstallCPD(index_in_group, _device, _layout)
            Else
                InstallExternalDeviceAt(index_in_group, _device, _layout, lndx)
            End If
        End Sub


        Protected Overrides Sub _remove_protective_device_rcd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            RemoveRCD(index_in_group, _layout, lindex, _label_properties)
        End Sub

        Public Overrides Sub _install_protective_device_rcd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            ' Nothing happens unless the node uses an RCD. The placement rule matches the CPD
            ' install: the standard position without lindex, an external device at lindex
            ' otherwise.
            If Not node.use_rcd Then Exit Sub
            Dim lndx As UInteger
            lndx = lindex
            Dim s = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim index_in_group As UInteger
            Dim _layout As Integer = s.ContainerIndex(index, _container, index_in_group)
            Dim fd = node.DeviceInRCD.SymbolName
            Dim _device = New RCD(fd, node.getUseRCDDescription(False, True))
            If lindex Is Nothing Then
                InstallRCD(index_in_group, _device, _layout)
            Else
                InstallExternalDeviceAt(index_in_group, _device, _layout, lndx)
            End If
        End Sub


        ''' <summary>
        ''' These overridable pass-throughs let subclasses intercept device changes. They forward
        ''' unchanged to the base layout.
        ''' </summary>
        Public Overridable Shadows Sub InstallDevice(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallDevice(container_index, device, index)
        End Sub
        Public Overridable Sub InstallCPD(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallCPD(container_index, device, index)
        End Sub
        Public Overridable Sub InstallRCD(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallRCD(container_index, device, index)
        End Sub
        Public Overridable Shadows Sub InstallExternalDevice(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallExternalDevice(container_index, device, index)
        End Sub
        Public Overridable Shadows Sub InstallDeviceAt(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.InstallDeviceAt(container_index, device, index, lindex)
        End Sub
        Public Overridable Shadows Sub InstallExternalDeviceAt(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.InstallExternalDeviceAt(container_index, device, index, lindex)
        End Sub
        Public Overridable Shadows Sub RemoveDeviceAt(ByVal container_index As UInteger, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.RemoveDeviceAt(container_index, index, lindex)
        End Sub
        Public Overridable Shadows Sub RemoveExternalDeviceAt(ByVal container_index As UInteger, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.RemoveExternalDeviceAt(container_index, index, lindex)
        End Sub
        Public Overridable Sub RemoveCPD(ByVal container_index As UInteger, ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            MyBase.RemoveCPD(container_index, index, lindex, _label_properties)
        End Sub
        Public Overridable Sub RemoveRCD(ByVal container_index As UInteger, ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            MyBase.RemoveRCD(container_index, index, lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' In the grip selection, element 1 is the slot and element 2 is the container number;
        ''' element 0 is not read.
        ''' </summary>
        Public Overridable Shadows Sub InstallDevice(ByVal device As Device, ByVal _grip_selection() As Object)
            Dim index, _object_index As UInteger
            index = _grip_selection(1)
            _object_index = _grip_selection(2)
            InstallDevice(_object_index, device, index)
        End Sub
        Public Overridable Shadows Sub InstallExternalDevice(ByVal device As Device, ByVal _grip_selection() As Object)
            Dim index, _object_index As UInteger
            index = _grip_selection(1)
            _object_index = _grip_selection(2)
            InstallExternalDevice(_object_index, device, index)
        End Sub
        ''' <summary>
        ''' For the positioned variants, element 1 is the slot, element 2 is lindex and element 3 is
        ''' the container number.
        ''' </summary>
        Public Overridable Shadows Sub InstallDeviceAt(ByVal device As Device, ByVal _grip_selection() As Object)
            Dim index, lindex As UInteger
            index = _grip_selection(1)
            lindex = _grip_selection(2)
            Dim _object_index As UInteger = _grip_selection(3)
            InstallDeviceAt(_object_index, device, index, lindex)
        End Sub
        Public Overridable Shadows Sub InstallExternalDeviceAt(ByVal device As Device, ByVal _grip_selection() As Object)
            Dim index, lindex As UInteger
            index = _grip_selection(1)
            lindex = _grip_selection(2)
            Dim _object_index As UInteger = _grip_selection(3)
            InstallExternalDeviceAt(_object_index, device, index, lindex)
        End Sub
        Public Overridable Shadows Sub RemoveDeviceAt(ByVal _grip_selection() As Object)
            Dim index, lindex As UInteger
            index = _grip_selection(1)
            lindex = _grip_selection(2)
            Dim _object_index As UInteger = _grip_selection(3)
            RemoveDeviceAt(_object_index, index, lindex)
        End Sub
        Public Overridable Shadows Sub RemoveExternalDeviceAt(ByVal _grip_selection() As Object)
            Dim index, lindex As UInteger
            index = _grip_selection(1)
            lindex = _grip_selection(2)
            Dim _object_index As UInteger = _grip_selection(3)
            RemoveExternalDeviceAt(_object_index, index, lindex)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New SourceToGroupN(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New SourceToGroupN(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function

        Protected Sub LayoutDependentDevices(ByVal container_index As UInteger)
            MyBase._LayoutDependentDevices(container_index)
        End Sub

        ''' <summary>
        ''' This layout applies no offset, so the result is always the zero point.
        ''' </summary>
        Public Overrides Function _off_r(Of R As LayoutOM(Of CircuitOM, ContainerN(Of CircuitOM, ContainerType)), D As LayoutOM(Of CircuitOM, ContainerN(Of CircuitOM, ContainerType)))() As gPoint
            Return New gPoint
        End Function

        ''' <summary>
        ''' This layout applies no offset, so the result is always the zero point.
        ''' </summary>
        Public Overrides Function _off_d(ByVal groupbox As Box, ByVal sourcebox As Box) As gPoint
            Return New gPoint
        End Function

        Public Sub _ways_repositioned_handler(who As LinearArrangement, feeder As DeviceManager, idx As Integer, _number_container As UShort)
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container = c._containers(_number_container)
            _ways_repositioned(who, feeder, idx, _container)
        End Sub

        Protected Overrides Sub CaptureDimensions(ByVal _from_container As BasicContainer(Of CircuitOM))
            DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType)).CaptureDimensions(_from_container)
        End Sub


        ''' <summary>
        ''' Each container is laid out in two passes. Final circuits go first. Update then refreshes
        ''' the device manager's box, and the union of that box with every circuit that is not
        ''' itself a layout bounds the distribution circuits (nested layouts) placed in the second
        ''' pass.
        ''' </summary>
        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            For i As Integer = 0 To c._containers.Count - 1
                Dim s = c._containers(i)
                Dim a As DeviceManager = Internal._components(i)
                Dim _dims As New Box
                ' The larger of each pair of spacings is used, so pX 10 with fpX 15 gives 15.
                Internal._layout_final_circuits(i, s, Math.Max(pX, fpX), Math.Max(pY, fpY))
                Update()
                _dims.AddBox(a._Box)

                For Each circuit In s.Where(Function(obj) TypeOf (obj) IsNot LayoutOM)
                    _dims.AddBox(circuit.BoundingBox)
                Next
                Internal._layout_distribution_circuits_auto_mode(i, s, _dims, Math.Max(pX, fpX), Math.Max(pY, fpY))
            Next
        End Sub
        Public Overrides Sub DrawConductor(element As CircuitOM)
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim _layout, it As UInteger
            Dim idx = c._index_of(element, _container, _layout, it)

            ' it identifies the container that holds the circuit, and the conductor is drawn with
            ' the same spacing as Layout.
            Internal._draw_conductor(it, _container, Math.Max(pX, fpX), Math.Max(pY, fpY), element)
        End Sub
        Public Overrides Sub DrawConductorGroups(ByVal element As CircuitOM)
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim _layout, it As UInteger
            Dim idx = c._index_of(element, _container, _layout, it)
            ' Only circuits in the container that are themselves layouts are passed as the groups
            ' to connect.
            Internal._draw_conductor_groups(it, _container, (From circuit In _container Where TypeOf (circuit) Is LayoutOM).ToList, Math.Max(pX, fpX), Math.Max(pY, fpY), element)
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal element As CircuitOM)
            Dim c = DirectCast(Atoms, ContainerN(Of CircuitOM, ContainerType))
            Dim _container As ContainerType = Nothing
            Dim _layout, it As UInteger
            Dim idx = c._index_of(element, _container, _layout, it)
            Internal._draw_conductor_groups(it, _container, (From circuit In _container Where TypeOf (circuit) Is LayoutOM).ToList, Math.Max(pX, fpX), Math.Max(pY, fpY), element)
        End Sub

    End Class

End Namespace
