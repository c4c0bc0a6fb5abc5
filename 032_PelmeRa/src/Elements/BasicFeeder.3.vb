Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry


Namespace Elements

    ''' <summary>
    ''' Each mutating call records an undo step through the parent group before delegating to
    ''' Internal, and most then call Update. Tree and graphic events are forwarded to listeners and
    ''' to the root container.
    ''' </summary>
    <Serializable()>
    Public Class BasicFeeder(Of TypeGraphic As {New, Primitives.Manager, VDFTypes.BaseShape}, TypeGraphicConductor As {New, VDFTypes.BaseShape, Primitives.PolyOM})
        Inherits BasicCircuit(Of TypeGraphic, TypeGraphicConductor)

        Implements FeederOM

        '_no_iniital layout tells that there no initial alyout for this element, when it is draw it should be laidout
        Protected _no_initial_layout As Boolean
        '_conductor_hidden determines if the incomer cable is hidden or shown. In either case it is a generated cable
        Protected _conductor_hidden As Boolean

        ''' <summary>
        ''' This private event implements FeederOM.Repositioned. It is raised only through
        ''' _repositioned, which relays the graphic's reposition events.
        ''' </summary>
        Private Event repositioned(who As LinearArrangement, feeder As DeviceManager, idx As Integer, side As VDFTypes.FeederSide) Implements FeederOM.Repositioned
        Public Event NodeAdded(node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeAdded
        Public Event NodeRemoved(node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemoved
        Public Event NodeRemovedNoDisposal(node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemovedNoDisposal
        Public Event NodeInserted(idx As Integer, node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeInserted
        Public Event NodeRemovedAt(idx As Integer) Implements FeederOM.NodeRemovedAt

        ''' <summary>
        ''' After deserialization the tree-node forwarding handlers are attached again, so tree
        ''' events reach this feeder's events once more.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()>
        Public Sub _on_deserialized_callback(context As System.Runtime.Serialization.StreamingContext)
            _connect_treenode_handlers()
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' The copy constructors carry both layout and conductor flags on top of what the base
        ''' copies.
        ''' </summary>
        Public Sub New(cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor))
            MyBase.New(cp)
            _no_initial_layout = cp._no_initial_layout
            _conductor_hidden = cp._conductor_hidden
        End Sub
        Public Sub New(cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _no_initial_layout = cp._no_initial_layout
            _conductor_hidden = cp._conductor_hidden
        End Sub

        Public Overrides Property Layer(Optional _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer
            Get
                Return MyBase.Layer(_post_op)
            End Get
            Set(value As MiviTro.Professional.vdPrimaries.vdLayer)
                MyBase.Layer(_post_op) = value
            End Set
        End Property

        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM) Implements PelmeRa.Primitives.DeviceManager._presentation_mode_mirror_post_op
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub

        Public Property NoInitialLayout As Boolean Implements FeederOM.NoInitialLayout
            Get
                Return _no_initial_layout
            End Get
            Set(value As Boolean)
                ' An undo step is recorded only when the value actually changes. Setting the same
                ' value again adds nothing.
                If value <> _no_initial_layout Then
                    _check_undo()
                    _no_initial_layout = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Only the conductor-hidden flag is copied here, not the no-initial-layout flag. copy must
        ''' be the same generic BasicFeeder type or the conversion throws.
        ''' </summary>
        Public Overrides Sub _mirror(copy As ComparableBaseOM) Implements FeederOM._mirror
            MyBase._mirror(copy)
            Dim _copy_feeder As BasicFeeder(Of TypeGraphic, TypeGraphicConductor) = copy
            _conductor_hidden = _copy_feeder._conductor_hidden
        End Sub

        Public Overrides Function clone() As ExposedOM Implements FeederOM.clone
            ' clone goes through the copy constructor.
            Return New BasicFeeder(Of TypeGraphic, TypeGraphicConductor)(Me)
        End Function
        Public Function _exact_copy() As FeederOM Implements FeederOM._exact_copy
            Return Functions._get_copy(Me)
        End Function


        Public Overrides Sub _add_to_layers_dictionary(_root_container As RootContainer, _layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements FeederOM._add_to_layers_dictionary
            ' Layer registration is done by the group, not the feeder, so Group must be set.
            Group._add_to_layers_dictionary(_root_container, _layer)
        End Sub

        ''' <summary>
        ''' The parent layout is two levels up, the group's own group. _group must be set.
        ''' </summary>
        Protected Overrides Function _retrieve_parent() As LayoutOM
            Return _group.Group
        End Function

        Protected Overrides Function _retrieve_circuit() As CircuitOM
            Return _group
        End Function

        ''' <summary>
        ''' Every AddHandler here needs a matching RemoveHandler below. Connecting twice without
        ''' disconnecting forwards each tree event twice.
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

        Public Overrides Sub ChangeOfPhaseHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase) Implements FeederOM.ChangeOfPhaseHandler
            ' Nothing happens unless the phase really changed. If the root container has phase
            ' changes disabled, the method returns before any undo step is recorded. The root
            ' container must exist.
            If Phase <> _old_phase Then 'Phase has been changed
                If _obtain_root_container()._disable_change_of_phase Then
                    Exit Sub
                End If

                _check_undo()
                Internal._change_phase(ElectricalOMCommon.element._string_from_phase(Phase))
            End If
        End Sub
        Public Sub _connect_handlers()
            _connect_graphics_handlers()
            _connect_treenode_handlers()
        End Sub
        Public Sub ApplyOrientation() Implements FeederOM.ApplyOrientation
            _check_undo_ecs_matrix()
            Internal._apply_orientation()
        End Sub
        Public Sub LayoutDependentFigure(ByVal _r As Layouts.Algo.Relative) Implements FeederOM.LayoutDependentFigure
            _check_undo_ecs_matrix()
            ' Origin is copied before the figure is laid out and put back afterwards, so laying
            ' out the dependents never moves the feeder itself.
            Dim o = New gPoint(Me.Origin)
            Internal._layout_dependents_figure(_r)
            Me.Origin = o
        End Sub
        Public Sub LayoutDependentDevices(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.LayoutDependentDevices
            _check_undo()
            Internal._layout_dependents_devices(side)
        End Sub
        Public Sub LayoutDependentDevices(ByVal idx As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.LayoutDependentDevices
            _check_undo()
            Internal._layout_dependents_devices(idx, side)
        End Sub

        Public Sub Page(db As ElectricalOMCommon.db, idx As UInt32, incomer As VDFTypes.Conductor, description As String, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.Page
            _check_undo()
            ' Restore runs before paging, so _page always starts from the restored state of that
            ' index and side.
            Internal._restore(idx, side)
            Internal._page(db, idx, incomer, description, side)
        End Sub

        Public Sub Restore(ByVal idx As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.Restore
            _check_undo()
            Internal._restore(idx, side)
        End Sub
        Public Sub Collapse(ByVal idx As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.Collapse
            _check_undo()
            Internal._collapse(idx, side)
        End Sub
        Public Sub Expand(ByVal idx As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.Expand
            _check_undo()
            Internal._expand(idx, side)
        End Sub
        ''' <summary>
        ''' This is read-only: it records no undo step and calls no Update.
        ''' </summary>
        Public Function Way(ByVal u As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As gPoint Implements FeederOM.Way
            Return Graphic.Way(u, side)
        End Function
        Public Sub InstallContactDeviceFromGroup(device As VDFTypes.Device) Implements FeederOM.InstallContactDeviceFromGroup
            _check_undo()
            Internal._install_contact_device_on_end(device)
            Update()
        End Sub
        Public Sub InstallContactDeviceAtFromGroup(device As VDFTypes.Device, ByVal lindex As UInt32) Implements FeederOM.InstallContactDeviceAtFromGroup
            _check_undo()
            Internal.install_contact_device_at(device, lindex)
            Update()
        End Sub
        Public Sub RemoveContactDeviceAtFromGroup(ByVal lindex As UInt32) Implements FeederOM.RemoveContactDeviceAtFromGroup
            _check_undo()
            Internal.remove_contact_device_at(lindex)
            Update()
        End Sub
        Public Sub InstallDevice(device As VDFTypes.Device, index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.InstallDevice
            _check_undo()
            Internal.install_device(device, index, side)
            Update()
        End Sub

        Public Sub InstallExternalDevice(device As VDFTypes.Device, index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.InstallExternalDevice
            _check_undo()
            Internal.install_external_device(device, index, side)
            Update()
        End Sub

        Public Sub InstallCPD(device As VDFTypes.Device, index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.InstallCPD
            _check_undo()
            Internal.install_cpd(device, index, side)
            Update()
        End Sub


        Public Sub InstallRCD(device As VDFTypes.Device, index As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.InstallRCD
            _check_undo()
            Internal.install_rcd(device, index, side)
            Update()
        End Sub
        Public Sub InstallDeviceAt(device As VDFTypes.Device, index As UInt32, ByVal lindex As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.InstallDeviceAt
            _check_undo()
            Internal.install_device_at(device, index, lindex, side)
            Update()
        End Sub

        Public Sub InstallExternalDeviceAt(device As VDFTypes.Device, index As UInt32, ByVal lindex As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.InstallExternalDeviceAt
            _check_undo()
            Internal.install_external_device_at(device, index, lindex, side)
            Update()
        End Sub

        Public Sub RemoveDeviceAt(index As UInt32, ByVal lindex As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.RemoveDeviceAt
            _check_undo()
            Internal.remove_device_at(index, lindex, side)
            Update()
        End Sub

        ''' <summary>
        ''' lindex and _label_properties are ByRef so _remove_cpd can pass the removed device's
        ''' position and label settings back to the caller.
        ''' </summary>
        Public Sub RemoveCPD(index As UInt32, ByRef lindex As Object, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByRef _label_properties As VDFTypes.LabelProperties = Nothing) Implements FeederOM.RemoveCPD
            _check_undo()
            Internal._remove_cpd(index, lindex, side, _label_properties)

            ' Only module 0 of a supply node counts as the incomer. After its device is removed,
            ' an empty device is installed at the power-source origin through the node's
            ' Tag.Internal.
            If index = 0 AndAlso TypeOf TreeNode Is ElectricalOMCommon.supply Then 'Incomer
                Dim i = TreeNode.Tag.Internal
                i.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub

        Public Sub RemoveRCD(index As UInt32, ByRef lindex As Object, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByRef _label_properties As VDFTypes.LabelProperties = Nothing) Implements FeederOM.RemoveRCD
            _check_undo()
            Internal._remove_rcd(index, lindex, side, _label_properties)
            Update()
        End Sub
        Public Sub RemoveExternalDeviceAt(index As UInt32, ByVal lindex As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.RemoveExternalDeviceAt
            _check_undo()
            Internal.remove_external_device_at(index, lindex, side)

            ' Same incomer rule as RemoveCPD: module 0 of a supply gets an empty device at the
            ' power-source origin after removal.
            If index = 0 AndAlso TypeOf TreeNode Is ElectricalOMCommon.supply Then 'Incomer
                Dim i = TreeNode.Tag.Internal
                i.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub
        Public Sub ChangeDeviceLabelOrientationAt(_module As UInt32, _lindex As UInt32, Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.ChangeDeviceLabelOrientationAt
            _check_undo()
            Internal._change_device_label_orientation_at(_module, _lindex, _side)
        End Sub

        Public Sub ChangeExternalDeviceLabelOrientationAt(_module As UInt32, _lindex As UInt32, Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.ChangeExternalDeviceLabelOrientationAt
            _check_undo()
            Internal._change_external_device_label_orientation_at(_module, _lindex, _side)
        End Sub
        Public Sub MoveDeviceLabelAt(_module As UInt32, _lindex As UInt32, _cursor_pos As gPoint, Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.MoveDeviceLabelAt
            _check_undo()
            Internal._move_device_label_at(_module, _lindex, _cursor_pos, _side)
        End Sub

        Public Sub MoveExternalDeviceLabelAt(_module As UInt32, _lindex As UInt32, _cursor_pos As gPoint, Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.MoveExternalDeviceLabelAt
            _check_undo()
            Internal._move_external_device_label_at(_module, _lindex, _cursor_pos, _side)
        End Sub

        Public Overrides Sub CableSymbolization(Optional redraw As Boolean = True) Implements FeederOM.CableSymbolization
            _check_undo()
            ' The undo step is recorded even when there is no group to symbolize.
            If Group IsNot Nothing Then Group.CableSymbolization()
        End Sub
        Public Sub IncomerSCHandler() Implements FeederOM.IncomerSCHandler
            ' Group is dereferenced without a null check, so this handler needs a group. Returning
            ' here also means no undo step is recorded while the group is copying.
            If Group.Copying Then
                Exit Sub
            End If
            If TypeOf Internal Is MultiSource Then
                ' For a MultiSource the board handles its incomers itself. Group must then be a
                ' SwitchBoardOM or the cast throws.
                CType(Group, SwitchBoardOM).IncomerSCHandler()
                Exit Sub
            End If
            '    '_lindex  =0 indicates incomer line
            Dim incomer As Object = Nothing
            Dim l_inc As PelmeRa.VDFTypes.LabelProperties
            ' The implicit conversion requires TreeNode to be a db, otherwise it throws
            ' InvalidCastException.
            Dim _mdb As ElectricalOMCommon.db = TreeNode

            _check_undo()
            ' Removing first returns the old line position in incomer and its label properties in
            ' l_inc. The new device can then go back in the same place with the same label
            ' settings, and the removed device is never left alongside the new one.
            Internal._remove_incomer_cpd(incomer, l_inc)

            If _mdb.useIncomerSC Then 'Incomer will be installed

                Dim id_dev As String = _mdb.DeviceInIncomerSC.SymbolName
                Dim CPD As VDFTypes.CPD = New VDFTypes.IncomerCPD(id_dev, _mdb.IncomerDescriptionSC)

                ' Label properties of the removed device carry over to the new one.
                CPD._apply_properties_label_one(l_inc)

                If incomer Is Nothing Then 'Module is 0
                    Internal.install_incomer_cpd(CPD)
                Else
                    Dim LI As UInt32 = CType(incomer, UInt32)
                    Internal.install_contact_device_at(CPD, LI)
                End If
            End If

            ' Runs whether or not a device was reinstalled, so the remaining contact devices are
            ' repositioned after the removal too.
            Internal._reposition_contact_devices()

            Update()
            _handle_db_label_adjustments()
            ' The group's incomer post-processing runs last, after labels are rebuilt.
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Sub IncomerEarthHandler() Implements FeederOM.IncomerEarthHandler
            If Group.Copying Then
                Exit Sub
            End If
            If TypeOf Internal Is MultiSource Then
                CType(Group, SwitchBoardOM).IncomerEarthHandler()
                Exit Sub
            End If

            Dim incomer As Object = Nothing
            Dim l_inc As PelmeRa.VDFTypes.LabelProperties
            ' The implicit conversion requires TreeNode to be a db, otherwise it throws
            ' InvalidCastException.
            Dim _mdb As ElectricalOMCommon.db = TreeNode
            _check_undo()
            ' Removing first returns the old line position and label properties, which are reused
            ' for the new RCD.
            Internal._remove_incomer_rcd(incomer, l_inc)


            If _mdb.useIncomerEarth Then 'Incomer will be installed
                Dim id_dev As String = _mdb.DeviceInIncomerRCD.SymbolName
                Dim RCD As VDFTypes.RCD = New VDFTypes.IncomerRCD(id_dev, _mdb.IncomerDescriptionEARTH)
                RCD._apply_properties_label_one(l_inc)
                If incomer Is Nothing Then 'Module is 0
                    Internal.install_incomer_rcd(RCD)
                Else
                    Dim LI As UInt32 = CType(incomer, UInt32)
                    Internal.install_contact_device_at(RCD, LI)
                End If

            End If

            Internal._reposition_contact_devices()

            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Sub IncomerIsolatorHandler() Implements FeederOM.IncomerIsolatorHandler
            If Group.Copying Then
                Exit Sub
            End If
            If TypeOf Internal Is MultiSource Then
                CType(Group, SwitchBoardOM).IncomerIsolatorHandler()
                Exit Sub
            End If
            Dim incomer As Object = Nothing
            Dim l_inc As PelmeRa.VDFTypes.LabelProperties
            ' _mdb is an Object, so use_isolating_switch and IncomerDescriptionIsolator are
            ' resolved at run time. A node lacking them throws MissingMemberException.
            Dim _mdb As Object = TreeNode
            _check_undo()
            ' Removing first returns the old line position and label properties, which are reused
            ' for the new isolator.
            Internal._remove_incomer_isolator(incomer, l_inc)

            If _mdb.use_isolating_switch Then ''Incomer will be installed

                Dim id_device As String = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000011)
                Dim ISO As VDFTypes.Isolator = New VDFTypes.IncomerIsolator(id_device, _mdb.IncomerDescriptionIsolator)

                ISO._apply_properties_label_one(l_inc)

                If incomer Is Nothing Then 'Module is 0
                    Internal.install_incomer_isolator(ISO)
                Else
                    Dim LI As UInt32 = CType(incomer, UInt32)
                    Internal.install_contact_device_at(ISO, LI)
                End If
            End If

            Internal._reposition_contact_devices()

            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub
        ''' <summary>
        ''' With no root container, labels are left as they are.
        ''' </summary>
        Protected Overridable Sub _handle_db_label_adjustments()
            Dim root = _obtain_root_container()
            If root IsNot Nothing Then 'Update the container so that it will adjust all labels
                root._recreate_db_labels_if_necessary(Group) 'code moved in root container
            End If
        End Sub

        ''' <summary>
        ''' These special-device calls go straight to Internal. No undo step is recorded and no
        ''' Update runs here.
        ''' </summary>
        Public Sub InstallSpecialDeviceOne(_device As Device, _lindex As Object, _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceOne
            Internal._install_special_device_one(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceOne(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceOne
            Internal._remove_special_device_one(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceTwo(_device As Device, _lindex As Object, _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceTwo
            Internal._install_special_device_two(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceTwo(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceTwo
            Internal._remove_special_device_two(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceThree(_device As Device, _lindex As Object, _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceThree
            Internal._install_special_device_three(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceThree(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceThree
            Internal._remove_special_device_three(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceFour(_device As Device, _lindex As Object, _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceFour
            Internal._install_special_device_four(_device, _lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceFour(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceFour
            Internal._remove_special_device_four(_lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' These handlers go through _group without a null check.
        ''' </summary>
        Public Sub HandleSpecialDeviceOne() Implements FeederOM.HandleSpecialDeviceOne
            _group._handle_special_device_one()
        End Sub

        Public Sub HandleSpecialDeviceTwo() Implements FeederOM.HandleSpecialDeviceTwo
            _group._handle_special_device_two()
        End Sub

        Public Sub HandleSpecialDeviceThree() Implements FeederOM.HandleSpecialDeviceThree
            _group._handle_special_device_three()
        End Sub

        Public Sub HandleSpecialDeviceFour() Implements FeederOM.HandleSpecialDeviceFour
            _group._handle_special_device_four()
        End Sub


        Public Overrides Sub CPDHandler() Implements FeederOM.CPDHandler
            ' Or evaluates both null checks. Without a group or coordinates, the source CPD is not
            ' handled.
            If _group Is Nothing Or coord Is Nothing Then
                Exit Sub
            End If

            _group._handle_cpd_from_source(CType(TreeNode, ElectricalOMCommon.element))
        End Sub
        Public Overrides Sub RCDHandler()
            ' Or evaluates both null checks. Without a group or coordinates, the source RCD is not
            ' handled.
            If _group Is Nothing Or coord Is Nothing Then
                Exit Sub
            End If

            _group._handle_rcd_from_source(CType(TreeNode, ElectricalOMCommon.element))
        End Sub

        ''' <summary>
        ''' VB names are case-insensitive, so inside this method Treenode is the parameter, not the
        ''' TreeNode property. The cast to element throws InvalidCastException if the node is not an
        ''' element.
        ''' </summary>
        Public Sub IncomerConductorHandler(Treenode As ElectricalOMCommon.Tree.TreeNode, index As UInt32, Optional ByRef _label_properties As LabelProperties = Nothing) Implements FeederOM.IncomerConductorHandler
            If Group.Copying Then
                Exit Sub
            End If
            _check_undo()

            Internal.install_conductor(index, CType(Treenode, ElectricalOMCommon.element).CableLabelForSchematic, _label_properties, Treenode)

            _handle_db_label_adjustments()

            If TypeOf Treenode Is ElectricalOMCommon.db Then 'Update the container so that it will adjust all labels
                ' Exceptions while switching the group's conductor visibility or recreating labels
                ' are caught and dropped. The conductor installed above stays in place either way.
                Try
                    If CType(Treenode, ElectricalOMCommon.db).HideConductor Then
                        _group.HideConductor()
                    Else
                        _group.ShowConductor()
                    End If
                    _recreate_db_labels()
                Catch ex As Exception

                End Try
            End If
        End Sub
        Public Sub HideConductor() Implements FeederOM.HideConductor

        End Sub
        Public Sub ShowConductor() Implements FeederOM.ShowConductor

        End Sub
        Public Sub InstallIncomerConductor()
            _check_undo()
            Internal.install_conductor(CableSymbolizationString)

        End Sub
        Public Sub RemoveIncomerConductor()
            _check_undo()
            Dim _index As UInt32
            Internal._remove_conductor(_index)
        End Sub

        ''' <summary>
        ''' Reports the flag only. It does not inspect the drawing.
        ''' </summary>
        ReadOnly Property ConductorShown() As Boolean Implements FeederOM.ConductorShown
            Get
                Return Not _conductor_hidden
            End Get
        End Property
        Public Sub ShowIncomerConductor()
            ' Both this method and InstallIncomerConductor call _check_undo. The flag is set only
            ' after the conductor has been installed.
            _check_undo()
            InstallIncomerConductor()
            _conductor_hidden = False
        End Sub
        Public Sub HideIncomerConductor()
            ' The flag is set only after the conductor has been removed.
            _check_undo()
            RemoveIncomerConductor()
            _conductor_hidden = True
        End Sub
        Public Sub IncomerSCHandler(node As Object, index As UInt32) Implements FeederOM.IncomerSCHandler
            If Group.Copying Then
                Exit Sub
            End If

            _check_undo()
            'remove the SC in case it is already there
            Dim incomer As Object = Nothing
            Dim l_inc As PelmeRa.VDFTypes.LabelProperties
            Internal._remove_incomer_cpd(index, incomer, l_inc)

            'Find the parent where settle should take place
            Dim _parent As Object = Nothing
            ' OrElse means the opened-switch search runs only if no closed switch was found. With
            ' a switch at position 3, the device goes in at position 4. If neither search
            ' succeeds, incomer keeps whatever _remove_incomer_cpd returned.
            If (Internal._find_switch_closed(index, _parent) OrElse Internal._find_switch_opened(index, _parent)) AndAlso _parent IsNot Nothing Then
                ' _parent is an Object, so the addition is late-bound and _parent must hold a
                ' numeric value at run time.
                incomer = _parent + 1
            End If

            If node.useIncomerSC Then
                Dim id_dev As String = node.DeviceInIncomerSC.SymbolName
                Dim CPD As VDFTypes.CPD = New VDFTypes.IncomerCPD(id_dev, node.IncomerDescriptionSC)
                CPD._apply_properties_label_one(l_inc)
                If incomer Is Nothing Then 'Module is 0
                    Internal.install_incomer_cpd(CPD, index)
                Else
                    Dim LI As UInt32 = CType(incomer, UInt32)
                    ' When the device follows a switch it is installed as an external device on
                    ' side Two. This overload does not call _reposition_contact_devices or Update,
                    ' unlike the parameterless one.
                    Internal.install_external_device_at(CPD, index, LI, VDFTypes.FeederSide.Two)
                End If
            End If

            _handle_db_label_adjustments()
        End Sub

        Public Sub IncomerEarthHandler(node As Object, index As UInt32) Implements FeederOM.IncomerEarthHandler
            If Group.Copying Then
                Exit Sub
            End If

            _check_undo()

            'remove the RCD in case it is already there
            Dim incomer As Object = Nothing
            Dim l_inc As PelmeRa.VDFTypes.LabelProperties
            Internal._remove_incomer_rcd(index, incomer, l_inc)

            'Find the parent where settle should take place
            Dim _parent As Object = Nothing
            ' Same placement rule as the CPD overload: the closed switch is searched first, and
            ' the device goes one position after it.
            If (Internal._find_switch_closed(index, _parent) OrElse Internal._find_switch_opened(index, _parent)) AndAlso _parent IsNot Nothing Then
                incomer = _parent + 1
            End If


            If node.useIncomerEarth Then
                Dim id_dev As String = node.DeviceInIncomerRCD.SymbolName
                Dim RCD As VDFTypes.RCD = New VDFTypes.IncomerRCD(id_dev, node.IncomerDescriptionEarth(False)) 'In feeder conducto is other side, In RCD make it shown
                RCD._apply_properties_label_one(l_inc)
                If incomer Is Nothing Then 'Module is 0
                    Internal.install_incomer_rcd(RCD, index)
                Else
                    Dim LI As UInt32 = CType(incomer, UInt32)
                    Internal.install_external_device_at(RCD, index, LI, VDFTypes.FeederSide.Two)
                End If


            End If

            _handle_db_label_adjustments()
        End Sub

        ''' <summary>
        ''' Here node is typed as db, so the isolator members are bound at compile time. The
        ''' parameterless overload binds them late.
        ''' </summary>
        Public Sub IncomerIsolatorHandler(node As ElectricalOMCommon.db, index As UInt32) Implements FeederOM.IncomerIsolatorHandler
            If Group.Copying Then
                Exit Sub
            End If

            _check_undo()

            'remove the isolator in case it is already there
            Dim incomer As Object = Nothing
            Dim l_inc As PelmeRa.VDFTypes.LabelProperties
            Internal._remove_incomer_isolator(index, incomer, l_inc)

            'Find the parent where settle should take place
            Dim _parent As Object = Nothing
            ' Same placement rule as the CPD overload: the closed switch is searched first, and
            ' the device goes one position after it.
            If (Internal._find_switch_closed(index, _parent) OrElse Internal._find_switch_opened(index, _parent)) AndAlso _parent IsNot Nothing Then
                incomer = _parent + 1
            End If

            If node.use_isolating_switch Then 'Incomer will be installed
                Dim id_dev As String = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000011)
                Dim ISO As VDFTypes.Isolator = New VDFTypes.IncomerIsolator(id_dev, node.IncomerDescriptionIsolator)
                ISO._apply_properties_label_one(l_inc)
                If incomer Is Nothing Then 'Module is 0
                    Internal.install_incomer_isolator(ISO, index)
                Else
                    Dim LI As UInt32 = CType(incomer, UInt32)
                    Internal.install_external_device_at(ISO, index, LI, VDFTypes.FeederSide.Two)
                End If
            End If

            _handle_db_label_adjustments()
        End Sub

        ''' <summary>
        ''' With no group there is nothing to check against, so the layer counts as valid.
        ''' </summary>
        Public Overrides Function _layer_ok() As Boolean
            If Me.Group Is Nothing Then
                Return True
            End If

            Return _group._layer_ok()
        End Function

        ''' <summary>
        ''' idx arrives as UInt32 but the event takes Integer. Values above Int32.MaxValue throw
        ''' OverflowException under VB's default overflow checking.
        ''' </summary>
        Public Sub _repositioned(ByVal who As VDFTypes.LinearArrangement, feeder As DeviceManager, idx As UInt32, side As VDFTypes.FeederSide)
            RaiseEvent repositioned(who, feeder, idx, side)
        End Sub

        ''' <summary>
        ''' Tag exposes the owning group as the circuit, the same object _retrieve_circuit returns.
        ''' </summary>
        Public Overrides ReadOnly Property Tag() As Primitives.CircuitOM
            Get
                Return _group
            End Get
        End Property


#Region "Events"




#End Region
        Public Sub RaiseNodeAdded(node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeAdded(node)
        End Sub
        Public Sub RaiseNodeRemoved(node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeRemoved(node)
        End Sub
        Public Sub RaiseNodeRemovedNoDisposal(node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeRemovedNoDisposal(node)
        End Sub

        Public Sub RaiseNodeInserted(idx As Integer, node As ElectricalOMCommon.Tree.TreeNode)
            RaiseEvent NodeInserted(idx, node)
        End Sub

        Public Sub RaiseNodeRemovedAt(idx As Integer)
            RaiseEvent NodeRemovedAt(idx)
        End Sub
        ''' <summary>
        ''' Handlers are bound to the instance passed in, so disconnecting must use the same graphic
        ''' that was connected.
        ''' </summary>
        Public Sub _disconnect_graphics_handlers_internal(_graphic As Primitives.DeviceManager)
            RemoveHandler _graphic._Clicked, AddressOf _Clicked
            RemoveHandler _graphic._Hovered, AddressOf _Hovered
            RemoveHandler _graphic.repositioned, AddressOf _repositioned
        End Sub

        Public Sub _connect_graphics_handlers_internal(_graphic As Primitives.DeviceManager)
            AddHandler _graphic._Clicked, AddressOf _Clicked
            AddHandler _graphic._Hovered, AddressOf _Hovered
            AddHandler _graphic.repositioned, AddressOf _repositioned
        End Sub

        ''' <summary>
        ''' Detaches from the current _graphic. Call this before _graphic is replaced, or the old
        ''' graphic keeps calling into this feeder.
        ''' </summary>
        Public Overrides Sub _disconnect_graphics_handlers()
            _disconnect_graphics_handlers_internal(_graphic)
        End Sub

        Public Overrides Sub _connect_graphics_handlers()
            _connect_graphics_handlers_internal(_graphic)
        End Sub
        ''' <summary>
        ''' The shape argument is not forwarded. The root container must exist or this throws.
        ''' </summary>
        Public Sub _Clicked(ByVal _click As Primitives.Click, _grip_selection() As Object, shape As BaseShape)
            Dim rc = _obtain_root_container()
            rc.Click_Hndler_From_Circuit(Me, _click, _grip_selection, False)
        End Sub

        ''' <summary>
        ''' The root container must exist or this throws.
        ''' </summary>
        Public Sub _Hovered(_grip_selection() As Object, shape As BaseShape)
            Dim rc = _obtain_root_container()
            rc.Move_Hndler_From_Circuit(Me, _grip_selection)
        End Sub

        Public Overrides Sub _prepare_for_undo_redo()
            'feederOM interface
            MyBase._prepare_for_undo_redo() 'circuit om rivirginify in its modules                
        End Sub

        Public Overrides Sub _finish_undo_redo()
            'feederOM interface
            MyBase._finish_undo_redo() 'circuit om rivirginify in its modules
        End Sub

        ''' <summary>
        ''' Undo is recorded at group level. A feeder with no group records nothing.
        ''' </summary>
        Public Overrides Sub _check_undo()
            ''To check if the object is restored form undo
            If Not Group Is Nothing Then
                Group._check_undo()
            End If
        End Sub
        Public Overrides Sub _check_undo_ecs_matrix()
            ''To check if the object is restored form undo
            If Not Group Is Nothing Then
                Group._check_undo_ecs_matrix()
            End If
        End Sub
        Public Overrides Sub _check_undo_layer()
            ''To check if the object is restored form undo
            If Not Group Is Nothing Then
                Group._check_undo_layer()
            End If
        End Sub
        Public Overridable Sub _add_conductor_replace_undo_action(_conductor As ConductorOM)
            'When a conductor is replaced (position or end device) in container mode then event the root is informed so that
            'Corespondent undo action is added. Only in not presentation mode.
            'The same applies for undone operations.
            If Group Is Nothing Then
                Exit Sub
            End If

            Group._add_conductor_replace_undo_action(_conductor)
        End Sub
        Public Overridable Sub _add_conductor_ecs_undo_action(_conductor As ConductorOM)
            'When a conductor ECS is changed in container mode then event in the root is informed so that
            'Corespondent undo action is added. Only in not presentation mode.
            'The same applies for undone operations.
            If Group Is Nothing Then
                Exit Sub
            End If

            Group._add_conductor_ecs_undo_action(_conductor)
        End Sub
        Public Overridable Sub _add_conductor_layer_undo_action(_conductor As ConductorOM)
            'When a conductor Layer is changed in container mode then event in the root is informed so that
            'Corespondent undo action is added. Only in not presentation mode.
            'The same applies for undone operations.
            If Group Is Nothing Then
                Exit Sub
            End If

            Group._add_conductor_layer_undo_action(_conductor)
        End Sub

    End Class

End Namespace
