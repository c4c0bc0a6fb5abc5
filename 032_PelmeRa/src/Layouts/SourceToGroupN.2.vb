Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports System.Runtime.Serialization

Namespace Layouts
    ''' <summary>
    ''' Represents the layout for one source and many groups of devices.
    ''' </summary>
    <Serializable()> Public Class SourceToGroupN(Of SourceType As {Class, New, FeederOM}, ContainerType As {Container(Of CircuitOM), New})
        Inherits StandardLayoutN(Of SourceType, ContainerType)
        Implements ISerializable, ExposedOM

        ''' <summary>
        ''' T1 is the relative placement passed to Initialize. It defaults to Algo._bottom and is
        ''' stored with the serialized state.
        ''' </summary>
        Private T1 As Algo.Relative = Algo._bottom

#Region "Serialization"

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            ' The key "t1" must match the one read in the deserializing constructor, or saved
            ' layouts no longer load their placement.
            info.AddValue("t1", T1)
        End Sub

        Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            ' Base state is restored first. GetValue returns Object, which is converted to
            ' Algo.Relative on assignment.
            T1 = info.GetValue("t1", GetType(Algo.Relative))

        End Sub

#End Region

#Region "Constructors"

        Sub New(Doc As Object)
            MyBase.New(Doc)
            _Defaults()
        End Sub
        Sub New()
            MyBase.New()
            _Defaults()
        End Sub
        Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            _Defaults()
        End Sub
        ''' <summary>
        ''' The copy constructor lays out the dependent devices of both feeder sides before the
        ''' circuits are copied in. Connections are reset last.
        ''' </summary>
        Sub New(ByVal cp As SourceToGroupN(Of SourceType, ContainerType))
            MyBase.New(cp)
            Source.LayoutDependentDevices()
            Source.LayoutDependentDevices(FeederSide.Two)
            ' Count comes from this layout's own store, and cp is read at the same linear index,
            ' so each clone keeps its slot. Empty slots in cp stay empty.
            Dim count As Integer = Atoms.Length, feeder1 As CircuitOM, feeder2 As CircuitOM
            For i As Integer = 0 To count - 1
                feeder2 = cp.ElementAt(i)
                If feeder2 IsNot Nothing Then
                    feeder1 = feeder2.clone
                    _AddCopy(feeder1, i)
                    ' Atoms.Item gives the slot's collapsed flag, the same value Collapsed
                    ' returns. The no-layout collapse avoids a relayout for every circuit; a
                    ' single Update follows the loop.
                    If Atoms.Item(i) Then
                        _CollapseNoLayout(i)
                    End If
                End If
            Next
            Update()
            Internal._reset_connections()
        End Sub
        ''' <summary>
        ''' Only the dependent devices of feeder side One are laid out. No circuits are copied here.
        ''' </summary>
        Sub New(cp As SourceToGroupN(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            Source.LayoutDependentDevices()
            Update()
            Internal._reset_connections()
        End Sub
        Public Overrides Sub SetSourceKind(source_kind As String)
            Internal.SetKind(source_kind)
        End Sub
        ''' <summary>
        ''' Field initializers run right after MyBase.New, so T1 already holds its default here.
        ''' This replaces whatever store the base built with an empty ContainerN before Initialize
        ''' runs.
        ''' </summary>
        Protected Sub _Defaults()
            Atoms = New ContainerN(Of CircuitOM, ContainerType)
            [Initialize](T1)
        End Sub

#End Region

#Region "Atoms manipulation"

        ''' <summary>
        ''' idx is a linear index running across all groups.
        ''' </summary>
        Default Public Overrides ReadOnly Property ElementFromStore(ByVal idx As Integer) As CircuitOM
            Get
                Return Atoms.ElementAt(idx)
            End Get
        End Property
        Public Overrides ReadOnly Property Collapsed(idx As Integer) As Boolean
            Get
                Return Atoms.Item(idx)
            End Get
        End Property
        Public Overrides Sub ResetConnectionsHandler(ByVal u As UInteger, ByVal obj As PelmeRa.Primitives.CircuitOM, _container As Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM))
            ' _container must be one of this layout's groups. IndexOf gives -1 otherwise, and
            ' converting that to UInteger throws an OverflowException.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, inner As UInteger = _containerN._containers.IndexOf(_container)
            _reset_connections_from_element_index(u, obj, inner)
        End Sub
        ''' <summary>
        ''' New breadth is the standard final-circuit breadth times the way count. For example, a
        ''' breadth of 10 and a length of 12 give 120. Breadth and way width are set before the
        ''' resize and the ways are redrawn after it. Connections are then reset for every occupied
        ''' slot, and empty slots are skipped.
        ''' </summary>
        Public Overridable Sub _RegrowN(ByVal number_container As UInteger, ByVal length As UInteger)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As BasicContainer(Of CircuitOM) = _containerN._containers.Item(number_container),
                _circuits As CircuitOM() = _container.ActualModules, new_bdth As Double = _final_circuit_standard_breadth * length
            Internal._set_final_circuit_standard_breadth(number_container, _final_circuit_standard_breadth)
            Internal._set_way_width(number_container, _way_width)
            Internal._resize(number_container, new_bdth)
            Internal._draw_ways(number_container)
            For i As Integer = 0 To _circuits.Length - 1
                If _circuits(i) IsNot Nothing Then
                    _reset_connections_from_element_index(i, number_container)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Each group is regrown with its own length. Update and the layout request follow once all
        ''' groups are done.
        ''' </summary>
        Public Overrides Sub _Regrow()
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, containers As UInteger = 0
            For r As Integer = 0 To _containerN._containers.Count - 1
                _RegrowN(r, _containerN._containers.Item(r).Length)
            Next
            Update()

            RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Dependents are laid out before the base add, using idx to find the group.
        ''' </summary>
        Public Overrides Sub _AddNoLayout(ByVal who As CircuitOM, ByVal idx As UInteger)
            _LayoutDependents(who, idx)
            MyBase._AddNoLayout(who, idx)
        End Sub
        Public Overrides Sub Add(ByVal who As CircuitOM)
            ' Without an index, the first free slot for the circuit's phase is taken.
            Dim idx As Integer = _first_available_index(who.Phase)
            MyBase._Add(who, idx)
        End Sub
        Public Overrides Sub Add(ByVal who As CircuitOM, ByVal idx As UInteger)
            _LayoutDependents(who, idx)
            MyBase._Add(who, idx)
        End Sub
        Public Overrides Sub Paste(ByVal who As CircuitOM)
            Dim idx As UInteger = _first_available_index(who.Phase)
            MyBase._Paste(who, idx)
        End Sub
        Public Overrides Sub Paste(ByVal who As CircuitOM, ByVal idx As UInteger)
            _LayoutDependents(who, idx)
            ' The pasted circuit is updated before the base paste.
            who.Update()
            MyBase._Paste(who, idx)
        End Sub
        Public Overrides Sub Remove(ByVal where As CircuitOM, Optional remove_devices As [Boolean] = True, Optional ByVal dispose As [Boolean] = True)
            ' _index_of fills the group, the group index and the inner index through ByRef
            ' arguments. The phase is read before the circuit is removed.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, inner As UInteger, i As Integer = _containerN._index_of(where, _container, _container_index, inner), _phase As ElectricalOMCommon.Elements.Phase = where.Phase
            If remove_devices Then RemoveAllDevices(inner, _container_index, _phase)
            MyBase._Remove(where, dispose)
        End Sub
        Public Overrides Sub Remove(ByVal idx As UInteger, Optional remove_devices As [Boolean] = True, Optional ByVal dispose As [Boolean] = True)
            ' ContainerIndex returns -1 when idx lies in no group. It fills _container and
            ' _container_index through its ByRef arguments.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, inner As UInteger, _container_index As Object, i As Integer = _containerN.ContainerIndex(idx, _container, _container_index), where As CircuitOM, _phase As ElectricalOMCommon.Elements.Phase
            If i = -1 Then
                Throw New System.Exception("Bad index at SourceToGroupN::Remove().")
            End If
            inner = i
            where = _container.Item(inner)
            _phase = where.Phase
            ' The phase is read and devices are removed while the circuit is still in its slot,
            ' before the base removal takes it out.
            If remove_devices Then RemoveAllDevices(_container_index, inner, _phase)
            MyBase._Remove(where, idx, dispose)
        End Sub
        Public Overrides Sub Cut(ByVal where As CircuitOM, Optional remove_devices As [Boolean] = True)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, inner As UInteger, i As Integer = _containerN._index_of(where, _container, _container_index, inner), _phase As ElectricalOMCommon.Elements.Phase = where.Phase
            If remove_devices Then RemoveAllDevices(inner, _container_index, _phase)
            MyBase._Cut(where)
        End Sub
        ''' <summary>
        ''' NoLayoutDependents is a one-shot flag. When it is set, dependents are skipped once and
        ''' the flag is cleared, so the next add of the same circuit lays them out again.
        ''' </summary>
        Protected Sub _LayoutDependents(ByVal who As CircuitOM, ByVal index As UInteger)
            If who.NoLayoutDependents = False Then
                Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, i As Integer = _containerN.ContainerIndex(index, _container, _container_index)
                Internal._layout_dependents_circuit(_container_index, who)
            Else
                who.NoLayoutDependents = False
            End If
        End Sub
        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As vdLayer = Nothing)

            ' The last entry of circuit.coord is the circuit's linear index in this layout, and
            ' ContainerIndex splits it into a group index and a position in that group. The slot
            ' is collapsed first. The circuit's layer on the root container is then rebuilt:
            ' groups below it are removed, its layer is created, its coordinates below are reset
            ' and it is added again. The base page runs last.
            Dim int_ref As IntRef() = circuit.coord, index As Integer = int_ref(int_ref.Length - 1)._val, _container_index As UInteger,
            _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, i As Integer = _containerN.ContainerIndex(index, _container, _container_index)
            Dim root_container As RootContainer = _obtain_root_container()
            _container.Item(i).RemoveFigure()
            _container.Collapse(i)

            root_container._remove_group_all_below(circuit)
            root_container._create_layer(circuit, True)
            CType(circuit, GroupOM)._add_group_coord_below(Nothing)
            _obtain_root_container()._add_group_below(circuit)
            MyBase.Page(_container_index, i, circuit, FeederSide.One)
        End Sub
        ''' <summary>
        ''' This undoes Page in reverse. The figure is added back, the slot is expanded and the
        ''' circuit's layer is removed before the base restore runs.
        ''' </summary>
        Public Overrides Sub Restore(ByVal circuit As CircuitOM)
            Dim int_ref As IntRef() = circuit.coord, index As Integer = int_ref(int_ref.Length - 1)._val, _container_index As UInteger,
            _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, i As Integer = _containerN.ContainerIndex(index, _container, _container_index)
            _container.Item(i).AddFigure()
            _container.Expand(i)
            _obtain_root_container()._remove_layer(circuit)
            CType(circuit, GroupOM)._add_group_coord_below(Nothing)
            MyBase.Restore(_container_index, i, FeederSide.One)
        End Sub
        ''' <summary>
        ''' The figure is removed and the flag set before the slot collapses. The base call on
        ''' feeder side One then relays the layout.
        ''' </summary>
        Public Overrides Sub Collapse(ByVal index As UInteger)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, i As Integer = _containerN.ContainerIndex(index, _container, _container_index)
            _container.Item(i).RemoveFigure()
            _container.Item(i).Collapsed = True
            _container.Collapse(i)
            MyBase.Collapse(_container_index, i, FeederSide.One)
        End Sub
        ''' <summary>
        ''' This matches Collapse, but the base call skips the layout, which lets the copy
        ''' constructor collapse many slots and update once.
        ''' </summary>
        Public Overrides Sub _CollapseNoLayout(ByVal index As UInteger)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, i As Integer = _containerN.ContainerIndex(index, _container, _container_index)
            _container.Item(i).RemoveFigure()
            _container.Item(i).Collapsed = True
            _container.Collapse(i)
            MyBase.CollapseNoLayout(_container_index, i, FeederSide.One)


        End Sub
        ''' <summary>
        ''' The steps are the reverse of Collapse: the slot is expanded before its figure is added
        ''' back.
        ''' </summary>
        Public Overrides Sub Expand(ByVal index As UInteger)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, i As Integer = _containerN.ContainerIndex(index, _container, _container_index)
            _container.Expand(i)
            _container.Item(i).Collapsed = False
            _container.Item(i).AddFigure()
            MyBase.Expand(_container_index, i, FeederSide.One)
        End Sub
        ''' <summary>
        ''' This resizes the group in the store. Resize below resizes the drawn group through
        ''' Internal.
        ''' </summary>
        Public Sub _Resize(ByVal number_container As UInteger, u As UInteger)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms
            _containerN._resize(number_container, u)
        End Sub
        Protected Overrides Sub Resize(ByVal u As UInteger, ByVal _container As Groups.Container(Of PelmeRa.Primitives.CircuitOM))
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, number_container As UInteger = _containerN._containers.IndexOf(_container)
            Internal._resize(number_container, u)
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container_index As UInteger, _container As ContainerType, inner_index As Integer = _containerN.ContainerIndex(index, _container, _container_index)
            RemoveCPD(_container_index, inner_index, lindex, _label_properties)

        End Sub

        ''' <summary>
        ''' Nothing happens when node.useCPD is False. Without lindex, the CPD goes to its standard
        ''' place; with lindex, it is installed as an external device at that label index.
        ''' </summary>
        Public Overrides Sub _install_protective_device_cpd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)


            If node.useCPD Then
                ' A Nothing lindex converts to 0 here, but loc_index is read only when lindex is
                ' set.
                Dim loc_index As UInteger = lindex, _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container_index As UInteger, _container As ContainerType, inner_index As Integer = _containerN.ContainerIndex(index, _container, _container_index),
                    dname As String = node.DeviceInSC.SymbolName, cpd As New VDFTypes.CPD(dname, node.DeviceInSC.getShortDescription(node.DeviceSettings, node.CPDPoles, node.ParallelProtection, node.AFDD, node._rcbo_type, False, False, True, Nothing, node.HideKA))
                If lindex Is Nothing Then
                    InstallCPD(_container_index, cpd, inner_index)
                Else
                    InstallExternalDeviceAt(_container_index, cpd, inner_index, loc_index)
                End If

            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container_index As UInteger, _container As ContainerType, inner_index As Integer = _containerN.ContainerIndex(index, _container, _container_index)
            RemoveRCD(_container_index, inner_index, lindex, _label_properties)

        End Sub

        ''' <summary>
        ''' Nothing happens when node.use_rcd is False. Without lindex, the RCD goes to its standard
        ''' place; with lindex, it is installed as an external device at that label index.
        ''' </summary>
        Public Overrides Sub _install_protective_device_rcd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)


            If node.use_rcd Then
                Dim loc_index As UInteger = lindex, _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container_index As UInteger, _container As ContainerType, inner_index As Integer = _containerN.ContainerIndex(index, _container, _container_index),
                    dname As String = node.DeviceInRCD.SymbolName, rcd_ As New VDFTypes.RCD(dname, node.getUseRCDDescription(False, True))
                If lindex Is Nothing Then
                    InstallRCD(_container_index, rcd_, inner_index)
                Else
                    InstallExternalDeviceAt(_container_index, rcd_, inner_index, loc_index)
                End If

            End If
        End Sub
        Public Overridable Shadows Sub InstallDevice(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallDevice(container_index, device, index)
        End Sub
        Public Overridable Shadows Sub InstallCPD(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallCPD(container_index, device, index)
        End Sub
        Public Overridable Shadows Sub InstallRCD(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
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

        Public Overridable Shadows Sub RemoveCPD(container_index As UInteger, index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            MyBase.RemoveCPD(container_index, index, lindex, _label_properties)
        End Sub

        Public Overridable Shadows Sub RemoveRCD(container_index As UInteger, index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            MyBase.RemoveRCD(container_index, index, lindex, _label_properties)
        End Sub

        Public Overridable Shadows Sub InstallDevice(ByVal device As Device, ByVal _grip_selection As Object())
            ' In a grip selection, element 1 is the circuit index and element 2 the group index;
            ' element 0 is not read.
            Dim index As UInteger = _grip_selection(1), container_index As UInteger = _grip_selection(2)
            InstallDevice(container_index, device, index)
        End Sub

        Public Overridable Shadows Sub InstallExternalDevice(ByVal device As Device, ByVal _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1), container_index As UInteger = _grip_selection(2)
            InstallExternalDevice(container_index, device, index)
        End Sub
        ''' <summary>
        ''' Element 3 of the grip selection is the label index.
        ''' </summary>
        Public Overridable Shadows Sub InstallDeviceAt(ByVal device As Device, ByVal _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1), container_index As UInteger = _grip_selection(2), lindex As UInteger = _grip_selection(3)
            InstallDeviceAt(lindex, device, index, container_index)
        End Sub

        Public Overridable Shadows Sub InstallExternalDeviceAt(ByVal device As Device, ByVal _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1), container_index As UInteger = _grip_selection(2), lindex As UInteger = _grip_selection(3)
            InstallExternalDeviceAt(lindex, device, index, container_index)
        End Sub
        Public Overridable Shadows Sub RemoveDeviceAt(ByVal _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1), container_index As UInteger = _grip_selection(2), lindex As UInteger = _grip_selection(3)
            RemoveDeviceAt(lindex, index, container_index)
        End Sub
        Public Overridable Shadows Sub RemoveExternalDeviceAt(ByVal _grip_selection As Object())
            Dim index As UInteger = _grip_selection(1), container_index As UInteger = _grip_selection(2), lindex As UInteger = _grip_selection(3)
            RemoveExternalDeviceAt(lindex, index, container_index)
        End Sub
        ''' <summary>
        ''' clone copies every child circuit. clone_no_children copies the layout only.
        ''' </summary>
        Public Overrides Function clone() As ExposedOM
            Return New SourceToGroupN(Of SourceType, ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New SourceToGroupN(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function
        Protected Shadows Sub LayoutDependentDevices(ByVal container_index As UInteger)
            MyBase._LayoutDependentDevices(container_index)
        End Sub
        ''' <summary>
        ''' This layout adds no offset, so both offsets are the origin.
        ''' </summary>
        Public Overrides Function _off_r(Of R As {Class, New, PelmeRa.Primitives.FeederOM}, D As {Class, PelmeRa.Primitives.CircuitOM, New})() As MiviTro.Geometry.gPoint
            Return New gPoint
        End Function
        Public Overrides Function _off_d(ByVal groupbox As Box, ByVal sourcebox As Box) As gPoint
            Return New gPoint
        End Function
        ''' <summary>
        ''' _number_container is a UInt16, which limits the group index to 65535.
        ''' </summary>
        Public Overloads Sub _ways_repositioned_handler(ByVal who As PelmeRa.VDFTypes.LinearArrangement, ByVal feeder As PelmeRa.Primitives.DeviceManager, ByVal idx As Integer, ByVal _number_container As UInt16)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType = _containerN._containers.Item(_number_container)
            _ways_repositioned(who, feeder, idx, _container)

        End Sub

        Protected Overrides Sub CaptureDimensions(ByVal _from_container As BasicContainer(Of CircuitOM))
            CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).CaptureDimensions(CType(_from_container, ContainerN(Of CircuitOM, ContainerType)))

        End Sub
        ''' <summary>
        ''' Each group is laid out on its own. Final circuits are placed first, and Update runs
        ''' before the bound is measured, so the boxes read afterwards are taken after that
        ''' placement. The bound covers the device manager's box and every circuit that is not a
        ''' LayoutOM. Distribution circuits are then placed against that bound.
        ''' </summary>
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _bound As Box, _container As ContainerType
            For i As Integer = 0 To _containerN._containers.Count - 1
                _container = _containerN._containers.Item(i)
                Dim dman As DeviceManager = Internal._components(i)
                _bound = New Box
                'Process final circuits
                Internal._layout_final_circuits(i, _container, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY))
                Update()
                _bound.AddBox(dman._Box)
                For Each obj As CircuitOM In _container.Where(Function(o As CircuitOM) TryCast(o, LayoutOM) Is Nothing)
                    _bound.AddBox(obj.BoundingBox)
                Next
                'process distribution circuits
                Internal._layout_distribution_circuits_auto_mode(i, _container, _bound, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY))
            Next
        End Sub
        Public Overrides Sub DrawConductor(ByVal element As CircuitOM)
            ' The conductor is drawn using the linear index filled in by _index_of.
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, linearIndex As UInteger, inner As Integer = _containerN._index_of(element, _container, _container_index, linearIndex)

            Internal._draw_conductor(linearIndex, _container, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY), element)
        End Sub
        Public Overrides Sub DrawConductorGroups(ByVal element As CircuitOM)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, linearIndex As UInteger, inner As Integer = _containerN._index_of(element, _container, _container_index, linearIndex)

            ' Only the LayoutOM circuits of the element's group are passed as the groups to
            ' connect.
            Internal._draw_conductor_groups(linearIndex, _container, _container.Where(Function(circuit As CircuitOM) TypeOf circuit Is LayoutOM).ToList, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY), element)
        End Sub
        ''' <summary>
        ''' This makes the same call as DrawConductorGroups.
        ''' </summary>
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal element As CircuitOM)
            Dim _containerN As ContainerN(Of CircuitOM, ContainerType) = Atoms, _container As ContainerType, _container_index As UInteger, linearIndex As UInteger, inner As Integer = _containerN._index_of(element, _container, _container_index, linearIndex)

            Internal._draw_conductor_groups(linearIndex, _container, _container.Where(Function(circuit As CircuitOM) TypeOf circuit Is LayoutOM).ToList, Math.Max(Me.pX, Me.fpX), Math.Max(Me.pY, Me.fpY), element)
        End Sub

#End Region

    End Class

End Namespace
