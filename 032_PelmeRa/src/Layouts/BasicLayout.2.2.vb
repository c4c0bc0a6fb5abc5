Option Explicit On
Imports System.Math
Imports System.Runtime.Serialization
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Collections.Immutable

Namespace Layouts

    <Serializable>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM, ISerializable

        ''' <summary>
        ''' Removes the junction box node between this layout and the circuit under it, puts the
        ''' box's first child node back in the box's place and returns that child's circuit. Returns
        ''' Nothing when _can_remove_jb_between refuses.
        ''' </summary>
        Public Function _remove_jb_between(jb_node As db) As CircuitOM
            If _can_remove_jb_between(jb_node) Then
                _check_undo()
                Dim rootContainer = _obtain_root_container()
                Dim jb_circuit As CircuitOM = jb_node.ExtendedTag
                Dim jb_layout As LayoutOM = jb_circuit
                Dim first_node As element = jb_node.Nodes(0)
                Dim second_circuit As CircuitOM = first_node.ExtendedTag
                Dim second_layout As LayoutOM = TryCast(second_circuit, LayoutOM)
                Dim idx = _index_of(jb_circuit)
                ' This is the number of slots carried over from the junction box: one when the
                ' child node's type is 1, three otherwise.
                Dim how_many = If(first_node.type = 1, 1, 3)
                ' The box's position is taken before the nodes are detached, so the child is
                ' reinserted exactly where the box was.
                Dim x = jb_node.Index
                Dim unteth As Boolean = second_circuit.IsManualMode
                Dim ext As Boolean = Helper._is_extension(second_circuit)
                ' Membership is read before _remove_group_all_below changes the root container.
                ' eee is True when either circuit was in it.
                Dim exists As Boolean = rootContainer._contains_key(second_circuit) OrElse (second_layout IsNot Nothing AndAlso second_layout.Untethered)
                Dim jb_exists As Boolean = rootContainer._contains_key(jb_circuit)
                Dim eee = If(exists, True, jb_exists)
                ' The child's undo flag is saved here and put back just before returning.
                Dim inp = second_circuit._undo_active
                first_node.RemoveWithCircuit()
                jb_node.RemoveWithCircuit()
                ' After detaching, the child takes over the junction box's protective device and
                ' RCD settings.
                first_node.useCPD = jb_node.useCPD
                first_node.PDSCID = jb_node.PDSCID
                first_node.use_rcd = jb_node.use_rcd
                first_node.RCDId = jb_node.RCDId
                first_node.rcd_classification_type = jb_node.rcd_classification_type
                TreeNode.Nodes.InsertWithCircuit(x, first_node)
                ' The box's first how_many entries are copied before its lists are cleared and the
                ' box is removed. Slots past a list's length stay Nothing and are skipped when the
                ' entries are put back.
                Dim oldList(how_many - 1) As CircuitOM
                Dim oldListSwitchboards(how_many - 1) As CircuitOM
                Dim oldListAllSwitchboards(how_many - 1) As CircuitOM
                For i = 0 To how_many - 1
                    If i < jb_layout.List.Length Then oldList(i) = jb_layout.List.ActualStore(i)
                    If i < jb_layout.ListSwitchboards.Length Then oldListSwitchboards(i) = jb_layout.ListSwitchboards.ActualStore(i)
                    If i < jb_layout.ListAllSwitchboards.Length Then oldListAllSwitchboards(i) = jb_layout.ListAllSwitchboards.ActualStore(i)
                Next i
                rootContainer._remove_group_all_below(jb_layout)
                If ext Then
                    jb_layout.Internal._remove_extension_at(jb_layout._internal_index(0), jb_layout._side(0))
                End If
                If exists Then
                    jb_layout._RestoreCircuitInternal(second_circuit)
                End If
                If jb_exists Then
                    _RestoreCircuitInternal(jb_circuit)
                End If
                For i = 0 To how_many - 1
                    If i < jb_layout.List.Length Then jb_layout.List.NoQ(i)
                    If i < jb_layout.ListSwitchboards.Length Then jb_layout.ListSwitchboards.NoQ(i)
                    If i < jb_layout.ListAllSwitchboards.Length Then jb_layout.ListAllSwitchboards.NoQ(i)
                Next i
                jb_circuit.DeleteConductors()
                ' Install devices stay disabled until the state saved in se is restored after
                ' regrouping.
                Dim se = DisableInstallDevices()
                ' Swapped is True only while _RemoveNoLayout runs and is reset straight after.
                jb_circuit.Swapped = True
                _RemoveNoLayout(jb_circuit, False)
                jb_circuit.Swapped = False
                jb_circuit.RemoveFigure()
                Dim kk As New Dictionary(Of UInt32, UInt32)
                ' kk maps each slot i of the junction box to slot idx + i of this layout. For
                ' example, idx = 4 and how_many = 3 give 0→4, 1→5, 2→6. Only keys 0 to how_many -
                ' 1 are present for the renumbering below.
                For i = 0 To how_many - 1
                    If oldList(i) IsNot Nothing Then
                        List.Q(idx + i, oldList(i))
                    End If
                    If oldListSwitchboards(i) IsNot Nothing Then
                        ListSwitchboards.Q(idx + i, oldListSwitchboards(i))
                    End If
                    If oldListAllSwitchboards(i) IsNot Nothing Then
                        ListAllSwitchboards.Q(idx + i, oldListAllSwitchboards(i))
                    End If
                    kk(i) = idx + i
                Next i
                _reset_downstream_group(jb_layout)
                _downstream_change_of_index(Function(key As UInt32) kk(key))
                Dim iscs = TryCast(Me, SingleSourceOM)
                If iscs IsNot Nothing Then iscs.switch_board = TryCast(second_circuit, SwitchBoardOM)
                _refresh_supply_side_for_jb(second_circuit)
                List._reset_coords_no_order(0, Nothing)
                ListSwitchboards._reset_coords_no_order(0, Nothing)
                If ext Then
                    Internal._extend(second_circuit.Internal, _internal_index(idx), _side(idx))
                End If
                If jb_exists Then
                    rootContainer._replace_circuit_layer(jb_circuit, second_circuit)
                End If
                Dim cod As List(Of Object) = Nothing
                _add_group_coord_below(cod)
                _add_group_all_below()
                EnableInstallDevices(se)
                _padding_adjustment_handler()
                _reset_all_connections_from_phase(_internal_index(idx), second_circuit.Phase, _side(idx))
                ' A child layout that was in neither container leaves manual mode for the
                ' relayout. It gets manual mode back further down if it had it before.
                If second_layout IsNot Nothing AndAlso Not eee Then
                    second_circuit.IsManualMode = False
                End If
                ' DynamicOM and single-source layouts regrow as a whole; other layouts only send
                ' the child for layout.
                If TypeOf Me Is DynamicOM OrElse iscs IsNot Nothing Then
                    Regrow()
                Else
                    _SendForLayout(second_circuit)
                End If
                _RunLayout(True)
                _reset_connections_from_index(idx)
                second_circuit.RaiseDrawConductor()
                If second_layout IsNot Nothing AndAlso Not eee Then
                    If unteth Then second_circuit.IsManualMode = True
                    Dim pt = _way_point_for_jb(Me, idx)
                    If pt IsNot Nothing Then
                        _align_below_for_jb(second_circuit, Me, pt)
                    End If
                End If
                If eee Then
                    _PageCircuitInternal(second_circuit)
                End If
                Dim secondary_switchboard = TryCast(second_circuit, SwitchBoardOM)
                ' For a single-source layout fed by a switchboard, the switchboard's conductors
                ' from every supply entry that is this layout are deleted, by that supply's index.
                If iscs IsNot Nothing AndAlso secondary_switchboard IsNot Nothing Then
                    For i As Integer = 0 To CInt(secondary_switchboard.Supplies.Length - 1)
                        If secondary_switchboard.Supplies(i) Is Me Then
                            second_circuit.DeleteConductor(i)
                        End If
                    Next
                End If
                TryCast(TreeNode, db)?._FixDBWays(False)
                second_circuit._undo_active = inp
                Return second_circuit
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Returns False only for a circuit whose internal is Spare and whose tree node is an
        ''' element of a kind other than "1000". _AddNode then builds a new circuit from the node
        ''' instead of reusing it.
        ''' </summary>
        Public Function CheckSpareIssue(c As CircuitOM) As Boolean
            If TypeOf c.Internal Is Spare _
                AndAlso c.TreeNode IsNot Nothing _
                AndAlso c.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element _
                AndAlso CType(c.TreeNode, element).kind <> "1000" Then
                Return False
            End If
            Return True
        End Function

        Public Overridable Sub _AddNode(node As ElectricalOMCommon.Tree.TreeNode) Implements Primitives.LayoutOM._AddNode
            Dim rootContainer = _obtain_root_container()
            ' This is the short type name matched below. A node that is neither "element" nor "db"
            ' creates no circuit in that branch.
            Dim s = node.GetType.ToString.Split(".").Last
            ' Late-bound copy of the node, used for ways_value and type.
            Dim DD As Object = node
            Dim od = TryCast(node.ExtendedTag, CircuitOM)
            Dim index As UInt32
            If od IsNot Nothing AndAlso CheckSpareIssue(od) Then
                _apply_phase(od, node)
                If TypeOf od Is SwitchBoardOM Then
                    Dim sw = CType(od, SwitchBoardOM)
                    index = _find_real_index_from_node_index(node, _source.TreeNode)
                    If Copying Then
                        _do_the_add_switchboard(sw, index)
                    Else
                        ' Each Disable returns a state that the matching Enable restores. Layout
                        ' is enabled again before _SendForInitialLayout, and RaiseNeedLayout runs
                        ' only after the other handlers are back on.
                        Dim se0 = DisableLayout()
                        Dim se11 = DisableRaiseNeedLayout()
                        Dim se1111 = DisableLayoutHandlerAfter()
                        sw.InstallPowerSupply(Me, _obtain_root_container, index, Nothing)
                        If TypeOf node Is db AndAlso CType(node, db).IsMotorStarter Then
                            _general_initialization(sw, node, index)
                        Else
                            _general_initialization(sw, node, index)
                        End If
                        EnableLayout(se0)
                        _SendForInitialLayout(sw, index)
                        EnableRaiseNeedLayout(se11)
                        EnableLayoutHandlerAfter(se1111)
                        RaiseNeedLayout()
                    End If
                Else
                    If Not Copying Then
                        index = _find_real_index_from_node_index(node, _source.TreeNode)
                        _general_initialization(od, node, index)
                    Else
                        Dim sq = od.coord
                        If sq Is Nothing Then
                            index = _find_real_index_from_node_index(node, _source.TreeNode)
                            _general_initialization(od, node, index)
                        Else
                            ' When copying a circuit that already has coordinates, its slot is the
                            ' value of its last coordinate instead of one derived from the node.
                            index = sq(sq.Length - 1)._val
                            _AddCopy(od, index)
                        End If
                    End If
                End If
            Else
                index = _find_real_index_from_node_index(node, _source.TreeNode)
                Select Case s
                    Case "element"
                        If CType(node, element).Floating Then
                            Dim se0 = DisableLayout()
                            Dim se11 = DisableRaiseNeedLayout()
                            Dim se1111 = DisableLayoutHandlerAfter()
                            od = CType(_create_floating_circuit_from_node(node), CircuitOM)
                            Dim gg As LayoutOM = od
                            _join_node_with_circuit_and_apply_phase(od, node)
                            Dim se22 = gg.DisableRegrow
                            Dim se99 = gg.DisableUpdate
                            gg.DisableLayoutHandlerAfter()
                            _general_initialization(od, node, index)
                            gg.EnableUpdate(se99)
                            gg.EnableRegrow(se22)
                            od._general_label(CType(node, element).getDescriptionForSchematic(False, False))
                            EnableLayout(se0)
                            _SendForInitialLayout(od, index)
                            EnableRaiseNeedLayout(se11)
                            EnableLayoutHandlerAfter(se1111)
                            RaiseNeedLayout()
                        Else
                            If CType(node, element).kind = "1000" Then
                                If CType(node, element).SPD Then
                                    od = New BasicCircuit(Of SPD, PolyLine)(Document, New SPD)
                                    _join_node_with_circuit_and_apply_phase(od, node)
                                Else
                                    od = New BasicCircuit(Of FinalCircuit, PolyLine)("VDDIM_DEFAULT")
                                    _join_node_with_circuit_and_apply_phase(od, node)
                                    od.ChangeOfKindHandler(od.Phase)
                                End If
                            Else
                                If CType(node, element).TypeElement Is Nothing Then
                                    CType(node, element)._kind = "0"
                                End If
                                If Not CType(node, element).TypeElement Is Nothing Then
                                    od = New BasicCircuit(Of FinalCircuit, PolyLine)(CType(node, element).TypeElement.SymbolName)
                                End If
                                _join_node_with_circuit_and_apply_phase(od, node)
                            End If
                            _general_initialization(od, node, index)
                        End If
                    Case "db"
                        Dim se0 = DisableLayout()
                        element._find_phase(node)
                        With CType(node, db)
                            If .isSwitchboard AndAlso Not .BusBarTrunkingSystem Then
                                Dim se11 = DisableRaiseNeedLayout()
                                Dim se1111 = DisableLayoutHandlerAfter()
                                od = _create_switchboard_from_node(node)
                                _join_node_with_circuit_and_apply_phase(od, node)
                                Dim sw = CType(od, SwitchBoardOM)
                                sw.InstallPowerSupply(Me, rootContainer, index, Nothing)
                                If TypeOf node Is db AndAlso CType(node, db).IsMotorStarter Then
                                    _general_initialization(sw, node, index)
                                Else
                                    _general_initialization(sw, node, index)
                                End If
                                sw._general_label(CType(node, element).getDescriptionForSchematic(False, False))
                                EnableLayout(se0)
                                _SendForInitialLayout(sw, index)
                                EnableRaiseNeedLayout(se11)
                                EnableLayoutHandlerAfter(se1111)
                                RaiseNeedLayout()
                            Else
                                od = CType(_create_distribution_circuit_from_node(node), CircuitOM)
                                Dim gg As LayoutOM = od
                                _join_node_with_circuit_and_apply_phase(od, node)
                                Dim se22 = gg.DisableRegrow
                                Dim se99 = gg.DisableUpdate
                                Dim se999 = gg.DisableLayoutHandlerAfter
                                _general_initialization(od, node, index)
                                gg.EnableUpdate(se99)
                                gg.EnableRegrow(se22)
                                ' Module count is ways times type. For example, 4 ways of type 3
                                ' give 12 modules.
                                CType(od, GroupOM).Modules = DD.ways_value * DD.type
                                gg.EnableLayoutHandlerAfter(se999)
                                EnableLayout(se0)
                                _SendForInitialLayout(od, index)
                            End If
                        End With
                End Select
            End If
            If node.TreeView IsNot Nothing AndAlso TypeOf node Is element Then
                element.UpdateDownReceiverBlockByNode(CType(node, element), False)
            End If
        End Sub

        ''' <summary>
        ''' Same as _NodeRemoved except that False is passed as Remove's third argument.
        ''' </summary>
        Public Overridable Sub _NodeRemovedNoDisposal(node As ElectricalOMCommon.Tree.TreeNode) Implements LayoutOM._NodeRemoved_NoDisposal
            Dim od As CircuitOM = node.ExtendedTag
            If od IsNot Nothing Then
                Remove(od, True, False)
            End If
        End Sub

        Public Overridable Sub _NodeRemoved(node As ElectricalOMCommon.Tree.TreeNode) Implements Primitives.LayoutOM._NodeRemoved
            Dim od As CircuitOM = node.ExtendedTag
            If od IsNot Nothing Then
                Remove(od, True, True)
            End If
        End Sub

        ''' <summary>
        ''' idx indexes TreeNode.Nodes, so the node must still be in the tree when this runs.
        ''' </summary>
        Public Overridable Sub _NodeRemovedAt(idx As Integer) Implements Primitives.LayoutOM._NodeRemovedAt
            Dim od As CircuitOM = TreeNode.Nodes(idx).ExtendedTag
            If od IsNot Nothing Then
                Remove(od, True, True)
            End If
        End Sub

        ''' <summary>
        ''' Phases none, R and S take one slot; any other phase takes three.
        ''' </summary>
        Protected Sub _resize_by_phase(container As BasicContainer(Of CircuitOM), phase As ElectricalOMCommon.Elements.Phase)
            If phase = ElectricalOMCommon.Elements.Phase.none OrElse phase = ElectricalOMCommon.Elements.Phase.R OrElse phase = ElectricalOMCommon.Elements.Phase.S Then
                container._resize(container.Length - 1)
            Else
                container._resize(container.Length - 3)
            End If
        End Sub

        ''' <summary>
        ''' Single-slot phases shift one entry; other phases shift whole ways.
        ''' </summary>
        Public Sub _shift_down_by_phase(array As Array, index As UInt32, phase As ElectricalOMCommon.Elements.Phase)
            If phase = ElectricalOMCommon.Elements.Phase.none OrElse phase = ElectricalOMCommon.Elements.Phase.R OrElse phase = ElectricalOMCommon.Elements.Phase.S Then
                Groups.Arrays._shift_array_down(array, array.Length, index)
            Else
                Groups.Arrays._shift_ways_down(array, array.Length, index)
            End If
        End Sub

        ''' <summary>
        ''' Here index is passed as the length to shift over, with no start index.
        ''' </summary>
        Protected Sub _shift_up_by_phase(array As Array, index As UInt32, phase As ElectricalOMCommon.Elements.Phase)
            If phase = ElectricalOMCommon.Elements.Phase.none OrElse phase = ElectricalOMCommon.Elements.Phase.R OrElse phase = ElectricalOMCommon.Elements.Phase.S Then
                Groups.Arrays._shift_array_down(array, index, Nothing)
            Else
                Groups.Arrays._shift_ways_down(array, index, Nothing)
            End If
        End Sub

        Public Event RelayoutEventBefore As LayoutOM.RelayoutEventBeforeEventHandler Implements LayoutOM.RelayoutEventBefore
        Public Event RelayoutEventAfter As LayoutOM.RelayoutEventAfterEventHandler Implements LayoutOM.RelayoutEventAfter

        Public Overridable Sub _add_conductors_below_internal(_box As MiviTro.Geometry.Box) Implements LayoutOM._add_conductors_below_internal
            For Each cnd As Object In ConductorArray
                If cnd Is Nothing Then Continue For
                Algo._add_conductor_internal(cnd, _box)
            Next
        End Sub

        ''' <summary>
        ''' Collects conductors of the groups below this one into _box. A switchboard that is not
        ''' central, or that is in manual mode, is left out together with every group below it.
        ''' Nothing is collected without a root container.
        ''' </summary>
        Public Overridable Sub _add_conductors_below(_box As MiviTro.Geometry.Box) Implements LayoutOM._add_conductors_below
            Dim rootContainer = _obtain_root_container()
            If rootContainer IsNot Nothing Then
                Dim L = rootContainer._below_groups_restricted(Me)
                Dim kk As New List(Of CircuitOM)
                For Each k In L
                    Dim cr As CircuitOM = CType(k, CircuitOM)
                    Dim scr As SwitchBoardOM = TryCast(cr, SwitchBoardOM)
                    If scr IsNot Nothing AndAlso (Not scr._is_central OrElse cr.IsManualMode) Then
                        kk.Add(cr)
                        Dim L2 = rootContainer._below_groups_restricted(cr)
                        For Each k2 In L2
                            kk.Add(CType(k2, CircuitOM))
                        Next
                    End If
                Next
                For Each k As Object In L
                    ' This layout's own conductors are not added here.
                    If k IsNot Me AndAlso Not kk.Contains(CType(k, CircuitOM)) Then
                        k._add_conductors_below_internal(_box)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Always False in this class, and the setter discards the value.
        ''' </summary>
        Public Overridable Property _acting_extension As Boolean
            Get
                Return False
            End Get
            Set

            End Set
        End Property

    End Class

End Namespace
