Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes

Imports System.Runtime.Serialization

Imports MiviTro.Geometry

Namespace Elements
    ''' <summary>
    ''' Feeder element of a circuit. It installs, removes, collapses and restores devices, isolators
    ''' and incomer conductors on its drawing, and forwards tree and mouse events. Undo is never
    ''' recorded here; every check is passed to the owning Group. TypeGraphic must be constructible,
    ''' a BaseShape and a Manager; the conductor graphic must be a PolyOM.
    ''' </summary>
    <Serializable> Public Class BasicFeeder(Of TypeGraphic As {New, BaseShape, Manager}, _
                                                TypeGraphicConductor As {New, BaseShape, PolyOM})
        Inherits BasicCircuit(Of TypeGraphic, TypeGraphicConductor)
        Implements FeederOM
#Region "Constructors"
        ''' <summary>
        ''' Reattaches the tree-node event forwarding after loading, so the feeder's node events
        ''' fire again on a deserialized drawing.
        ''' </summary>
        <OnDeserialized()> Public Sub _on_deserialized_callback(ByVal context As StreamingContext)
            _connect_treenode_handlers()
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Copies the two feeder-only flags; the base constructor copies everything else.
        ''' </summary>
        Public Sub New(ByVal cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor))
            MyBase.New(cp)
            _no_initial_layout = cp._no_initial_layout
            _conductor_hidden = cp._conductor_hidden
        End Sub
        Public Sub New(ByVal cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor), _
                       ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _no_initial_layout = cp._no_initial_layout
            _conductor_hidden = cp._conductor_hidden
        End Sub
#End Region
        Public Overrides Property Layer(Optional ByVal _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer
            Get
                Return MyBase.Layer(_post_op)
            End Get
            Set(ByVal value As MiviTro.Professional.vdPrimaries.vdLayer)
                MyBase.Layer(_post_op) = value
            End Set
        End Property
        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub

        Private _no_initial_layout As Boolean
        Public Property NoInitialLayout() As Boolean
            Get
                Return _no_initial_layout
            End Get
            Set(ByVal value As Boolean)
                ' Undo is recorded only on a real change, so setting the same value again adds no
                ' undo entry.
                If value <> _no_initial_layout Then
                    _check_undo()
                    _no_initial_layout = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Only the conductor-hidden flag is mirrored here; NoInitialLayout keeps its current value
        ''' on this instance.
        ''' </summary>
        Public Overrides Sub _mirror(ByVal copy As Primitives.ComparableBaseOM)
            MyBase._mirror(copy)
            With CType(copy, BasicFeeder(Of TypeGraphic, TypeGraphicConductor))
                _conductor_hidden = ._conductor_hidden
            End With
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BasicFeeder(Of TypeGraphic, TypeGraphicConductor)(Me)
        End Function
        ''' <summary>
        ''' Returns a full copy made through _get_copy, as opposed to clone, which uses the copy
        ''' constructor.
        ''' </summary>
        Public Function _exact_copy() As Primitives.FeederOM Implements Primitives.FeederOM._exact_copy
            Return _get_copy(Me)
        End Function
        Public Overrides Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer)
            CType(Group, CircuitOM)._add_to_layers_dictionary(_root_container, _layer)
        End Sub
        ''' <summary>
        ''' _group must be a CircuitOM or the cast throws. The parent layout is that circuit's own
        ''' group, two levels up.
        ''' </summary>
        Protected Overrides Function _retrieve_parent() As Primitives.LayoutOM
            Return CType(_group, Primitives.CircuitOM).Group
        End Function
        Protected Overrides Function _retrieve_circuit() As Primitives.CircuitOM
            Return CType(_group, Primitives.CircuitOM)
        End Function
        ''' <summary>
        ''' Forwards the tree node's five change events through this feeder. AddHandler attaches
        ''' again on every call, so each connect must be paired with the disconnect below, or the
        ''' events are raised twice.
        ''' </summary>
        Protected Overrides Sub _connect_treenode_handlers_internal()
            MyBase._connect_treenode_handlers_internal()
            If _treenode IsNot Nothing Then
                AddHandler _treenode.NodeAdded, AddressOf RaiseNodeAdded
                AddHandler _treenode.NodeRemoved, AddressOf RaiseNodeRemoved
                AddHandler _treenode.NodeRemovedNoDisposal, AddressOf RaiseNodeRemovedNoDisposal
                AddHandler _treenode.NodeInserted, AddressOf RaiseNodeInserted
                AddHandler _treenode.NodeRemovedAt, AddressOf RaiseNodeRemovedAt
            End If
        End Sub
        Protected Overrides Sub _disconnect_treenode_handlers_internal()
            MyBase._disconnect_treenode_handlers_internal()
            If _treenode IsNot Nothing Then
                RemoveHandler _treenode.NodeAdded, AddressOf RaiseNodeAdded
                RemoveHandler _treenode.NodeRemovedNoDisposal, AddressOf RaiseNodeRemovedNoDisposal
                RemoveHandler _treenode.NodeRemoved, AddressOf RaiseNodeRemoved
                RemoveHandler _treenode.NodeInserted, AddressOf RaiseNodeInserted
                RemoveHandler _treenode.NodeRemovedAt, AddressOf RaiseNodeRemovedAt
            End If
        End Sub
        'implement the change of phase for all childrens except the sources
        Public Overrides Sub ChangeOfPhaseHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
            ' Runs only when the phase actually changed and the root container has not disabled
            ' phase changes. It needs a root container to be reachable. The undo snapshot is taken
            ' before the children's phase is changed.
            If Phase <> _old_phase Then
                If Not _obtain_root_container()._disable_change_of_phase Then
                    _check_undo()
                    Internal._change_phase(ElectricalOMCommon.element._string_from_phase(Phase))
                End If
            End If
        End Sub

        ' register to handlers
        Public Sub _connect_handlers()
            _connect_graphics_handlers()
            _connect_treenode_handlers()
        End Sub

        ' Installation
        Public Sub ApplyOrientation()
            ' Orientation changes the transform, so only the ECS matrix is snapshotted for undo.
            _check_undo_ecs_matrix()
            Internal._apply_orientation()
        End Sub
        Public Sub LayoutDependentFigure(ByVal _r As Relative)
            _check_undo_ecs_matrix()
            ' A copy is taken, not a reference, because laying out the dependents may move this
            ' feeder. Restoring Origin afterwards keeps the feeder where it was and moves only the
            ' dependents.
            Dim origin_before_layout As New gPoint(Origin)
            Internal._layout_dependents_figure(_r)
            Origin = origin_before_layout
        End Sub
        Public Sub LayoutDependentDevices(Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._layout_dependents_devices(side)
        End Sub
        Public Sub LayoutDependentDevices(ByVal idx As UInt16, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._layout_dependents_devices(idx, side)
        End Sub
        ' restora una feeder cha e' stato collassato
        Public Sub Page(ByVal db As ElectricalOMCommon.element, ByVal idx As UInt32, ByVal incomer As Conductor, _
                        ByVal description As String, Optional ByVal side As FeederSide = FeederSide.One)
            ' Restore must run before _page because paging works on the expanded feeder. A single
            ' undo check covers both steps.
            _check_undo()
            Internal._restore(idx, side)
            Internal._page(db, idx, incomer, description, side)
        End Sub
        Public Sub Restore(ByVal idx As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._restore(idx, side)
        End Sub
        ' collassa una feed in un contatto
        Public Sub Collapse(ByVal idx As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._collapse(idx, side)
        End Sub
        ' espande una feeder collassata in un contatto
        Public Sub Expand(ByVal idx As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._expand(idx, side)
        End Sub
        Public Function Way(ByVal u As UInt16, Optional ByVal side As FeederSide = FeederSide.One) As gPoint
            Return Graphic.Way(u, side)
        End Function

        ''' <summary>
        ''' Pattern for the install and remove methods below: the undo check comes first, then the
        ''' change, then Update so the drawing is redrawn.
        ''' </summary>
        Public Sub InstallContactDeviceFromGroup(ByVal device As Device) Implements FeederOM.InstallContactDeviceFromGroup
            _check_undo()
            Internal._install_contact_device_on_end(device)
            Update()
        End Sub

        Public Sub InstallContactDeviceAtFromGroup(ByVal device As Device, ByVal lindex As UInt32) Implements FeederOM.InstallContactDeviceAtFromGroup
            _check_undo()
            Internal.install_contact_device_at(device, lindex)
            Update()
        End Sub
        Public Sub RemoveContactDeviceAtFromGroup(ByVal lindex As UInt32) Implements FeederOM.RemoveContactDeviceAtFromGroup
            _check_undo()
            Internal.remove_contact_device_at(lindex)
            Update()
        End Sub

        ' Installation
        Public Sub InstallDevice(ByVal device As Device, ByVal index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_device(device, index, side)
            Update()
        End Sub
        Public Sub InstallExternalDevice(ByVal device As Device, ByVal index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_external_device(device, index, side)
            Update()
        End Sub
        ' Installa un device di tipo CPD ho un RCD alla base della feeder
        Public Sub InstallCPD(ByVal device As Device, ByVal index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_cpd(device, index, side)
            Update()
        End Sub
        Public Sub InstallRCD(ByVal device As Device, ByVal index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_rcd(device, index, side)
            Update()
        End Sub
        Public Sub InstallDeviceAt(ByVal device As Device, ByVal index As UInt32, ByVal lindex As UInt32, _
                                   Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_device_at(device, index, lindex, side)
            Update()
        End Sub
        Public Sub InstallExternalDeviceAt(ByVal device As Device, ByVal index As UInt32, ByVal lindex As UInt32, _
                                           Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_external_device_at(device, index, lindex, side)
            Update()
        End Sub
        Public Sub RemoveDeviceAt(ByVal index As UInt32, ByVal lindex As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.remove_device_at(index, lindex, side)
            Update()
        End Sub
        ''' <summary>
        ''' lindex and _label_properties are ByRef, so the caller receives the removed device's slot
        ''' and label layout. It can pass them back to reinstall a device in the same place.
        ''' </summary>
        Public Sub RemoveCPD(ByVal index As UInt32, ByRef lindex As Object, _
                             Optional ByVal side As FeederSide = VDFTypes.FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            Internal._remove_cpd(index, lindex, side, _label_properties)
            ' At index 0 of a supply, the power source origin is given an empty device in place of
            ' the removed one. _internal is declared as Object, so the call binds at run time and
            ' fails with a missing-member error if the type lacks that method.
            If (index = 0) AndAlso TypeOf TreeNode Is ElectricalOMCommon.supply Then
                Dim _internal As Object = TreeNode.Tag.Internal
                _internal.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub
        Public Sub RemoveRCD(ByVal index As UInt32, ByRef lindex As Object, _
                            Optional ByVal side As FeederSide = VDFTypes.FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            Internal._remove_rcd(index, lindex, side, _label_properties)
            ' Unlike RemoveCPD and RemoveExternalDeviceAt, this path puts no empty device back at
            ' a supply origin.
            Update()
        End Sub
        Public Sub RemoveExternalDeviceAt(ByVal index As UInt32, ByVal lindex As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.remove_external_device_at(index, lindex, side)
            If (index = 0) AndAlso TypeOf TreeNode Is ElectricalOMCommon.supply Then
                Dim _internal As Object = TreeNode.Tag.Internal
                _internal.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub
        ''' <summary>
        ''' Label moves and turns record undo but do not call Update.
        ''' </summary>
        Public Sub ChangeDeviceLabelOrientationAt(ByVal _module As UInt32, ByVal _lindex As UInt32, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._change_device_label_orientation_at(_module, _lindex, _side)
        End Sub
        Public Sub ChangeExternalDeviceLabelOrientationAt(ByVal _module As UInt32, ByVal _lindex As UInt32, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._change_external_device_label_orientation_at(_module, _lindex, _side)
        End Sub
        Public Sub MoveDeviceLabelAt(ByVal _module As UInt32, ByVal _lindex As UInt32, ByVal _cursor_pos As gPoint, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._move_device_label_at(_module, _lindex, _cursor_pos, _side)
        End Sub
        Public Sub MoveExternalDeviceLabelAt(ByVal _module As UInt32, ByVal _lindex As UInt32, ByVal _cursor_pos As gPoint, Optional ByVal _side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._move_external_device_label_at(_module, _lindex, _cursor_pos, _side)
        End Sub

        ''' <summary>
        '''  symbolize the capscule
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub CableSymbolization(Optional ByVal redraw As Boolean = True) Implements Primitives.CircuitOM.CableSymbolization
            ' Undo is checked even when there is no group, in which case nothing else happens.
            ' Otherwise symbolization is passed up to the circuit group.
            _check_undo()
            If Group Is Nothing Then Exit Sub
            CType(Group, CircuitOM).CableSymbolization()
        End Sub
        '
        ' Special
        '
        ' incomer overcurrent protection device handler
        Public Sub IncomerSCHandler() Implements Primitives.FeederOM.IncomerSCHandler
            ' Skipped entirely while the group is being copied, so copying never installs or
            ' removes incomer devices.
            If Group.Copying Then Exit Sub
            ' Multi-source feeders are handled by the switchboard as a whole, so Group must be a
            ' SwitchBoardOM here. Nothing on this feeder is touched and no undo is recorded on
            ' this path.
            If TypeOf Internal Is MultiSource Then
                CType(Group, SwitchBoardOM).IncomerSCHandler()
                Exit Sub
            End If
            Dim _incomer_position As Object = Nothing
            Dim _node As db = TreeNode
            Dim _label_properties As LabelProperties = Nothing
            ' remove the overcurrent protective device in the original layout
            _check_undo()
            ' Removal returns the old device's slot and its label properties. The replacement then
            ' lands in the same slot with the same label layout. If there was no previous device,
            ' the slot stays Nothing and the default incomer position is used.
            Internal._remove_incomer_cpd(_incomer_position, _label_properties)
            ' When useIncomerSC is off, the device is only removed and nothing new is installed.
            ' The repositioning and label steps below still run, so the remaining contact devices
            ' close up.
            If _node.useIncomerSC Then
                Dim symbol_name As String = _node.DeviceInIncomerSC.SymbolName
                Dim cpd As CPD = New IncomerCPD(symbol_name, _node.IncomerDescriptionSC())
                cpd._apply_properties_label_one(_label_properties)
                If _incomer_position Is Nothing Then
                    Internal.install_incomer_cpd(cpd)
                Else
                    Dim lindex As UInt32 = CType(_incomer_position, UInt32)
                    Internal.install_contact_device_at(cpd, lindex)
                End If
            End If
            ' Order matters: reposition the contact devices, then redraw, then rebuild db labels,
            ' and only then notify the layout. The layout post-op sees the final arrangement.
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then
                With CType(Group, LayoutOM)
                    ._incomer_devices_post_op()
                End With
            End If
        End Sub
        Public Sub IncomerEarthHandler() Implements Primitives.FeederOM.IncomerEarthHandler
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is MultiSource Then
                CType(Group, SwitchBoardOM).IncomerEarthHandler()
                Exit Sub
            End If
            Dim _incomer_position As Object = Nothing
            Dim _node As db = TreeNode
            Dim _label_properties As LabelProperties = Nothing
            ' remove the residual current device in the original layout
            _check_undo()
            Internal._remove_incomer_rcd(_incomer_position, _label_properties)
            ' install the residual current device in the original layout
            If _node.useIncomerEarth Then
                Dim symbol_name As String = _node.DeviceInIncomerRCD.SymbolName
                Dim rcd As RCD = New IncomerRCD(symbol_name, _node.IncomerDescriptionEARTH(False))
                rcd._apply_properties_label_one(_label_properties)
                If _incomer_position Is Nothing Then
                    Internal.install_incomer_rcd(rcd)
                Else
                    Dim lindex As UInt32 = CType(_incomer_position, UInt32)
                    Internal.install_contact_device_at(rcd, lindex)
                End If
            End If
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then
                With CType(Group, LayoutOM)
                    ._incomer_devices_post_op()
                End With
            End If
        End Sub
        ' incomer devices isolator handler
        Public Sub IncomerIsolatorHandler() Implements Primitives.FeederOM.IncomerIsolatorHandler
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is MultiSource Then
                CType(Group, SwitchBoardOM).IncomerIsolatorHandler()
                Exit Sub
            End If
            Dim _incomer_position As Object = Nothing
            ' Declared as Object so the description below binds at run time; this works for db
            ' nodes.
            Dim _node As Object = TreeNode
            Dim _label_properties As LabelProperties = Nothing
            ' remove the isolator (if present) from the layout
            _check_undo()
            Internal._remove_incomer_isolator(_incomer_position, _label_properties)
            If TypeOf _node Is db AndAlso CType(_node, db).use_isolating_switch Then
                Dim symbol_name As String = DefaultSymbols.GetDefaultSymbolName(100000011)
                Dim isolator As Isolator
                Dim description As String = _node.IncomerDescriptionIsolator
                isolator = New IncomerIsolator(symbol_name, description)
                isolator._apply_properties_label_one(_label_properties)
                If _incomer_position Is Nothing Then
                    Internal.install_incomer_isolator(isolator)
                Else
                    Dim lindex As UInt32 = CType(_incomer_position, UInt32)
                    Internal.install_contact_device_at(isolator, lindex)
                End If
            ElseIf TypeOf _node Is element AndAlso CType(_node, element).Floating Then
                Internal.install_incomer_empty_device()
            End If
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then
                With CType(Group, LayoutOM)
                    ._incomer_devices_post_op()
                End With
            End If
        End Sub

        ''' <summary>
        ''' Labels are rebuilt only when a root container is reachable, and only if the root decides
        ''' they need it.
        ''' </summary>
        Protected Overridable Sub _handle_db_label_adjustments()
            Dim _root As RootContainer = _obtain_root_container()
            If _root IsNot Nothing Then _root._recreate_db_labels_if_necessary(Group)
        End Sub

        ' special
        Public Sub InstallSpecialDeviceOne(ByVal _device As Device, ByVal _lindex As Object, _
                                           ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceOne
            Internal._install_special_device_one(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceOne(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_one(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceTwo(ByVal _device As Device, ByVal _lindex As Object, _
                                          ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceTwo
            Internal._install_special_device_two(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceTwo(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_two(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceThree(ByVal _device As Device, ByVal _lindex As Object, _
                                             ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceThree
            Internal._install_special_device_three(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceThree(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_three(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceFour(ByVal _device As Device, ByVal _lindex As Object, _
                                            ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceFour
            Internal._install_special_device_four(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceFour(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_four(_lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' These delegate straight to the group, which must be set.
        ''' </summary>
        Public Sub HandleSpecialDeviceOne()
            _group._handle_special_device_one()
        End Sub
        Public Sub HandleSpecialDeviceTwo()
            _group._handle_special_device_two()
        End Sub
        Public Sub HandleSpecialDeviceThree()
            _group._handle_special_device_three()
        End Sub
        Public Sub HandleSpecialDeviceFour()
            _group._handle_special_device_four()
        End Sub

        Public Overrides Sub CPDHandler()
            ' Acts only when both the group and coord are set.
            If _group IsNot Nothing And coord IsNot Nothing Then _group._handle_cpd_from_source(TreeNode)
        End Sub
        Public Overrides Sub RCDHandler()
            If _group IsNot Nothing And coord IsNot Nothing Then
                _group._handle_rcd_from_source(TreeNode)
                ' Leaf nodes also need the load-end RCD handling after the source-side handling.
                If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.leaf_node Then
                    RCDLoadEndHandler()
                End If
            End If
        End Sub

        ' install the incomer conductor
        Public Sub IncomerConductorHandler(ByVal Treenode As ElectricalOMCommon.Tree.TreeNode, ByVal index As UInt32, Optional ByRef _label_properties As LabelProperties = Nothing)
            ' The Treenode parameter shadows the TreeNode property and must be an element, or the
            ' cast fails.
            If Group.Copying Then Exit Sub
            _check_undo()
            Internal.install_conductor(index, CType(Treenode, element).CableLabelForSchematic, _label_properties, Treenode)
            _handle_db_label_adjustments()
            ' For a db incomer, its HideConductor setting decides whether the group hides or shows
            ' the conductor. Afterwards the db labels are recreated.
            If TypeOf Treenode Is db Then ' if an incomer
                ' Any exception from hiding, showing or recreating labels is caught here, so the
                ' conductor install above still stands.
                Try
                    If CType(Treenode, db).HideConductor Then
                        _group.HideConductor()
                    Else
                        _group.ShowConductor(Treenode)
                    End If
                    _recreate_db_labels()
                Catch ex As Exception

                End Try
            End If
        End Sub
        Public Sub HideConductor()
        End Sub
        Public Sub ShowConductor()
        End Sub
        Public Sub InstallIncomerConductor()
            _check_undo()
            Internal.install_conductor(CableSymbolizationString)
        End Sub
        Public Sub RemoveIncomerConductor()
            _check_undo()
            ' index starts at zero when passed to the removal.
            Dim index As UInt32
            Internal._remove_conductor(index)
        End Sub

        ' Shown/hidden
        Private _conductor_hidden As Boolean
        ReadOnly Property ConductorShown() As Boolean Implements Primitives.FeederOM.ConductorShown
            Get
                Return Not _conductor_hidden
            End Get
        End Property
        ''' <summary>
        ''' The flag is changed only after the conductor has been installed or removed. The nested
        ''' call checks undo a second time.
        ''' </summary>
        Public Sub ShowIncomerConductor()
            _check_undo()
            InstallIncomerConductor()
            _conductor_hidden = False
        End Sub
        Public Sub HideIncomerConductor()
            _check_undo()
            RemoveIncomerConductor()
            _conductor_hidden = True
        End Sub

        ' incomer overcurrent protection device handler
        Public Sub IncomerSCHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            _check_undo()
            Dim lindex As Object = Nothing
            Dim _rmargin As Double = 0.5
            Dim _incomer_position As Object
            Dim _label_properties As LabelProperties = Nothing
            Internal._remove_incomer_cpd(index, lindex, _label_properties)
            ' find if the incomer before was a switch
            _incomer_position = Nothing
            ' Looks for a switch at this index, closed first and then opened. The closed result is
            ' an Object converted to Boolean, and either search may fill _incomer_position with
            ' the switch's slot.
            Dim _switch_closed As Object = Internal._find_switch_closed(index, _incomer_position)
            Dim _switch_opened As Boolean = _switch_closed
            If _switch_opened = False Then _switch_opened = Internal._find_switch_opened(index, _incomer_position)
            If _switch_opened Then
                ' When a switch is found at slot p, the new device goes at p + 1, just after it on
                ' side Two. For example, a switch at slot 2 puts the device at slot 3. With no
                ' switch, the device falls back to the default incomer placement below.
                If _incomer_position IsNot Nothing Then lindex = _incomer_position + 1
            End If
            If TypeOf node Is db Then ' if an incomer
                With CType(node, db)
                    If .useIncomerSC Then
                        Dim symbol_name As String = .DeviceInIncomerSC.SymbolName
                        Dim cpd As CPD = New IncomerCPD(symbol_name, .IncomerDescriptionSC())
                        cpd._apply_properties_label_one(_label_properties)
                        If lindex Is Nothing Then
                            Internal.install_incomer_cpd(cpd, index)
                        Else
                            Dim _lindex As UInt32 = CType(lindex, UInt32)
                            Internal.install_external_device_at(cpd, index, _lindex, FeederSide.Two)
                        End If
                    End If
                End With
            End If
            _handle_db_label_adjustments()
        End Sub
        Public Sub IncomerEarthHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            _check_undo()
            Dim lindex As Object = Nothing
            ' Same flow as IncomerSCHandler for this index, but for the residual current device.
            Dim _rmargin As Double = 0.4375
            Dim _incomer_position As Object
            Dim _label_properties As LabelProperties = Nothing
            Internal._remove_incomer_rcd(index, lindex, _label_properties)
            ' find if the incomer before was a switch
            _incomer_position = Nothing
            Dim _switch_closed As Object = Internal._find_switch_closed(index, _incomer_position)
            Dim _switch_opened As Boolean = _switch_closed
            If _switch_opened = False Then _switch_opened = Internal._find_switch_opened(index, _incomer_position)
            If _switch_opened Then
                If _incomer_position IsNot Nothing Then lindex = _incomer_position + 1
            End If
            If TypeOf node Is db Then ' if an incomer
                With CType(node, db)
                    If .useIncomerEarth Then
                        Dim symbol_name As String = .DeviceInIncomerRCD.SymbolName
                        Dim rcd As RCD = New IncomerRCD(symbol_name, .IncomerDescriptionEARTH(False))
                        rcd._apply_properties_label_one(_label_properties)
                        If lindex Is Nothing Then
                            Internal.install_incomer_rcd(rcd, index)
                        Else
                            Dim _lindex As UInt32 = CType(lindex, UInt32)
                            Internal.install_external_device_at(rcd, index, _lindex, FeederSide.Two)
                        End If
                    End If
                End With
            End If
            _handle_db_label_adjustments()
        End Sub
        ' incomer devices isolator handler
        Public Sub IncomerIsolatorHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            _check_undo()
            Dim lindex As Object = Nothing
            Dim _rmargin As Double = 0.5
            Dim _incomer_position As Object
            Dim _label_properties As LabelProperties = Nothing
            Internal._remove_incomer_isolator(index, lindex, _label_properties)
            ' find if the incomer before was a switch
            _incomer_position = Nothing
            Dim _switch_closed As Object = Internal._find_switch_closed(index, _incomer_position)
            Dim _switch_opened As Boolean = _switch_closed
            If _switch_opened = False Then _switch_opened = Internal._find_switch_opened(index, _incomer_position)
            If _switch_opened Then
                If _incomer_position IsNot Nothing Then lindex = _incomer_position + 1
            End If
            ' Same flow as the index-free handler, except that a device after a switch goes on
            ' side Two through install_external_device_at.
            If TypeOf node Is db AndAlso CType(node, db).use_isolating_switch Then
                Dim symbol_name As String = DefaultSymbols.GetDefaultSymbolName(100000011)
                Dim isolator As Isolator
                With CType(node, db)
                    Dim description As String = .IncomerDescriptionIsolator
                    isolator = New IncomerIsolator(symbol_name, description)
                End With
                isolator._apply_properties_label_one(_label_properties)
                If lindex Is Nothing Then
                    Internal.install_incomer_isolator(isolator, index)
                Else
                    Dim _lindex As UInt32 = CType(lindex, UInt32)
                    Internal.install_external_device_at(isolator, index, _lindex, FeederSide.Two)
                End If
            End If
            _handle_db_label_adjustments()
        End Sub
#Region "BasicCircuit"
        ''' <summary>
        ''' With no group there is nothing to conflict with, so the layer counts as fine.
        ''' </summary>
        Public Overrides Function _layer_ok() As Boolean
            If Group IsNot Nothing Then
                Return _group._layer_ok()
            End If
            Return True
        End Function
#End Region
        ' ECS /////////////////////////////////////////////////////////////////////////////////////////////
        ' Redifine
        Public Shadows Event Repositioned(ByVal who As LinearArrangement, ByVal feeder As Primitives.DeviceManager, _
                                          ByVal idx As Integer, ByVal side As FeederSide) Implements FeederOM.Repositioned
        ''' <summary>
        ''' The owning circuit is exposed as the tag.
        ''' </summary>
        Public Overrides ReadOnly Property Tag() As CircuitOM Implements CircuitOM.Tag
            Get
                Return _group
            End Get
        End Property
        ''' <summary>
        ''' idx arrives as UInt32 and is raised as Integer; a value above Integer.MaxValue fails
        ''' with an overflow on conversion.
        ''' </summary>
        Public Sub _repositioned(ByVal who As LinearArrangement, ByVal feeder As Primitives.DeviceManager, _
                                 ByVal idx As UInt32, ByVal side As FeederSide)
            RaiseEvent Repositioned(who, feeder, idx, side)
        End Sub

        ' tree node
        Public Event NodeAdded(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeAdded
        Public Event NodeRemoved(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemoved
        Public Event NodeRemovedNoDisposal(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemovedNoDisposal
        Public Event NodeInserted(ByVal idx As Integer, ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeInserted
        Public Event NodeRemovedAt(ByVal idx As Integer) Implements FeederOM.NodeRemovedAt

        Public Sub RaiseNodeAdded(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeAdded(node)
        End Sub
        Public Sub RaiseNodeRemoved(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeRemoved(node)
        End Sub
        Public Sub RaiseNodeRemovedNoDisposal(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeRemovedNoDisposal(node)
        End Sub
        Public Sub RaiseNodeInserted(ByVal idx As Integer, ByVal node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeInserted(idx, node)
        End Sub
        Public Sub RaiseNodeRemovedAt(ByVal idx As Integer)
            RaiseEvent NodeRemovedAt(idx)
        End Sub

#Region "Graphic Handlers"
        ''' <summary>
        ''' Must stay symmetric with the connect method below, or handlers stay attached to a
        ''' graphic that has been replaced.
        ''' </summary>
        Public Sub _disconnect_graphics_handlers_internal(ByVal _graphic As DeviceManager)
            RemoveHandler _graphic._Clicked, AddressOf _Clicked
            RemoveHandler _graphic._Hovered, AddressOf _Hovered
            RemoveHandler _graphic.repositioned, AddressOf _repositioned
        End Sub
        Public Sub _connect_graphics_handlers_internal(ByVal _graphic As DeviceManager)
            AddHandler _graphic._Clicked, AddressOf _Clicked
            AddHandler _graphic._Hovered, AddressOf _Hovered
            AddHandler _graphic.repositioned, AddressOf _repositioned
        End Sub
        Public Overrides Sub _disconnect_graphics_handlers()
            _disconnect_graphics_handlers_internal(_graphic)
        End Sub
        Public Overrides Sub _connect_graphics_handlers()
            _connect_graphics_handlers_internal(_graphic)
        End Sub
        ' Mouse actions
        Public Sub _Clicked(ByVal _click As Click, ByVal _grip_selection() As Object, ByVal shape As BaseShape)
            ' Needs a reachable root container; clicks and hovers are passed up to it with this
            ' feeder as the source.
            Dim _root_container As RootContainer = _obtain_root_container()
            _root_container.Click_Hndler_From_Circuit(Me, _click, _grip_selection, False)
        End Sub
        Public Sub _Hovered(ByVal _grip_selection() As Object, ByVal shape As BaseShape)
            Dim _root_container As RootContainer = _obtain_root_container()
            _root_container.Move_Hndler_From_Circuit(Me, _grip_selection)
        End Sub
#End Region
        ' undo /redo
        Public Overrides Sub _prepare_for_undo_redo()
            MyBase._prepare_for_undo_redo()
        End Sub
        Public Overrides Sub _finish_undo_redo()
            MyBase._finish_undo_redo()
        End Sub
        ' undo redo check
        Public Overrides Sub _check_undo()
            ' Undo is delegated to the group. With no group, nothing is recorded, but the caller's
            ' change still goes ahead.
            If Group IsNot Nothing Then Group._check_undo()
        End Sub
        Public Overrides Sub _check_undo_ecs_matrix()
            If Group IsNot Nothing Then Group._check_undo_ecs_matrix()
        End Sub
        Public Overrides Sub _check_undo_layer()
            If Group IsNot Nothing Then Group._check_undo_layer()
        End Sub
        ' add undo action
        Public Overridable Sub _add_conductor_replace_undo_action(ByVal _conductor As ConductorOM)
            ' Conductor undo actions are recorded on the circuit group and dropped when there is
            ' no group.
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_replace_undo_action(_conductor)
        End Sub
        Public Overridable Sub _add_conductor_ecs_undo_action(ByVal _conductor As ConductorOM)
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_ecs_undo_action(_conductor)
        End Sub
        Public Overridable Sub _add_conductor_layer_undo_action(ByVal _conductor As ConductorOM)
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_layer_undo_action(_conductor)
        End Sub
    End Class
End Namespace
