' Builds protective-device symbols for a feeder layout, reorients dependent circuits as they are
' added, and wires container events for distribution circuits. StandardLayout turns a node's
' reader settings into a labelled symbol and hands it to InstallGEMCReader or
' InstallExternalDeviceAt; the remove helpers forward directly to RemoveCPD, RemoveRCD and
' RemoveGEMCReader. _AddNoLayout runs _ReorientateDependent before the base add unless Copying is
' set. Each DistributionCircuit constructor, apart from a copy made for undo, creates Atoms,
' ManagedSwitchboards and AllSwitchboards before calling _connect_handlers and Size. After that,
' changes to Atoms and AllSwitchboards trigger padding adjustment, resizing and connection resets.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.BasicFunctions
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes

Namespace Layouts
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits Layouts.BasicLayout(Of SourceType)

#Region "PROTECTIVE_DEVICES_HELPERS"

        ''' <summary>
        ''' Does nothing unless the node has a reader and that reader is set to show on schematics.
        ''' The new symbol is stored on the node before it is placed. If the symbol has a first
        ''' label, that label gets a bordered background mask with a 0.3 offset: a red filled mask
        ''' when the amps threshold is reached, otherwise only a yellow border.
        ''' </summary>
        Public Overloads Sub _install_protective_device_gemcreader(ByVal node As ElectricalOMCommon.element, ByVal index As Integer, ByVal side As VDFTypes.FeederSide, _offset As Integer, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing)
            If node.GEMCReader IsNot Nothing Then
                If node.GEMCReader.ShowOnSchematics Then
                    Dim gEMCReader As New VDFTypes.GEMCReader("_modbus_reader", node.GEMCReader.LabelOnSchematics)
                    node._tmp_device_symbol_for_propery = gEMCReader
                    If gEMCReader._label_one IsNot Nothing Then
                        gEMCReader.LabelOneOrientationReversed = True '20241226
                        gEMCReader._apply_properties_label_one(_label_properties)
                        gEMCReader._label_one.BackgroundMaskBorder = True
                        gEMCReader._label_one.BackGroundMaskOffset = 0.3
                        If node.GEMCReader.ThresholdAmpsReached Then
                            gEMCReader._label_one.BackGroundMaskBorderColor.SystemColor = System.Drawing.Color.Red
                            gEMCReader._label_one.BackGroundMaskColor.SystemColor = System.Drawing.Color.Red
                            gEMCReader._label_one.BackGroundMaskColor.AlphaBlending = 100
                            gEMCReader._label_one.BackGroundMask = True
                        Else
                            gEMCReader._label_one.BackGroundMaskBorderColor.SystemColor = System.Drawing.Color.Yellow
                        End If
                    End If

                    ' Without lindex the reader goes into the default reader position at index.
                    ' Otherwise it is placed as an external device at position xindex.
                    If lindex Is Nothing Then
                        InstallGEMCReader(gEMCReader, index, side, _offset)
                    Else
                        Dim xindex As Integer = 0
                        ' lindex is an Object, so the comparison and the conversion are
                        ' late-bound. A value that is not above zero or cannot be converted leaves
                        ' xindex at 0. For example, 3 gives 3, -2 gives 0, and "abc" throws inside
                        ' the Try and gives 0.
                        Try
                            If lindex IsNot Nothing AndAlso lindex > 0 Then xindex = CInt(lindex)
                        Catch ex As Exception
                        End Try

                        InstallExternalDeviceAt(gEMCReader, index, xindex, side, _offset)
                    End If

                End If
            End If
        End Sub

        ''' <summary>
        ''' Each remove helper takes lindex and _label_properties ByRef and passes them on in the
        ''' callee's order, which puts lindex before side.
        ''' </summary>
        Protected Overloads Sub _remove_protective_device_cpd(index As UInt32, side As VDFTypes.FeederSide, _offset As UInt32, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            RemoveCPD(index, lindex, side, _offset, _label_properties)
        End Sub

        Protected Sub _remove_protective_device_rcd(index As UInt32, side As VDFTypes.FeederSide, _offset As UInt32, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            RemoveRCD(index, lindex, side, _offset, _label_properties)
        End Sub

        Protected Sub _remove_protective_device_gemcreader(index As Integer, side As VDFTypes.FeederSide, _offset As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            RemoveGEMCReader(index, lindex, side, _offset, _label_properties)
        End Sub

#End Region


        ''' <summary>
        ''' Delegates dependent-device layout to the source feeder, using side One unless a side is
        ''' given.
        ''' </summary>
        Protected Overridable Sub _LayoutDependentDevices(Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Me.Source.LayoutDependentDevices(side)
        End Sub

        ''' <summary>
        ''' If NoLayoutDependents is set, this pass is skipped and the flag is cleared, so the next
        ''' call reorients normally. A plain circuit is laid out through the ECS matrix on side One.
        ''' A layout is reoriented only when it does not retain orientation or is acting as an
        ''' extension. RetainOrientation is cleared at the end in every branch, so it lasts for a
        ''' single pass.
        ''' </summary>
        Protected Overrides Sub _ReorientateDependent(who As Primitives.CircuitOM, index As UInt32)
            If Not who.NoLayoutDependents Then
                Dim whoLayout As LayoutOM = TryCast(who, LayoutOM)
                If whoLayout Is Nothing Then
                    who.LayoutDependentFigure(Me.Internal.ECSMatrix, VDFTypes.FeederSide.One)
                Else
                    If (Not who.RetainOrientation) OrElse whoLayout._acting_extension Then
                        If TypeOf who.TreeNode Is ElectricalOMCommon.db Then
                            Dim cable As ElectricalOMCommon.db = who.TreeNode

                            ' A stored cable orientation is applied once and then marked
                            ' unavailable, so later passes fall back to _make_orientation_same.
                            If cable.OrientationAvailable Then '20231221
                                _make_orientation(who, cable._ecs_matrix)
                                cable.OrientationAvailable = False
                            Else
                                _make_orientation_same(who)
                            End If
                        Else
                            _make_orientation_same(who)
                        End If
                    End If
                End If
                ' Plain circuits and layouts both get their receivers laid out with Orientation2
                ' and are then updated.
                who.LayoutDependentReceiver(Orientation2)
                who.Update()
            Else
                who.NoLayoutDependents = False
            End If
            who.RetainOrientation = False
        End Sub

        Public Overrides Sub _AddNoLayout(who As Primitives.CircuitOM, index As UInt32)

            ' While Copying is set, the circuit is added without any reorientation.
            If Not Copying Then
                _ReorientateDependent(who, index)
            End If

            MyBase._AddNoLayout(who, index)


        End Sub

    End Class

    Partial Public MustInherit Class DistributionCircuit(Of SourceType As {Class, FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
        Inherits StandardLayout(Of SourceType)

        ''' <summary>
        ''' The containers have to exist before _connect_handlers, which attaches to Atoms and
        ''' AllSwitchboards, and before Size runs.
        ''' </summary>
        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
            Me.Atoms = New ContainerType()
            Me.ManagedSwitchboards = New ContainerType()
            Me.AllSwitchboards = New ContainerType()
            _connect_handlers()
            Size()
        End Sub

        Public Sub New()
            Me.Atoms = New ContainerType()
            Me.ManagedSwitchboards = New ContainerType()
            Me.AllSwitchboards = New ContainerType()
            _connect_handlers()
            Size()
        End Sub


        ''' <summary>
        ''' Creates new container objects and fills them from cp's containers, so the copy does not
        ''' share container instances with cp. Handlers are then connected to the new containers.
        ''' </summary>
        Protected Sub _default_copy_constructor(cp As DistributionCircuit(Of SourceType, ContainerType))
            Me.Atoms = New ContainerType()
            Me.ManagedSwitchboards = New ContainerType()
            Me.AllSwitchboards = New ContainerType()
            Me.Atoms.InitializeFrom(cp.Atoms)
            Me.ManagedSwitchboards.InitializeFrom(cp.ManagedSwitchboards)
            Me.AllSwitchboards.InitializeFrom(cp.AllSwitchboards)
            _connect_handlers()
            Size()
        End Sub

        Public Sub New(ByVal cp As DistributionCircuit(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' A copy made for undo skips all container setup here, so no containers are created
            ' and no handlers are connected by this constructor.
            If _initialization_method <> Elements.InitializationMethod.ForUndo Then
                Me._default_copy_constructor(cp)
            End If
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            Me.Atoms = New ContainerType()
            Me.ManagedSwitchboards = New ContainerType()
            Me.AllSwitchboards = New ContainerType()
            _connect_handlers()
            Size()
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            Me.Atoms = New ContainerType()
            Me.ManagedSwitchboards = New ContainerType()
            Me.AllSwitchboards = New ContainerType()
            _connect_handlers()
            Size()
        End Sub

        ''' <summary>
        ''' Adapts _padding_adjustment_handler to the Removed signature; the index, circuit and
        ''' container arguments are ignored.
        ''' </summary>
        Private Function _padding_lambda() As BasicContainer(Of Primitives.CircuitOM).RemovedEventHandler
            Return Sub(i As UInt32, c As Primitives.CircuitOM, con As BasicContainer(Of Primitives.CircuitOM))
                       _padding_adjustment_handler()
                   End Sub

        End Function

        ''' <summary>
        ''' Same adapter for the Added signature, again ignoring its arguments.
        ''' </summary>
        Private Function _added_lambda() As BasicContainer(Of Primitives.CircuitOM).AddedEventHandler
            Return Sub(i As UInt32, c As Primitives.CircuitOM, con As BasicContainer(Of Primitives.CircuitOM))
                       _padding_adjustment_handler()
                   End Sub
        End Function

        ''' <summary>
        ''' Passes the new size and the container straight on to Resize.
        ''' </summary>
        Private Function _resized_lambda() As BasicContainer(Of Primitives.CircuitOM).ResizedEventHandler
            Return Sub(i As UInt32, con As BasicContainer(Of Primitives.CircuitOM))
                       Resize(i, con)
                   End Sub
        End Function

        ''' <summary>
        ''' Second Resized adapter: it runs padding adjustment and ignores the size.
        ''' </summary>
        Private Function _resized_padding_lambda() As BasicContainer(Of Primitives.CircuitOM).ResizedEventHandler
            Return Sub(i As UInt32, con As BasicContainer(Of Primitives.CircuitOM))
                       _padding_adjustment_handler()
                   End Sub
        End Function

        ''' <summary>
        ''' Atoms.Resized gets two handlers, Resize followed by padding adjustment, and Atoms.Added
        ''' gets three. AllSwitchboards shares the padding and connection-reset handlers. Each call
        ''' subscribes a fresh set, so calling it twice without disconnecting makes every handler
        ''' run twice per event.
        ''' </summary>
        Public Sub _connect_handlers()
            If Me.Atoms IsNot Nothing Then
                AddHandler Me.Atoms.Added, _added_lambda()
                AddHandler Me.Atoms.Removed, _padding_lambda()
                AddHandler Me.Atoms.Resized, _resized_lambda()

                ' Attached after _resized_lambda, so padding is adjusted once Resize has run for
                ' the same event.
                AddHandler Me.Atoms.Resized, _resized_padding_lambda()
                AddHandler Me.Atoms.LengthChanging, _length_changing_lambda()
                AddHandler Me.Atoms.Added, AddressOf CircuitAddedHandler
                AddHandler Me.Atoms.Added, AddressOf _circuit_joins_straight_layout
                AddHandler Me.Atoms.Removed, AddressOf ResetConnectionsHandler
                ' Switchboards added to AllSwitchboards go through AllSwitchboardsAddedHandler and
                ' the padding adapter, but not through CircuitAddedHandler or the straight-layout
                ' hook.
                AddHandler Me.AllSwitchboards.Added, AddressOf AllSwitchboardsAddedHandler
                AddHandler Me.AllSwitchboards.Removed, AddressOf ResetConnectionsHandler
                AddHandler Me.AllSwitchboards.Added, _added_lambda()
                AddHandler Me.AllSwitchboards.Removed, _padding_lambda()
            End If

        End Sub

        Public Sub _disconnect_handlers()
            RemoveHandler Me.Atoms.Added, _added_lambda()
            RemoveHandler Me.Atoms.Removed, _padding_lambda()
            RemoveHandler Me.Atoms.Resized, _resized_lambda()

            RemoveHandler Me.Atoms.Resized, _resized_padding_lambda()
            RemoveHandler Me.Atoms.LengthChanging, _length_changing_lambda()
            RemoveHandler Me.Atoms.Added, AddressOf CircuitAddedHandler
            RemoveHandler Me.Atoms.Added, AddressOf _circuit_joins_straight_layout
            RemoveHandler Me.Atoms.Removed, AddressOf ResetConnectionsHandler
            RemoveHandler Me.AllSwitchboards.Added, AddressOf AllSwitchboardsAddedHandler
            RemoveHandler Me.AllSwitchboards.Removed, AddressOf ResetConnectionsHandler
            RemoveHandler Me.AllSwitchboards.Added, _added_lambda()
            RemoveHandler Me.AllSwitchboards.Removed, _padding_lambda()
        End Sub

        ''' <summary>
        ''' Only in straight-layout mode, and only for a non-null circuit, is the added circuit
        ''' passed to RootContainer.
        ''' </summary>
        Private Sub _circuit_joins_straight_layout(u As UInt32, obj As Primitives.CircuitOM, _container As Groups.BasicContainer(Of Primitives.CircuitOM))
            If _straight_layout AndAlso obj IsNot Nothing Then RootContainer._circuit_joining_straight_layout(obj)
        End Sub

        ''' <summary>
        ''' Reconnects the base class handlers first and then this class's container handlers.
        ''' </summary>
        Public Overrides Sub _virtual_connect_handlers()
            MyBase._virtual_connect_handlers()
            Me._connect_handlers()
        End Sub

        Public Overrides Sub _virtual_disconnect_handlers()
            MyBase._virtual_disconnect_handlers()
            Me._disconnect_handlers()
        End Sub

        ''' <summary>
        ''' The container hooks reuse _connect_handlers and _disconnect_handlers directly, without
        ''' calling the base class versions.
        ''' </summary>
        Protected Overrides Sub _connect_containers_handlers()
            Me._connect_handlers()
        End Sub

        Protected Overrides Sub _disconnect_containers_handlers()
            Me._disconnect_handlers()
        End Sub

        ''' <summary>
        ''' Runs only outside auto-import, and only when this node sits in a tree view as a db
        ''' marked as a busbar trunking system or section. If the added node is itself a busbar
        ''' trunking section, it is selected and the circuit editor's button handler runs with
        ''' FromCableChange set to True only for that call. Calculations are then updated and
        ''' is_save is called.
        ''' </summary>
        Protected Overridable Sub _post_add_calculations(ByVal node As ElectricalOMCommon.Tree.TreeNode)

            If (Not ElectricalOMCommon.GlobalData._flag_under_auto_import) AndAlso Me.TreeNode.TreeView IsNot Nothing AndAlso TypeOf Me.TreeNode Is ElectricalOMCommon.db Then
                If CType(Me.TreeNode, ElectricalOMCommon.db).BusBarTrunkingSystem OrElse CType(Me.TreeNode, ElectricalOMCommon.db).BusBarTrunkingSection Then
                    If TypeOf node Is ElectricalOMCommon.db AndAlso CType(node, ElectricalOMCommon.db).BusBarTrunkingSection Then
                        Me.TreeNode.TreeView.SelectedNode = node
                        ElectricalOMCommon.Functions._ActiveMain.DBCircuitEditor1.FromCableChange = True
                        ElectricalOMCommon.Functions._ActiveMain.DBCircuitEditor1._Button1_Click(Nothing, Nothing)
                        ElectricalOMCommon.Functions._ActiveMain.DBCircuitEditor1.FromCableChange = False
                        ElectricalOMCommon.Functions._ActiveMain.updatecalcs()
                        ElectricalOMCommon.Functions._ActiveMain.is_save()
                    End If
                End If
            End If


        End Sub

    End Class

End Namespace
