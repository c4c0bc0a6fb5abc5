' Keeps circuits in a layout split into several sub-containers and draws, collapses, pages and
' decorates them by turning a flat circuit index into a sub-container plus a slot inside it.
' ContainerN.ContainerIndex does that translation, and the result goes to the base layout together
' with FeederSide.One. Every constructor either calls _Defaults to set up an empty ContainerN or
' copies another layout. Protective devices are built from an element node and placed either in
' their default slot or at an explicit position lindex. The grip-selection overloads unpack an
' Object array into those same positional calls.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports System.Runtime.Serialization

Namespace Layouts

    ''' <summary>
    ''' The SourceToGroupN layout handles the display of circuits in a N substation with or without contact feeders.
    ''' </summary>
    ''' <typeparam name="SourceType"></typeparam>
    ''' <typeparam name="ContainerType"></typeparam>
    <Serializable> Partial Public Class SourceToGroupN(Of SourceType As {Class, New, Primitives.FeederOM}, ContainerType As {New, Groups.Container(Of CircuitOM)})
        Inherits StandardLayoutN(Of SourceType, ContainerType)
        Implements ISerializable, ExposedOM

        ''' <summary>
        ''' Orientation used by _Defaults when the layout is first initialized. It starts at _bottom
        ''' and is persisted as an integer under "t1_int".
        ''' </summary>
        Protected Orientation2 As Algo.Relative = Algo._bottom

#Region "Serialization"

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            ' The orientation is written through OrientationToInt as a plain integer, so the
            ' stream does not depend on how the Relative type itself serializes.
            info.AddValue("t1_int", Algo.OrientationToInt(Orientation2))
        End Sub

        ''' <summary>
        ''' Deserialization constructor.
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks>Call MyBase.new</remarks>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            ' Walking the entries avoids calling GetValue on a name that is absent, which would
            ' throw a SerializationException. Either "t1" (a Relative) or "t1_int" (an integer) is
            ' accepted. If neither is present, Orientation2 keeps its _bottom initializer. If both
            ' are present, whichever comes later in the enumeration wins.
            For Each entry As SerializationEntry In info
                If entry.Name = "t1" Then
                    Orientation2 = CType(info.GetValue("t1", GetType(Algo.Relative)), Algo.Relative)
                ElseIf entry.Name = "t1_int" Then
                    Orientation2 = Algo.IntToOrientation(CType(info.GetValue("t1_int", GetType(Integer)), Integer))
                End If
            Next
        End Sub
#End Region

        ''' <summary>
        ''' General constructor (virtual feeder).
        ''' </summary>
        ''' <param name="Doc"></param>
        ''' <remarks>As we use the standard constructor here there is no need for a serialization constructro (only for the base class).</remarks>
        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
            ' _Defaults runs after the base constructor and replaces Atoms with an empty
            ' ContainerN. Any circuits must therefore be added after construction, never before.
            _Defaults()
        End Sub
        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            _Defaults()
        End Sub

        ''' <summary>
        ''' Copies another layout by cloning each of its circuits into the same slot of this one.
        ''' The base copy runs first so that Source and Atoms exist. Dependent devices are then laid
        ''' out on both feeder sides before any circuit is placed.
        ''' </summary>
        Public Sub New(ByVal cp As SourceToGroupN(Of SourceType, ContainerType))
            MyBase.New(CType(cp, StandardLayoutN(Of SourceType, ContainerType)))
            Source.LayoutDependentDevices()
            Source.LayoutDependentDevices(FeederSide.Two)

            ' The bound comes from this instance's Atoms, while circuits are read from cp. Null
            ' slots in cp are skipped, so the copy keeps the same gaps.
            For i As Integer = 0 To Atoms.Length - 1
                Dim circuit As CircuitOM = cp.ElementAt(i)
                If circuit IsNot Nothing Then
                    Dim n_circuit As CircuitOM = circuit.clone()
                    CType(Me, BasicLayout(Of SourceType))._AddCopy(n_circuit, CUInt(i))

                    ' When the entry at this slot of Atoms converts to True, the slot is collapsed
                    ' straight away through _CollapseNoLayout. This avoids triggering a layout
                    ' pass for every circuit during the copy.
                    If CBool(Atoms(i)) Then
                        _CollapseNoLayout(CUInt(i))
                    End If
                End If
            Next

            ' Update and the connection reset run once, after all circuits are placed, so the
            ' connections are rebuilt against the finished set of slots.
            Update()
            Internal._reset_connections()
        End Sub

        ''' <summary>
        ''' Unlike the other copy constructor, this one copies no circuits itself. It passes the
        ''' initialization method to the base and lays out dependent devices only for the default
        ''' feeder side.
        ''' </summary>
        Public Sub New(ByVal cp As SourceToGroupN(Of SourceType, ContainerType), ByVal _initialization_method As InitializationMethod)
            MyBase.New(CType(cp, StandardLayoutN(Of SourceType, ContainerType)), _initialization_method)
            Source.LayoutDependentDevices()
            Update()
            Internal._reset_connections()
        End Sub

        Public Overrides Sub SetSourceKind(ByVal source_kind As String)
            ' Only the kind stored on Internal changes here. Nothing is re-laid out.
            Internal.SetKind(source_kind)
        End Sub

        Protected Sub _Defaults()
            Atoms = New ContainerN(Of CircuitOM, ContainerType)
            ' Initialize receives the current Orientation2. From the normal constructors that is
            ' always _bottom, because the field initializer has already run by this point.
            Initialize(Orientation2)
        End Sub

        ''' <summary>
        ''' This method should handle the construction at the LayoutFeeder level. As opposed to FeederLayout this method doesn't automatically move the feeder in the case of an odd substation.
        ''' </summary>
        ''' <remarks>Not to be confused with the  _construct method that controls the whole schematic generation process.</remarks>
        Public Overrides Sub _Regrow()
            ' Each sub-container is regrown to its own current length. Update and RaiseNeedLayout
            ' then run once for the whole layout, not once per container. With no sub-containers,
            ' only the update and the layout request happen.
            Dim cont As ContainerN(Of CircuitOM, ContainerType) = CType(Atoms, ContainerN(Of CircuitOM, ContainerType))
            For u As Integer = 0 To cont._containers.Count - 1
                _RegrowN(CUInt(u), cont._containers(u).Length)
            Next
            Update()
            RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' Special method for CalculatePathInMode.
        ''' </summary>
        ''' <param name="who"></param>
        ''' <remarks></remarks>
        Public Overrides Sub _AddNoLayout(ByVal who As CircuitOM, ByVal idx As UInteger)
            ' Dependent devices are laid out for the target slot before the base inserts the
            ' circuit, so they are ready when the circuit lands.
            _LayoutDependents(who, idx)
            MyBase._AddNoLayout(who, idx)
        End Sub

        ''' <summary>
        ''' Adds a circuit in the next available section of the corresponding kind.
        ''' </summary>
        ''' <param name="who"></param>
        ''' <remarks></remarks>
        Public Overrides Sub Add(ByVal who As CircuitOM)
            ' The slot is the first free one for the circuit's Phase. Unlike the indexed overload,
            ' this path does not call _LayoutDependents. CUInt throws an OverflowException if the
            ' returned index is negative.
            Dim b As Integer = _first_available_index(who.Phase)
            MyBase.AddInternal(who, CUInt(b))
        End Sub

        ''' <summary>
        ''' Adds a new circuit to the layout, tipically as a closure operation.
        ''' </summary>
        ''' <param name="who"></param>
        ''' <param name="idx"></param>
        ''' <remarks></remarks>
        Public Overrides Sub Add(ByVal who As CircuitOM, ByVal idx As UInteger)
            ' Same order as _AddNoLayout: dependents are laid out for idx before the base inserts
            ' the circuit and performs the layout.
            _LayoutDependents(who, idx)
            MyBase.AddInternal(who, idx)
        End Sub

        ''' <summary>
        ''' Adds a copy of the given circuit in the next available section of the corresponding kind.
        ''' </summary>
        ''' <param name="who"></param>
        ''' <remarks></remarks>
        Public Overridable Sub Paste(ByVal who As CircuitOM)
            ' The integer from _first_available_index is converted implicitly to UInteger. Unlike
            ' the indexed Paste, neither _LayoutDependents nor who.Update is called here.
            Dim b As UInteger = _first_available_index(who.Phase)
            MyBase._Paste(who, b)
        End Sub

        ''' <summary>
        ''' Adds a copy of the given circuit in the position determined by idx.
        ''' </summary>
        ''' <param name="who"></param>
        ''' <param name="idx"></param>
        ''' <remarks></remarks>
        Public Overridable Sub Paste(ByVal who As CircuitOM, ByVal idx As UInteger)
            ' Dependents are laid out and the circuit is refreshed before the base places its copy
            ' at idx.
            _LayoutDependents(who, idx)
            who.Update()
            MyBase._Paste(who, idx)
        End Sub

        ''' <summary>
        ''' Pages the given circuit. Supposes that the circuit is already properly positioned in the layout (for instance using the AddCopy method).
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <remarks></remarks>
        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As vdLayer = Nothing)
            ' The flat layout index is the value of the circuit's last coordinate, which is why
            ' the circuit must already be positioned. ContainerIndex returns the slot inside the
            ' sub-container and fills in _cont and containeridx.
            Dim idx As Integer = circuit.coord(circuit.coord.Length - 1)._val
            Dim containeridx As UInteger
            Dim _cont As ContainerType
            Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(CUInt(idx), _cont, containeridx)
            Dim _root As RootContainer = _obtain_root_container()
            ' The figure is removed and the slot collapsed before the circuit's groups are
            ' detached from the root. The circuit then goes onto its own new layer, or onto
            ' force_layer when one is given, and is re-attached to the root before the base pages
            ' it on side One.
            _cont(CUInt(cindex)).RemoveFigure()
            _cont.Collapse(CUInt(cindex))
            _root._remove_group_all_below(circuit)
            If force_layer Is Nothing Then _root._create_layer(circuit, True, True) Else _root._add_to_layer(circuit, force_layer)
            CType(circuit, GroupOM)._add_group_coord_below(Nothing)
            _obtain_root_container()._add_group_below(circuit)
            MyBase.Page(containeridx, CUInt(cindex), circuit, FeederSide.One)
        End Sub

        ''' <summary>
        ''' Reverses Page for a circuit located through its last coordinate. It restores the figure,
        ''' expands the slot, removes the circuit's layer and resets its coordinates before the base
        ''' restore.
        ''' </summary>
        Public Overrides Sub Restore(ByVal circuit As CircuitOM)
            Dim idx As Integer = circuit.coord(circuit.coord.Length - 1)._val
            Dim containeridx As UInteger
            Dim _cont As ContainerType
            Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(CUInt(idx), _cont, containeridx)
            _cont(CUInt(cindex)).AddFigure()
            _cont.Expand(CUInt(cindex))
            _obtain_root_container()._remove_layer(circuit)
            CType(circuit, GroupOM)._add_group_coord_below(Nothing)
            MyBase.Restore(containeridx, CUInt(cindex), FeederSide.One)
        End Sub

        ''' <summary>
        ''' The order matters: the figure is dropped and the slot flagged as Collapsed before the
        ''' sub-container collapses it and the base re-lays out side One.
        ''' </summary>
        Public Overridable Sub Collapse(ByVal index As UInt32)
            Dim containeridx As UInteger
            Dim _cont As ContainerType
            Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(index, _cont, containeridx)
            _cont(CUInt(cindex)).RemoveFigure()
            _cont(CUInt(cindex)).Collapsed = True
            _cont.Collapse(CUInt(cindex))
            MyBase.Collapse(containeridx, CUInt(cindex), FeederSide.One)
        End Sub

        ''' <summary>
        ''' Same steps as Collapse but ends with the base CollapseNoLayout, so no layout pass is
        ''' triggered. The copy constructor relies on this.
        ''' </summary>
        Public Overrides Sub _CollapseNoLayout(ByVal index As UInt32)
            Dim containeridx As UInteger
            Dim _cont As ContainerType
            Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(index, _cont, containeridx)
            _cont(CUInt(cindex)).RemoveFigure()
            _cont(CUInt(cindex)).Collapsed = True
            _cont.Collapse(CUInt(cindex))
            MyBase.CollapseNoLayout(containeridx, CUInt(cindex), FeederSide.One)
        End Sub

        ''' <summary>
        ''' Mirrors Collapse in reverse order: the container expands first, then the flag is cleared
        ''' and the figure re-added, and finally the base lays out side One.
        ''' </summary>
        Public Overridable Sub Expand(ByVal index As UInt32)
            Dim containeridx As UInteger
            Dim _cont As ContainerType
            Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(index, _cont, containeridx)
            _cont.Expand(CUInt(cindex))
            _cont(CUInt(cindex)).Collapsed = False
            _cont(CUInt(cindex)).AddFigure()
            MyBase.Expand(containeridx, CUInt(cindex), FeederSide.One)
        End Sub

        ''' <summary>
        ''' Does nothing unless the node uses a CPD. The device takes the symbol of the node's
        ''' device and a short description built from the node's settings.
        ''' </summary>
        Public Overrides Sub _install_protective_device_cpd(ByVal node As element, ByVal index As UInt32, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            If node.useCPD Then
                ' When lindex is Nothing, CType yields 0. That value is unused because the Nothing
                ' branch below installs in the default CPD slot. Otherwise the device goes in as
                ' an external device at position li.
                Dim li As UInteger = CType(lindex, UInteger)
                Dim containeridx As UInteger
                Dim _cont As ContainerType
                Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(index, _cont, containeridx)
                Dim _n As String = node.DeviceInSC.SymbolName
                Dim device As CPD = New CPD(_n, node.DeviceInSC.getShortDescription(node.DeviceSettings, node.CPDPoles, node.ParallelProtection, node.AFDD, node.BiDir, node._rcbo_type, False, False, True, Nothing, node.HideKA, node, False))
                If lindex Is Nothing Then
                    InstallCPD(containeridx, device, cindex)
                Else
                    InstallExternalDeviceAt(containeridx, device, cindex, li)
                End If
            End If
        End Sub


        ''' <summary>
        ''' Same pattern as the CPD case, gated on use_rcd. The RCD symbol and description come from
        ''' the node.
        ''' </summary>
        Public Overrides Sub _install_protective_device_rcd(ByVal node As element, ByVal index As UInt32, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            If node.use_rcd Then
                Dim li As UInteger = CType(lindex, UInteger)
                Dim containeridx As UInteger
                Dim _cont As ContainerType
                Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(index, _cont, containeridx)
                Dim _n As String = node.DeviceInRCD.SymbolName
                Dim device As RCD = New RCD(_n, node.getUseRCDDescription(False, True))
                If lindex Is Nothing Then
                    InstallRCD(containeridx, device, cindex)
                Else
                    InstallExternalDeviceAt(containeridx, device, cindex, li)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Resolves the flat index to a sub-container and slot, then removes the reader there.
        ''' lindex and the label properties are passed by reference to RemoveGEMCReader.
        ''' </summary>
        Protected Overridable Sub _remove_protective_device_gemcreader(ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Dim containeridx As Integer
            Dim _cont As ContainerType
            Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(CUInt(index), _cont, containeridx)
            RemoveGEMCReader(containeridx, cindex, lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' A reader is drawn only when the node has one and it is set to show on schematics. Its
        ''' symbol name is always the fixed "_modbus_reader".
        ''' </summary>
        Public Overrides Sub _install_protective_device_gemcreader(ByVal node As element, ByVal index As Integer, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            If node.GEMCReader IsNot Nothing Then
                If node.GEMCReader.ShowOnSchematics Then
                    Dim li As Integer = CType(lindex, Integer)
                    Dim containeridx As Integer
                    Dim _cont As ContainerType
                    Dim cindex As Integer = CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).ContainerIndex(CUInt(index), _cont, containeridx)
                    Dim _A As String = "_modbus_reader"
                    Dim device As GEMCReader = New GEMCReader(_A, node.getUseGEMCReaderDescription(False, True))
                    ' Label styling applies only when the device created a first label. The label
                    ' is reversed, given the caller's label properties, and bordered with a mask
                    ' offset of 0.3. A reached amp threshold turns both border and mask red with
                    ' alpha 100 and enables the mask; otherwise only the border turns yellow.
                    If device._label_one IsNot Nothing Then
                        device.LabelOneOrientationReversed = True
                        device._apply_properties_label_one(_label_properties)
                        device._label_one.BackgroundMaskBorder = True
                        device._label_one.BackGroundMaskOffset = 0.3
                        If node.GEMCReader.ThresholdAmpsReached Then
                            device._label_one.BackGroundMaskBorderColor.SystemColor = Color.Red
                            device._label_one.BackGroundMaskColor.SystemColor = Color.Red
                            device._label_one.BackGroundMaskColor.AlphaBlending = 100
                            device._label_one.BackGroundMask = True
                        Else
                            device._label_one.BackGroundMaskBorderColor.SystemColor = Color.Yellow
                        End If
                    End If
                    ' With no lindex the reader goes into its default slot. Otherwise it is
                    ' installed as an external device at li.
                    If lindex Is Nothing Then
                        InstallGEMCReader(containeridx, device, cindex)
                    Else
                        InstallExternalDeviceAt(CUInt(containeridx), device, cindex, CUInt(li))
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' These wrappers take the slot as an Integer and convert it to UInteger for the base. A
        ''' negative slot makes CUInt throw an OverflowException.
        ''' </summary>
        Public Overridable Overloads Sub InstallDevice(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallDevice(container_index, device, CUInt(index))
        End Sub


        Public Overridable Overloads Sub InstallCPD(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallCPD(container_index, device, CUInt(index))
        End Sub

        Public Overridable Overloads Sub InstallRCD(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallRCD(container_index, device, CUInt(index))
        End Sub

        Public Overridable Shadows Sub InstallGEMCReader(ByVal container_index As Integer, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallGEMCReader(container_index, device, index)
        End Sub
        Public Overridable Overloads Sub InstallExternalDevice(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer)
            MyBase.InstallExternalDevice(container_index, device, CUInt(index))
        End Sub

        Public Overridable Overloads Sub InstallDeviceAt(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.InstallDeviceAt(container_index, device, CUInt(index), lindex)
        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt(ByVal container_index As UInteger, ByVal device As Device, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.InstallExternalDeviceAt(container_index, device, CUInt(index), lindex)
        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(ByVal container_index As UInteger, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.RemoveDeviceAt(container_index, CUInt(index), lindex)
        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal container_index As UInteger, ByVal index As Integer, ByVal lindex As UInteger)
            MyBase.RemoveExternalDeviceAt(container_index, CUInt(index), lindex)
        End Sub

        Public Overridable Overloads Sub RemoveCPD(ByVal container_index As UInteger, ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            ' CUInt turns a Nothing lindex into 0 before the base call. Because lindex is ByRef,
            ' any change the base makes stays in the converted copy and does not reach the caller.
            MyBase.RemoveCPD(container_index, CUInt(index), CUInt(lindex), _label_properties)
        End Sub

        Public Overridable Overloads Sub RemoveRCD(ByVal container_index As UInteger, ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            MyBase.RemoveRCD(container_index, CUInt(index), CUInt(lindex), _label_properties)
        End Sub

        Public Overridable Overloads Sub RemoveGEMCReader(ByVal container_index As Integer, ByVal index As Integer, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            MyBase.RemoveGEMCReader(container_index, index, CInt(lindex), _label_properties)
        End Sub
        '''<summary>Installas a device in the middle of a phase.</summary>
        Public Overridable Overloads Sub InstallDevice(ByVal device As Device, ByVal _grip_selection() As Object)
            ' Element 1 of the grip selection is the slot and element 2 is the sub-container
            ' index. Element 0 is never read.
            Dim index As UInteger = _grip_selection(1)
            Dim i As UInteger = _grip_selection(2)
            InstallDevice(i, device, CInt(index))
        End Sub

        Public Overridable Overloads Sub InstallExternalDevice(ByVal device As Device, ByVal _grip_selection() As Object)
            Dim index As UInteger = _grip_selection(1)
            Dim i As UInteger = _grip_selection(2)
            InstallExternalDevice(i, device, CInt(index))
        End Sub

        Public Overridable Overloads Sub InstallDeviceAt(ByVal device As Device, ByVal _grip_selection() As Object)
            ' In the positional overloads, element 2 is the position inside the slot and element 3
            ' is the sub-container. This differs from InstallDevice, where element 2 is the
            ' container.
            Dim index As UInteger = _grip_selection(1)
            Dim i As UInteger = _grip_selection(2)
            Dim _cont As UInteger = _grip_selection(3)
            InstallDeviceAt(_cont, device, CInt(index), i)
        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt(ByVal device As Device, ByVal _grip_selection() As Object)
            Dim index As UInteger = _grip_selection(1)
            Dim i As UInteger = _grip_selection(2)
            Dim _cont As UInteger = _grip_selection(3)
            InstallExternalDeviceAt(_cont, device, CInt(index), i)
        End Sub

        '''<summary>Removes a device from the middle of a phase.</summary>
        Public Overridable Overloads Sub RemoveDeviceAt(ByVal _grip_selection() As Object)
            ' Uses the same grip layout as InstallDeviceAt: slot in 1, position in 2,
            ' sub-container in 3.
            Dim index As UInteger = _grip_selection(1)
            Dim i As UInteger = _grip_selection(2)
            Dim _cont As UInteger = _grip_selection(3)
            RemoveDeviceAt(_cont, CInt(index), i)
        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt(ByVal _grip_selection() As Object)
            Dim index As UInteger = _grip_selection(1)
            Dim i As UInteger = _grip_selection(2)
            Dim _cont As UInteger = _grip_selection(3)
            RemoveExternalDeviceAt(_cont, CInt(index), i)
        End Sub

        ''' <summary>
        ''' This function creates an identical clone of the given object.
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function clone() As Primitives.ExposedOM Implements Primitives.ExposedOM.clone
            ' The copy constructor gives the clone its own cloned circuits and restores their
            ' collapsed slots.
            Return New SourceToGroupN(Of SourceType, ContainerType)(Me)
        End Function

        ''' <summary>
        ''' Overrides the standard layout to avoid the layout of the dependent devices (CT/VT) because they will be layouted by the substation.
        ''' </summary>
        ''' <param name="container_index"></param>
        ''' <remarks></remarks>
        Protected Shadows Sub LayoutDependentDevices(ByVal container_index As UInteger)
            ' Declared Shadows, so only calls made through this class's type reach this method. It
            ' forwards to the base's underscore-prefixed variant.
            MyBase._LayoutDependentDevices(container_index)
        End Sub

        ''' <summary>
        ''' Returns the off object for the feeder down, here the parameter is the circuit group's bouding box.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Do not require setting the source orientation.</remarks>
        Public Overrides Function _off_d(ByVal groupbox As Box, ByVal sourcebox As Box) As gPoint
            ' Returns a newly constructed point whatever the two boxes are, so neither box
            ' influences the offset.
            Return New gPoint()
        End Function

        ''' <summary>
        ''' Code to capture the dimensions of each concrete container.
        ''' </summary>
        ''' <param name="_from_container"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub CaptureDimensions(ByVal _from_container As BasicContainer(Of CircuitOM))
            ' Both this layout's Atoms and the argument must be ContainerN of the same types. Any
            ' other BasicContainer makes the cast throw an InvalidCastException.
            CType(Atoms, ContainerN(Of CircuitOM, ContainerType)).CaptureDimensions(CType(_from_container, ContainerN(Of CircuitOM, ContainerType)))
        End Sub

    End Class

End Namespace
