' Rebuilds the protective devices on a feeder's incomer (overcurrent, residual current and
' isolator) from the settings of its tree node, and relays node events and mouse actions to the
' owning layout and root container. Every incomer handler runs the same sequence: it does nothing
' while the group is copying, calls _check_undo, removes the current device while capturing its
' slot and label properties, and installs a fresh device in that slot if the node still asks for
' one. The parameterless handlers forward multi-source feeders to the switchboard, then reposition
' devices, update, refresh labels and notify the layout. The indexed overloads act on one incomer
' index instead and place the new device just after a switch when one is found there.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes

Imports System.Runtime.Serialization

Imports MiviTro.Geometry

Namespace Elements
    Partial Public Class BasicFeeder(Of TypeGraphic As {New, BaseShape, Manager}, _
                                                TypeGraphicConductor As {New, BaseShape, PolyOM})
        Inherits BasicCircuit(Of TypeGraphic, TypeGraphicConductor)
        Implements FeederOM
#Region "Constructors"
#End Region
        ''' <summary>
        ''' Copies the base state first, then takes _conductor_hidden from copy into this instance;
        ''' copy must be the same generic BasicFeeder instantiation or the CType throws.
        ''' </summary>
        Public Overrides Sub _mirror(ByVal copy As Primitives.ComparableBaseOM) Implements FeederOM._mirror
            MyBase._mirror(copy)
            With CType(copy, BasicFeeder(Of TypeGraphic, TypeGraphicConductor))
                _conductor_hidden = ._conductor_hidden
            End With
        End Sub
        ''' <summary>
        ''' Delegates entirely to _get_copy, passing this feeder as the source.
        ''' </summary>
        Public Function _exact_copy() As Primitives.FeederOM Implements Primitives.FeederOM._exact_copy
            Return _get_copy(Me)
        End Function
        ''' <summary>
        ''' The parent layout is reached through the circuit this feeder belongs to, so _group must
        ''' hold a CircuitOM or the cast throws.
        ''' </summary>
        Protected Overrides Function _retrieve_parent() As Primitives.LayoutOM
            Return CType(_group, Primitives.CircuitOM).Group
        End Function
        Protected Overrides Function _retrieve_circuit() As Primitives.CircuitOM
            Return CType(_group, Primitives.CircuitOM)
        End Function
        ' restora una feeder cha e' stato collassato
        Public Sub Page(ByVal db As ElectricalOMCommon.element, ByVal idx As UInt32, ByVal incomer As Conductor, _
                        ByVal description As String, Optional ByVal side As FeederSide = FeederSide.One)
            ' As in the other mutating methods here, _check_undo runs before Internal is changed.
            _check_undo()
            ' The collapsed feeder is restored at idx on the given side before _page fills it with
            ' the element, incomer conductor and description, so _page always works on a restored
            ' feeder.
            Internal._restore(idx, side)
            Internal._page(db, idx, incomer, description, side)
        End Sub
        Public Sub RemoveContactDeviceAtFromGroup(ByVal lindex As UInt32) Implements FeederOM.RemoveContactDeviceAtFromGroup
            _check_undo()
            Internal.remove_contact_device_at(lindex)
            ' Update runs only after the removal so the feeder is redrawn once with the device
            ' gone.
            Update()
        End Sub

        '
        ' Special
        '
        ' incomer overcurrent protection device handler
        Public Sub IncomerSCHandler() Implements Primitives.FeederOM.IncomerSCHandler
            ' Nothing is rebuilt while the group is copying, so device changes are not applied
            ' during a copy.
            If Group.Copying Then Exit Sub
            ' With several sources the switchboard owns the incomer devices, so the whole job is
            ' handed to it; Group must then be a SwitchBoardOM or the cast throws.
            If TypeOf Internal Is MultiSource Then
                CType(Group, SwitchBoardOM).IncomerSCHandler()
                Exit Sub
            End If
            ' Stays Nothing unless the removal reports a slot; a reported slot is later unboxed to
            ' UInt32 as the install position.
            Dim _incomer_position As Object = Nothing
            Dim _node As db = TreeNode
            Dim _label_properties As LabelProperties = Nothing
            ' remove the overcurrent protective device in the original layout
            _check_undo()
            ' Both out values start as Nothing; if they come back set, the new device reuses the
            ' old slot and label settings, otherwise the default incomer slot is used.
            Internal._remove_incomer_cpd(_incomer_position, _label_properties)
            ' When the node no longer uses an overcurrent device, the handler only removes the old
            ' one and goes on to reposition.
            If _node.useIncomerSC Then
                Dim symbol_name As String = _node.DeviceInIncomerSC.SymbolName
                Dim cpd As CPD = New IncomerCPD(symbol_name, _node.IncomerDescriptionSC())
                cpd._apply_properties_label_one(_label_properties)
                ' Example: an old device reported at slot 2 gives install_contact_device_at(cpd,
                ' 2); no reported slot gives install_incomer_cpd.
                If _incomer_position Is Nothing Then
                    Internal.install_incomer_cpd(cpd)
                Else
                    Dim lindex As UInt32 = CType(_incomer_position, UInt32)
                    Internal.install_contact_device_at(cpd, lindex)
                End If
            End If
            ' Repositioning runs whether or not a device was installed, so the remaining contact
            ' devices are laid out again after the removal.
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            ' The layout's post-operation step runs only when the feeder is attached to a group.
            If Group IsNot Nothing Then
                With CType(Group, LayoutOM)
                    ._incomer_devices_post_op()
                End With
            End If
        End Sub
        ''' <summary>
        ''' Same sequence as IncomerSCHandler, applied to the residual current device and driven by
        ''' useIncomerEarth and DeviceInIncomerRCD.
        ''' </summary>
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
            ' The removed device's slot and label properties are captured here so the replacement
            ' RCD takes the same place and label look.
            Internal._remove_incomer_rcd(_incomer_position, _label_properties)
            ' install the residual current device in the original layout
            If _node.useIncomerEarth Then
                Dim symbol_name As String = _node.DeviceInIncomerRCD.SymbolName
                ' The description is built with IncomerDescriptionEARTH(False).
                Dim rcd As RCD = New IncomerRCD(symbol_name, _node.IncomerDescriptionEARTH(False))
                rcd._apply_properties_label_one(_label_properties)
                If _incomer_position Is Nothing Then
                    Internal.install_incomer_rcd(rcd)
                Else
                    Dim lindex As UInt32 = CType(_incomer_position, UInt32)
                    Internal.install_contact_device_at(rcd, lindex)
                End If
            End If
            ' Layout, update, label refresh and layout notification follow the same order as in
            ' the overcurrent handler.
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
            ' Typed as Object because the node may be a db or a plain element, and each is tested
            ' separately below.
            Dim _node As Object = TreeNode
            Dim _label_properties As LabelProperties = Nothing
            ' remove the isolator (if present) from the layout
            _check_undo()
            Internal._remove_incomer_isolator(_incomer_position, _label_properties)
            ' Only a db node that enables the isolating switch gets an isolator; any other node
            ' just keeps the removal.
            If TypeOf _node Is db AndAlso CType(_node, db).use_isolating_switch Then
                ' The symbol comes from the default symbol table rather than from a device chosen
                ' on the node.
                Dim symbol_name As String = DefaultSymbols.GetDefaultSymbolName(100000011)
                Dim isolator As Isolator
                ' Read through the Object variable, so this member lookup is late bound and
                ' resolved at run time.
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
        ''' Overridable hook; with no root container found it does nothing, otherwise the root
        ''' decides whether this group's db labels must be recreated.
        ''' </summary>
        Protected Overridable Sub _handle_db_label_adjustments()
            Dim _root As RootContainer = _obtain_root_container()
            If _root IsNot Nothing Then _root._recreate_db_labels_if_necessary(Group)
        End Sub

        ' special
        Public Sub InstallSpecialDeviceOne(ByVal _device As Device, ByVal _lindex As Object, _
                                           ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceOne
            ' The four special device installers pass straight through to Internal; unlike the
            ' incomer handlers they call neither _check_undo nor Update.
            Internal._install_special_device_one(_device, _lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceTwo(ByVal _device As Device, ByVal _lindex As Object, _
                                          ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceTwo
            Internal._install_special_device_two(_device, _lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceThree(ByVal _device As Device, ByVal _lindex As Object, _
                                             ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceThree
            Internal._install_special_device_three(_device, _lindex, _label_properties)
        End Sub

        Public Sub InstallSpecialDeviceFour(ByVal _device As Device, ByVal _lindex As Object, _
                                            ByVal _label_properties As LabelProperties) Implements FeederOM.InstallSpecialDeviceFour
            Internal._install_special_device_four(_device, _lindex, _label_properties)
        End Sub
        ''' <summary>
        ''' Exposes the inverse of _conductor_hidden, so a hidden conductor reads as False.
        ''' </summary>
        ReadOnly Property ConductorShown() As Boolean Implements Primitives.FeederOM.ConductorShown
            Get
                Return Not _conductor_hidden
            End Get
        End Property

        ' incomer overcurrent protection device handler
        Public Sub IncomerSCHandler(ByVal node As element, ByVal index As UInt32)
            ' Indexed form that works on the incomer at index; it does not forward to the
            ' switchboard, reposition devices, update or notify the layout.
            If Group.Copying Then Exit Sub
            _check_undo()
            Dim lindex As Object = Nothing
            Dim _rmargin As Double = 0.5
            Dim _incomer_position As Object
            Dim _label_properties As LabelProperties = Nothing
            ' The removal for this index reports the freed slot into lindex and the old label
            ' settings into _label_properties.
            Internal._remove_incomer_cpd(index, lindex, _label_properties)
            ' find if the incomer before was a switch
            _incomer_position = Nothing
            ' A closed switch on this incomer is searched for first; the boxed result converts to
            ' Boolean on the next line.
            Dim _switch_closed As Object = Internal._find_switch_closed(index, _incomer_position)
            Dim _switch_opened As Boolean = _switch_closed
            ' Only when no closed switch is found is an opened switch searched for, and either
            ' search may set _incomer_position.
            If _switch_opened = False Then _switch_opened = Internal._find_switch_opened(index, _incomer_position)
            If _switch_opened Then
                ' A found switch overrides the freed slot: a switch at position 3 sets lindex to
                ' 4, placing the device directly after the switch.
                If _incomer_position IsNot Nothing Then lindex = _incomer_position + 1
            End If
            ' Only a db node can carry incomer devices; any other element leaves the incomer with
            ' the device removed.
            If TypeOf node Is db Then ' if an incomer
                With CType(node, db)
                    If .useIncomerSC Then
                        Dim symbol_name As String = .DeviceInIncomerSC.SymbolName
                        Dim cpd As CPD = New IncomerCPD(symbol_name, .IncomerDescriptionSC())
                        cpd._apply_properties_label_one(_label_properties)
                        ' With neither a freed slot nor a switch, the device goes to the default
                        ' incomer slot for this index; otherwise it is placed on side two at
                        ' lindex.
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
        ''' <summary>
        ''' Residual current counterpart of the indexed overcurrent handler, using the same slot and
        ''' switch search.
        ''' </summary>
        Public Sub IncomerEarthHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            _check_undo()
            Dim lindex As Object = Nothing
            Dim _rmargin As Double = 0.4375
            Dim _incomer_position As Object
            Dim _label_properties As LabelProperties = Nothing
            Internal._remove_incomer_rcd(index, lindex, _label_properties)
            ' find if the incomer before was a switch
            _incomer_position = Nothing
            ' Same switch search as the overcurrent overload: closed first, then opened, with a
            ' found switch moving the device one slot past it.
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
                        ' No slot found means the default RCD slot for this incomer index; a slot
                        ' means an external placement on side two.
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
            ' A switch found at this incomer again moves the isolator to the slot just after it.
            Dim _switch_closed As Object = Internal._find_switch_closed(index, _incomer_position)
            Dim _switch_opened As Boolean = _switch_closed
            If _switch_opened = False Then _switch_opened = Internal._find_switch_opened(index, _incomer_position)
            If _switch_opened Then
                If _incomer_position IsNot Nothing Then lindex = _incomer_position + 1
            End If
            If TypeOf node Is db AndAlso CType(node, db).use_isolating_switch Then
                ' Same default isolator symbol as the parameterless handler, with the description
                ' read from the db node.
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
#End Region
        ' ECS /////////////////////////////////////////////////////////////////////////////////////////////
        ' Redifine
        Public Shadows Event Repositioned(ByVal who As LinearArrangement, ByVal feeder As Primitives.DeviceManager, _
                                          ByVal idx As Integer, ByVal side As FeederSide) Implements FeederOM.Repositioned
        ''' <summary>
        ''' Returns the owning group as the circuit tag, the same object _retrieve_circuit casts.
        ''' </summary>
        Public Overrides ReadOnly Property Tag() As CircuitOM Implements CircuitOM.Tag
            Get
                Return _group
            End Get
        End Property
        ''' <summary>
        ''' Lets other objects raise Repositioned, which can only be raised from within this class.
        ''' </summary>
        Public Sub _repositioned(ByVal who As LinearArrangement, ByVal feeder As Primitives.DeviceManager, _
                                 ByVal idx As UInt32, ByVal side As FeederSide)
            RaiseEvent Repositioned(who, feeder, idx, side)
        End Sub

        ''' <summary>
        ''' These wrappers let other objects fire the node tree events, which RaiseEvent can only
        ''' raise from within the class that declares them.
        ''' </summary>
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

#Region "Graphic Handlers"
        ' Mouse actions
        Public Sub _Clicked(ByVal _click As Click, ByVal _grip_selection() As Object, ByVal shape As BaseShape)
            ' Clicks go to the root container with the grip selection and a False flag; no root
            ' container is checked for here, so one must exist.
            Dim _root_container As RootContainer = _obtain_root_container()
            _root_container.Click_Hndler_From_Circuit(Me, _click, _grip_selection, False)
        End Sub
        Public Sub _Hovered(ByVal _grip_selection() As Object, ByVal shape As BaseShape)
            ' Hover moves are passed to the root container's move handler together with the
            ' current grip selection.
            Dim _root_container As RootContainer = _obtain_root_container()
            _root_container.Move_Hndler_From_Circuit(Me, _grip_selection)
        End Sub
#End Region
    End Class
End Namespace
