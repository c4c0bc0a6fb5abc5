Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Elements

    ''' <summary>
    ''' A feeder of a distribution-board schematic. Each edit first records undo through the owning
    ''' group, then calls the internal arrangement, then redraws with Update. Tree-node events and
    ''' graphic events are forwarded to listeners on this feeder.
    ''' </summary>
    <Serializable()> Public Class BasicFeeder(Of TypeGraphic As {New, BaseShape, Manager},
                                                 TypeGraphicConductor As {New, BaseShape, PolyOM})
        Inherits BasicCircuit(Of TypeGraphic, TypeGraphicConductor)
        Implements FeederOM


#Region "Feeder properties"


        Private _no_initial_layout As Boolean
        Private _conductor_hidden As Boolean


#End Region

#Region "Initialization"

        ''' <summary>
        ''' Called after deserialization so the feeder forwards its tree node's events again.
        ''' Without it, a loaded feeder raises none of the Node events.
        ''' </summary>
        <OnDeserialized()> Public Sub _on_deserialized_callback(ByVal context As StreamingContext)
            _connect_treenode_handlers()
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor))
            MyBase.New(cp)
            ' The base copies the shared circuit state. These two flags live only here, so every
            ' copy constructor must carry them over.
            Me._no_initial_layout = cp._no_initial_layout
            Me._conductor_hidden = cp._conductor_hidden
        End Sub

        Public Sub New(ByVal cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor), ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            Me._no_initial_layout = cp._no_initial_layout
            Me._conductor_hidden = cp._conductor_hidden
        End Sub

#End Region

#Region "Layer"

        Public Overrides Property Layer(Optional ByVal _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer Implements elementom.layer
            Get
                Return MyBase.Layer(_post_op)
            End Get
            Set(ByVal value As MiviTro.Professional.vdPrimaries.vdLayer)
                MyBase.Layer(_post_op) = value
            End Set
        End Property

#End Region

#Region "Common Properties"

        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub

        Public Property NoInitialLayout As Boolean Implements Primitives.FeederOM.NoInitialLayout
            Get
                Return _no_initial_layout
            End Get
            Set(ByVal value As Boolean)
                ' Returning on an unchanged value keeps a no-op assignment from recording an undo
                ' step.
                If value = _no_initial_layout Then Exit Property
                _check_undo()
                _no_initial_layout = value
            End Set
        End Property

        Public Overrides Sub _mirror(ByVal copy As ComparableBaseOM)
            MyBase._mirror(copy)
            ' The implicit conversion throws if the copy is not this same generic feeder type.
            Dim _copy As BasicFeeder(Of TypeGraphic, TypeGraphicConductor) = copy
            ' Only the conductor-hidden flag is taken from the copy here. Everything else comes
            ' from the base mirror above.
            Me._conductor_hidden = _copy._conductor_hidden
        End Sub

        Public Overrides Function clone() As ExposedOM Implements ElementOM.clone
            Return New BasicFeeder(Of TypeGraphic, TypeGraphicConductor)(Me)
        End Function

        Public Function _exact_copy() As FeederOM Implements ElementOM._exact_copy
            Return _get_copy(Me)
        End Function

        Public Overrides Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements ElementOM._add_to_layers_dictionary
            ' Layers are registered on the owning circuit, so Group must be a CircuitOM when this
            ' runs.
            CType(Group, CircuitOM)._add_to_layers_dictionary(_root_container, _layer)
        End Sub

        ''' <summary>
        ''' The feeder sits two levels below the layout: its parent layout is the group of its
        ''' circuit.
        ''' </summary>
        Protected Overrides Function _retrieve_parent() As LayoutOM
            Return CType(_group, CircuitOM).Group
        End Function

        Protected Overrides Function _retrieve_circuit() As CircuitOM
            Return CType(_group, CircuitOM)
        End Function

        ''' <summary>
        ''' The same five events must be detached in _disconnect_treenode_handlers_internal.
        ''' Otherwise a reconnect would raise every event twice. A feeder with no tree node forwards
        ''' nothing.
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

        ''' <summary>
        ''' Does nothing when the phase did not change, or while the root container has phase
        ''' changes disabled. Undo is recorded before the internal phase is rewritten.
        ''' </summary>
        Public Overrides Sub ChangeOfPhaseHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
            If Phase <> _old_phase Then
                If _obtain_root_container()._disable_change_of_phase Then Exit Sub
                _check_undo()
                Internal._change_phase(element._string_from_phase(Phase))
            End If
        End Sub

        Public Sub _connect_handlers() Implements ElementOM._connect_handlers
            _connect_graphics_handlers()
            _connect_treenode_handlers()
        End Sub

        Public Sub ApplyOrientation()
            ' Orientation changes only the ECS matrix, so the lighter matrix undo record is taken
            ' instead of a full one.
            _check_undo_ecs_matrix()
            Internal._apply_orientation()
        End Sub

        Public Sub LayoutDependentFigure(ByVal _r As Layouts.Algo.Relative)
            _check_undo_ecs_matrix()
            ' The origin is saved and put back so that laying out the dependent figure never moves
            ' the feeder itself.
            Dim pos As New gPoint(Origin)
            Internal._layout_dependents_figure(_r)
            Origin = pos
        End Sub

        Public Sub LayoutDependentDevices(Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._layout_dependents_devices(side)
        End Sub

        Public Sub LayoutDependentDevices(ByVal idx As UShort, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._layout_dependents_devices(idx, side)
        End Sub


        Public Sub Page(ByVal db As element, ByVal idx As UInt32, ByVal incomer As Conductor, ByVal description As String, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            ' Restoring first means paging always starts from an unpaged branch, even when this
            ' index was already paged or collapsed.
            Internal._restore(idx, side)
            Internal._page(db, idx, incomer, description, side)
        End Sub

        Public Sub Restore(ByVal idx As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._restore(idx, side)
        End Sub

        Public Sub Collapse(ByVal idx As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._collapse(idx, side)
        End Sub

        Public Sub Expand(ByVal idx As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal._expand(idx, side)
        End Sub

        Public Function Way(ByVal u As UInt16, Optional ByVal side As FeederSide = FeederSide.One) As gPoint Implements elementom.Way
            Return Graphic.Way(u, side)
        End Function

        ''' <summary>
        ''' Contact-device edits take no side argument and always act on the feeder's contact list.
        ''' </summary>
        Public Sub InstallContactDeviceFromGroup(ByVal device As Device)
            _check_undo()
            Internal._install_contact_device_on_end(device)
            Update()
        End Sub

        Public Sub InstallContactDeviceAtFromGroup(ByVal device As Device, ByVal lindex As UInt32)
            _check_undo()
            Internal.install_contact_device_at(device, lindex)
            Update()
        End Sub

        Public Sub RemoveContactDeviceAtFromGroup(ByVal lindex As UInt32)
            _check_undo()
            Internal.remove_contact_device_at(lindex)
            Update()
        End Sub

        ''' <summary>
        ''' All install and remove methods below follow the same order: undo record, internal
        ''' change, then Update so the drawing shows the new device.
        ''' </summary>
        Public Sub InstallDevice(ByVal device As Device, ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One) Implements elementom.InstallDevice
            _check_undo()
            Internal.install_device(device, index, side)
            Update()
        End Sub

        Public Sub InstallExternalDevice(ByVal device As Device, ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_external_device(device, index, side)
            Update()
        End Sub

        Public Sub InstallCPD(ByVal device As Device, ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_cpd(device, index, side)
            Update()
        End Sub

        Public Sub InstallRCD(ByVal device As Device, ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_rcd(device, index, side)
            Update()
        End Sub

        ''' <summary>
        ''' Unlike the other installers, the GEMC reader takes a signed Integer index, so a negative
        ''' value is passed on unchanged.
        ''' </summary>
        Public Sub InstallGEMCReader(ByVal device As Device, ByVal index As Integer, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_gemcreader(device, index, side)
            Update()
        End Sub

        Public Sub InstallDeviceAt(ByVal device As Device, ByVal index As UInteger, ByVal lindex As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.install_device_at(device, index, lindex, side)
            Update()
        End Sub

        Public Sub InstallExternalDeviceAt(ByVal device As Device, ByVal index As UInteger, ByVal lindex As UInteger, Optional ByVal side As FeederSide = FeederSide.One)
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
        ''' lindex and _label_properties are ByRef. The caller gets back the slot and label settings
        ''' of the removed device, for example to reinstall a replacement in the same place.
        ''' </summary>
        Public Sub RemoveCPD(ByVal index As UInt32, ByRef lindex As Object, Optional ByVal side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            Internal._remove_cpd(index, lindex, side, _label_properties)
            ' For a supply node, emptying module 0 puts an empty device back at the power-source
            ' origin. TreeNode.Tag is late-bound here.
            If index = 0 AndAlso TypeOf TreeNode Is supply Then
                TreeNode.Tag.Internal.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub

        Public Sub RemoveRCD(ByVal index As UInt32, ByRef lindex As Object, Optional ByVal side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            Internal._remove_rcd(index, lindex, side, _label_properties)
            Update()
        End Sub

        Public Sub RemoveGEMCReader(ByVal index As Integer, ByRef lindex As Object, Optional ByVal side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing)
            _check_undo()
            Internal._remove_gemcreader(index, lindex, side, _label_properties)
            Update()
        End Sub

        Public Sub RemoveExternalDeviceAt(ByVal index As UInt32, ByVal lindex As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            Internal.remove_external_device_at(index, lindex, side)
            ' Same supply rule as in RemoveCPD: module 0 of a supply receives an empty device
            ' after the removal.
            If index = 0 AndAlso TypeOf TreeNode Is supply Then
                TreeNode.Tag.Internal.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub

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

        Public Overrides Sub CableSymbolization(Optional ByVal redraw As Boolean = True, Optional ByVal for_refresh As Boolean = False) Implements elementom.CableSymbolization
            _check_undo()
            ' Symbolization is done by the owning circuit, always with redraw on and refresh off,
            ' whatever arguments are passed here. Without a group nothing is drawn.
            If Group IsNot Nothing Then
                CType(Group, CircuitOM).CableSymbolization(True, False)
            End If
        End Sub

        Public Sub IncomerSCHandler()
            ' Does nothing while the group is being copied. Multi-source feeders hand the whole
            ' job to the switchboard and return.
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is Primitives.MultiSource Then
                CType(Group, SwitchBoardOM).IncomerSCHandler()
                Exit Sub
            End If
            ' TreeNode must be a DistributionBoard here, or the implicit conversion throws.
            Dim w As DistributionBoard = TreeNode
            ' Stays Nothing unless the removal below found an existing device. In that case it
            ' holds its contact index, so the rebuilt device returns to the same slot.
            Dim index = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_cpd(index, _label_properties)
            If w.useIncomerSC Then
                Dim _dev As CPD = New IncomerCPD(w.DeviceInIncomerSC.SymbolName, w.IncomerDescriptionSC)
                w._tmp_device_symbol_for_propery = _dev
                ' Label settings taken from the removed device are applied to the new one, so a
                ' moved or turned label survives the rebuild. When no device existed they stay
                ' Nothing.
                _dev._apply_properties_label_one(_label_properties)
                If index Is Nothing Then
                    Internal.install_incomer_cpd(_dev)
                Else
                    ' Object to UInteger conversion: a negative index would throw here.
                    Dim idx As UInteger = index
                    Internal.install_contact_device_at(_dev, idx)
                End If
            End If
            ' Repositioning runs whether or not a device was installed, so removing a device
            ' closes the gap it left.
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            ' The group post-op runs last, after labels are recreated, and is skipped without a
            ' group.
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Sub IncomerEarthHandler()
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is Primitives.MultiSource Then
                CType(Group, SwitchBoardOM).IncomerEarthHandler()
                Exit Sub
            End If
            Dim w As DistributionBoard = TreeNode
            Dim index = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_rcd(index, _label_properties)
            If w.useIncomerEarth Then
                Dim _dev As RCD = New IncomerRCD(w.DeviceInIncomerRCD.SymbolName, w.IncomerDescriptionEARTH)
                w._tmp_device_symbol_for_propery = _dev
                _dev._apply_properties_label_one(_label_properties)
                If index Is Nothing Then
                    Internal.install_incomer_rcd(_dev)
                Else
                    Dim idx As UInteger = index
                    Internal.install_contact_device_at(_dev, idx)
                End If
            End If
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Sub IncomerIsolatorHandler()
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is Primitives.MultiSource Then
                CType(Group, SwitchBoardOM).IncomerIsolatorHandler()
                Exit Sub
            End If
            ' Declared Object because the node may be a plain element rather than a
            ' DistributionBoard. A floating element gets an empty incomer device instead of an
            ' isolator.
            Dim w As Object = TreeNode
            Dim index = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_isolator(index, _label_properties)
            If TypeOf w Is DistributionBoard AndAlso CType(w, DistributionBoard).use_isolating_switch Then
                ' The symbol name comes from the default-symbol table for this code.
                Dim dev_name = DefaultSymbols.GetDefaultSymbolName(CStr(100000011))
                Dim _dev As Isolator
                Dim _descr = CType(w, DistributionBoard).IncomerDescriptionIsolator
                _dev = New IncomerIsolator(dev_name, _descr)
                w._tmp_device_symbol_for_propery = _dev
                _dev._apply_properties_label_one(_label_properties)
                If index Is Nothing Then
                    Internal.install_incomer_isolator(_dev)
                Else
                    Dim idx As UInteger = index
                    Internal.install_contact_device_at(_dev, idx)
                End If
            ElseIf TypeOf w Is element AndAlso CType(w, element).Floating Then
                Internal.install_incomer_empty_device()
            End If
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Sub IncomerSPDHandler()
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is Primitives.MultiSource Then
                CType(Group, SwitchBoardOM).IncomerSPDHandler()
                Exit Sub
            End If
            Dim w As DistributionBoard = TreeNode
            Dim index = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_spd(index, _label_properties)
            ' The isolator is rebuilt between removing and installing the SPD. That call records
            ' undo and repositions on its own too.
            IncomerIsolatorHandler()
            If w.useIncomerSPD Then
                ' SPD settings are created on first use from the board's type and DC flag, and
                ' stored on the board.
                If w.SPDSettings Is Nothing Then
                    w._SPDSettings = New SPDSettings
                    w._SPDSettings.Init(w.type, w.DC)
                End If
                Dim _dev As SPDDevice = New IncomerSPDDevice(w.SPDSettings.getSymboleName, w.SPDSettings.DescriptionForDBIncomer)
                ' The SPD label is always drawn reversed. Stored label properties applied next can
                ' still override other label settings.
                _dev.LabelOneOrientationReversed = True
                _dev._apply_properties_label_one(_label_properties)
                ' An SPD is always placed at the position from its settings and never back at the
                ' removed device's index.
                Internal.install_incomer_spd(_dev, w.SPDSettings.Position)
            End If
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Sub IncomerGEMCReaderHandler()
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is Primitives.MultiSource Then
                CType(Group, SwitchBoardOM).IncomerGEMCReaderHandler()
                Exit Sub
            End If
            Dim w As DistributionBoard = TreeNode
            Dim index = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_gemcreader(index, _label_properties)
            ' A reader is shown only when the board has one and it is flagged for schematics.
            ' Otherwise the removal above is all that happens.
            If w.GEMCReader IsNot Nothing AndAlso w.GEMCReader.ShowOnSchematics Then
                Dim _dev As GEMCReader = New IncomerGEMCreader("_modbus_reader", w.GEMCReader.LabelOnSchematics)
                w._tmp_device_symbol_for_propery = _dev
                ' Masking is only set up when the device created a label.
                If _dev._label_one IsNot Nothing Then
                    _dev.LabelOneOrientationReversed = True
                    _dev._apply_properties_label_one(_label_properties)
                    With _dev._label_one
                        .BackgroundMaskBorder = True
                        .BackGroundMaskOffset = 0.3
                        ' When the amps threshold is reached the label gets a red border and a red
                        ' mask at alpha 100. Otherwise it gets only a yellow border, with no
                        ' filled mask. The mask offset is 0.3 drawing units in both cases.
                        If w.GEMCReader.ThresholdAmpsReached Then
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.AlphaBlending = 100
                            .BackGroundMask = True
                        Else
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Yellow
                        End If
                    End With
                End If
                If index Is Nothing Then
                    Internal.install_incomer_gemcreader(_dev)
                Else
                    ' Integer, not UInteger as in the other incomer handlers.
                    Dim idx As Integer = index
                    Internal.install_contact_device_at(_dev, idx)
                End If
            End If
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        ''' <summary>
        ''' Labels are recreated only when a root container is found. A detached feeder skips this.
        ''' </summary>
        Protected Overridable Sub _handle_db_label_adjustments()
            Dim _root_container = _obtain_root_container()
            If _root_container IsNot Nothing Then _root_container._recreate_db_labels_if_necessary(Group)
        End Sub

        Public Sub InstallSpecialDeviceOne(ByVal _device As Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
            Internal._install_special_device_one(_device, _lindex, _label_properties)
        End Sub

        Public Sub RemoveSpecialDeviceOne(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_one(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceTwo(ByVal _device As Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
            Internal._install_special_device_two(_device, _lindex, _label_properties)
        End Sub

        Public Sub RemoveSpecialDeviceTwo(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_two(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceThree(ByVal _device As Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
            Internal._install_special_device_three(_device, _lindex, _label_properties)
        End Sub

        Public Sub RemoveSpecialDeviceThree(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_three(_lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceFour(ByVal _device As Device, ByVal _lindex As Object, ByVal _label_properties As LabelProperties)
            Internal._install_special_device_four(_device, _lindex, _label_properties)
        End Sub

        Public Sub RemoveSpecialDeviceFour(ByRef _lindex As Object, ByRef _label_properties As LabelProperties)
            Internal._remove_special_device_four(_lindex, _label_properties)
        End Sub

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
            ' Both the group and the coordinates must be set. The load-end handler also runs only
            ' when the tree node is a circuit.
            If _group IsNot Nothing And Me.coord IsNot Nothing Then
                _group._handle_cpd_from_source(TreeNode)
                If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Circuit Then CPDLoadEndHandler()
            End If
        End Sub

        Public Overrides Sub RCDHandler()
            If _group IsNot Nothing And Me.coord IsNot Nothing Then
                _group._handle_rcd_from_source(TreeNode)
                If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Circuit Then RCDLoadEndHandler()
            End If
        End Sub

        Public Overrides Sub PVOptimiserHandler()
            _PVOptimiserHandler()
        End Sub

        Public Overrides Sub GEMCReaderHandler()
            If _group IsNot Nothing And Me.coord IsNot Nothing Then
                _group._handle_gemcreader_from_source(TreeNode)
                If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Circuit Then GEMCreaderLoadEndHandler()
            End If
        End Sub

        ''' <summary>
        ''' Installs the incomer conductor for supply index, then decides its visibility. On a
        ''' switchboard whose active supply is a different index, a hidden conductor is just removed
        ''' from this feeder. For the active supply, or when there is no switchboard, the group
        ''' itself hides or shows the conductor.
        ''' </summary>
        Public Sub IncomerConductorHandler(ByVal Treenode As TreeNode,
                                           ByVal index As UInt32,
                                           Optional ByRef _label_properties As LabelProperties = Nothing) Implements SwitchBoardElementOM.IncomerConductorHandler
            If Group.Copying Then Exit Sub
            _check_undo()
            Dim _lindex As UInteger
            Internal.install_conductor(index, CType(Treenode, element).CableLabelForSchematic, _label_properties, Treenode)
            _handle_db_label_adjustments()
            Dim _element = TryCast(Treenode, DistributionBoard)
            If _element IsNot Nothing Then
                Try
                    Dim _sw = TryCast(_group, SwitchBoardOM)
                    ' -1 when the group is not a switchboard, which always leads to the
                    ' group-level hide or show branch.
                    Dim _act As Integer = If(_sw IsNot Nothing, _sw.ActiveSupplyIndex, -1)
                    If _act >= 0 AndAlso _act <> CInt(index) Then
                        If _element.HideConductor Then Internal._remove_conductor(index, _lindex)
                    Else
                        If _element.HideConductor Then
                            _group.HideConductor()
                        Else
                            _group.ShowConductor(Treenode)
                        End If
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

        Public Sub InstallIncomerConductor() Implements SwitchBoardElementOM.InstallIncomerConductor
            _check_undo()
            Internal.install_conductor(CableSymbolizationString())
        End Sub

        Public Sub RemoveIncomerConductor() Implements SwitchBoardElementOM.RemoveIncomerConductor
            _check_undo()
            Dim _lindex As UInteger
            Internal._remove_conductor(_lindex)
        End Sub

        ''' <summary>
        ''' The inverse of _conductor_hidden, which only ShowIncomerConductor, HideIncomerConductor,
        ''' the copy constructors and _mirror change.
        ''' </summary>
        Public ReadOnly Property ConductorShown As Boolean
            Get
                Return Not _conductor_hidden
            End Get
        End Property

        Public Sub ShowIncomerConductor()
            _check_undo()
            InstallIncomerConductor()
            ' The flag is set only after the install succeeds. An exception above leaves it as it
            ' was.
            _conductor_hidden = False
        End Sub

        Public Sub HideIncomerConductor()
            _check_undo()
            RemoveIncomerConductor()
            _conductor_hidden = True
        End Sub

        ''' <summary>
        ''' Per-supply version for multi-source feeders. index selects the supply. When a switch,
        ''' closed or open, is found on that supply, the device goes on side Two right after it. For
        ''' example, a switch at 3 puts the device at 4. Otherwise the default incomer position is
        ''' used.
        ''' </summary>
        Public Sub IncomerSCHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            Dim _lindex = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            ' The removal may fill _lindex with the old slot. A found switch then takes precedence
            ' over it.
            Internal._remove_incomer_cpd(index, _lindex, _label_properties)
            Dim _possible_index As Object = Nothing
            If (Internal._find_switch_closed(index, _possible_index) OrElse Internal._find_switch_opened(index, _possible_index)) AndAlso _possible_index IsNot Nothing Then
                _lindex = _possible_index + 1
            End If
            If TypeOf node Is DistributionBoard AndAlso CType(node, DistributionBoard).useIncomerSC Then
                Dim _dev As CPD = New IncomerCPD(CType(node, DistributionBoard).DeviceInIncomerSC.SymbolName, CType(node, DistributionBoard).IncomerDescriptionSC)
                node._tmp_device_symbol_for_propery = _dev
                _dev._apply_properties_label_one(_label_properties)
                If _lindex Is Nothing Then
                    Internal.install_incomer_cpd(_dev, index)
                Else
                    Dim idx As UInteger = _lindex
                    Internal.install_external_device_at(_dev, index, idx, FeederSide.Two)
                End If
            End If
            _handle_db_label_adjustments()
        End Sub

        Public Sub IncomerEarthHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            Dim _lindex = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_rcd(index, _lindex, _label_properties)
            Dim _possible_index As Object = Nothing
            If (Internal._find_switch_closed(index, _possible_index) OrElse Internal._find_switch_opened(index, _possible_index)) AndAlso _possible_index IsNot Nothing Then
                _lindex = _possible_index + 1
            End If
            If TypeOf node Is DistributionBoard AndAlso CType(node, DistributionBoard).useIncomerEarth Then
                Dim _dev As RCD = New IncomerRCD(CType(node, DistributionBoard).DeviceInIncomerRCD.SymbolName, CType(node, DistributionBoard).IncomerDescriptionEARTH)
                node._tmp_device_symbol_for_propery = _dev
                _dev._apply_properties_label_one(_label_properties)
                If _lindex Is Nothing Then
                    Internal.install_incomer_rcd(_dev, index)
                Else
                    Dim idx As UInteger = _lindex
                    Internal.install_external_device_at(_dev, index, idx, FeederSide.Two)
                End If
            End If
            _handle_db_label_adjustments()
        End Sub

        Public Sub IncomerSPDHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            Dim _lindex = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_spd(index, _lindex, _label_properties)
            Dim _possible_index As Object = Nothing
            If (Internal._find_switch_closed(index, _possible_index) OrElse Internal._find_switch_opened(index, _possible_index)) AndAlso _possible_index IsNot Nothing Then
                _lindex = _possible_index + 1
            End If
            ' The isolator is rebuilt before the SPD, as in the single-supply handler.
            IncomerIsolatorHandler(node, index)
            If TypeOf node Is DistributionBoard AndAlso CType(node, DistributionBoard).useIncomerSPD Then
                ' node is typed as element, so these settings are reached late-bound. They are
                ' created on first use.
                If node.SPDSettings Is Nothing Then
                    node._SPDSettings = New SPDSettings
                    node._SPDSettings.Init(node.type, node.DC)
                End If
                Dim _dev As SPDDevice = New IncomerSPDDevice(CType(node, DistributionBoard).SPDSettings.getSymboleName, CType(node, DistributionBoard).SPDSettings.DescriptionForDBIncomer)
                _dev.LabelOneOrientationReversed = True
                _dev._apply_properties_label_one(_label_properties)
                If _lindex Is Nothing Then
                    Internal.install_incomer_spd(_dev, index, node.SPDSettings.Position)
                ElseIf _lindex IsNot Nothing AndAlso CInt(_lindex) >= 0 Then
                    Dim idx As UInteger = _lindex
                    Internal.install_external_device_at(_dev, index, idx, FeederSide.Two)
                End If
            End If
            _handle_db_label_adjustments()
        End Sub

        Public Sub IncomerIsolatorHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            Dim _lindex = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_isolator(index, _lindex, _label_properties)
            Dim _possible_index As Object = Nothing
            If (Internal._find_switch_closed(index, _possible_index) OrElse Internal._find_switch_opened(index, _possible_index)) AndAlso _possible_index IsNot Nothing Then
                _lindex = _possible_index + 1
            End If
            If TypeOf node Is DistributionBoard AndAlso CType(node, DistributionBoard).use_isolating_switch Then
                Dim dev_name = DefaultSymbols.GetDefaultSymbolName(CStr(100000011))
                Dim _dev As Isolator
                Dim _descr = CType(node, DistributionBoard).IncomerDescriptionIsolator
                _dev = New IncomerIsolator(dev_name, _descr)
                node._tmp_device_symbol_for_propery = _dev
                _dev._apply_properties_label_one(_label_properties)
                If _lindex Is Nothing Then
                    Internal.install_incomer_isolator(_dev, index)
                ElseIf _lindex IsNot Nothing AndAlso CInt(_lindex) >= 0 Then
                    Dim idx As UInteger = _lindex
                    Internal.install_external_device_at(_dev, index, idx, FeederSide.Two)
                End If
            End If
            _handle_db_label_adjustments()
        End Sub

        Public Sub IncomerGEMCReaderHandler(ByVal node As element, ByVal index As Integer)
            If Group.Copying Then Exit Sub
            Dim _lindex = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            Internal._remove_incomer_gemcreader(index, _lindex, _label_properties)
            Dim _possible_index As Object = Nothing
            If (Internal._find_switch_closed(index, _possible_index) OrElse Internal._find_switch_opened(index, _possible_index)) AndAlso _possible_index IsNot Nothing Then
                _lindex = _possible_index + 1
            End If
            IncomerIsolatorHandler(node, index)
            If TypeOf node Is DistributionBoard AndAlso CType(node, DistributionBoard).GEMCReader IsNot Nothing AndAlso CType(node, DistributionBoard).GEMCReader.ShowOnSchematics Then
                Dim _dev As GEMCReader = New IncomerGEMCreader("_modbus_reader", CType(node, DistributionBoard).GEMCReader.LabelOnSchematics)
                If _dev._label_one IsNot Nothing Then
                    _dev.LabelOneOrientationReversed = True
                    _dev._apply_properties_label_one(_label_properties)
                    With _dev._label_one
                        .BackgroundMaskBorder = True
                        .BackGroundMaskOffset = 0.3
                        If CType(node, DistributionBoard).GEMCReader.ThresholdAmpsReached Then
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.AlphaBlending = 100
                            .BackGroundMask = True
                        Else
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Yellow
                        End If
                    End With
                End If
                Internal.install_incomer_gemcreader(_dev, index, node.SPDSettings.Position)
            End If
            _handle_db_label_adjustments()
        End Sub

        Public Overrides Function _layer_ok() As Boolean
            ' A feeder without a group always counts as being on a valid layer.
            If Group IsNot Nothing Then Return _group._layer_ok() Else Return True
        End Function

        ''' <summary>
        ''' Private and Shadows, and exposed only through FeederOM.Repositioned. It is raised from
        ''' _repositioned with the UInt32 index narrowed to Integer. With integer overflow checks
        ''' on, as by default, values above Integer.MaxValue throw.
        ''' </summary>
        Private Shadows Event repositioned(ByVal who As LinearArrangement,
                                           ByVal feeder As DeviceManager,
                                           ByVal idx As Integer,
                                           ByVal side As FeederSide) Implements FeederOM.Repositioned

        ''' <summary>
        ''' The tag of a feeder is its owning circuit, not the tree node.
        ''' </summary>
        Public Overrides ReadOnly Property Tag As CircuitOM Implements FeederOM.Tag
            Get
                Return _group
            End Get
        End Property

        Public Event NodeAdded(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeAdded

        Public Event NodeRemoved(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemoved

        Public Event NodeRemovedNoDisposal(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemovedNoDisposal

        Public Event NodeInserted(ByVal idx As Integer, ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeInserted

        Public Event NodeRemovedAt(ByVal idx As Integer) Implements FeederOM.NodeRemovedAt

        ''' <summary>
        ''' The Raise methods only re-raise tree-node events under this feeder. They are attached in
        ''' _connect_treenode_handlers_internal.
        ''' </summary>
        Public Sub RaiseNodeAdded(ByVal node As TreeNode)
            RaiseEvent NodeAdded(node)
        End Sub

        Public Sub RaiseNodeRemoved(ByVal node As TreeNode)
            RaiseEvent NodeRemoved(node)
        End Sub

        Public Sub RaiseNodeRemovedNoDisposal(ByVal node As TreeNode)
            RaiseEvent NodeRemovedNoDisposal(node)
        End Sub

        Public Sub RaiseNodeInserted(ByVal idx As Integer, ByVal node As TreeNode)
            RaiseEvent NodeInserted(idx, node)
        End Sub

        Public Sub RaiseNodeRemovedAt(ByVal idx As Integer)
            RaiseEvent NodeRemovedAt(idx)
        End Sub

#End Region

#Region "Graphics"

        ''' <summary>
        ''' Must detach exactly the three handlers attached in _connect_graphics_handlers_internal,
        ''' so the two lists stay in step.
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

        Public Sub _Clicked(ByVal _click As [Click], ByVal _grip_selection As Object(), ByVal shape As BaseShape)
            ' Clicks and hovers on the graphic are routed to the root container with this feeder
            ' as the source. A feeder outside a root container would fail here.
            _obtain_root_container().Click_Hndler_From_Circuit(Me, _click, _grip_selection, False)
        End Sub

        Public Sub _Hovered(ByVal _grip_selection As Object(), ByVal shape As BaseShape)
            _obtain_root_container().Move_Hndler_From_Circuit(Me, _grip_selection)
        End Sub

        Public Sub _repositioned(ByVal who As LinearArrangement, ByVal feeder As DeviceManager, ByVal idx As UInt32, ByVal side As FeederSide)
            RaiseEvent repositioned(who, feeder, idx, side)
        End Sub

#End Region

#Region "UndoRedoFundations"

        Public Overrides Sub _prepare_for_undo_redo()
            MyBase._prepare_for_undo_redo()
        End Sub

        Public Overrides Sub _finish_undo_redo()
            MyBase._finish_undo_redo()
        End Sub

        ''' <summary>
        ''' Undo recording belongs to the group. A feeder without a group records nothing, so its
        ''' edits cannot be undone.
        ''' </summary>
        Public Overrides Sub _check_undo()
            If Group IsNot Nothing Then Group._check_undo()
        End Sub

        Public Overrides Sub _check_undo_ecs_matrix()
            If Group IsNot Nothing Then Group._check_undo_ecs_matrix()
        End Sub

        Public Overrides Sub _check_undo_layer()
            If Group IsNot Nothing Then Group._check_undo_layer()
        End Sub

        ''' <summary>
        ''' Conductor undo actions are kept on the owning circuit. Without a group they are dropped.
        ''' </summary>
        Public Overridable Sub _add_conductor_replace_undo_action(ByVal _conductor As ConductorOM)
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_replace_undo_action(_conductor)
        End Sub

        Public Overridable Sub _add_conductor_ecs_undo_action(ByVal _conductor As ConductorOM)
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_ecs_undo_action(_conductor)
        End Sub

        Public Overridable Sub _add_conductor_layer_undo_action(ByVal _conductor As ConductorOM)
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_layer_undo_action(_conductor)
        End Sub

#End Region

    End Class

End Namespace
