Imports ElectricalOMCommon
Imports PelmeRa.Extensions
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    ''' <summary>
    ''' Layout for feeders that places protective devices and orients dependent circuits.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        Public Sub _install_protective_device_rcd(
                                             node As element,
                                             index As UInt32,
                                             side As FeederSide,
                                             _offset As UInt32,
            Optional lindex As Object = Nothing,
            Optional _label_properties As LabelProperties = Nothing)
            ' Nodes without use_rcd install nothing.
            If node.use_rcd Then
                Dim rcd = _rcd_device_from_node(node)
                ' Label properties are applied only when the device has a first label.
                If Not rcd._label_one Is Nothing Then
                    rcd._apply_properties_label_one(_label_properties)
                End If
                ' With no position given, the device goes through InstallRCD. Any position, even
                ' 0, routes it through InstallExternalDeviceAt instead.
                If lindex Is Nothing Then
                    InstallRCD(rcd, index, side, _offset)
                Else
                    Dim _lindex As UInt32 = 0
                    Try
                        ' A value that is not positive leaves position 0. So does a value that
                        ' throws while being compared or converted, because the exception is
                        ' swallowed.
                        If Not lindex Is Nothing AndAlso lindex > 0 Then _lindex = lindex
                    Catch ex As Exception

                    End Try
                    InstallExternalDeviceAt(rcd, index, _lindex, side, _offset)
                End If
            End If
        End Sub

        ''' <summary>
        ''' lindex and _label_properties are ByRef, so values RemoveCPD assigns reach the caller.
        ''' </summary>
        Protected Sub _remove_protective_device_cpd(
                                                   index As UInt32,
                                                   side As FeederSide,
                                                  _offset As UInt32,
                      ByRef lindex As Object,
                      ByRef _label_properties As LabelProperties)
            RemoveCPD(index, lindex, side, _offset, _label_properties)
        End Sub

        ''' <summary>
        ''' lindex and _label_properties are ByRef, so values RemoveRCD assigns reach the caller.
        ''' </summary>
        Protected Sub _remove_protective_device_rcd(
                                         index As UInt32,
                                         side As FeederSide,
                                         _offset As UInt32,
                      ByRef lindex As Object,
                                        ByRef _label_properties As LabelProperties)
            RemoveRCD(index, lindex, side, _offset, _label_properties)
        End Sub

        Protected Overrides Sub LayoutDependentDevices()
            _LayoutDependentDevices(FeederSide.One)
        End Sub

        Protected Overridable Overloads Sub _LayoutDependentDevices(Optional side As FeederSide = FeederSide.One)
            Source.LayoutDependentDevices(side)
        End Sub

        Protected Overrides Sub _ReorientateDependent(
                    who As CircuitOM,
                    index As UInt32)
            If Not who.NoLayoutDependents Then
                Dim what = TryCast(who, LayoutOM)
                If what Is Nothing Then
                    who.LayoutDependentFigure(Internal.ECSMatrix)
                ElseIf Not who.RetainOrientation Or what._acting_extension Then
                    ' A LayoutOM reaching here must have a db as its TreeNode, or the cast throws.
                    Dim what_db = CType(who.TreeNode, db)
                    If what_db.OrientationAvailable Then
                        _make_orientation(what, what_db._ecs_matrix)
                        ' The stored matrix is used once. Later calls fall back to
                        ' _make_orientation_same until OrientationAvailable is set again.
                        what_db.OrientationAvailable = False
                    Else
                        _make_orientation_same(who)
                    End If
                End If
                who.LayoutDependentReceiver(T1)
                who.Update()
            Else : who.NoLayoutDependents = False
            End If
            ' RetainOrientation is cleared after every call, so it protects only the next
            ' reorientation.
            who.RetainOrientation = False
        End Sub

        Public Overrides Sub _AddNoLayout(who As CircuitOM, index As UInt32)
            ' Circuits added while copying keep their orientation.
            If Not Copying Then _ReorientateDependent(who, index)
            MyBase._AddNoLayout(who, index)
        End Sub

        Public Overrides Sub _CollapseNoLayout(index As UInt32)
            ' The phase is read before MyBase.Collapse runs, then passed to the internal collapse.
            Dim _circuit_index = _circuit(index)
            Dim phase = _circuit_index.Phase
            MyBase.Collapse(index)
            _CollapseInternalNoLayout(index, phase, FeederSide.One)
        End Sub

    End Class

    ''' <summary>
    ''' Keeps Atoms, ManagedSwitchboards and AllSwitchboards as separate ContainerType instances.
    ''' Atoms and AllSwitchboards stay wired to padding, connection and resize handlers.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class DistributionCircuit(Of SourceType As {Class, FeederOM, New},
                                                    ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits StandardLayout(Of SourceType)

#Region "Standard section"
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' The containers are not created here, and handlers are reconnected in
        ''' _on_deserialized_callback.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(Doc As Object)
            MyBase.New(Doc)
            Atoms = New ContainerType
            ManagedSwitchboards = New ContainerType
            AllSwitchboards = New ContainerType
            _connect_handlers()
            Size()
        End Sub

        Public Sub New()
            Atoms = New ContainerType
            ManagedSwitchboards = New ContainerType
            AllSwitchboards = New ContainerType
            _connect_handlers()
            Size()
        End Sub

        Protected Sub _default_copy_constructor(cp As DistributionCircuit(Of SourceType, ContainerType))
            Atoms = New ContainerType
            ManagedSwitchboards = New ContainerType
            AllSwitchboards = New ContainerType
            ' Containers are filled before handlers are connected, so copying triggers no padding,
            ' resize or connection handlers.
            Atoms.InitializeFrom(cp.Atoms)
            ManagedSwitchboards.InitializeFrom(cp.ManagedSwitchboards)
            AllSwitchboards.InitializeFrom(cp.AllSwitchboards)
            _connect_handlers()
            Size()
        End Sub

        Public Sub New(cp As DistributionCircuit(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub

        Public Sub New(cp As DistributionCircuit(Of SourceType, ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' The undo path copies no containers and connects no handlers here.
            If _initialization_method = Elements.InitializationMethod.ForUndo Then
            Else
                _default_copy_constructor(cp)
            End If
        End Sub


        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            Atoms = New ContainerType
            ManagedSwitchboards = New ContainerType
            AllSwitchboards = New ContainerType
            _connect_handlers()
            Size()
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            Atoms = New ContainerType
            ManagedSwitchboards = New ContainerType
            AllSwitchboards = New ContainerType
            _connect_handlers()
            Size()
        End Sub

        ''' <summary>
        ''' Called last in each constructor, after handlers are connected.
        ''' </summary>
        Protected Overridable Sub Size()
            _resize_graphic_extended()
        End Sub

        <Runtime.Serialization.OnDeserialized()>
        Public Sub _on_deserialized_callback(ByVal context As System.Runtime.Serialization.StreamingContext)
            _connect_handlers()
        End Sub
#End Region

#Region "Event handlers"
        ''' <summary>
        ''' Each call returns a new delegate, but delegates to the same method on the same instance
        ''' compare equal. RemoveHandler in _disconnect_handlers therefore still detaches the one
        ''' added here.
        ''' </summary>
        Private Function _padding_lambda() As Groups.BasicContainer(Of CircuitOM).RemovedEventHandler
            Return AddressOf _padding_adjustment_handler
        End Function
        Private Function _added_lambda() As Groups.BasicContainer(Of CircuitOM).AddedEventHandler
            Return AddressOf _padding_adjustment_handler
        End Function
        Private Function _resized_lambda() As Groups.BasicContainer(Of CircuitOM).ResizedEventHandler
            Return AddressOf Resize
        End Function
        ''' <summary>
        ''' Same handler as _added_lambda, wrapped in the resize event's delegate type, since each
        ''' event needs its own type.
        ''' </summary>
        Private Function _resized_padding_lambda() As Groups.BasicContainer(Of CircuitOM).ResizedEventHandler
            Return AddressOf _padding_adjustment_handler
        End Function
        Private Function _length_changing_lambda() As Groups.BasicContainer(Of CircuitOM).LengthChangingEventHandler
            Return AddressOf _LengthChangingHandler
        End Function

        Public Overrides Sub _prepare_for_undo_redo()
            MyBase._prepare_for_undo_redo()
        End Sub

        ''' <summary>
        ''' Every call adds another subscription, so each call must be paired with
        ''' _disconnect_handlers. Handlers run in the order added, so padding adjustment runs before
        ''' CircuitAddedHandler on Atoms.Added.
        ''' </summary>
        Public Sub _connect_handlers()
            AddHandler Atoms.Added, _added_lambda()
            AddHandler Atoms.Removed, _padding_lambda()
            AddHandler Atoms.Resized, _resized_lambda()
            AddHandler Atoms.Resized, _resized_padding_lambda()
            AddHandler Atoms.LengthChanging, _length_changing_lambda()
            '---Large operations--------------------
            AddHandler Atoms.Added, AddressOf CircuitAddedHandler
            AddHandler Atoms.Removed, AddressOf ResetConnectionsHandler
            AddHandler AllSwitchboards.Added, AddressOf AllSwitchboardsAddedHandler
            AddHandler AllSwitchboards.Removed, AddressOf ResetConnectionsHandler

            AddHandler AllSwitchboards.Added, _added_lambda()
            AddHandler AllSwitchboards.Removed, _padding_lambda()
        End Sub

        Public Sub _disconnect_handlers()
            RemoveHandler Atoms.Added, _added_lambda()
            RemoveHandler Atoms.Removed, _padding_lambda()
            RemoveHandler Atoms.Resized, _resized_lambda()
            RemoveHandler Atoms.Resized, _resized_padding_lambda()
            RemoveHandler Atoms.LengthChanging, _length_changing_lambda()
            RemoveHandler Atoms.Added, AddressOf CircuitAddedHandler
            RemoveHandler Atoms.Removed, AddressOf ResetConnectionsHandler
            RemoveHandler AllSwitchboards.Added, AddressOf AllSwitchboardsAddedHandler
            RemoveHandler AllSwitchboards.Removed, AddressOf ResetConnectionsHandler
            RemoveHandler AllSwitchboards.Added, _added_lambda()
            RemoveHandler AllSwitchboards.Removed, _padding_lambda()
        End Sub

        Public Overrides Sub _virtual_connect_handlers()
            MyBase._virtual_connect_handlers()
            _connect_handlers()
        End Sub

        Public Overrides Sub _virtual_disconnect_handlers()
            MyBase._virtual_disconnect_handlers()
            _disconnect_handlers()
        End Sub

        Protected Overrides Sub _connect_containers_handlers()
            _connect_handlers()
        End Sub

        Protected Overrides Sub _disconnect_containers_handlers()
            _disconnect_handlers()
        End Sub

        Protected Overridable Sub _post_add_calculations(node As Tree.TreeNode)
            ' This runs only outside auto-import, with a tree view attached. The owner must be a
            ' busbar trunking system or section db, and the added node must be a busbar trunking
            ' section db.
            If GlobalData._flag_under_auto_import Then Exit Sub
            If TreeNode.TreeView Is Nothing Then Exit Sub
            If Not TypeOf TreeNode Is db Then Exit Sub
            If Not CType(TreeNode, db).BusBarTrunkingSystem AndAlso Not CType(TreeNode, db).BusBarTrunkingSection Then Exit Sub
            If Not TypeOf node Is db OrElse Not CType(node, db).BusBarTrunkingSection Then Exit Sub
            TreeNode.TreeView.SelectedNode = node
            ' FromCableChange is true only for the duration of this click.
            _ActiveMain.DBCircuitEditor1.FromCableChange = True
            _ActiveMain.DBCircuitEditor1._Button1_Click(Nothing, Nothing)
            _ActiveMain.DBCircuitEditor1.FromCableChange = False
            _ActiveMain.updatecalcs()
            _ActiveMain.is_save()
        End Sub

#End Region

    End Class
End Namespace
