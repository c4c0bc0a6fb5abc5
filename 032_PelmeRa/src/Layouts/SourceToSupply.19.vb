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
    <Serializable()>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Control"

        ''' <summary>
        ''' Boards that are not central do their own base update and then hand over to the central
        ''' board, so the chain is laid out from one place. With no central board nothing is
        ''' updated.
        ''' </summary>
        Public Overrides Sub Update()
            Dim _sb As SwitchBoardOM = _obtain_central_switchboard()

            If _sb Is Nothing Then Exit Sub

            If _sb Is Me Then
                _update_internal()
            Else
                MyBase.Update()
                _sb.Update()
            End If

        End Sub

#End Region

#Region "Box Displacement"

        Public Overrides Sub BoxDisplacement(gp As MiviTro.Geometry.gPoint)
            ' Only the active switchboard moves, and undo for group boxes is prepared before the
            ' move.
            If _active_switchboard Then
                _check_undo_groupboxes()
                MyBase.BoxDisplacement(gp)
            End If
        End Sub

#End Region

#Region "Clone"

        Public Overrides Function clone() As ExposedOM
            Return New SourceToSupply(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function

        Public Overridable Function clone_for_new_supply() As ExposedLayoutOM
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, InitializationMethod.New_Supply)
        End Function

        Public Function clone_with_supplies(group As vdGroup, switchboards As ContainerType, supplies As ContainerType, supplies_indices() As Object, layout_manager As Ptr(Of LayoutOM), layout_manager_index As Ptr(Of Integer), layout_manager_supply_index As Ptr(Of Integer), active_supply As Ptr(Of LayoutOM), active_supply_index As Ptr(Of Integer), closed As Ptr(Of Boolean)) As Object
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, group, switchboards, supplies, supplies_indices, layout_manager, layout_manager_index, layout_manager_supply_index, active_supply, active_supply_index, closed)
        End Function

        Public Function clone_with_supplies() As Object Implements SwitchBoardOM.clone_with_supplies
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, InitializationMethod.Cp_New_Supplies)
        End Function

        Public Overrides Function clone_with_treenode() As CircuitOM
            Dim _kli As CircuitOM = clone_with_supplies()

            Dim _arr As GroupOM = CType(CType(_kli, SourceToSupply(Of SourceType, ContainerType)).Supplies(ActiveSupplyIndex), GroupOM)

            Dim _clone_node As TreeNode = Nothing
            ' The clone and its tree node are linked both ways before the tree node collection is
            ' rebuilt.
            _obtain_tree_view.NeedCopyDistributionCircuit(TreeNode, _clone_node)

            _kli.TreeNode = _clone_node
            _clone_node.ExtendedTag = _kli

            _recreate_tree_node_collection()

            Return _kli
        End Function

#End Region

#Region "Connections"

        ''' <summary>
        ''' Empty switchboard slots are skipped. Side Two connections for the phase are reset on
        ''' every linked board.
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

        ''' <summary>
        ''' A board whose active switchboard is this board's active neighbour always counts as a
        ''' clear way.
        ''' </summary>
        Public Overrides Function _condition_for_clear_way(_kc As CircuitOM) As Boolean
            Dim _swb As SwitchBoardOM = TryCast(_kc, SwitchBoardOM)
            If _swb IsNot Nothing Then
                If _swb.ActiveSwitchboard Is _get_active_next() OrElse _swb.ActiveSwitchboard Is _get_active_previous() Then
                    Return True
                End If
            End If
            Return _kc Is Nothing OrElse _way_not_shown(_kc, CompactedMode)
        End Function

#End Region

#Region "Way Management"

        Public Overrides Sub _ways_repositioned_handler(who As LinearArrangement, feeder As DeviceManager, idx As Integer, side As FeederSide)
            _check_undo()
            If side = FeederSide.One Then
                _ways_repositioned(Algo._bottom, who, feeder, idx, 0, FeederSide.One)
            ElseIf side = FeederSide.Two Then
                _ways_repositioned_power_supply(Algo._top, who, feeder, idx)
            End If
        End Sub

        Protected Overrides Sub _reset_external_connection(feeder As DeviceManager, idx As UInteger, Optional _index_offset As UInteger = 0, Optional side As FeederSide = FeederSide.One)
            _check_undo()

            ' Side One keeps the base behaviour. Only side Two, the supply side, is handled here.
            If side = FeederSide.One Then
                MyBase._reset_external_connection(feeder, idx, _index_offset, FeederSide.One)
                Exit Sub
            End If

            Dim _reg As Object = _find_element_from_way(idx, 0, _supplies)

            ' With no supply element at this way there is nothing to connect.
            If _reg Is Nothing Then Exit Sub

            Dim _external_connection As gPoint, _mid_p As gPoint

            If Not _single_ph() Then

                ' Three-phase ways attach the external device at the midpoint of connections idx
                ' to idx + 2. A single phase attaches it at the internal connection.
                Dim _con(2) As gPoint
                For k = 0 To 2
                    _con(k) = feeder.Connection(idx + k, side)
                Next

                _midpoint(_mid_p, _external_connection, _con)

                feeder._external_device_connection(idx, _external_connection, side)
            Else
                feeder._external_device_connection(idx, feeder.ConnectionInternal(idx, side), side)
            End If

            feeder._reposition_external_devices(idx, side)


        End Sub

        Protected Overridable Sub _ways_repositioned_power_supply(_r As Algo.Relative, who As LinearArrangement, feeder As DeviceManager, idx As UInteger)

            Dim _reg As Object

            Dim xa As Double
            Dim _number_of_ways As UInteger
            Dim _same_orientation_function As Func(Of gPoint, gPoint, Integer)
            Dim _main_node As gPoint, _current_node As gPoint, _len As Double
            Dim _new_cable As ConductorExtension, _new_bridge As Bridge
            Dim _node As gPoint, _direction As gPoint
            Dim side As FeederSide = FeederSide.Two

            ' Without a ways container no extensions or bridges are drawn. Only the external
            ' device connections on side Two are reset.
            If Not TypeOf (_supplies) Is WaysContainer(Of CircuitOM) Then

                feeder._reset_connections_external_devices(idx, FeederSide.Two)

                Exit Sub

            End If

            ' Floating elements are left alone. This check comes before _check_undo, so no undo
            ' step is recorded for them.
            If TypeOf (TreeNode) Is element Then
                If CType(TreeNode, element).Floating Then
                    Exit Sub
                End If
            End If


            _check_undo()

            Dim xb As Double
            ' xa and xb are _r's projections of 1 onto X and Y. Below they act as weights, so
            ' lengths count only the axis the layout runs along.
            xa = _r.ProjectX(1D)
            xb = _r.ProjectY(1D)

            _number_of_ways = feeder._number_of_ways(side)
            ' who._ways is rebuilt with one slot per way, but only slot idx is filled here.
            who._ways = New gPoint(_number_of_ways - 1)() {}

            _reg = _find_element_from_way(idx, 0, _supplies)

            If _reg Is Nothing Then
                Exit Sub
            End If

            Dim _NN2 As UInteger

            ' One conductor for a single phase, three for RST. The way covers connections idx to
            ' idx + _NN2 - 1.
            Select Case Phase
                Case Phase.R, Phase.S, Phase.T
                    _NN2 = 1
                Case Phase.RST
                    _NN2 = 3
            End Select

            who._ways(idx) = New gPoint(_NN2 - 1) {}
            For k1 As Integer = 0 To _NN2 - 1
                who._ways(idx)(k1) = who._connections(idx + k1)
            Next

            ' The sign of xa + xb picks whether conductors are compared by x or by y when
            ' searching for the main node.
            If xa + xb < 0 Then
                _same_orientation_function = AddressOf _vector_same_x
            Else
                _same_orientation_function = AddressOf _vector_same_y
            End If

            ' The main node starts at the first conductor and is replaced whenever the comparison
            ' returns 1, leaving the extreme conductor that all extensions reach to.
            _main_node = who._ways(idx)(0)

            For j As Integer = 1 To who._ways(idx).Length - 1
                If _same_orientation_function(who._ways(idx)(j), _main_node) = 1 Then
                    _main_node = who._ways(idx)(j)
                End If
            Next

            For j As Integer = 0 To who._ways(idx).Length - 1
                ' Old extensions are removed first so repeated repositioning never stacks them.
                feeder._remove_conductor_extensions(idx + j, side)
                _current_node = who._ways(idx)(j)
                ' Each extension runs from its conductor to the main node along the layout axis,
                ' plus 0.15. With xa = 0 and xb = 1, a conductor at y = 2 and a main node at y = 4
                ' give |0| + |1 * (2 - 4)| + 0.15 = 2.15. The main node's own conductor gets 0.15.
                _len = Math.Abs(xa * (_current_node.x - _main_node.x)) + Math.Abs(xb * (_current_node.y - _main_node.y))
                _len += 0.15
                _new_cable = New ConductorExtension(_len)

                If TypeOf feeder Is CustomFeeder Then
                    _new_cable._pen_vdcolor = CType(CType(feeder, CustomFeeder)._pen_vdcolor.Clone, vdObjects.vdColor)
                End If

                _new_cable._layout_dependents_figure(Algo._bottom)

                feeder._extension_connection(idx + j, New gPoint(_current_node), side)
                feeder.install_conductor_extension(_new_cable, idx + j, side)
            Next

            _len = 0

            ' Bridge centre and span by conductor count: one conductor gives its own point and a
            ' zero span, two give their midpoint, and three give the middle conductor spanning
            ' outer to outer.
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
            ' The previous bridge is removed before the new one is installed at way idx.
            feeder._remove_bridge(idx, side)
            ' The bridge sits 0.15 past the main node, the same margin added to every extension,
            ' so it lands at their ends. Its length is the spread across the other axis: with xa =
            ' 0 and conductors at x = 1, 2, 3, it is centred at x = 2 with length |1 - 3| = 2.
            If xa = 0 Then
                feeder._external_device_connection(idx, New gPoint(_node.x, _main_node.y + _r.ProjectY(0.15D)), side)
                _len = Math.Abs(_direction.x)
            Else
                feeder._external_device_connection(idx, New gPoint(_main_node.x + _r.ProjectX(0.15D), _node.y, 0), side)
                _len = Math.Abs(_direction.y)
            End If

            ' A single conductor yields a zero span, so the length is kept above zero before the
            ' bridge is built.
            _len = Math.Max(_len, 0.000001)
            _new_bridge = New Bridge(_len)

            If TypeOf feeder Is CustomFeeder Then
                _new_bridge._pen_vdcolor = CType(CType(feeder, CustomFeeder)._pen_vdcolor.Clone, vdObjects.vdColor)
            End If

            _new_bridge._layout_dependents_figure(Algo._bottom)

            feeder._install_external_device_at(_new_bridge, idx, 0, side)
        End Sub

        Public Overrides Function _off_r(Of R, D)() As gPoint
            Return _off_pair(Of R, D)(Orientation2, MirroredOrientation)
        End Function

#End Region

#Region "SubstationPanelOM"

        ''' <summary>
        ''' Devices are removed at the internal index and side mapped from u, for the removed
        ''' board's phase, before the remaining ways shift down.
        ''' </summary>
        Public Sub _switchboard_removed_handler(u As UInteger, _switchboard As CircuitOM)

            Dim _internal_idx As UInteger
            Dim _feeder_side As FeederSide
            _internal_idx = _internal_index(u)
            _feeder_side = _side(u)
            RemoveAllDevices(_internal_idx, _switchboard.Phase, _feeder_side)
            _shift_down()

        End Sub

        Public Overrides Sub CircuitAddedHandler(u As UInteger, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            _circuit_added_handler_pre_op_one(u, obj)
            MyBase.InitializeDevices(u, obj)
        End Sub

        ''' <summary>
        ''' Returns False when there is no active supply or it is not a direct neighbour of the
        ''' other board, so the caller falls back to copying devices per conductor. An empty coupled
        ''' list still returns True.
        ''' </summary>
        Protected Overridable Function _copy_coupled_devices_active_supply(_other_switchboard As SwitchBoardOM) As Boolean
            Dim _supply As LayoutOM = _other_switchboard.ActiveSupply

            If _supply Is Nothing Then Return False

            Dim _is_previous As Boolean = _supply Is _other_switchboard._get_previous_switchboard()
            Dim _is_next As Boolean = _supply Is _other_switchboard._get_next_switchboard()

            If Not (_is_previous OrElse _is_next) Then Return False

            Dim _reversible_arrangement As ReversibleArrangement
            ' Coupled devices toward the previous board live in _coupled_devices_a, those toward
            ' the next board in _coupled_devices_b. Only entry 0 is read.
            If _is_previous Then
                _reversible_arrangement = _other_switchboard.Internal._coupled_devices_a
            Else
                _reversible_arrangement = _other_switchboard.Internal._coupled_devices_b
            End If

            Dim _dev_node As LinkedListNode(Of BaseShape) = _reversible_arrangement(0).First
            Dim _t_dev As BaseShape

            If _dev_node Is Nothing Then Return True

            ' Switches are skipped. Every other device is cloned, oriented for side Two and queued
            ' at way 0.
            If Not TypeOf _dev_node.Value Is Switch Then
                _t_dev = _dev_node.Value.Clone
                Internal._prepare_device_for_orientation(_t_dev, FeederSide.Two)
                Internal._install_external_device_q(_t_dev, 0, FeederSide.Two)
            End If

            Do While _dev_node.Next IsNot Nothing

                _dev_node = _dev_node.Next

                If Not TypeOf _dev_node.Value Is Switch Then
                    _t_dev = _dev_node.Value.Clone

                    Internal._prepare_device_for_orientation(_t_dev, FeederSide.Two)
                    Internal._install_external_device_q(_t_dev, 0, FeederSide.Two)
                End If
            Loop

            Return True
        End Function

        Public Sub _copy_switchboard_db_node_post_op(_other_switchboard As SwitchBoardOM)
            _check_undo()
            If Not _copy_coupled_devices_active_supply(_other_switchboard) Then
                Dim _idx2 As Integer = _other_switchboard.ActiveSupplyIndex
                Dim _n2 As UInteger
                If Me.Phase = Phase.RST Then
                    _n2 = 3
                Else
                    _n2 = 1
                End If

                ' A distribution board with _TransformerInverter set copies a single conductor
                ' even when the phase is RST.
                If Group IsNot Nothing AndAlso TypeOf Group Is CircuitOM AndAlso CType(Group, CircuitOM).TreeNode IsNot Nothing AndAlso CType(Group, CircuitOM).TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                    If CType(CType(Group, CircuitOM).TreeNode, DistributionBoard)._TransformerInverter Then _n2 = 1
                End If

                For k1 As Integer = 0 To _n2 - 1
                    Internal._copy_devices_at(_other_switchboard.Internal, _idx2 + k1, k1, FeederSide.Two, FeederSide.Two, True, False, False)
                Next

                ' The switch copied at way 0 is dropped after the per-conductor copy.
                Internal._find_and_remove_switch(0)
            End If

            ' An ActiveSupplyIndex of -1 means no active supply, and the former index is then left
            ' unchanged.
            If _other_switchboard.ActiveSupplyIndex <> -1 Then
                _former_index_from_supply = _other_switchboard.SuppliesIndexes(_other_switchboard.ActiveSupplyIndex)
            End If
        End Sub

        Public Sub _HandlePage(Optional _force As Boolean = False)

            If Not _active_switchboard Then Exit Sub

            Dim x As LayoutOM
            For I As Integer = 0 To _supplies.Length - 1
                x = CType(_supplies(I), LayoutOM)
                If x Is Nothing OrElse TypeOf x Is SingleSourceOM Then Continue For
                If x.Layer IsNot Layer OrElse _force OrElse Untethered Then
                    x._PageCircuitInternal(_switchboards(I))
                Else
                    x._RestoreCircuitInternal(_switchboards(I))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Unlike _HandlePage, this runs on inactive boards too and only ever restores. Forcing
        ''' restores every slot whatever its layer.
        ''' </summary>
        Public Sub _HandleRestore(Optional _force As Boolean = False)
            Dim x As LayoutOM
            For I As Integer = 0 To _supplies.Length - 1
                x = CType(_supplies(I), LayoutOM)
                If x Is Nothing OrElse TypeOf x Is SingleSourceOM Then Continue For
                If x.Layer Is Layer OrElse _force Then
                    x._RestoreCircuitInternal(_switchboards(I))
                End If
            Next

        End Sub

        Protected Sub _handle_untether_for_self()
            _HandlePage(True)
        End Sub

        ''' <summary>
        ''' Walks the next-board chain, applying the untether to each board until a board has no
        ''' next.
        ''' </summary>
        Protected Sub _handle_untether_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_untether_from_right
            If _inclusive Then
                _handle_untether_for_self()
            End If

            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._handle_untether_from_right(True)
            End If
        End Sub

        Protected Sub _handle_untether_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_untether_from_left
            If _inclusive Then
                _handle_untether_for_self()
            End If

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._handle_untether_from_left(True)
            End If
        End Sub

        ''' <summary>
        ''' Neighbours on both sides are handled with the walk excluding this board, which is then
        ''' handled once. Padding and AfterModification run a single time at the end.
        ''' </summary>
        Protected Sub _handle_untether_internal() Implements SwitchBoardOM._handle_untether_internal
            _handle_untether_from_left(False)
            _handle_untether_from_right(False)

            _handle_untether_for_self()

            If LayoutManager IsNot Nothing Then LayoutManager._padding_adjustment_handler()

            AfterModification()
        End Sub

        Protected Sub _handle_tether_for_self()
            _HandleRestore(True)
        End Sub

        Protected Sub _handle_tether_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_tether_from_right
            If _inclusive Then
                _handle_tether_for_self()
            End If

            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._handle_tether_from_right(True)
            End If
        End Sub

        Protected Sub _handle_tether_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._handle_tether_from_left
            If _inclusive Then
                _handle_tether_for_self()
            End If

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._handle_tether_from_left(True)
            End If
        End Sub

        ''' <summary>
        ''' Mirror of the untether sequence, restoring circuits instead of paging them.
        ''' </summary>
        Protected Sub _handle_tether_internal() Implements SwitchBoardOM._handle_tether_internal
            _handle_tether_from_left(False)
            _handle_tether_from_right(False)
            _handle_tether_for_self()

            If LayoutManager IsNot Nothing Then LayoutManager._padding_adjustment_handler()

            AfterModification()
        End Sub

#End Region

#Region "Layer Change"

        ''' <summary>
        ''' Circuits are paged or restored before conductors on other layers are removed. The redraw
        ''' comes last so it sees the final state.
        ''' </summary>
        Protected Sub _after_change_of_layer_for_self() Implements SwitchBoardOM._after_change_of_layer_for_self
            _HandlePage()
            _remove_conductors_other_layers()
            _notify_downstream_switchboards_of_change_of_layer()
            _recreate_db_labels()
            RaiseDrawConductor()
        End Sub

        Protected Sub _after_change_of_layer_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._after_change_of_layer_from_right
            If _inclusive Then
                _after_change_of_layer_for_self()
            End If

            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._after_change_of_layer_from_right(True)
            End If
        End Sub

        Protected Sub _after_change_of_layer_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._after_change_of_layer_from_left
            If _inclusive Then
                _after_change_of_layer_for_self()
            End If

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._after_change_of_layer_from_left(True)
            End If
        End Sub

        Protected Overrides Sub _after_change_of_layer_internal()
            _after_change_of_layer_from_left(False)
            _after_change_of_layer_from_right(False)
            _after_change_of_layer_for_self()
        End Sub

        Public Overrides Sub AfterChangeofLayer(_old_layer As vdLayer)
            ' The flag stops re-entry while the base handler runs, and nothing happens while
            ' _making_layer is set. The flag is cleared afterwards so later layer changes are
            ' handled.
            If Not _after_change_of_layer And Not _making_layer Then
                _after_change_of_layer = True
                MyBase.AfterChangeofLayer(_old_layer)
                _after_change_of_layer = False
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing when the chain ends without a central board.
        ''' </summary>
        Public Function _obtain_central_switchboard_left() As SwitchBoardOM
            If _is_central Then
                Return Me
            ElseIf _previous_switchboard._val IsNot Nothing AndAlso _get_active_previous() IsNot Nothing Then
                Return _get_active_previous()._obtain_central_switchboard_left
            Else
                Return Nothing
            End If
        End Function

        Public Function _obtain_central_switchboard_right() As SwitchBoardOM
            If _is_central Then
                Return Me
            ElseIf _next_switchboard._val IsNot Nothing AndAlso _get_active_next() IsNot Nothing Then
                Return _get_active_next()._obtain_central_switchboard_right
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Searches the previous chain first, then the next chain, and falls back to this board.
        ''' The result is that board's ActiveSwitchboard, not the board itself.
        ''' </summary>
        Public Function _obtain_central_switchboard() As SwitchBoardOM Implements SwitchBoardOM._obtain_central_switchboard

            Dim _sb As SwitchBoardOM = _obtain_central_switchboard_left()

            If _sb Is Nothing Then _sb = _obtain_central_switchboard_right()

            If _sb Is Nothing Then _sb = Me

            Return _sb.ActiveSwitchboard

        End Function

#End Region

#Region "DB"

        ''' <summary>
        ''' Collects side One boards of this board followed by those of every next board, in chain
        ''' order.
        ''' </summary>
        Public Function _obtain_all_dbs_from_right() As List(Of CircuitOM)
            Dim _list As List(Of CircuitOM) = MyBase._obtain_all_dbs(FeederSide.One)
            If _next_switchboard._val IsNot Nothing Then
                _list.AddRange(_get_active_next()._obtain_all_dbs_from_right)
            End If

            Return _list
        End Function

#End Region

    End Class

End Namespace
