' Lays out the conductor extensions and the bridge that join one power-supply way's phase
' conductors on feeder side Two. It also passes tether, untether and layer-change events along a
' chain of linked switchboards. The way method gathers the way's conductor points from the
' arrangement's connections and picks a main node among them. It then gives each conductor an
' extension reaching that node and lays one bridge across their ends, replacing what the feeder
' held there before. Each chain handler runs its own step first when inclusive, then repeats the
' call on the next or previous board with inclusive set, so one call reaches every board in that
' direction.
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Control"


#End Region

#Region "Box Displacement"


#End Region

#Region "Clone"


#End Region

#Region "Connections"

        ''' <summary>
        ''' Resets the side Two connections for phase ph at u on each board in _switchboards. Empty
        ''' slots are skipped, and each entry is cast to this same generic SourceToSupply type
        ''' before use.
        ''' </summary>
        Protected Sub _reset_connections_all_switchboards(u As UInteger, ph As Phase)
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType)
            For i As Integer = 0 To _switchboards.Length - 1
                _switchboard = CType(_switchboards(i), SourceToSupply(Of SourceType, ContainerType))
                If _switchboard IsNot Nothing Then
                    _switchboard._reset_connections_from_phase(u, ph, FeederSide.Two)
                End If
            Next
        End Sub

#End Region

#Region "VectorCompare"


#End Region

#Region "Way Management"


        ''' <summary>
        ''' Rebuilds way idx on side Two: extensions first, because the bridge position depends on
        ''' the main node chosen among them, then the bridge. The old extension or bridge at each
        ''' position is removed before the new one is installed, so calling this again replaces
        ''' figures rather than stacking them.
        ''' </summary>
        Protected Overridable Sub _ways_repositioned_power_supply(_r As Algo.Relative, who As LinearArrangement, feeder As DeviceManager, idx As UInteger)

            Dim _reg As Object

            Dim weightX As Double
            Dim _number_of_ways As UInteger
            Dim _same_orientation_function As Func(Of gPoint, gPoint, Integer)
            Dim _main_node As gPoint, _current_node As gPoint, _len As Double
            Dim _new_cable As ConductorExtension, _new_bridge As Bridge
            Dim _node As gPoint, _direction As gPoint
            Dim side As FeederSide = FeederSide.Two

            ' When supplies are not held in a ways container, no geometry is built and only the
            ' feeder's external device connection at idx is reset.
            If Not TypeOf (_supplies) Is WaysContainer(Of CircuitOM) Then

                feeder._reset_connections_external_devices(idx, FeederSide.Two)

                Exit Sub

            End If

            ' A floating tree node is left untouched, and the undo step below is never reached for
            ' it.
            If TypeOf (TreeNode) Is element Then
                If CType(TreeNode, element).Floating Then
                    Exit Sub
                End If
            End If


            _check_undo()

            Dim weightY As Double
            ' weightX and weightY are _r's projections of 1 onto X and Y. Below they act as weights, so
            ' lengths count only the axis the layout runs along.
            weightX = _r.ProjectX(1D)
            weightY = _r.ProjectY(1D)

            _number_of_ways = feeder._number_of_ways(side)
            ' The whole ways array is replaced with one empty slot per way, so after this call
            ' only slot idx holds points. This happens before the element lookup, so even the
            ' early exit below leaves the array replaced.
            who._ways = New gPoint(_number_of_ways - 1)() {}

            ' When no element is found in the supplies for way idx at position 0, the method stops
            ' without drawing anything.
            _reg = _find_element_from_way(idx, 0, _supplies)

            If _reg Is Nothing Then
                Exit Sub
            End If

            Dim _phase_conductors As UInteger

            ' One conductor for a single phase, three for RST. The way covers connections idx to
            ' idx + _phase_conductors - 1.
            Select Case Phase
                Case Phase.R, Phase.S, Phase.T
                    _phase_conductors = 1
                Case Phase.RST
                    _phase_conductors = 3
            End Select

            ' Connections are read consecutively from idx, so with RST and idx = 3 the way holds
            ' connections 3, 4 and 5.
            who._ways(idx) = New gPoint(_phase_conductors - 1) {}
            For k1 As Integer = 0 To _phase_conductors - 1
                who._ways(idx)(k1) = who._connections(idx + k1)
            Next

            ' The sign of weightX + weightY picks whether conductors are compared by x or by y when
            ' searching for the main node.
            If weightX + weightY < 0 Then
                _same_orientation_function = AddressOf compare_right_down
            Else
                _same_orientation_function = AddressOf compare_top_left
            End If

            _main_node = who._ways(idx)(0)

            ' A conductor replaces the current main node only when the comparer returns 1 against
            ' it, so on a tie the earlier conductor stays main.
            For j As Integer = 1 To who._ways(idx).Length - 1
                If _same_orientation_function(who._ways(idx)(j), _main_node) = 1 Then
                    _main_node = who._ways(idx)(j)
                End If
            Next

            For j As Integer = 0 To who._ways(idx).Length - 1
                ' The old extension at this connection index is removed before the new one is
                ' installed at the same index.
                feeder._remove_conductor_extensions(idx + j, side)
                _current_node = who._ways(idx)(j)
                ' Each extension runs from its conductor to the main node along the layout axis,
                ' plus 0.15. With weightX = 0 and weightY = 1, a conductor at y = 2 and a main node at y = 4
                ' give |0| + |1 * (2 - 4)| + 0.15 = 2.15. The main node's own conductor gets 0.15.
                _len = Math.Abs(weightX * (_current_node.x - _main_node.x)) + Math.Abs(weightY * (_current_node.y - _main_node.y))
                _len += 0.15
                _new_cable = New ConductorExtension(_len)

                If TypeOf feeder Is CustomFeeder Then
                    ' A custom feeder's pen colour is cloned onto the cable so the extension is
                    ' drawn in the feeder's colour.
                    _new_cable._pen_vdcolor = CType(CType(feeder, CustomFeeder)._pen_vdcolor.Clone, vdObjects.vdColor)
                End If

                _new_cable._layout_dependents_figure(Algo._bottom)

                ' The extension is anchored at the conductor's own point, then installed at the
                ' same index and side.
                feeder._extension_connection(idx + j, New gPoint(_current_node), side)
                feeder.install_conductor_extension(_new_cable, idx + j, side)
            Next

            _len = 0

            ' Bridge centre and span depend on the conductor count. One conductor gives its own
            ' point and a zero direction, and two give their midpoint and their difference. Three
            ' give the middle conductor and the first-minus-third difference.
            Select Case who._ways(idx).Length
                Case 1
                    _node = who._ways(idx)(0)
                    _direction = New gPoint()
                Case 2
                    _node = (who._ways(idx)(0) + who._ways(idx)(1)) / 2
                    _direction = who._ways(idx)(0) - who._ways(idx)(1)
                Case 3
                    _node = who._ways(idx)(1)
                    _direction = who._ways(idx)(0) - who._ways(idx)(2)
                Case Else
                    _node = New gPoint()
            End Select
            feeder._remove_bridge(idx, side)
            ' The bridge sits 0.15 past the main node, the same margin added to every extension,
            ' so it lands at their ends. Its length is the spread across the other axis: with weightX =
            ' 0 and conductors at x = 1, 2, 3, it is centred at x = 2 with length |1 - 3| = 2.
            If weightX = 0 Then
                feeder._external_device_connection(idx, New gPoint(_node.x, _main_node.y + _r.ProjectY(0.15D)), side)
                _len = Math.Abs(_direction.x)
            Else
                feeder._external_device_connection(idx, New gPoint(_main_node.x + _r.ProjectX(0.15D), _node.y, 0), side)
                _len = Math.Abs(_direction.y)
            End If

            ' The floor keeps the bridge length positive: a single conductor has a zero direction,
            ' so its bridge gets 0.000001 instead of 0.
            _len = Math.Max(_len, 0.000001)
            _new_bridge = New Bridge(_len)

            If TypeOf feeder Is CustomFeeder Then
                _new_bridge._pen_vdcolor = CType(CType(feeder, CustomFeeder)._pen_vdcolor.Clone, vdObjects.vdColor)
            End If

            _new_bridge._layout_dependents_figure(Algo._bottom)

            ' The bridge goes into slot 0 of way idx's external devices on side Two.
            feeder._install_external_device_at(_new_bridge, idx, 0, side)
        End Sub

#End Region

#Region "SubstationPanelOM"


        ''' <summary>
        ''' The class's own pre-step for the circuit at u runs before the base class initializes
        ''' that circuit's devices.
        ''' </summary>
        Public Overrides Sub CircuitAddedHandler(u As UInteger, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            _circuit_added_handler_pre_op_one(u, obj)
            MyBase.InitializeDevices(u, obj)
        End Sub

        ''' <summary>
        ''' Untethering walks rightward. This board runs its own step only when inclusive. Every
        ''' board further right is reached with inclusive True, and the recursion ends at the board
        ''' that has no next switchboard.
        ''' </summary>
        Protected Sub _handle_untether_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_untether_from_right
            If _inclusive Then
                _handle_untether_for_self()
            End If

            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._handle_untether_from_right(True)
            End If
        End Sub

        ''' <summary>
        ''' Mirrors the rightward walk but follows previous switchboards, so every board to the left
        ''' is untethered.
        ''' </summary>
        Protected Sub _handle_untether_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_untether_from_left
            If _inclusive Then
                _handle_untether_for_self()
            End If

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._handle_untether_from_left(True)
            End If
        End Sub

        ''' <summary>
        ''' Tethering walks rightward in the same pattern as untethering: own step when inclusive,
        ''' then the next board with inclusive True until none is left.
        ''' </summary>
        Protected Sub _handle_tether_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_tether_from_right
            If _inclusive Then
                _handle_tether_for_self()
            End If

            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._handle_tether_from_right(True)
            End If
        End Sub

        ''' <summary>
        ''' Leftward tethering, following previous switchboards until one has none.
        ''' </summary>
        Protected Sub _handle_tether_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_tether_from_left
            If _inclusive Then
                _handle_tether_for_self()
            End If

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._handle_tether_from_left(True)
            End If
        End Sub

#End Region

#Region "Layer Change"


        ''' <summary>
        ''' Propagates the layer-change update rightward. Only the first board can be skipped, by
        ''' passing inclusive False.
        ''' </summary>
        Protected Sub _after_change_of_layer_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._after_change_of_layer_from_right
            If _inclusive Then
                _after_change_of_layer_for_self()
            End If

            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._after_change_of_layer_from_right(True)
            End If
        End Sub

        ''' <summary>
        ''' Propagates the layer-change update leftward through previous switchboards in the same
        ''' pattern.
        ''' </summary>
        Protected Sub _after_change_of_layer_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._after_change_of_layer_from_left
            If _inclusive Then
                _after_change_of_layer_for_self()
            End If

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._after_change_of_layer_from_left(True)
            End If
        End Sub

        ''' <summary>
        ''' The left side is searched first, the right only when that finds nothing, and this board
        ''' is the last resort. The result is then mapped through ActiveSwitchboard, so the returned
        ''' board can differ from the one found.
        ''' </summary>
        Public Function _obtain_central_switchboard() As SwitchBoardOM Implements SwitchBoardOM._obtain_central_switchboard

            Dim _sb As SwitchBoardOM = _obtain_central_switchboard_left()

            If _sb Is Nothing Then _sb = _obtain_central_switchboard_right()

            If _sb Is Nothing Then _sb = Me

            Return _sb.ActiveSwitchboard

        End Function

#End Region

#Region "DB"


#End Region

    End Class

End Namespace
