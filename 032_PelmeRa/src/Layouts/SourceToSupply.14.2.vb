Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports Algo


Namespace Layouts
    <Serializable>
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM

        Public Overridable Function clone_for_new_supply() As ExposedLayoutOM Implements ExposedLayoutOM.clone_for_new_supply
            ' CopyEmpty builds a board with the same settings, while Clone below copies its
            ' contents as well.
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, InitializationMethod.CopyEmpty)
        End Function

        Public Function clone_with_supplies(ByVal group As vdPrimaries.vdGroup, ByVal switchboards As ContainerType, ByVal supplies As ContainerType, ByVal supplies_indices() As Object, ByVal layout_manager As Ptr(Of LayoutOM), ByVal layout_manager_index As Ptr(Of Integer), ByVal layout_manager_supply_index As Ptr(Of Integer), ByVal active_supply As Ptr(Of LayoutOM), ByVal active_supply_index As Ptr(Of Integer), ByVal closed As Ptr(Of Boolean)) As Object Implements ExposedLayoutOM.clone_with_supplies
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, group, switchboards, supplies, supplies_indices, layout_manager, layout_manager_index, layout_manager_supply_index, active_supply, active_supply_index, closed)
        End Function

        Public Function clone_with_supplies() As Object Implements ExposedLayoutOM.clone_with_supplies
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, InitializationMethod.Clone)
        End Function

        Public Overrides Function clone_with_treenode() As Primitives.CircuitOM
            Dim _cmd As Primitives.CircuitOM = clone_with_supplies()
            Dim _ch_switchboard As SourceToSupply(Of SourceType, ContainerType) = _cmd
            Dim _treenode As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim _supply As Primitives.GroupOM = _ch_switchboard.Supplies(ActiveSupplyIndex)
            _obtain_tree_view.NeedCopyDistributionCircuit(TreeNode, _treenode)
            _cmd.TreeNode = _treenode
            ' The new tree node points back to the clone so the tree and the circuit stay linked.
            _treenode.ExtendedTag = _cmd
            _recreate_tree_node_collection()
            Return _cmd
        End Function

        ''' <summary>
        ''' Every chained board gets its side-two connections for the phase reset. Empty slots are
        ''' skipped.
        ''' </summary>
        Protected Sub _reset_connections_all_switchboards(ByVal u As UInteger, ByVal ph As ElectricalOMCommon.Elements.Phase)
            Dim ch As SourceToSupply(Of SourceType, ContainerType)
            For _u As Integer = 0 To _switchboards.Length - 1
                ch = _switchboards(_u)
                If Not ch Is Nothing Then
                    ch._reset_connections_from_phase(u, ph, FeederSide.Two)
                End If
            Next
        End Sub

        ''' <summary>
        ''' A board whose active switchboard is this board's active next or previous neighbour
        ''' always counts as a clear way.
        ''' </summary>
        Public Overrides Function _condition_for_clear_way(ByVal _kc As Primitives.CircuitOM) As Boolean
            Dim _switchboard As SwitchBoardOM = TryCast(_kc, SwitchBoardOM)
            If Not _switchboard Is Nothing AndAlso (_switchboard.ActiveSwitchboard Is _get_active_next() _
            Or _switchboard.ActiveSwitchboard Is _get_active_previous()) Then
                Return True
            Else                                        'reguli pentru compactare/decompactare
                ' A missing circuit is treated as clear.
                If _kc Is Nothing Then Return True
                Return _way_not_shown(_kc, CompactedMode)
            End If
        End Function

        ''' <summary>
        ''' Side one lays out below through the base routine. Side two lays out the supply
        ''' conductors above.
        ''' </summary>
        Public Overrides Sub _ways_repositioned_handler(ByVal who As LinearArrangement, ByVal feeder As DeviceManager, ByVal idx As Integer, ByVal side As FeederSide)
            _check_undo()
            If side = FeederSide.One Then
                _ways_repositioned(Algo._bottom, who, feeder, idx, 0, FeederSide.One)
            ElseIf side = FeederSide.Two Then
                _ways_repositioned_power_supply(Algo._top, who, feeder, idx)
            End If
        End Sub

        Protected Overloads Overrides Sub _reset_external_connection(ByVal feeder As DeviceManager, ByVal idx As UInteger, Optional ByVal _index_offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.One)
            _check_undo()
            If side = FeederSide.One Then
                MyBase._reset_external_connection(feeder, idx, _index_offset, FeederSide.One)
            Else
                Dim _gp As gPoint, _absc As gPoint
                Dim ch As CircuitOM

                ' A way with no supply element has nothing to reposition.
                ch = Groups.Functions._find_element_from_way(idx, 0, _supplies)
                If ch Is Nothing Then Exit Sub
                ' For three phases, the external device attaches at the midpoint of connections
                ' idx to idx + 2. A single phase uses the internal connection point directly.
                If Not _single_ph() Then
                    Dim _gps(2) As gPoint
                    For _u As Integer = 0 To 2
                        _gps(_u) = feeder.Connection(idx + _u, side)
                    Next
                    _midpoint(_absc, _gp, _gps)
                    feeder._external_device_connection(idx, _gp, side)
                Else
                    feeder._external_device_connection(idx, feeder.ConnectionInternal(idx, side), side)
                End If
                feeder._reposition_external_devices(idx, side)
            End If
        End Sub

        Protected Overridable Sub _ways_repositioned_power_supply(ByVal _r As Relative, ByVal who As LinearArrangement, ByVal feeder As DeviceManager, ByVal idx As UInteger)
            Dim ch As CircuitOM
            Dim next_idx As UInteger
            Dim gp As gPoint, gpz As gPoint
            Dim ga As gPoint
            Dim f0 As Double
            Dim _offset As gPoint

            ' Without a ways container there is nothing to align, so only the external devices on
            ' side two are reset.
            If TypeOf _supplies Is WaysContainer(Of CircuitOM) = False Then
                feeder._reset_connections_external_devices(idx, FeederSide.Two)
                Exit Sub
            End If
            ' A floating tree node keeps its own geometry and is not laid out here.
            If TypeOf TreeNode Is ElectricalOMCommon.element Then
                If (TryCast(TreeNode, ElectricalOMCommon.element)).Floating Then Exit Sub
            End If
            _check_undo()
            Dim _xspace As Double = _r._pX(1)
            Dim _ospace As Double = _r._pY(1)
            Dim _s As Func(Of gPoint, gPoint, Integer), _ext As ConductorExtension, _br As Bridge
            Dim _side As FeederSide = FeederSide.Two
            Dim n As UInteger = feeder._number_of_ways(_side)
            Dim _min As Integer = 0


            ' ReDim without Preserve clears every entry. After this call only entry idx holds
            ' points; the other ways are Nothing.
            ReDim who._ways(n - 1)
            ch = Groups.Functions._find_element_from_way(idx, 0, _supplies)
            If ch Is Nothing Then Exit Sub
            ' A single phase uses one connection and ABC uses three consecutive connections
            ' starting at idx.
            Select Case Phase
                Case Phase.A
                    next_idx = 1
                Case Phase.B
                    next_idx = 1
                Case Phase.C
                    next_idx = 1
                Case Phase.ABC
                    next_idx = 3
            End Select
            ReDim who._ways(idx)(next_idx - 1)
            For _u As Integer = 0 To next_idx - 1
                who._ways(idx)(_u) = who._connections(idx + _u)
            Next
            ' This picks which end counts as extreme. When _xspace + _ospace is negative, gp ends
            ' at the point with the largest y; otherwise it ends at the smallest y. On a tie the
            ' earlier point stays.
            If (_xspace + _ospace) < 0 Then
                _s = Function(u, v) If(u.y <= v.y, -1, 1)
            Else
                _s = Function(u, v) If(u.y >= v.y, -1, 1)
            End If
            gp = who._ways(idx)(0)
            For _u As Integer = 1 To who._ways(idx).Length - 1
                If _s(who._ways(idx)(_u), gp) = 1 Then gp = who._ways(idx)(_u)
            Next
            For _u As Integer = 0 To who._ways(idx).Length - 1
                ' Existing extensions are removed first so repeated layouts do not stack them.
                feeder._remove_conductor_extensions(idx + _u, _side)
                gpz = who._ways(idx)(_u)
                ' Each conductor is lengthened by its weighted distance to the extreme point gp,
                ' plus a fixed 0.15, so all conductor ends line up past the farthest one. For
                ' example, with _xspace 0 and _ospace 1, gpz.y = 2 and gp.y = 5 give 0 + 3 + 0.15
                ' = 3.15.
                f0 = (Math.Abs(_xspace * (gpz.x - gp.x)) + Math.Abs(_ospace * (gpz.y - gp.y))) + 0.15

                _ext = New ConductorExtension(f0)
                _ext._layout_dependents_figure(_bottom)
                feeder._extension_connection(idx + _u, New gPoint(gpz), _side)
                feeder.install_conductor_extension(_ext, idx + _u, _side)
            Next
            f0 = 0
            ' The bridge anchor depends on the conductor count. One conductor anchors at itself
            ' with a zero offset. Two anchor at their midpoint, with the offset between them.
            ' Three anchor at the middle one, with the offset spanning the two outer ones.
            Select Case who._ways(idx).Length
                Case 1
                    ga = who._ways(idx)(0)
                    _offset = New gPoint
                Case 2
                    ga = (who._ways(idx)(0) + who._ways(idx)(1)) / 2
                    _offset = who._ways(idx)(0) - who._ways(idx)(1)
                Case 3
                    ga = who._ways(idx)(1)
                    _offset = who._ways(idx)(0) - who._ways(idx)(2)
                Case Else
                    ga = New gPoint
            End Select
            ' The old bridge is removed for the same reason before a new one is installed.
            feeder._remove_bridge(idx, _side)
            ' With no horizontal spacing, the bridge sits 0.15 past gp along y and spans the x
            ' offset. Otherwise it sits 0.15 past gp along x and spans the y offset.
            If _xspace = 0 Then
                feeder._external_device_connection(idx, New gPoint(ga.x, gp.y + _r._pY(0.15)), _side)
                f0 = Math.Abs(_offset.x)
            Else
                feeder._external_device_connection(idx, New gPoint(gp.x + _r._pX(0.15), ga.y, 0), _side)
                f0 = Math.Abs(_offset.y)
            End If
            ' A single conductor has a zero offset, so the bridge width is floored at 0.000001
            ' rather than 0.
            f0 = Math.Max(f0, 0.000001)
            _br = New Bridge(f0)
            _br._layout_dependents_figure(_bottom)
            feeder._install_external_device_at(_br, idx, 0, _side)
        End Sub

        Public Overrides Function _off_r(Of R As Device3Phase, D As Device3Phase)() As gPoint
            Return _off_pair(Of R, D)(T1, T2)
        End Function

        ''' <summary>
        ''' The removed board's devices are cleared from its way before the remaining ways are
        ''' shifted down to close the gap.
        ''' </summary>
        Public Sub _switchboard_removed_handler(u As UInteger, _switchboard As CircuitOM)
            Dim idx As UInteger = _internal_index(u)
            Dim _feeder_side As FeederSide = _side(u)
            RemoveAllDevices(idx, _switchboard.Phase, _feeder_side)
            _shift_down()
        End Sub

        Public Overrides Sub CircuitAddedHandler(u As UInteger, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            _circuit_added_handler_pre_op_one(u, obj)
            MyBase.InitializeDevices(u, obj)
        End Sub

        ''' <summary>
        ''' When the neighbour is fed from its adjacent board, copies that board's coupled devices
        ''' from the first list only, skipping switches. Returns True whenever the neighbour is fed
        ''' from an adjacent board, even if nothing was copied. The caller then skips per-phase
        ''' copying.
        ''' </summary>
        Protected Overridable Function _copy_coupled_devices_active_supply(_other_switchboard As SwitchBoardOM) As Boolean
            Dim _prev_next_supply As LayoutOM = _other_switchboard.ActiveSupply
            If Not _prev_next_supply Is Nothing Then
                Dim left As Boolean = _prev_next_supply Is _other_switchboard._get_previous_switchboard
                Dim right As Boolean = _prev_next_supply Is _other_switchboard._get_next_switchboard
                If left Or right Then
                    Dim list As System.Collections.Generic.LinkedList(Of BaseShape)
                    Dim _arrangement As ReversibleArrangement
                    If left Then
                        _arrangement = _other_switchboard.Internal._coupled_devices_a
                    Else
                        _arrangement = _other_switchboard.Internal._coupled_devices_b
                    End If
                    list = _arrangement.ElementAtOrDefault(0)
                    Dim _dev As BaseShape
                    Dim _node As System.Collections.Generic.LinkedListNode(Of BaseShape) = list.First
                    If Not _node Is Nothing Then
                        If TryCast(_node.Value, Switch) Is Nothing Then
                            _dev = _node.Value.Clone
                            Internal._prepare_device_for_orientation(_dev, FeederSide.Two)
                            Internal._install_external_device_q(_dev, 0, FeederSide.Two)
                        End If
                        Do While Not _node.Next Is Nothing
                            _node = _node.Next
                            If TryCast(_node.Value, Switch) Is Nothing Then
                                _dev = _node.Value.Clone
                                Internal._prepare_device_for_orientation(_dev, FeederSide.Two)
                                Internal._install_external_device_q(_dev, 0, FeederSide.Two)
                            End If
                        Loop
                    End If
                    Return True
                End If
            End If
            Return False
        End Function

        Public Sub _copy_switchboard_db_node_post_op(_other_switchboard As SwitchBoardOM)
            _check_undo()
            ' As a fallback, one device column per phase is copied from the neighbour's active
            ' supply way. A transformer or inverter node forces a single column.
            If Not _copy_coupled_devices_active_supply(_other_switchboard) Then 'for now we leave out the decision maker when we copy the transformer to save headaches
                Dim _idx As Integer = _other_switchboard.ActiveSupplyIndex
                Dim n_devic As UInteger
                If Me.Phase = Phase.ABC Then
                    n_devic = 3
                Else
                    n_devic = 1
                End If
                If Not Group Is Nothing AndAlso TypeOf Group Is CircuitOM Then
                    If Not TryCast(Group, CircuitOM).TreeNode Is Nothing Then
                        If TryCast(Group, CircuitOM).TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Transformatoare_Invertoare Then
                            If TryCast(TryCast(Group, CircuitOM).TreeNode, ElectricalOMCommon.db)._TransformerInverter Then
                                n_devic = 1
                            End If
                        End If
                    End If
                End If
                For n As Integer = 0 To n_devic - 1
                    With _other_switchboard
                        Internal._copy_devices_at(.Internal, _idx + n, n, FeederSide.Two, FeederSide.Two, True, False, False)
                    End With
                Next
                ' The switch copied at position 0 is dropped after copying.
                Internal._find_and_remove_switch(0)
            End If
            ' -1 means the neighbour has no active supply, so the former index is kept.
            If Not _other_switchboard.ActiveSupplyIndex = -1 Then
                _former_index_from_supply = _other_switchboard.SuppliesIndexes(_other_switchboard.ActiveSupplyIndex)
            End If
        End Sub

        ''' <summary>
        ''' Only the active switchboard pages. _supplies and _switchboards are indexed in parallel.
        ''' Single-source supplies are never paged or restored. A supply is paged when it is on
        ''' another layer, when forced, or when this board is untethered, and restored otherwise.
        ''' </summary>
        Public Sub _HandlePage(Optional ByVal _force As Boolean = False)
            If Not _active_switchboard Then Exit Sub
            Dim ch As LayoutOM
            For _u As Integer = 0 To _supplies.Length - 1
                ch = _supplies(_u)
                If Not ch Is Nothing AndAlso TryCast(ch, SingleSourceOM) Is Nothing Then
                    If ch.Layer IsNot Layer OrElse _force OrElse Untethered Then
                        ch._PageCircuitInternal(_switchboards(_u))
                    Else
                        ch._RestoreCircuitInternal(_switchboards(_u))
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Restore never pages. A supply on the same layer, or any supply when forced, is restored.
        ''' </summary>
        Public Sub _HandleRestore(Optional ByVal _force As Boolean = False)
            Dim ch As LayoutOM
            For _u As Integer = 0 To _supplies.Length - 1
                ch = _supplies(_u)
                If Not ch Is Nothing AndAlso TryCast(ch, SingleSourceOM) Is Nothing Then
                    If ch.Layer Is Layer Or _force Then
                        ch._RestoreCircuitInternal(_switchboards(_u))
                    End If
                End If
            Next
        End Sub

        Protected Sub _handle_untether_for_self()
            _HandlePage(True)
        End Sub

        Protected Sub _handle_untether_from_right(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _handle_untether_for_self()
            End If
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._handle_untether_from_right(True)
            End If
        End Sub

        Private Sub _handle_untether_from_right2(_inclusive As Boolean) Implements SwitchBoardOM._handle_untether_from_right
            _handle_untether_from_right(_inclusive)
        End Sub

        Protected Sub _handle_untether_from_left(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _handle_untether_for_self()
            End If
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._handle_untether_from_left(True)
            End If
        End Sub

        Private Sub _handle_untether_from_left2(_inclusive As Boolean) Implements SwitchBoardOM._handle_untether_from_left
            _handle_untether_from_left(_inclusive)
        End Sub

        ''' <summary>
        ''' Both chains are walked exclusive of this board, then this board is untethered. Padding
        ''' and AfterModification run once, after the whole chain.
        ''' </summary>
        Protected Sub _handle_untether_internal()
            _handle_untether_from_left(False)
            _handle_untether_from_right(False)
            _handle_untether_for_self()
            If Not LayoutManager Is Nothing Then LayoutManager._padding_adjustment_handler()
            AfterModification()
        End Sub

        Private Sub _handle_untether_internal2() Implements SwitchBoardOM._handle_untether_internal
            _handle_untether_internal()
        End Sub

        Protected Sub _handle_tether_for_self()
            _HandleRestore(True)
        End Sub

        Protected Sub _handle_tether_from_right(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _handle_tether_for_self()
            End If
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._handle_tether_from_right(True)
            End If
        End Sub

        Private Sub _handle_tether_from_right2(_inclusive As Boolean) Implements SwitchBoardOM._handle_tether_from_right
            _handle_tether_from_right(_inclusive)
        End Sub

        Protected Sub _handle_tether_from_left(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _handle_tether_for_self()
            End If
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._handle_tether_from_left(True)
            End If
        End Sub

        Private Sub _handle_tether_from_left2(_inclusive As Boolean) Implements SwitchBoardOM._handle_tether_from_left
            _handle_tether_from_left(_inclusive)
        End Sub

        ''' <summary>
        ''' This mirrors untethering: both chains are tethered first, then this board, then one
        ''' padding pass.
        ''' </summary>
        Protected Sub _handle_tether_internal()
            _handle_tether_from_left(False)
            _handle_tether_from_right(False)
            _handle_tether_for_self()
            If Not LayoutManager Is Nothing Then LayoutManager._padding_adjustment_handler()
            AfterModification()
        End Sub

        Private Sub _handle_tether_internal2() Implements SwitchBoardOM._handle_tether_internal
            _handle_tether_internal()
        End Sub

        ''' <summary>
        ''' Order matters: paging first decides which supplies are shown. Conductors on other layers
        ''' are then removed before downstream boards are told of the change. Labels and conductors
        ''' are redrawn last.
        ''' </summary>
        Protected Sub _after_change_of_layer_for_self()
            _HandlePage(False)
            _remove_conductors_other_layers()
            _notify_downstream_switchboards_of_change_of_layer()

            _recreate_db_labels()
            RaiseDrawConductor()
        End Sub

        Private Sub _after_change_of_layer_for_self2() Implements SwitchBoardOM._after_change_of_layer_for_self
            _after_change_of_layer_for_self()
        End Sub

        Protected Sub _after_change_of_layer_from_right(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _after_change_of_layer_for_self()
            End If
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._after_change_of_layer_from_right(True)
            End If
        End Sub

        Private Sub _after_change_of_layer_from_right2(_inclusive As Boolean) Implements SwitchBoardOM._after_change_of_layer_from_right
            _after_change_of_layer_from_right(_inclusive)
        End Sub

        Protected Sub _after_change_of_layer_from_left(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _after_change_of_layer_for_self()
            End If
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._after_change_of_layer_from_left(True)
            End If
        End Sub

        Private Sub _after_change_of_layer_from_left2(_inclusive As Boolean) Implements SwitchBoardOM._after_change_of_layer_from_left
            _after_change_of_layer_from_left(_inclusive)
        End Sub

        ''' <summary>
        ''' Neighbours are processed with inclusive False, so this board runs exactly once, after
        ''' both sides.
        ''' </summary>
        Protected Overrides Sub _after_change_of_layer_internal()
            _after_change_of_layer_from_left(False)
            _after_change_of_layer_from_right(False)
            _after_change_of_layer_for_self()
        End Sub

        ''' <summary>
        ''' This is a re-entrancy guard. Chain propagation can lead back here, and the flag makes
        ''' nested calls no-ops until the base call returns. The flag also blocks the call while a
        ''' layer is being made.
        ''' </summary>
        Public Overrides Sub AfterChangeofLayer(ByVal _old_layer As vdPrimaries.vdLayer)
            If Not _after_change_of_layer And Not _making_layer Then
                _after_change_of_layer = True
                MyBase.AfterChangeofLayer(_old_layer)
                _after_change_of_layer = False
            End If
        End Sub

        ''' <summary>
        ''' Walks left through active previous boards until a central board is found. Returns
        ''' Nothing if the chain ends first.
        ''' </summary>
        Public Function _obtain_central_switchboard_left() As SwitchBoardOM
            If _is_central Then
                Return Me
            Else
                If Not _previous_switchboard._val Is Nothing AndAlso Not _get_active_previous() Is Nothing Then
                    Return _get_active_previous()._obtain_central_switchboard_left()
                Else
                    Return Nothing
                End If
            End If
        End Function

        Public Function _obtain_central_switchboard_right() As SwitchBoardOM
            If _is_central Then
                Return Me
            Else
                If Not _next_switchboard._val Is Nothing AndAlso Not _get_active_next() Is Nothing Then
                    Return _get_active_next()._obtain_central_switchboard_right()
                Else
                    Return Nothing
                End If
            End If
        End Function

        ''' <summary>
        ''' The left side is searched first, then the right. This board is the fallback. The result
        ''' is always the found board's ActiveSwitchboard.
        ''' </summary>
        Public Function _obtain_central_switchboard() As SwitchBoardOM
            Dim _central_switchboard As SwitchBoardOM
            _central_switchboard = _obtain_central_switchboard_left()
            If _central_switchboard Is Nothing Then
                _central_switchboard = _obtain_central_switchboard_right()
            End If
            If _central_switchboard Is Nothing Then _central_switchboard = Me
            Return _central_switchboard.ActiveSwitchboard
        End Function

        ''' <summary>
        ''' Right-hand boards are appended, so the list runs from this board rightwards.
        ''' </summary>
        Public Function _obtain_all_dbs_from_right() As System.Collections.Generic.List(Of CircuitOM)
            Dim _s As System.Collections.Generic.List(Of CircuitOM) =
                CType(MyBase._obtain_all_dbs(FeederSide.One), System.Collections.Generic.List(Of CircuitOM))
            If Not _next_switchboard._val Is Nothing Then
                _s.AddRange(_get_active_next._obtain_all_dbs_from_right())
            End If
            Return _s
        End Function

        ''' <summary>
        ''' Left-hand boards are inserted at the front, so the list stays in left-to-right order.
        ''' Previous boards always include their downstream boards.
        ''' </summary>
        Public Function _obtain_all_dbs_from_left(Optional _include_downstream As Boolean = True) As System.Collections.Generic.List(Of CircuitOM)
            Dim _s As System.Collections.Generic.List(Of CircuitOM)
            If _include_downstream Then
                _s = CType(MyBase._obtain_all_dbs(FeederSide.One), System.Collections.Generic.List(Of CircuitOM))
            Else
                _s = New System.Collections.Generic.List(Of CircuitOM)
            End If
            If Not _previous_switchboard._val Is Nothing Then
                _s.InsertRange(0, _get_active_previous._obtain_all_dbs_from_left(True))
            End If
            Return _s
        End Function

        ''' <summary>
        ''' Pairs gathered so far are placed before this board's own pairs. The combined list is
        ''' handed on to the next board through _pairs.
        ''' </summary>
        Public Function _obtain_managed_dbs_from_right(ByRef _pairs As System.Collections.Generic.List(Of Triplet), Optional ByVal _inclusive As Boolean = False) As System.Collections.Generic.List(Of CircuitOM)
            Dim _s As System.Collections.Generic.List(Of CircuitOM)
            Dim _p As System.Collections.Generic.List(Of Triplet) = Nothing
            _s = CType(MyBase._obtain_managed_dbs(_p, FeederSide.One, _inclusive), System.Collections.Generic.List(Of CircuitOM))
            If Not _pairs Is Nothing Then
                _p.InsertRange(0, _pairs)
            End If
            _pairs = _p

            If Not _next_switchboard._val Is Nothing Then
                _s.AddRange(_get_active_next._obtain_managed_dbs_from_right(_pairs, _inclusive))
            End If
            Return _s
        End Function

        ''' <summary>
        ''' Without downstream, this board adds no circuits or pairs but the chain is still walked.
        ''' Incoming pairs are appended after this board's own pairs.
        ''' </summary>
        Protected Function _obtain_managed_dbs_from_left(ByRef _pairs As System.Collections.Generic.List(Of Triplet), Optional ByVal _inclusive As Boolean = False, Optional _include_downstream As Boolean = True) As System.Collections.Generic.List(Of CircuitOM)
            Dim _s As System.Collections.Generic.List(Of CircuitOM)
            Dim _p As System.Collections.Generic.List(Of Triplet) = Nothing
            If _include_downstream Then
                _s = CType(MyBase._obtain_managed_dbs(_p, FeederSide.One, _inclusive), System.Collections.Generic.List(Of CircuitOM))
            Else
                _s = New System.Collections.Generic.List(Of CircuitOM)
                _p = New Generic.List(Of Triplet)
            End If
            If Not _pairs Is Nothing Then
                _p.AddRange(_pairs)
            End If
            _pairs = _p

            If Not _previous_switchboard._val Is Nothing Then
                _s.InsertRange(0, _get_active_previous._obtain_managed_dbs_from_left(_pairs, _inclusive, True))
            End If
            Return _s
        End Function

        Private Function _obtain_managed_dbs_from_left2(ByRef _pairs As List(Of Triplet), _inclusive As Boolean, _include_downstream As Boolean) As List(Of CircuitOM) Implements SwitchBoardOM._obtain_managed_dbs_from_left
            Return _obtain_managed_dbs_from_left(_pairs, _inclusive, _include_downstream)
        End Function
    End Class
End Namespace
