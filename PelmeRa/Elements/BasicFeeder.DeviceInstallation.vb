' Exposes the feeder operations of FeederOM by delegating each one to the Internal object, the
' Graphic or the group. Most mutating calls first run an undo check on the owning Group, if there
' is one, then change the feeder. The install and remove calls then finish with Update(). The
' incomer handlers rebuild one incomer device: they remove the old device, find where it should go
' relative to an open or closed switch, then install a fresh device only if the node asks for it.
' Deserialization and the graphic-handler pair keep event wiring in step with the restored or
' swapped objects.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry


Namespace Elements

    
    Partial Public Class BasicFeeder(Of TypeGraphic As {New, Primitives.Manager, VDFTypes.BaseShape}, TypeGraphicConductor As {New, VDFTypes.BaseShape, Primitives.PolyOM})
        Inherits BasicCircuit(Of TypeGraphic, TypeGraphicConductor)

        Implements FeederOM

        '_no_iniital layout tells that there no initial alyout for this element, when it is draw it should be laidout
        Protected _no_initial_layout As Boolean
        '_conductor_hidden determines if the incomer cable is hidden or shown. In either case it is a generated cable
        Protected _conductor_hidden As Boolean

        ''' <summary>
        ''' Runs after the serializer has rebuilt the object, so the tree-node handlers are wired up
        ''' on the deserialized instance.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()>
        Public Sub _on_deserialized_callback(context As System.Runtime.Serialization.StreamingContext)
            _connect_treenode_handlers()
        End Sub

        ''' <summary>
        ''' Only forwards to the base class; the feeder adds no post-processing of its own after a
        ''' presentation-mode mirror.
        ''' </summary>
        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub

        ''' <summary>
        ''' Acts only when the current Phase differs from _old_phase. The root-container switch is
        ''' checked before _check_undo, so a disabled phase change records nothing. The new Phase is
        ''' passed to Internal as its string form.
        ''' </summary>
        Public Overrides Sub ChangeOfPhaseHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase) Implements FeederOM.ChangeOfPhaseHandler
            If Phase <> _old_phase Then 'Phase has been changed
                If _obtain_root_container()._disable_change_of_phase Then
                    Exit Sub
                End If

                _check_undo()
                Internal._change_phase(ElectricalOMCommon.element._string_from_phase(Phase))
            End If
        End Sub
        ''' <summary>
        ''' Uses the ECS-matrix undo check rather than _check_undo, the same variant
        ''' LayoutDependentFigure uses.
        ''' </summary>
        Public Sub ApplyOrientation() Implements FeederOM.ApplyOrientation
            _check_undo_ecs_matrix()
            Internal._apply_orientation()
        End Sub
        ''' <summary>
        ''' Origin is captured as a new gPoint built from the current origin and put back after the
        ''' dependents are laid out. The layout step can therefore not leave the feeder itself
        ''' displaced.
        ''' </summary>
        Public Sub LayoutDependentFigure(ByVal _r As Layouts.Algo.Relative) Implements FeederOM.LayoutDependentFigure, Primitives.CircuitOM.LayoutDependentFigure
            _check_undo_ecs_matrix()
            Dim o = New gPoint(Me.Origin)
            Internal._layout_dependents_figure(_r)
            Me.Origin = o
        End Sub
        ''' <summary>
        ''' This overload passes only the side to Internal; the one below also passes idx.
        ''' </summary>
        Public Sub LayoutDependentDevices(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.LayoutDependentDevices
            _check_undo()
            Internal._layout_dependents_devices(side)
        End Sub
        Public Sub LayoutDependentDevices(ByVal idx As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.LayoutDependentDevices
            _check_undo()
            Internal._layout_dependents_devices(idx, side)
        End Sub

        ''' <summary>
        ''' Restores the module at idx on the given side before paging it, so _page always starts
        ''' from the restored state of that module.
        ''' </summary>
        Public Sub Page(db As ElectricalOMCommon.db, idx As UInt32, incomer As VDFTypes.Conductor, description As String, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.Page
            _check_undo()
            Internal._restore(idx, side)
            Internal._page(db, idx, incomer, description, side)
        End Sub

        ''' <summary>
        ''' Restore, Collapse and Expand run the undo check but, unlike the install and remove
        ''' calls, do not call Update().
        ''' </summary>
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
        ''' Read-only query answered by the Graphic, with no undo check.
        ''' </summary>
        Public Function Way(ByVal u As UInt16, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As gPoint Implements FeederOM.Way
            Return Graphic.Way(u, side)
        End Function
        ''' <summary>
        ''' Appends the device at the end of the contact-device list; the next method places it at
        ''' lindex instead.
        ''' </summary>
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
        ''' <summary>
        ''' The install methods share one order: undo check, Internal change, then Update() so the
        ''' drawing reflects the new device.
        ''' </summary>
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
        ''' lindex and _label_properties are passed by reference straight through to
        ''' Internal._remove_cpd.
        ''' </summary>
        Public Sub RemoveCPD(index As UInt32, ByRef lindex As Object, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByRef _label_properties As VDFTypes.LabelProperties = Nothing) Implements FeederOM.RemoveCPD
            _check_undo()
            Internal._remove_cpd(index, lindex, side, _label_properties)

            ' Removing the CPD of module 0 on a supply node refills the power-source origin with
            ' an empty device through the tree node's Tag.Internal. For example, index 0 on a
            ' supply node gets the empty device. Index 2, or a node of any other type, gets
            ' nothing extra. This happens before Update().
            If index = 0 AndAlso TypeOf TreeNode Is ElectricalOMCommon.supply Then 'Incomer
                Dim i = TreeNode.Tag.Internal
                i.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub

        ''' <summary>
        ''' Unlike RemoveCPD and RemoveExternalDeviceAt, no empty device is installed after removal,
        ''' even for index 0.
        ''' </summary>
        Public Sub RemoveRCD(index As UInt32, ByRef lindex As Object, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByRef _label_properties As VDFTypes.LabelProperties = Nothing) Implements FeederOM.RemoveRCD
            _check_undo()
            Internal._remove_rcd(index, lindex, side, _label_properties)
            Update()
        End Sub
        Public Sub RemoveExternalDeviceAt(index As UInt32, ByVal lindex As UInt32, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements FeederOM.RemoveExternalDeviceAt
            _check_undo()
            Internal.remove_external_device_at(index, lindex, side)

            ' Same refill rule as RemoveCPD: only module 0 of a supply node gets an empty device
            ' at the power-source origin.
            If index = 0 AndAlso TypeOf TreeNode Is ElectricalOMCommon.supply Then 'Incomer
                Dim i = TreeNode.Tag.Internal
                i.InstallEmptyDeviceAtPoweSourceOrigin(index, side)
            End If
            Update()
        End Sub
        ''' <summary>
        ''' The label methods run the undo check but do not call Update().
        ''' </summary>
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
        ''' <summary>
        ''' The RemoveSpecialDevice methods skip both the undo check and Update(), and only hand
        ''' their ByRef arguments on to Internal.
        ''' </summary>
        Public Sub RemoveSpecialDeviceOne(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceOne
            Internal._remove_special_device_one(_lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceTwo(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceTwo
            Internal._remove_special_device_two(_lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceThree(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceThree
            Internal._remove_special_device_three(_lindex, _label_properties)
        End Sub
        Public Sub RemoveSpecialDeviceFour(ByRef _lindex As Object, ByRef _label_properties As LabelProperties) Implements FeederOM.RemoveSpecialDeviceFour
            Internal._remove_special_device_four(_lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' The HandleSpecialDevice methods go to the _group field rather than Internal, with no
        ''' undo check.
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
        Public Sub HideConductor() Implements FeederOM.HideConductor

        End Sub
        Public Sub ShowConductor() Implements FeederOM.ShowConductor

        End Sub
        ''' <summary>
        ''' Does nothing while the group is copying, so a copy does not rebuild incomer devices.
        ''' </summary>
        Public Sub IncomerSCHandler(node As Object, index As UInt32) Implements FeederOM.IncomerSCHandler
            If Group.Copying Then
                Exit Sub
            End If

            _check_undo()
            'remove the SC in case it is already there
            Dim incomer As Object = Nothing
            Dim l_inc As PelmeRa.VDFTypes.LabelProperties
            ' incomer and l_inc are handed to the removal call. Any position left in incomer is
            ' reused for the new device, and l_inc is applied to the new device's label, so a
            ' replacement keeps the old label properties.
            Internal._remove_incomer_cpd(index, incomer, l_inc)

            'Find the parent where settle should take place
            Dim _parent As Object = Nothing
            ' OrElse short-circuits, so an opened switch is searched only when no closed switch is
            ' found. A switch at position 3 gives incomer = 4, placing the new device just after
            ' the switch. _parent is an Object, so the + 1 is late-bound.
            If (Internal._find_switch_closed(index, _parent) OrElse Internal._find_switch_opened(index, _parent)) AndAlso _parent IsNot Nothing Then
                incomer = _parent + 1
            End If

            ' node is an Object, so useIncomerSC and the other members are resolved at run time.
            ' When the flag is off, the old device stays removed and only the label adjustment
            ' below runs.
            If node.useIncomerSC Then
                Dim id_dev As String = node.DeviceInIncomerSC.SymbolName
                Dim CPD As VDFTypes.CPD = New VDFTypes.IncomerCPD(id_dev, node.IncomerDescriptionSC)
                CPD._apply_properties_label_one(l_inc)
                ' With no position from the removal or a switch, the CPD is installed as the
                ' incomer of module index. Otherwise it goes in as an external device on side Two
                ' at that position.
                If incomer Is Nothing Then 'Module is 0
                    Internal.install_incomer_cpd(CPD, index)
                Else
                    Dim LI As UInt32 = CType(incomer, UInt32)
                    Internal.install_external_device_at(CPD, index, LI, VDFTypes.FeederSide.Two)
                End If
            End If

            ' Runs whether or not a device was reinstalled.
            _handle_db_label_adjustments()
        End Sub

        ''' <summary>
        ''' Same remove, locate and reinstall sequence as IncomerSCHandler, applied to the incomer
        ''' RCD and driven by useIncomerEarth.
        ''' </summary>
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
            If (Internal._find_switch_closed(index, _parent) OrElse Internal._find_switch_opened(index, _parent)) AndAlso _parent IsNot Nothing Then
                incomer = _parent + 1
            End If


            If node.useIncomerEarth Then
                Dim id_dev As String = node.DeviceInIncomerRCD.SymbolName
                ' The description is taken with IncomerDescriptionEarth(False) before building the
                ' RCD.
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
        ''' Same sequence again for the incomer isolator, but node is typed as db, so its members
        ''' are checked at compile time.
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
            If (Internal._find_switch_closed(index, _parent) OrElse Internal._find_switch_opened(index, _parent)) AndAlso _parent IsNot Nothing Then
                incomer = _parent + 1
            End If

            If node.use_isolating_switch Then 'Incomer will be installed
                ' The symbol name comes from the default-symbol table by a fixed id, not from a
                ' device chosen on the node.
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
        ''' A feeder with no group counts as on an acceptable layer. Otherwise the answer is taken
        ''' from _group, while the check itself tests Group.
        ''' </summary>
        Public Overrides Function _layer_ok() As Boolean
            If Me.Group Is Nothing Then
                Return True
            End If

            Return _group._layer_ok()
        End Function


#Region "Events"




#End Region
        ''' <summary>
        ''' Mirror of _connect_graphics_handlers_internal. VB's AddHandler subscribes again on every
        ''' call, so connect and disconnect must stay paired for a graphic. Otherwise _Clicked,
        ''' _Hovered and _repositioned fire more than once.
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
        ''' The three undo checks forward to the matching Group method and do nothing when the
        ''' feeder has no group.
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

    End Class

End Namespace
