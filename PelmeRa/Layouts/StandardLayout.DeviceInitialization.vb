' Installs a circuit's devices into the layout when the circuit is added, and holds the handlers
' that run after circuits or switchboards are added. InitializeDevices picks the feeder side, then
' _InitializeDevices first moves device lists parked on the circuit's tree element onto the
' circuit. It then installs each internal list by its index and finally the external list. After
' installation the circuit's lists and its RequiresDevicesInstallation flag are cleared.
' CircuitAddedHandler fixes the order: pre-op, device installation, then connection reset.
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
Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)

#Region "Methods"

    ''' <summary>
    ''' Each installed device is the result of Clone, so orientation preparation does not act on the
    ''' list entry itself. When _next_node_is_special returns True, neither the current node nor the
    ''' one after it is installed. For example, if that holds at the second node of A,B,C,D, then B
    ''' and C are skipped and only A and D are installed. For the first node the Bridge test comes
    ''' before the special test, while inside the loop it comes after.
    ''' </summary>
    Protected Overridable Sub _initialize_external_devices_internal(ByVal _list As LinkedList(Of BaseShape), ByVal _in_index As UInt32, ByVal _side As FeederSide)
        Dim node As LinkedListNode(Of BaseShape) = _list.First
        Dim atom As BaseShape
        If node IsNot Nothing Then
            If TypeOf node.Value Is Bridge = False Or _initialize_bridge() Then
                If _next_node_is_special(node) = True Then
                    node = node.Next
                Else
                    atom = node.Value.Clone
                    Internal._prepare_device_for_orientation(atom, _side)
                    Internal._install_external_device_q(atom, _in_index, _side)
                End If
            End If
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
        ' Runs even for an empty list, unless NoRestore is set.
        If NoRestore = False Then Internal._restore(_in_index, _side)
    End Sub

    ''' <summary>
    ''' Runs only while the circuit lacks at least one of its two lists and the element holds at
    ''' least one, with DevicesAvailable or SaveTemplate set. Both circuit lists are then
    ''' overwritten, even one already present. The element's references and flags are cleared, so a
    ''' later call finds nothing to move.
    ''' </summary>
    Protected Sub _transfer_devices_from_node(ByVal _circuit As CircuitOM)
        Dim el As element = CType(_circuit.TreeNode, element)
        If _circuit.Devices Is Nothing Or _circuit.ExternalDevices Is Nothing Then
            If el._devices IsNot Nothing OrElse el._external_devices IsNot Nothing Then
                If el.DevicesAvailable OrElse el.SaveTemplate Then
                    _circuit.Devices = el._devices
                    _circuit.ExternalDevices = el._external_devices
                    el._devices = Nothing : el._external_devices = Nothing
                    el.DevicesAvailable = False : el.SaveTemplate = False : el.__UnderRevitRecriation = False
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub _InitializeDevices(ByVal _circuit As CircuitOM, ByVal _in_index As UInt32, ByVal _side As FeederSide)
        Dim t_devices As LinkedList(Of BaseShape)
        Dim el As element = CType(_circuit.TreeNode, element)
        ' Must come first, since the lists read below may only exist on the element until this
        ' transfer.
        _transfer_devices_from_node(_circuit)
        If _circuit.Devices IsNot Nothing Then
            For i As Integer = 0 To _circuit.Devices.Length - 1
                t_devices = _circuit.Devices(i)
                ' The array position i is passed along, so each internal list is installed under
                ' its own index.
                _initialize_devices_internal(t_devices, _in_index, i, _side)
            Next
        End If
        If _circuit.ExternalDevices IsNot Nothing Then
            t_devices = _circuit.ExternalDevices
            _initialize_external_devices_internal(t_devices, _in_index, _side)
        End If
    End Sub

    Public Overrides Sub InitializeDevices(ByVal u As UInt32, ByVal obj As CircuitOM)
        Dim sb As SwitchBoardOM = TryCast(obj, SwitchBoardOM)
        ' A switchboard still flagged for installation forces installation even while copying or
        ' when NoInstallDevices is set.
        Dim cond As Boolean = sb IsNot Nothing AndAlso sb.RequiresDevicesInstallation

        If Not (Copying Or NoInstallDevices) Or cond Then
            Dim in_index As UInt32 = _internal_index(u), side As FeederSide
            ' Side One when _internal_index maps u to itself; any other mapping gives side Two.
            If in_index = u Then
                side = FeederSide.One
            Else
                side = FeederSide.Two
            End If

            _InitializeDevices(obj, in_index, side)

            ' Clearing the lists and the flag keeps a repeated call from installing the same
            ' devices again.
            obj.Devices = Nothing : obj.ExternalDevices = Nothing
            obj.RequiresDevicesInstallation = False

            If cond Then _check_reset(u) 'Resetting the devices. 
        End If
    End Sub

    Protected Function _condition_for_make_visible(ByVal obj As CircuitOM)
        ' Groups are never made visible. Other circuits qualify if _hidden_for_normal_mode equals
        ' its default value or display is forced.
        Return Not TypeOf obj Is GroupOM AndAlso (obj._hidden_for_normal_mode = Nothing OrElse obj._forced_display = True)
    End Function

    Protected Sub _not_compacted_mode_pre_op_alt_internal(ByVal obj As CircuitOM)
        If _condition_for_make_visible(obj) Then
            obj._make_visible()
        End If
    End Sub


    Public Overridable Sub CircuitAddedHandler(ByVal u As UInt32, ByVal obj As CircuitOM, ByVal _container As BasicContainer(Of CircuitOM))
        _circuit_added_handler_pre_op_two(u, obj)
        InitializeDevices(u, obj)
        ResetConnectionsHandler(u, obj)
    End Sub

    ''' <summary>
    ''' Matches the three-argument handler shape and forwards to the two-argument overload, ignoring
    ''' the container.
    ''' </summary>
    Public Overridable Sub ResetConnectionsHandler(ByVal u As UInt32, ByVal obj As CircuitOM, ByVal _container As BasicContainer(Of CircuitOM))
        ResetConnectionsHandler(u, obj)
    End Sub

    Public Overridable Sub AllSwitchboardsAddedHandler(ByVal u As UInt32, ByVal obj As CircuitOM, ByVal _container As BasicContainer(Of CircuitOM))
        ' Regrow runs only in compacted mode while Copying holds its default value, and always
        ' before connections are reset.
        If CompactedMode And Copying = Nothing Then Regrow()
        ResetConnectionsHandler(u, obj)
    End Sub

    ''' <summary>
    ''' Each non-switchboard adds 1, and each switchboard adds the count of its managed pairs for
    ''' this layout. For example, two plain circuits plus a switchboard with 3 pairs give 5. An
    ''' empty input gives 0.
    ''' </summary>
    Protected Function _obtain_lower_modules_internal(ByVal _managed_dbs As IEnumerable(Of CircuitOM))
        Dim _ref_lower_modules As Int32 = Nothing, _manager As SwitchBoardOM
        For Each atom In _managed_dbs
            _manager = TryCast(atom, SwitchBoardOM)
            If _manager Is Nothing Then
                _ref_lower_modules += 1 'The final circuit counts.
            Else
                _ref_lower_modules += _manager._obtain_managed_pairs(Me, False).Count
            End If
        Next
        Return _ref_lower_modules
    End Function

#End Region

#Region "Properties"

    <Runtime.CompilerServices.IndexerName("_func_draw_conductor_groups")> Public Overrides ReadOnly Property _
        _func_draw_conductor_groups( _
        Optional ByVal _side As FeederSide = FeederSide.One) _
        As System.Action(Of System.Collections.Generic.IEnumerable(Of CircuitOM), _
        PelmeRa.Primitives.LayoutOM, _
        PelmeRa.Primitives.LayoutOM, _
        Double, Double, PelmeRa.Primitives.CircuitOM)
        Get

            ' The same drawing routine is returned whatever _side is given.
            Return AddressOf _pdraw_conductor_groups
        End Get
    End Property


#End Region


End Class

#End Region

End Namespace
