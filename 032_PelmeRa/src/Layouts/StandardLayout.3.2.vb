#Region "Imports"

Imports System.Linq.Enumerable
Imports MiviTro.Geometry

Imports ElectricalOMCommon
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes

#End Region

Namespace Layouts

#Region "Standard Layout"


''' <summary>
''' Standard bus loader layout
''' </summary>
<Serializable()> _
Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)

#Region "Methods"

    Protected Overridable Sub _initialize_external_devices_internal(ByVal _list As LinkedList(Of BaseShape), ByVal _in_index As UInt32, ByVal _side As FeederSide)
        Dim node As LinkedListNode(Of BaseShape) = _list.First
        Dim atom As BaseShape
        If node IsNot Nothing Then
            ' Or does not short-circuit, so _initialize_bridge() runs for every node, bridges or
            ' not. A bridge is installed only when it returns True.
            If TypeOf node.Value Is Bridge = False Or _initialize_bridge() Then
                ' When the next node is special, nothing is installed here and node moves onto
                ' that special node. The loop then steps past it, so neither the current node nor
                ' the special one is installed.
                If _next_node_is_special(node) = True Then
                    node = node.Next
                Else
                    ' Each device is installed from a clone, so the circuit's own list is never
                    ' altered by orientation preparation.
                    atom = node.Value.Clone
                    Internal._prepare_device_for_orientation(atom, _side)
                    Internal._install_external_device_q(atom, _in_index, _side)
                End If
            End If
            ' Inside the loop the special-node check comes before the bridge check, which is the
            ' reverse of the first-node order above.
            Do Until node.Next Is Nothing
                node = node.Next
                If _next_node_is_special(node) = True Then
                    node = node.Next
                Else
                    If TypeOf node.Value Is Bridge = False Or _initialize_bridge() Then
                        atom = node.Value.Clone
                        Internal._prepare_device_for_orientation(atom, _side)
                        Internal._install_external_device_q(atom, _in_index, _side)
                    End If
                End If
            Loop
        End If
        ' This runs even for an empty list, so a restore still happens for circuits without
        ' external devices unless NoRestore is set.
        If NoRestore = False Then Internal._restore(_in_index, _side)
    End Sub

    Protected Sub _transfer_devices_from_node(ByVal _circuit As CircuitOM)
        Dim el As element = CType(_circuit.TreeNode, element)
        ' If the circuit lacks either list, both lists are replaced from the element. A circuit
        ' that already had Devices can therefore end up with the element's Devices, or Nothing.
        If _circuit.Devices Is Nothing Or _circuit.ExternalDevices Is Nothing Then
            If el._devices IsNot Nothing OrElse el._external_devices IsNot Nothing Then
                If el.DevicesAvailable OrElse el.SaveTemplate Then
                    _circuit.Devices = el._devices
                    _circuit.ExternalDevices = el._external_devices
                    ' The element's references are cleared and its flags reset. The lists then
                    ' belong only to the circuit, and the transfer cannot repeat for the same
                    ' node.
                    el._devices = Nothing : el._external_devices = Nothing
                    el.DevicesAvailable = False : el.SaveTemplate = False : el.__UnderRevitRecriation = False
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub _InitializeDevices(ByVal _circuit As CircuitOM, ByVal _in_index As UInt32, ByVal _side As FeederSide)
        Dim t_devices As LinkedList(Of BaseShape)
        Dim el As element = CType(_circuit.TreeNode, element)
        _transfer_devices_from_node(_circuit)
        If _circuit.Devices IsNot Nothing Then
            For i As Integer = 0 To _circuit.Devices.Length - 1
                t_devices = _circuit.Devices(i)
                _initialize_devices_internal(t_devices, _in_index, i, _side)
            Next
        End If
        If _circuit.ExternalDevices IsNot Nothing Then
            t_devices = _circuit.ExternalDevices
            _initialize_external_devices_internal(t_devices, _in_index, _side)
        End If
    End Sub

    Public Overrides Sub _check_reset(ByVal u As UInt32)
        ' The set is created on first use. Adding an index already queued keeps a single entry.
        If _for_reset Is Nothing Then _for_reset = New Wintellect.PowerCollections.OrderedSet(Of UInt32)
        _for_reset.Add(u)
    End Sub

    Public Overrides Sub InitializeDevices(ByVal u As UInt32, ByVal obj As CircuitOM)
        Dim sb As SwitchBoardOM = TryCast(obj, SwitchBoardOM)
        Dim cond As Boolean = sb IsNot Nothing AndAlso sb.RequiresDevicesInstallation

        ' Copying or NoInstallDevices normally suppress installation. A switchboard that still
        ' RequiresDevicesInstallation is installed anyway.
        If Not (Copying Or NoInstallDevices) Or cond Then
            Dim in_index As UInt32 = _internal_index(u), side As FeederSide
            ' An internal index equal to u means the circuit is on side One. Any mapped index
            ' means side Two.
            If in_index = u Then
                side = FeederSide.One
            Else
                side = FeederSide.Two
            End If

            _InitializeDevices(obj, in_index, side)

            ' The device lists are dropped after installation so a later call for the same circuit
            ' installs nothing twice.
            obj.Devices = Nothing : obj.ExternalDevices = Nothing
            obj.RequiresDevicesInstallation = False

            ' Only switchboards installed through the override are queued for reset.
            If cond Then _check_reset(u) 'Resetting the devices. 
        End If
    End Sub

    Protected Function _condition_for_make_visible(ByVal obj As CircuitOM)
        ' Groups are never made visible here. A non-group is shown when it is not hidden for
        ' normal mode, or when display is forced.
        Return Not TypeOf obj Is GroupOM AndAlso (obj._hidden_for_normal_mode = Nothing OrElse obj._forced_display = True)
    End Function

    Protected Sub _not_compacted_mode_pre_op_internal(ByVal obj As CircuitOM)
        If _condition_for_make_visible(obj) Then
            obj._make_visible()
            Dim el As element = obj.TreeNode

            ' Regrow is triggered only outside copying and only for balanced three-phase final
            ' circuits that were just made visible.
            If Me.Copying = Nothing AndAlso Not TypeOf obj Is GroupOM AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Balanced Then Regrow()
        Else
            ' A circuit that stays hidden for normal mode still needs a regrow when not copying.
            If obj._hidden_for_normal_mode And Me.Copying = Nothing Then Regrow()
        End If
    End Sub

    Protected Sub _not_compacted_mode_pre_op_alt_internal(ByVal obj As CircuitOM)
        If _condition_for_make_visible(obj) Then
            obj._make_visible()
        End If
    End Sub

    Protected Overridable Sub _circuit_added_handler_pre_op_one(ByVal u As UInt32, ByVal obj As CircuitOM)
        If CompactedMode = Nothing Then
            ' Unlike the side-two handler, the non-compacted path here only makes the circuit
            ' visible and never regrows.
            _not_compacted_mode_pre_op_alt_internal(obj)
            Return
        Else
            If Not TypeOf obj Is GroupOM AndAlso _circuit_not_shown(obj, True) Then obj._make_invisible()
        End If
    End Sub


    Protected Overridable Sub _circuit_added_handler_pre_op_two(ByVal u As UInt32, ByVal obj As CircuitOM)
        If CompactedMode Then
            ' The Else If is nested in the single-line Else. A regrow happens only for groups or
            ' shown circuits, and never while copying.
            If Not TypeOf obj Is GroupOM AndAlso _circuit_not_shown(obj, True) Then obj._make_invisible() Else If Copying = Nothing Then Regrow() 'In the compacted layout we need to Regrow.
        Else
            _not_compacted_mode_pre_op_internal(obj)
        End If
    End Sub


    Public Overridable Sub CircuitAddedHandler(ByVal u As UInt32, ByVal obj As CircuitOM, ByVal _container As BasicContainer(Of CircuitOM))
        ' Visibility is settled first, then devices installed, and connections reset last.
        _circuit_added_handler_pre_op_two(u, obj)
        InitializeDevices(u, obj)
        ResetConnectionsHandler(u, obj)
    End Sub

    Public Overridable Sub ResetConnectionsHandler(ByVal u As UInt32, ByVal obj As CircuitOM, ByVal _container As BasicContainer(Of CircuitOM))
        ' The container is ignored; this forwards to the two-argument overload.
        ResetConnectionsHandler(u, obj)
    End Sub

    Public Overridable Sub AllSwitchboardsAddedHandler(ByVal u As UInt32, ByVal obj As CircuitOM, ByVal _container As BasicContainer(Of CircuitOM))
        ' Compacted mode needs a regrow once all switchboards are added, except while copying.
        If CompactedMode And Copying = Nothing Then Regrow()
        ResetConnectionsHandler(u, obj)
    End Sub

    Protected Function _obtain_lower_modules_internal(ByVal _managed_dbs As IEnumerable(Of CircuitOM))
        ' Nothing for Int32 is zero.
        Dim _ref_lower_modules As Int32 = Nothing, _manager As SwitchBoardOM
        For Each atom In _managed_dbs
            _manager = TryCast(atom, SwitchBoardOM)
            If _manager Is Nothing Then
                ' A switchboard adds the count of its managed pairs instead of itself. For
                ' example, two final circuits and a switchboard with three pairs give 5.
                _ref_lower_modules += 1 'The final circuit counts.
            Else
                _ref_lower_modules += _manager._obtain_managed_pairs(Me, False).Count
            End If
        Next
        Return _ref_lower_modules
    End Function

    Protected Overrides Function _obtain_lower_modules() As Integer
        Dim _managed_pairs As New List(Of Algo.Triplet)
        ' Only side One is counted; the pairs list passed in is not read afterwards.
        Return _obtain_lower_modules_internal(_obtain_managed_dbs(_managed_pairs, FeederSide.One, False))
    End Function

    Protected Overridable Sub _playout(ByVal atom As CircuitOM, ByVal _source As Object, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
        ' Left and Right feeders use the vertical algorithm, Top and Bottom the horizontal one.
        ' Any other T1 type does nothing, here and in the dispatch methods below.
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._Layout(atom, _source, groupbox, pX, pY)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._Layout(atom, _source, groupbox, pX, pY)
        End Select
    End Sub

    Protected Sub _phandle_adjustment(ByVal _circuits As IEnumerable(Of CircuitOM), ByVal _box As Box, ByVal pX As Double, ByVal pY As Double)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._Adjust(_circuits, _box, pX, pY)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._Adjust(_circuits, _box, pX, pY)
        End Select
    End Sub

    Protected Sub _palign_final_circuits(ByVal _final_circuits As IEnumerable(Of CircuitOM), ByVal _source As Object)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                ' Every dispatch below passes FeederSide.One, whatever side the circuits came
                ' from.
                Algo._mgl(Of Algo.Left, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._AlignFinalCircuits(_final_circuits, _source, FeederSide.One)
        End Select
    End Sub


    Protected Sub _pdraw_conductor(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As Object, ByVal _atom As CircuitOM)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductor(_atoms, _source, _atom, FeederSide.One)
        End Select
    End Sub

    Protected Sub _pdraw_conductor_groups(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As LayoutOM, ByVal _internal_source As LayoutOM, ByVal pX As Double, ByVal pY As Double, ByVal _atom As CircuitOM)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._DrawConductorGroups(_atoms, _source, _internal_source, pX, pY, _atom, FeederSide.One)
        End Select
    End Sub

    Protected Sub _pdraw_conductors_groups_auto_mode(ByVal _source As PelmeRa.Primitives.LayoutOM, ByVal _managed_dbs As IEnumerable(Of CircuitOM), ByVal _pairs As List(Of Algo.Triplet), ByVal _pX As Double, ByVal _pY As Double, ByVal _switchboards_pX As Double, ByVal _switchboards_pY As Double)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._draw_conductors_groups_new(_source, _managed_dbs, _pairs, _pX, _pY, _switchboards_pX, _switchboards_pY, FeederSide.One)
        End Select
    End Sub

    Protected Sub _playout_distribution_circuits_auto_mode(ByVal _atoms As IEnumerable(Of CircuitOM), ByVal _source As PelmeRa.Primitives.LayoutOM, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_atoms, _source, groupbox, pX, pY, FeederSide.One)
        End Select
    End Sub

    Protected Sub _playout_final_circuits(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _source As Object, ByVal pX As Double, ByVal pY As Double)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
        End Select
    End Sub

    Protected Sub _playout_final_circuit(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _atom As CircuitOM, ByVal index As UInt32, ByVal _source As Object, ByVal pX As Double, ByVal pY As Double)
        Dim t As Type = Me.T1.GetType
        Select Case t
            Case GetType(Algo.Left)
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
            Case GetType(Algo.Right)
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
            Case GetType(Algo.Bottom)
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
            Case GetType(Algo.Top)
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
        End Select
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The _side argument is not used; the same side-One delegate is returned for every side.
    ''' </summary>
    <Runtime.CompilerServices.IndexerName("_func_draw_conductor_groups")> Default Public Overrides ReadOnly Property _
        _func_draw_conductor_groups( _
        Optional ByVal _side As FeederSide = FeederSide.One) _
        As System.Action(Of System.Collections.Generic.IEnumerable(Of CircuitOM), _
        PelmeRa.Primitives.LayoutOM, _
        PelmeRa.Primitives.LayoutOM, _
        Double, Double, PelmeRa.Primitives.CircuitOM)
        Get

            Return AddressOf _pdraw_conductor_groups
        End Get
    End Property


#End Region

    Public Overrides Sub _connect_handlers()
        MyBase._connect_handlers()
        ' The handler removed in _disconnect_handlers must be this same method, or a reconnect
        ' would leave a second subscription on Repositioned.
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

#End Region

End Namespace
