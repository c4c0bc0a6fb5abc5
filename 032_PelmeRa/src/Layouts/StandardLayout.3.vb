Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements.Functions
Imports PelmeRa.Groups
Imports PelmeRa.Plugins
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts


    <Serializable>
    Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})

        Inherits BasicLayout(Of SourceType)

        Protected Overridable Sub _initialize_devices_internal(_list As LinkedList (Of BaseShape), _in_index As UInt32, _lindex As UInt32, _side As FeederSide)

            Dim node As LinkedListNode (Of BaseShape) = _list.First
            If node IsNot Nothing Then
                Dim device = node.Value.Clone
                Internal._prepare_device_for_orientation(device, _side)
                ' Each list in Devices gets its own slot: list i is installed at _in_index + i. A
                ' clone is installed, not the shape held in the list. An empty list installs
                ' nothing.
                Internal._install_device_q(device, _in_index + _lindex, _side)

                node = node.Next

                While node IsNot Nothing
                    device = node.Value.Clone
                    Internal._prepare_device_for_orientation(device, _side)
                    Internal._install_device_q(device, _in_index + _lindex, _side)
                    node = node.Next
                End While

            End If


        End Sub


        Protected Overloads Function _next_node_is_special(_node As LinkedListNode (Of BaseShape)) As Boolean

            If _node.Next IsNot Nothing Then
                Dim dv = TryCast(_node.Next.Value, Device)
                If dv IsNot Nothing Then
                    ' True only when a next node exists, is a Device and carries the SpecialDevice
                    ' flag. For the last node or a non-Device it is False.
                    Return dv._grip_selection_type.HasFlag(GripSelection.SpecialDevice)
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End Function

        Protected Overridable Sub _initialize_external_devices_internal(_list As LinkedList (Of BaseShape), _in_index As UInt32, _side As FeederSide)

            Dim node As LinkedListNode (Of BaseShape) = _list.First
            If node IsNot Nothing Then

                ' _initialize_bridge is only called for Bridge nodes, because AndAlso stops early;
                ' when it returns False the bridge is left out.
                If TypeOf node.Value Is Bridge AndAlso Not _initialize_bridge() Then
                    ' the bridge could not be initialized, so this node is skipped
                ElseIf _next_node_is_special(node) Then
                    node = node.Next
                Else
                    Dim device = node.Value.Clone
                    Internal._prepare_device_for_orientation(device, _side)
                    ' External devices all go to the circuit's own index, with no per-list offset.
                    Internal._install_external_device_q(device, _in_index, _side)

                End If

                While node.Next IsNot Nothing

                    node = node.Next

                    ' Same skip as for the first node. The special check runs before the bridge
                    ' check here, so a bridge that precedes a special device never reaches
                    ' _initialize_bridge.
                    If _next_node_is_special(node) Then
                        node = node.Next
                    ElseIf Not TypeOf node.Value Is Bridge OrElse _initialize_bridge() Then
                        Dim device = node.Value.Clone
                        Internal._prepare_device_for_orientation(device, _side)
                        Internal._install_external_device_q(device, _in_index, _side)
                    End If

                End While

            End If

            ' This runs even when the list is empty.
            If Not NoRestore Then
                Internal._restore(_in_index, _side)
            End If


        End Sub


        Protected Sub _transfer_devices_from_node(_circuit As CircuitOM)

            Dim _node = DirectCast(_circuit.TreeNode, element)

            ' Both lists are replaced together, even when only one of them was missing on the
            ' circuit, so an existing list can be overwritten with Nothing.
            If _circuit.Devices Is Nothing OrElse _circuit.ExternalDevices Is Nothing Then

                If _node._devices IsNot Nothing OrElse _node._external_devices IsNot Nothing Then

                    If _node.DevicesAvailable OrElse _node.SaveTemplate Then

                        _circuit.Devices = _node._devices
                        _circuit.ExternalDevices = _node._external_devices
                        ' The node's lists and flags are cleared after the hand-over, so the
                        ' circuit owns the devices and the same lists are never transferred twice.
                        _node._devices = Nothing
                        _node._external_devices = Nothing
                        _node.DevicesAvailable = False
                        _node.SaveTemplate = False
                        _node.__UnderRevitRecriation = False
                    End If
                End If
            End If

        End Sub

        Protected Overridable Sub _InitializeDevices(_circuit As CircuitOM, _in_index As UInt32, _side As FeederSide)

            Dim _node = DirectCast(_circuit.TreeNode, element)

            _transfer_devices_from_node(_circuit)

            If _circuit.Devices IsNot Nothing Then
                For i = 0 To _circuit.Devices.Length - 1
                    Dim _list = _circuit.Devices(i)
                    _initialize_devices_internal(_list, _in_index, i, _side)
                Next
            End If

            If _circuit.ExternalDevices IsNot Nothing Then
                Dim _list = _circuit.ExternalDevices
                _initialize_external_devices_internal(_list, _in_index, _side)
            End If

        End Sub

        Public Overrides Sub _check_reset(u As UInt32)

            ' The set is created on first use. Adding an index that is already queued leaves it
            ' unchanged, so each index is reset once.
            If _for_reset Is Nothing Then
                _for_reset = New Wintellect.PowerCollections.OrderedSet (Of UInt32)
            End If
            _for_reset.Add(u)

        End Sub
        Public Overrides Sub InitializeDevices(u As UInt32, obj As CircuitOM)

            Dim sb = TryCast(obj, SwitchBoardOM)
            Dim requires_devices_installation As Boolean = (sb IsNot Nothing AndAlso sb.RequiresDevicesInstallation)

            ' A switchboard that requires installation is installed even while copying or when
            ' NoInstallDevices is set.
            If (Not Copying AndAlso Not NoInstallDevices) OrElse requires_devices_installation Then

                Dim _in_index = _internal_index(u)
                Dim _side As FeederSide

                ' A circuit whose internal index maps back to itself belongs to side One; any
                ' other mapping puts it on side Two.
                If _in_index = u Then
                    _side = FeederSide.One
                Else
                    _side = FeederSide.Two
                End If

                _InitializeDevices(obj, _in_index, _side)

                ' The lists are dropped once installed, so a second call has nothing to install
                ' unless the tree node hands over new lists.
                obj.Devices = Nothing
                obj.ExternalDevices = Nothing
                obj.RequiresDevicesInstallation = False

                ' Only switchboards that demanded installation are queued for reset.
                If requires_devices_installation Then
                    _check_reset(u)
                End If

            End If

        End Sub

        Protected Function _condition_for_make_visible(obj As CircuitOM)
            ' Groups are never made visible here. Other circuits show unless they are hidden for
            ' normal mode, and forced display overrides that hiding.
            Return Not TypeOf obj Is GroupOM AndAlso (Not obj._hidden_for_normal_mode OrElse obj._forced_display)
        End Function
        Protected Sub _not_compacted_mode_pre_op_internal(obj As CircuitOM)


            If _condition_for_make_visible(obj) Then

                obj._make_visible()

                Dim el As element = DirectCast(obj.TreeNode, element)

                ' Three-phase connections and joined second poles change the drawing, so they
                ' trigger a redraw. No redraw happens while copying.
                If Not Copying AndAlso Not TypeOf obj Is GroupOM AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhaseConnection Then
                    Regrow()
                ElseIf Not Copying AndAlso _second_pole_drawn_joined(el) Then
                    Regrow()
                End If

            ElseIf obj._hidden_for_normal_mode And Not Copying Then
                Regrow()
            End If

        End Sub

        Private Shared Function _second_pole_drawn_joined(el As element) As Boolean

            If el Is Nothing OrElse Not el.IsPhPh Then Return False

            Dim db = TryCast(el.Parent, DistributionBoard)

            ' True only for a phase-to-phase element whose parent is a DistributionBoard that is
            ' not a switchboard, with type 3 or split phase.
            Return db IsNot Nothing AndAlso Not db.isSwitchboard AndAlso (DirectCast(db, element).type = 3 OrElse db.IsSplitPhase)

        End Function

        Protected Sub _not_compacted_mode_pre_op_alt_internal(obj As CircuitOM)

            ' Unlike the handler below, this only toggles visibility and never calls Regrow.
            If _condition_for_make_visible(obj) Then obj._make_visible()


        End Sub
        Protected Overridable Sub _circuit_added_handler_pre_op_one(u As UInt32, obj As CircuitOM)

            If Not CompactedMode Then
                _not_compacted_mode_pre_op_alt_internal(obj)
            Else
                If Not TypeOf obj Is GroupOM AndAlso _circuit_not_shown(obj, True) Then obj._make_invisible()
            End If
        End Sub
        Protected Overridable Sub _circuit_added_handler_pre_op_two(u As UInt32, obj As CircuitOM)

            If CompactedMode AndAlso Not TypeOf obj Is GroupOM AndAlso _circuit_not_shown(obj, True) Then

                obj._make_invisible()

            ElseIf CompactedMode AndAlso Not Copying Then
                Regrow()
            ElseIf Not CompactedMode Then
                _not_compacted_mode_pre_op_internal(obj)
            End If

        End Sub
        Public Overridable Sub CircuitAddedHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer (Of CircuitOM))

            ' Visibility and regrow come first, then device installation, then connection reset.
            ' Installing devices needs the circuit's visibility state to be set already.
            _circuit_added_handler_pre_op_two(u, obj)

            InitializeDevices(u, obj)

            ResetConnectionsHandler(u, obj)

        End Sub

        Public Overridable Overloads Sub ResetConnectionsHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer (Of CircuitOM))

            ' The container is ignored; this overload only forwards to the two-argument handler.
            ResetConnectionsHandler(u, obj)

        End Sub

        Public Overridable Sub AllSwitchboardsAddedHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer (Of CircuitOM))


            If CompactedMode And Not Copying Then
                Regrow()
            End If

            ResetConnectionsHandler(u, obj)

        End Sub


        Protected Function _obtain_lower_modules_internal(_managed_dbs As IEnumerable(Of CircuitOM))

            Dim counter As Int32 = 0

            For Each com In _managed_dbs

                Dim sb = TryCast(com, SwitchBoardOM)

                ' A plain board counts as one module, and a switchboard counts one per managed
                ' pair. For example, two boards plus a switchboard with 3 pairs give 5.
                If sb Is Nothing Then
                    counter += 1
                Else
                    counter += sb._obtain_managed_pairs(Me, False).Count
                End If
            Next

            Return counter

        End Function
        Protected Overrides Function _obtain_lower_modules() As Int32

            ' The pairs list is filled by _obtain_managed_dbs and then discarded. Only side One is
            ' counted.
            Dim _pairs As New List (Of Algo.Triplet)

            Return _obtain_lower_modules_internal(_obtain_managed_dbs(_pairs, FeederSide.One, False))

        End Function

        Protected Overridable Sub _playout(atom As CircuitOM, _source As Object, groupbox As MiviTro.Geometry.Box, pX As Double, pY As Double)


            ' Dispatch uses the exact runtime type of Orientation2. Left and Right use the
            ' vertical engine, and Top and Bottom use the horizontal one. Any other type,
            ' including a subclass, does nothing.
            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
            End If


        End Sub

        Protected Sub _phandle_adjustment(_circuits As IEnumerable (Of CircuitOM), _box As MiviTro.Geometry.Box, pX As Double, pY As Double)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
            End If

        End Sub


        Protected Sub _palign_final_circuits(_final_circuits As IEnumerable (Of CircuitOM), _source As Object)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                ' Final circuits are always aligned on side One. _source must be a DeviceManager,
                ' otherwise DirectCast throws.
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, DirectCast(_source, DeviceManager), FeederSide.One)
            End If
        End Sub


        Protected Sub _pdraw_conductor(_atoms As IEnumerable(Of CircuitOM), _source As Object, _atom As CircuitOM)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                ' Conductors are always drawn for side One, whatever side the circuits were
                ' installed on.
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            End If

        End Sub

        Protected Sub _pdraw_conductor_groups(_atoms As IEnumerable (Of CircuitOM), _source As LayoutOM, _internal_source As LayoutOM, pX As Double, pY As Double, _atom As CircuitOM)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            End If


        End Sub
        Protected Sub _pdraw_conductors_groups_auto_mode(_source As LayoutOM, _managed_dbs As IEnumerable (Of CircuitOM), _pairs As List (Of Algo.Triplet), _pX As Double, _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            End If

        End Sub


        Protected Sub _playout_distribution_circuits_auto_mode(_atoms As IEnumerable (Of CircuitOM), _source As LayoutOM, groupbox As MiviTro.Geometry.Box, pX As Double, pY As Double)

            Dim t As System.Type = Orientation2.GetType()

            If t Is GetType (Algo.Left) Then
                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Right) Then
                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Bottom) Then
                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf t Is GetType (Algo.Top) Then
                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            End If


        End Sub
    End Class

End Namespace
