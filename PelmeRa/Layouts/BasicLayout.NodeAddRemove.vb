' Keeps a layout's circuits in step with its tree nodes as nodes are added and removed, and can
' collapse a board node that sits between this layout and a single child circuit. _AddNode either
' reuses the circuit carried in a node's ExtendedTag or builds one from the node's type name, then
' joins it to the node, applies the node's phase and initialises it at an index derived from the
' node's position. Around that work it suspends layout, need-layout raising and after-layout
' handlers, and re-enables them before requesting a layout. _remove_jb_between runs only when
' _can_remove_jb_between accepts the tree shape and supply setup, then moves the child into the
' board's place and hands the board's list slots to this layout. The three removal entry points
' forward a node's circuit to Remove, differing only in its last argument.
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {FeederOM, Class, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

        ''' <summary>
        ''' Returns True only when every check passes: the node is a switchboard of kind "100", this
        ''' layout is not a TrunkingOM, the board's circuit sits in this layout and is supplied by
        ''' it alone, and it carries exactly one suitable child circuit. Any failed check returns
        ''' False at once, so the order of checks does not change the result.
        ''' </summary>
        Public Function _can_remove_jb_between(jb_node As DistributionBoard) As Boolean
            ' Basic shape of the jb node in the tree
            '   jb_node
            '       │
            '       │element with circuit
            '       │
            '       │circuit in question
            If jb_node Is Nothing OrElse Not jb_node.isSwitchboard OrElse jb_node.kind <> "100" OrElse TypeOf Me Is TrunkingOM Then Return False
            Dim jb_circuit = TryCast(jb_node.ExtendedTag, SwitchBoardOM)
            ' The board's circuit must be a member of this layout, must have this layout as its
            ' active supply and must not be coupled.
            If jb_circuit Is Nothing OrElse Me._index_of(jb_circuit) < 0 OrElse Not jb_circuit.ActiveSupply Is Me OrElse jb_circuit.IsCoupled Then Return False
            ' Check if there is only one feeder
            Dim supply_count As Integer = 0
            ' Supplies can hold empty slots, so its Length is not the number of feeders; only
            ' non-Nothing entries are counted. For example, {Me, Nothing} counts 1 and passes,
            ' while {Me, other} counts 2 and fails.
            For i As Integer = 0 To jb_circuit.Supplies.Length - 1
                If Not jb_circuit.Supplies(i) Is Nothing Then
                    supply_count += 1
                End If
            Next
            If supply_count <> 1 Then Return False
            Dim element_node As element = Nothing
            ' A spare child rejects the board at once, and so does any child that follows an
            ' element already found.
            For Each nd As Tree.TreeNode In jb_node.Nodes
                If TypeOf nd Is ElectricalOMCommon.spare Then Return False
                If Not element_node Is Nothing Then Return False
                element_node = TryCast(nd, element)
            Next
            ' The child must be an element of the same type as the board and must not be of kind
            ' "1000".
            If element_node Is Nothing OrElse element_node.type <> jb_node.type OrElse element_node.kind = "1000" Then Return False
            Dim circuit = TryCast(element_node.ExtendedTag, CircuitOM)
            ' The child's circuit must be at index 0 of the board.
            If circuit Is Nothing OrElse jb_circuit._index_of(circuit) <> 0 Then Return False
            If jb_circuit.Untethered Then Return False
            Dim root = _obtain_root_container()
            Dim tc = TryCast(circuit, LayoutOM)
            ' When a root container holds the board, it is rejected if the root also holds the
            ' child, or if the child is an untethered layout.
            If Not root Is Nothing AndAlso (root._contains_key(jb_circuit) AndAlso (root._contains_key(circuit) OrElse (Not tc Is Nothing AndAlso tc.Untethered))) Then Return False
            ' A HashSet is used so that several positions naming the same circuit count once; the
            ' board must have exactly one distinct circuit below it.
            Dim below_coords = New HashSet(Of CircuitOM)
            For Each ucinfo In DirectCast(jb_circuit, GroupOM)._position_information(True)
                If Not ucinfo._circuit Is Nothing Then
                    below_coords.Add(ucinfo._circuit)
                End If
            Next
            If below_coords.Count <> 1 Then Return False
            Dim switchboard = TryCast(circuit, SwitchBoardOM)
            ' A child that is not a switchboard passes here; a switchboard child must be fed by
            ' the board and must have no coupling supplies across it.
            Return switchboard Is Nothing OrElse (switchboard.ActiveSupply Is jb_circuit AndAlso Not _coupling_supplies_across(switchboard))
        End Function


        ''' <summary>
        ''' Returns Nothing when _can_remove_jb_between refuses, otherwise the child circuit, which
        ''' then sits directly in this layout at the board's former index.
        ''' </summary>
        Public Function _remove_jb_between(jb_node As DistributionBoard) As CircuitOM
            If Not _can_remove_jb_between(jb_node) Then Return Nothing
            ' Called before any change is made to the tree or the lists.
            _check_undo()
            Dim root = _obtain_root_container()
            Dim jb_circuit = DirectCast(jb_node.ExtendedTag, CircuitOM)
            Dim jb_ly = DirectCast(jb_circuit, LayoutOM)
            Dim c_node = DirectCast(jb_node.Nodes(0), element)
            Dim circuit = DirectCast(c_node.ExtendedTag, CircuitOM)
            Dim layout = TryCast(circuit, LayoutOM)
            Dim index = _index_of(jb_circuit)
            ' A cnPh1 child uses one slot and any other uses three. For example, a three-phase
            ' child of a board at index 4 moves the board's slots 0, 1 and 2 into this layout's
            ' slots 4, 5 and 6.
            Dim ways = If(c_node.type = element.cnPh1, 1, 3)
            ' The node index, the manual mode, the extension flag, the root membership and the
            ' undo flag are all read here, before RemoveWithCircuit detaches both nodes.
            Dim node_index = jb_node.Index
            Dim is_manual = circuit.IsManualMode
            Dim is_extension = Helper._is_extension(circuit)
            Dim is_coupled As Boolean = (Not root Is Nothing AndAlso root._contains_key(circuit)) OrElse (Not layout Is Nothing AndAlso layout.Untethered)
            Dim is_tethered As Boolean = Not root Is Nothing AndAlso root._contains_key(jb_circuit)
            Dim is_paging = is_coupled OrElse is_tethered
            Dim was_undo_active = circuit._undo_active
            c_node.RemoveWithCircuit()
            jb_node.RemoveWithCircuit()
            ' After both nodes are detached, the board node's useCPD, PDSCID and RCD fields are
            ' copied onto the child, and the child is then inserted where the board stood.
            c_node.useCPD = jb_node.useCPD
            c_node.PDSCID = jb_node.PDSCID
            c_node.use_rcd = jb_node.use_rcd
            c_node.RCDId = jb_node.RCDId
            c_node.rcd_classification_type = jb_node.rcd_classification_type
            TreeNode.Nodes.InsertWithCircuit(node_index, c_node)
            Dim c_list(ways - 1) As CircuitOM
            Dim c_list_switchboards(ways - 1) As CircuitOM
            Dim c_list_all_switchboards(ways - 1) As CircuitOM
            ' The board's first ways entries of its three lists are captured here, because those
            ' lists are changed by NoQ below and the board is then removed.
            For i As Integer = 0 To ways - 1
                If i < jb_ly.List.Length Then c_list(i) = jb_ly.List.ActualStore(i)
                If i < jb_ly.ListSwitchboards.Length Then c_list_switchboards(i) = jb_ly.ListSwitchboards.ActualStore(i)
                If i < jb_ly.ListAllSwitchboards.Length Then c_list_all_switchboards(i) = jb_ly.ListAllSwitchboards.ActualStore(i)
            Next
            ' This does nothing when there is no root container.
            root?._remove_group_all_below(jb_ly)
            If is_extension Then
                jb_ly.Internal._remove_extension_at(jb_ly._internal_index(0), jb_ly._side(0))
            End If
            If is_coupled Then jb_ly._RestoreCircuitInternal(circuit)
            If is_tethered Then _RestoreCircuitInternal(jb_circuit)
            For i As Integer = 0 To ways - 1
                If i < jb_ly.List.Length Then jb_ly.List.NoQ(i)
                If i < jb_ly.ListSwitchboards.Length Then jb_ly.ListSwitchboards.NoQ(i)
                If i < jb_ly.ListAllSwitchboards.Length Then jb_ly.ListAllSwitchboards.NoQ(i)
            Next
            jb_circuit.DeleteConductors()
            ' The lid returned here is handed back to EnableInstallDevices only after the child
            ' has been placed and the groups below it have been re-added.
            Dim lid = DisableInstallDevices()
            ' Swapped is True only for the duration of _RemoveNoLayout and is cleared straight
            ' afterwards.
            jb_circuit.Swapped = True
            Me._RemoveNoLayout(jb_circuit, False)
            jb_circuit.Swapped = False
            jb_circuit.RemoveFigure()
            ' Maps each of the board's slots i to index + i in this layout; its keys run only from
            ' 0 to ways - 1.
            Dim __transfer As New Dictionary(Of UInteger, UInteger)
            For i As Integer = 0 To ways - 1
                If Not c_list(i) Is Nothing Then Me.List.Q(index + i, c_list(i))
                If Not c_list_switchboards(i) Is Nothing Then Me.ListSwitchboards.Q(index + i, c_list_switchboards(i))
                If Not c_list_all_switchboards(i) Is Nothing Then Me.ListAllSwitchboards.Q(index + i, c_list_all_switchboards(i))
                __transfer(CUInt(i)) = CUInt(index + i)
            Next
            _reset_downstream_group(jb_ly)
            _downstream_change_of_index(Function(u As UInteger) __transfer(u))
            Dim sft = TryCast(Me, SingleSourceOM)
            ' A single-source layout points its switch_board at the child when the child is a
            ' switchboard, and at Nothing otherwise.
            If Not sft Is Nothing Then sft.switch_board = TryCast(circuit, SwitchBoardOM)
            _refresh_supply_side_for_jb(circuit)
            List._reset_coords_no_order(0, Nothing)
            ListSwitchboards._reset_coords_no_order(0, Nothing)
            If is_extension Then Internal._extend(circuit.Internal, _internal_index(index), _side(index))
            ' A tethered board's layer in the root is handed over to the child.
            If is_tethered Then root._replace_circuit_layer(jb_circuit, circuit)
            Dim below_info As System.Collections.Generic.List(Of Object) = Nothing
            Me._add_group_coord_below(below_info)
            Me._add_group_all_below()
            EnableInstallDevices(lid)
            Me._padding_adjustment_handler()
            _reset_all_connections_from_phase(_internal_index(index), circuit.Phase, _side(index))
            If Not layout Is Nothing AndAlso Not is_paging Then circuit.IsManualMode = False
            ' DynamicOM and single-source layouts regrow as a whole; other layouts send only the
            ' child for layout.
            If TypeOf Me Is DynamicOM OrElse Not sft Is Nothing Then
                Me.Regrow()
            Else
                _SendForLayout(circuit)
            End If
            Me._RunLayout(True)
            Me._reset_connections_from_index(index)
            circuit.RaiseDrawConductor()
            If Not layout Is Nothing AndAlso Not is_paging Then
                If is_manual Then circuit.IsManualMode = True
                ' Make sure that the below is available
                Dim w = _way_point_for_jb(Me, index)
                If Not w Is Nothing Then
                    _align_below_for_jb(circuit, Me, w)
                End If
            End If
            If is_paging Then
                _PageCircuitInternal(circuit)
            End If
            Dim sb = TryCast(circuit, SwitchBoardOM)
            ' In a single-source layout, conductors of a switchboard child are deleted for every
            ' supply slot that points back at this layout.
            If Not sft Is Nothing AndAlso Not sb Is Nothing Then
                For i As Integer = 0 To sb.Supplies.Length - 1
                    If sb.Supplies(i) Is Me Then circuit.DeleteConductor(i)
                Next
            End If
            ' This applies only when this layout's own tree node is a DistributionBoard.
            TryCast(TreeNode, DistributionBoard)?._FixDBWays(False)
            ' The undo flag read before the changes is put back on the child.
            circuit._undo_active = was_undo_active
            Return circuit
        End Function

        ''' <summary>
        ''' Returns False when the circuit's internal is a Spare and its tree node is an element
        ''' whose kind is not "1000". _AddNode then ignores the attached circuit and builds a new
        ''' one.
        ''' </summary>
        Public Function CheckSpareIssue(c As PelmeRa.Primitives.CircuitOM) As Boolean
            If TypeOf c.Internal Is PelmeRa.VDFTypes.Spare AndAlso (Not c.TreeNode Is Nothing) AndAlso c.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ELEMENT AndAlso
               DirectCast(c.TreeNode, element).kind <> "1000" Then
                Return False
            End If
            Return True
        End Function
        <Conditional("DEBUG")>
        Private Sub _trace_add_index(node As Tree.TreeNode, index As UInteger, _at As String)
            Try
                Dim cs = Me.Atoms.ActualStore
                Dim cx As New System.Collections.Generic.List(Of String)
                For j As Integer = 0 To cs.Length - 1
                    Dim cl = cs(j)
                    If Not cl Is Nothing Then
                        cx.Add(j & ":" & If(cl.TreeNode?.Text, "?").Trim())
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' A node that already carries a circuit is reused, unless CheckSpareIssue refuses it.
        ''' Otherwise a circuit is built according to the node's type name.
        ''' </summary>
        ''' <summary>The circuit takes the phase its tree node stands on.</summary>
        Protected Overridable Sub _apply_phase(ByVal _circuit As Primitives.CircuitOM, ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements Primitives.LayoutOM._apply_phase
            _circuit.Phase = ElectricalOMCommon.element._find_phase(node)
        End Sub

        ''' <summary>
        ''' The node is joined to the circuit before the phase is applied, so _apply_phase reads the
        ''' node's phase after the join.
        ''' </summary>
        Protected Sub _join_node_with_circuit_and_apply_phase(ByVal _circuit As Primitives.CircuitOM, ByVal node As ElectricalOMCommon.Tree.TreeNode)
            _join_node_with_circuit(_circuit, node)
            _apply_phase(_circuit, node)
        End Sub

        ''' <summary>
        ''' Branches first on whether the node already carries a circuit that CheckSpareIssue
        ''' accepts, and then on copying mode or on the node's type name. Each branch computes index
        ''' from the node's position relative to the source's tree node, except a copy with
        ''' coordinates.
        ''' </summary>
        Public Overridable Sub _AddNode(node As Tree.TreeNode) Implements Primitives.LayoutOM._AddNode
            Dim root = _obtain_root_container()
            ' This is the text after the last dot of the full type name. Only "element" and
            ' "db" (the distribution board) create a circuit.
            Dim tp = node.GetType().ToString().Split(".").Last()
            Dim node_obj As Object = node
            Dim c = TryCast(node.ExtendedTag, CircuitOM)
            Dim index As UInteger
            ' This branch reuses the node's circuit: its phase is applied before any
            ' initialisation.
            If Not c Is Nothing AndAlso CheckSpareIssue(c) Then
                Me._apply_phase(c, node)
                Dim sb = TryCast(c, SwitchBoardOM)
                If Not sb Is Nothing Then
                    index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                    ' The layout is re-enabled before _SendForInitialLayout, while need-layout
                    ' raising and after-layout handlers stay suppressed until the initial layout
                    ' has been sent. RaiseNeedLayout then fires once.
                    If Not Me.Copying Then
                        Dim lid = Me.DisableLayout()
                        Dim rid = Me.DisableRaiseNeedLayout()
                        Dim tid = Me.DisableLayoutHandlerAfter()
                        sb.InstallPowerSupply(Me, Me._obtain_root_container(), index, Nothing)
                        If TypeOf node Is DistributionBoard AndAlso DirectCast(node, DistributionBoard).IsMotorStarter Then
                            Me._general_initialization(sb, node, index)
                        Else
                            Me._general_initialization(sb, node, index)
                        End If
                        Me.EnableLayout(lid)
                        Me._SendForInitialLayout(sb, index)
                        Me.EnableRaiseNeedLayout(rid)
                        Me.EnableLayoutHandlerAfter(tid)
                        Me.RaiseNeedLayout()
                    Else
                        ' During copying, a switchboard is added through _do_the_add_switchboard
                        ' without installing a power supply here.
                        Me._do_the_add_switchboard(sb, index)
                    End If
                Else
                    If Not Me.Copying Then
                        index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                        Me._general_initialization(c, node, index)
                    Else
                        ' A copied circuit takes its index from the _val of its last coordinate; a
                        ' circuit without coordinates falls back to the node's position.
                        Dim cd = c.coord
                        If cd Is Nothing Then
                            index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                            Me._general_initialization(c, node, index)
                        Else
                            index = cd(cd.Length - 1)._val
                            Me._AddCopy(c, index)
                        End If
                    End If
                End If
            Else
                ' When there is no usable circuit, one is built according to the node's type name.
                index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                Select Case tp
                    Case "element"
                        ' For a floating element, the new circuit's own regrow, update and
                        ' after-layout handler are suppressed during initialisation. Its label is
                        ' set from the schematic description before this layout is re-enabled.
                        If DirectCast(node, element).Floating Then
                            Dim lid = Me.DisableLayout()
                            Dim rid = Me.DisableRaiseNeedLayout()
                            Dim tid = Me.DisableLayoutHandlerAfter()
                            c = _create_floating_circuit_from_node(node)
                            Dim t = DirectCast(c, LayoutOM)
                            _join_node_with_circuit_and_apply_phase(c, node)
                            Dim child_regrow_id = t.DisableRegrow()
                            Dim upd = t.DisableUpdate()
                            Dim child_handler_id = t.DisableLayoutHandlerAfter()
                            Me._general_initialization(c, node, index)
                            t.EnableUpdate(upd)
                            t.EnableRegrow(child_regrow_id)
                            t.EnableLayoutHandlerAfter(child_handler_id)
                            c._general_label(DirectCast(node, element).getDescriptionForSchematic(False, False))
                            Me.EnableLayout(lid)
                            Me._SendForInitialLayout(c, index)
                            Me.EnableRaiseNeedLayout(rid)
                            Me.EnableLayoutHandlerAfter(tid)
                            Me.RaiseNeedLayout()
                        Else
                            ' A kind "1000" element becomes an SPD circuit when SPD is set, and
                            ' otherwise a FinalCircuit with the "VDDIM_DEFAULT" symbol that also
                            ' runs ChangeOfKindHandler for its phase.
                            If DirectCast(node, element).kind = "1000" Then
                                If DirectCast(node, element).SPD Then
                                    c = New BasicCircuit(Of SPD, PolyLine)(Me.Document, New SPD())
                                    _join_node_with_circuit_and_apply_phase(c, node)
                                Else
                                    c = New BasicCircuit(Of FinalCircuit, PolyLine)("VDDIM_DEFAULT")
                                    _join_node_with_circuit_and_apply_phase(c, node)
                                    c.ChangeOfKindHandler(c.Phase)
                                End If
                            Else
                                ' An element with no TypeElement gets _kind "0"; otherwise the
                                ' TypeElement's SymbolName chooses the FinalCircuit symbol.
                                If DirectCast(node, element).TypeElement Is Nothing Then
                                    DirectCast(node, element)._kind = "0"
                                End If
                                If Not DirectCast(node, element).TypeElement Is Nothing Then
                                    Dim d As String = DirectCast(node, element).TypeElement.SymbolName
                                    c = New BasicCircuit(Of FinalCircuit, PolyLine)(d)
                                End If
                                _join_node_with_circuit_and_apply_phase(c, node)
                            End If

                            _general_initialization(c, node, index)
                        End If
                    Case "db"
                        Dim lid = Me.DisableLayout()
                        element._find_phase(node)
                        Dim e = DirectCast(node, DistributionBoard)
                        ' A db node becomes a switchboard with an installed power supply unless it
                        ' is a busbar trunking system; otherwise it becomes a distribution
                        ' circuit.
                        If e.isSwitchboard AndAlso Not e.BusBarTrunkingSystem Then
                            Dim __lid = Me.DisableRaiseNeedLayout()
                            Dim tid = Me.DisableLayoutHandlerAfter()
                            c = _create_switchboard_from_node(e)
                            _join_node_with_circuit_and_apply_phase(c, node)
                            Dim sb = DirectCast(c, SwitchBoardOM)
                            sb.InstallPowerSupply(Me, root, index, Nothing)
                            If TypeOf node Is DistributionBoard AndAlso DirectCast(node, DistributionBoard).IsMotorStarter Then
                                Me._general_initialization(sb, node, index)
                            Else
                                Me._general_initialization(sb, node, index)
                            End If
                            sb._general_label(DirectCast(node, element).getDescriptionForSchematic(False, False))
                            Me.EnableLayout(lid)
                            Me._SendForInitialLayout(sb, index)
                            Me.EnableRaiseNeedLayout(__lid)
                            Me.EnableLayoutHandlerAfter(tid)
                            Me.RaiseNeedLayout()
                        Else
                            c = _create_distribution_circuit_from_node(e)
                            Dim ld = DirectCast(c, LayoutOM)
                            _join_node_with_circuit_and_apply_phase(c, node)
                            Dim child_regrow_id = ld.DisableRegrow()
                            Dim upd = ld.DisableUpdate()
                            Dim lah = ld.DisableLayoutHandlerAfter()
                            Me._general_initialization(c, node, index)
                            ld.EnableUpdate(upd)
                            ld.EnableRegrow(child_regrow_id)
                            ' The node is read through a late-bound Object here. For example, a
                            ' ways_value of 12 and a type of 3 give 36 modules.
                            DirectCast(c, GroupOM).Modules = (node_obj.ways_value * node_obj.type)
                            ld.EnableLayoutHandlerAfter(lah)
                            ' In this branch the layout is re-enabled and the initial layout is
                            ' sent, but RaiseNeedLayout is not called.
                            Me.EnableLayout(lid)
                            Me._SendForInitialLayout(c, index)
                        End If
                End Select
            End If
            ' The receiver block is updated only for element nodes that are still in a TreeView.
            If Not node.TreeView Is Nothing AndAlso TypeOf node Is element Then element.UpdateDownReceiverBlockByNode(DirectCast(node, element), False)
        End Sub

        ''' <summary>
        ''' <para>
        ''' Private entry for the node Removal
        ''' </para>
        ''' </summary>
        ''' <param name="node">As Tree.TreeNode<c> The node that is removed</c></param>
        Public Overridable Sub _NodeRemovedNoDisposal(node As Tree.TreeNode) Implements Primitives.LayoutOM._NodeRemovedNoDisposal
            ' Differs from _NodeRemoved only in passing False as the last argument of Remove; a
            ' node without a circuit is ignored.
            Dim c = DirectCast(node.ExtendedTag, CircuitOM)
            If Not c Is Nothing Then Remove(c, True, False)
        End Sub
        ''' <summary>
        ''' <para>
        ''' Private entry for the node Removal
        ''' </para>
        ''' </summary>
        ''' <param name="node">As Tree.TreeNode<c> The node that is removed</c></param>
        Public Overridable Sub _NodeRemoved(node As Tree.TreeNode) Implements Primitives.LayoutOM._NodeRemoved
            Dim c = DirectCast(node.ExtendedTag, CircuitOM)
            If Not c Is Nothing Then Remove(c, True, True)
        End Sub
        ''' <summary>
        ''' This entry exists becauses of the transformerwindings layout that has to remove two windings for one removeal.
        ''' The first windings will be removede by the node removal. <c>_NodeRemovedAt</c> will then remove an additional
        ''' winding at the requested index,
        ''' </summary>
        ''' <param name="idx">As <c>Integer</c> the index of the requested circuit removal</param>
        Public Overridable Sub _NodeRemovedAt(idx As Integer) Implements LayoutOM._NodeRemovedAt
            ' The circuit is read from the ExtendedTag of the child node at idx under this
            ' layout's own tree node, and is removed only when one is present.
            Dim node = DirectCast(TreeNode.Nodes(idx).ExtendedTag, CircuitOM)
            If Not node Is Nothing Then Remove(node, True, True)
        End Sub
    End Class
End Namespace
