Imports ElectricalOMCommon.Data.FinalCircuits
Imports PelmeRa.Elements.Functions
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
<Serializable>
Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)

    Protected Overridable Sub _initialize_external_devices_internal(_list As LinkedList(Of BaseShape), _in_index As UInt32, ByVal _side As FeederSide)
        Dim cur_node = _list.First
        If cur_node IsNot Nothing Then
            ' Or does not short-circuit, so _initialize_bridge() runs for the first node even when
            ' it is not a Bridge. A Bridge passes only when that call returns True. This check
            ' comes before the special-node check here, but after it inside the loop.
            If TypeOf cur_node.Value Is Bridge = False Or _initialize_bridge() Then
                ' When this is True, neither this node nor the one after it is installed. The
                ' cursor moves onto the next node, and the loop then steps past it.
                If _next_node_is_special(cur_node) Then
                    cur_node = cur_node.Next
                Else
                    ' Orientation is applied to the result of Clone rather than to the entry in
                    ' _list. The same list can then be installed again for another index or side.
                    Dim d = cur_node.Value.Clone()
                    Internal._prepare_device_for_orientation(d, _side)
                    Internal._install_external_device_q(d, _in_index, _side)
                End If
            End If
            ' The first node is handled above, so the loop can advance first and then process each
            ' following node.
            Do While cur_node.Next IsNot Nothing
                cur_node = cur_node.Next
                If _next_node_is_special(cur_node) Then
                    cur_node = cur_node.Next
                Else
                    ' As at the first node, Or calls _initialize_bridge() for every node that
                    ' reaches this check, not only for bridges.
                    If TypeOf cur_node.Value Is Bridge = False Or _initialize_bridge() Then
                        Dim d = cur_node.Value.Clone()
                        Internal._prepare_device_for_orientation(d, _side)
                        Internal._install_external_device_q(d, _in_index, _side)
                    End If
                End If
            Loop
        End If
        ' Restore runs even when _list is empty, unless NoRestore is set.
        If Not NoRestore Then
            Internal._restore(_in_index, _side)
        End If
    End Sub


    ''' <summary>
    ''' En el caso de auto mode, removemos ahora los dispositivos que se movieron a las treenodes. Como los circuitos finales no siempre estan cargados los movimos a los nodos del treenode.
    ''' </summary>
    Protected Sub _transfer_devices_from_node(_circuit As CircuitOM)
        Dim treeNode = DirectCast(_circuit.TreeNode, ElectricalOMCommon.element)
        ' Transfer happens only while the circuit is missing at least one of its two lists.
        If _circuit.Devices Is Nothing Or _circuit.ExternalDevices Is Nothing Then
            If treeNode._devices IsNot Nothing OrElse treeNode._external_devices IsNot Nothing Then
                If treeNode.DevicesAvailable OrElse treeNode.SaveTemplate Then
                    ' Both lists are taken from the node together. A list already set on the
                    ' circuit is replaced by the node's list, even when the node's list is
                    ' Nothing.
                    _circuit.Devices = treeNode._devices
                    _circuit.ExternalDevices = treeNode._external_devices
                    ' Clearing the node and its flags means the devices are moved only once. A
                    ' later call finds nothing left to move.
                    treeNode._devices = Nothing
                    treeNode._external_devices = Nothing
                    treeNode.DevicesAvailable = False
                    treeNode.SaveTemplate = False
                    treeNode.__UnderRevitRecriation = False
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub _InitializeDevices(_circuit As CircuitOM, _in_index As UInt32, ByVal _side As FeederSide)
        Dim treeNode = DirectCast(_circuit.TreeNode, ElectricalOMCommon.element)
        ' Devices held on the tree node must be moved onto the circuit before the Nothing checks
        ' below. Otherwise they would never be installed.
        _transfer_devices_from_node(_circuit)

        If _circuit.Devices IsNot Nothing Then
            ' Each internal device list is installed with its own position j. The external list is
            ' installed afterwards as a single list.
            For j As Integer = 0 To _circuit.Devices.Length - 1
                Dim _list = _circuit.Devices(j)
                _initialize_devices_internal(_list, _in_index, j, _side)
            Next
        End If
        If _circuit.ExternalDevices IsNot Nothing Then
            Dim _list = _circuit.ExternalDevices
            _initialize_external_devices_internal(_list, _in_index, _side)
        End If
    End Sub

    Public Overrides Sub _check_reset(ByVal u As UInt32)
        ' The set is created on first use. OrderedSet keeps the queued indexes sorted and ignores
        ' an index that is already queued.
        If _for_reset Is Nothing Then
            _for_reset = New Wintellect.PowerCollections.OrderedSet(Of UInt32)
        End If
        _for_reset.Add(u)
    End Sub

    Public Overrides Sub InitializeDevices(u As UInteger, obj As CircuitOM)
        Dim need_reset = TypeOf obj Is SwitchBoardOM AndAlso CType(obj, SwitchBoardOM).RequiresDevicesInstallation

        ' And binds tighter than Or. A switchboard that requires installation is therefore
        ' installed even while copying or when NoInstallDevices is set.
        If Copying = False And NoInstallDevices = False Or need_reset Then
            Dim _in_index = _internal_index(u)
            ' If _internal_index maps u to itself, the circuit is on side One. Any other result
            ' means side Two.
            Dim _side = If(_in_index = u, FeederSide.One, FeederSide.Two)
            _InitializeDevices(obj, _in_index, _side)

            ' The lists are dropped after installation, so a repeated call installs nothing twice.
            obj.Devices = Nothing
            obj.ExternalDevices = Nothing
            obj.RequiresDevicesInstallation = False

            ' Only switchboards that needed installation are queued for reset.
            If need_reset Then
                _check_reset(u)
            End If
        End If
    End Sub

    Protected Function _condition_for_make_visible(obj As CircuitOM)
        ' Groups are never made visible here. A circuit hidden for normal mode becomes visible
        ' only when _forced_display is set.
        Return Not TypeOf (obj) Is GroupOM AndAlso (obj._hidden_for_normal_mode = False OrElse obj._forced_display)
    End Function

    Protected Sub _not_compacted_mode_pre_op_internal(obj As CircuitOM)
        If _condition_for_make_visible(obj) Then
            obj._make_visible()
            Dim treeNode = DirectCast(obj.TreeNode, ElectricalOMCommon.element)
            ' Showing a circuit whose type uses the Group_Default three-phase setting changes the
            ' layout, so a regrow follows unless copying.
            If Not (Copying OrElse TypeOf (obj) Is GroupOM) AndAlso treeNode.TypeElement IsNot Nothing AndAlso treeNode.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Group_Default Then
                Regrow()
            End If
        ElseIf obj._hidden_for_normal_mode And Not Copying Then
            Regrow()
        End If
    End Sub

    Protected Sub _not_compacted_mode_pre_op_alt_internal(obj As CircuitOM)
        If _condition_for_make_visible(obj) Then
            obj._make_visible()
        End If
    End Sub

    ''' <summary>
    ''' In normal mode this variant only makes the circuit visible and never regrows.
    ''' </summary>
    Protected Overridable Sub _circuit_added_handler_pre_op_one(u As UInt32, obj As CircuitOM)
        If Not CompactedMode Then
            _not_compacted_mode_pre_op_alt_internal(obj)
        Else
            ' Groups are never hidden in compacted mode.
            If TypeOf (obj) Is GroupOM = False AndAlso _circuit_not_shown(obj, True) Then
                obj._make_invisible()
            End If
        End If
    End Sub

    Protected Overridable Sub _circuit_added_handler_pre_op_two(u As UInt32, obj As CircuitOM)
        If CompactedMode Then
            ' In compacted mode, a circuit that stays shown, and every group, triggers a regrow
            ' unless copying.
            If TypeOf (obj) Is GroupOM = False AndAlso _circuit_not_shown(obj, True) Then
                obj._make_invisible()
            Else
                If Copying = False Then
                    Regrow()
                End If
            End If
        Else
            _not_compacted_mode_pre_op_internal(obj)
        End If
    End Sub

    ''' <summary>
    ''' Connections are reset last, so they see the circuit with its final visibility and installed
    ''' devices.
    ''' </summary>
    Public Overridable Overloads Sub CircuitAddedHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
        _circuit_added_handler_pre_op_two(u, obj)
        InitializeDevices(u, obj)
        ResetConnectionsHandler(u, obj)
    End Sub

    ''' <summary>
    ''' The container is not used. The call only forwards to the two-argument overload.
    ''' </summary>
    Public Overridable Overloads Sub ResetConnectionsHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
        ResetConnectionsHandler(u, obj)
    End Sub

    Public Overridable Overloads Sub AllSwitchboardsAddedHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
        If CompactedMode And Copying = False Then
            Regrow()
        End If
        ResetConnectionsHandler(u, obj)
    End Sub

    ''' <summary>
    ''' Each plain circuit counts as one module, and each switchboard counts as its number of
    ''' managed pairs. For example, two circuits plus a switchboard with 3 pairs give 5. An empty
    ''' input gives 0.
    ''' </summary>
    Protected Function _obtain_lower_modules_internal(_managed_dbs As IEnumerable(Of CircuitOM))
        Dim j = 0
        For Each db In _managed_dbs
            Dim _swb = TryCast(db, SwitchBoardOM)
            If _swb Is Nothing Then
                j += 1
            Else
                j += _swb._obtain_managed_pairs(Me, False).Count
            End If
        Next
        Return j
    End Function

    Protected Overrides Function _obtain_lower_modules() As Integer
        ' The triplet list is only a required argument, and its contents are discarded. Only side
        ' One is counted.
        Dim _temp As New List(Of Algo.Triplet)()
        Return _obtain_lower_modules_internal(_obtain_managed_dbs(_temp, FeederSide.One, False))
    End Function

    ''' <summary>
    ''' Dispatch uses the runtime type of T1: Left and Right lay out vertically, Bottom and Top
    ''' horizontally. Any other type does nothing, without error. The helpers below follow the same
    ''' rule and always pass FeederSide.One.
    ''' </summary>
    Protected Overridable Sub _playout(atom As CircuitOM, _source As Object, groupbox As Box, pX As Double, pY As Double)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
        End If
    End Sub

    Protected Sub _phandle_adjustment(_circuits As IEnumerable(Of CircuitOM), _box As Box, pX As Double, pY As Double)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
        End If
    End Sub

    Protected Sub _palign_final_circuits(_final_circuits As IEnumerable(Of CircuitOM), _source As Object)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
        End If
    End Sub

    Protected Sub _pdraw_conductor(_atoms As IEnumerable(Of CircuitOM), _source As Object, _atom As CircuitOM)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
        End If
    End Sub

    Protected Sub _pdraw_conductor_groups(_atoms As IEnumerable(Of CircuitOM), _source As LayoutOM, _internal_source As LayoutOM, pX As Double, pY As Double, _atom As CircuitOM)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
        End If
    End Sub

    Protected Sub _pdraw_conductors_groups_auto_mode(_source As LayoutOM, _managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Algo.Triplet), _pX As Double, _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
        End If
    End Sub

    Protected Sub _playout_distribution_circuits_auto_mode(_atoms As IEnumerable(Of CircuitOM), _source As LayoutOM, groupbox As Box, pX As Double, pY As Double)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
        End If
    End Sub

    Protected Sub _playout_final_circuits(_atoms As BasicContainer(Of CircuitOM), _source As Object, pX As Double, pY As Double)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        End If
    End Sub

    Protected Sub _playout_final_circuit(_atoms As BasicContainer(Of CircuitOM), _atom As CircuitOM, index As UInt32, _source As Object, pX As Double, pY As Double)
        Dim t = Me.T1.GetType
        If t Is GetType(Algo.Left) Then
            Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Right) Then
            Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Bottom) Then
            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        ElseIf t Is GetType(Algo.Top) Then
            Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        End If
    End Sub

    ''' <summary>
    ''' _side is ignored, so the side-one conductor group drawer is returned for either side.
    ''' </summary>
    Public Overrides ReadOnly Property _func_draw_conductor_groups(Optional ByVal _side As FeederSide = FeederSide.One) As Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)
        Get
            Return AddressOf _pdraw_conductor_groups
        End Get
    End Property

    Public Overrides Sub _connect_handlers()
        MyBase._connect_handlers()
        ' Remove must see the same _source instance that this call used. Otherwise the handler
        ' stays attached to the earlier source.
        AddHandler _source.Repositioned, AddressOf _ways_repositioned_handler
    End Sub

    Public Overrides Sub _disconnect_handlers()
        MyBase._disconnect_handlers()
        RemoveHandler _source.Repositioned, AddressOf _ways_repositioned_handler
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
    End Sub
End Class
End Namespace
