' Rebuilds a board's layout as the other board type, with the node's isSwitchboard flag choosing
' the direction. First the old layout's circuits get new slots, and its position, conductor
' shapes, way labels, custom figures and feeder scales are captured. Then the old layout is torn
' down and the node's children are reinserted in slot order, with spare nodes filling gaps. A new
' circuit is created from the node, and devices and list entries are copied slot by slot through a
' recorded old-to-new index map. Finally the layout is regrown, moved back to its old position,
' and the captured conductors, figures and labels are reapplied.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry

Namespace Layouts

Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicGroup(Of SourceType)
    Implements LayoutOM
#Region "Shared"
    ''' <summary>
    ''' Returns Nothing early when the node's ExtendedTag is not a LayoutOM or when
    ''' _coupling_supplies_across reports a coupling. Otherwise it returns the newly created layout,
    ''' which takes the old layout's place in the node and, when present, in the container.
    ''' </summary>
    Public Function _convert_board_type(node As DistributionBoard) As LayoutOM Implements LayoutOM._convert_board_type
        Dim layout = TryCast(node.ExtendedTag, LayoutOM)

        If layout Is Nothing Then Return Nothing

        ' Runs before any of the removals below modify the drawing or the tree.
        Me._check_undo()

        Dim container = Me._obtain_root_container

        Dim c = CType(layout, CircuitOM)

        '' COMPACTED MODE
        Dim to_distribution = Not node.isSwitchboard

        ' A cnPh3 board uses one way per module and other boards use three. The same flag skips
        ' the colour-based slot search, keeps every circuit to one slot and counts modules in
        ' slots rather than thirds.
        Dim small3ph = node.type = element.cnPh3

        Dim ways_per_module = If(small3ph, 1, 3)

        Dim switchboard As SwitchBoardOM = TryCast(layout, SwitchBoardOM)

        ' Only when leaving a switchboard: the linked next and previous switchboards are detached
        ' and other supplies removed before the layout is dismantled.
        If Not to_distribution AndAlso switchboard IsNot Nothing Then

            'Check for supplies
            If _coupling_supplies_across(switchboard) Then
                Return Nothing
            End If

            'Remove the next switchboards
            If switchboard._get_next_switchboard IsNot Nothing Then
                switchboard._remove_next_switchboard(True)
            End If

            'REMOVE THE PREVIOUS SWITCHBOARD
            Dim prevSW = switchboard._get_previous_switchboard
            If prevSW IsNot Nothing Then
                prevSW._remove_next_switchboard(True)
            End If

            'REMOVE THE POWER SUPPLY IF ANY
            For i As Integer = switchboard.Supplies.Length - 1 To 0 Step -1
                ' The loop walks the supplies from the end, so removing index i does not shift
                ' indices still to be visited. The supply that is Me is kept.
                Dim supply = switchboard.Supplies.Item(i)
                If supply IsNot Nothing AndAlso Not supply Is Me Then
                    switchboard._RemoveSupply(i)
                End If
            Next


        End If

        '' AREA 1: IDENTIFY ELEMENT NODES
        Dim posInfoMap As New Dictionary(Of CircuitOM, PositionInformation)
        ' Keeps only the first position record returned for each circuit, so posInfo._index below
        ' is that record's old way index.
        For Each item In CType(layout, GroupOM)._position_information(True)
            If item._circuit IsNot Nothing AndAlso Not posInfoMap.ContainsKey(item._circuit) Then
                posInfoMap(item._circuit) = item
            End If
        Next

        '' AREA 2: IDENTIFY CIRCUIT NODES
        Dim circuitNodeList As New List(Of CircuitOM)
        Dim childCircuitNodeList As New List(Of TreeNode)
        Dim childSwitchboards As New List(Of CircuitOM)
        Dim childNodeMap As New Dictionary(Of CircuitOM, TreeNode)
        ' Collects the circuits to carry over. These are real circuit nodes in tree order plus
        ' switchboards referenced by occupied spare nodes, each taken once and only if it has a
        ' position record in the old layout.
        For Each child As TreeNode In node.Nodes
            Dim sp As ElectricalOMCommon.spare = TryCast(child, ElectricalOMCommon.spare)
            If sp IsNot Nothing Then
                'Check if it is an occupied circuit for a switchboard
                Dim sw = TryCast(sp.Switchboard, SwitchBoardOM)
                If sp.OccupiedBySwitchboard AndAlso sw IsNot Nothing AndAlso posInfoMap.ContainsKey(sw) AndAlso Not circuitNodeList.Contains(sw) Then
                    circuitNodeList.Add(sw)
                    childSwitchboards.Add(sw)
                End If
                Continue For
            End If

            Dim cr As CircuitOM = TryCast(child.ExtendedTag, CircuitOM)
            If cr IsNot Nothing AndAlso posInfoMap.ContainsKey(cr) AndAlso Not circuitNodeList.Contains(cr) Then

                circuitNodeList.Add(cr)
                childCircuitNodeList.Add(child)
                childNodeMap(cr) = child
            End If
        Next

        '' add unbound childswitchboards too
        For Each sw As CircuitOM In posInfoMap.Keys

            ' Switchboards with a position record and an element TreeNode that were not reached
            ' through the node's children are appended last, so they still receive slots.
            If TypeOf (sw) Is SwitchBoardOM AndAlso
                Not circuitNodeList.Contains(sw) AndAlso TypeOf sw.TreeNode Is element Then

                circuitNodeList.Add(sw)
                childSwitchboards.Add(sw)

            End If

        Next

        '' At this point we have the list of circuits to put in the layout.

        Dim getOrderPanelType = Function(cr As CircuitOM) CType(cr.TreeNode, element)

        Dim formerLayoutcircuitsOrderMap As New Dictionary(Of CircuitOM, Integer)
        Me.usedModuleSlots = New List(Of Boolean)

        ' Occupancy starts from the freshly created usedModuleSlots list. These delegates wrap
        ' IsMarked and MarkIndex for the slot search below.
        Dim DoesAreaContainModule As New SourceProjector(Of Integer, Boolean)(AddressOf IsMarked)
        Dim SetModuleUsage As New SourceHandler(Of Integer)(AddressOf MarkIndex)

        Dim listPosition As Integer = 0

        'For each circuit, place them taking into account if they are distribution (3 slots) or switchboard (1 slot is needed)
        For Each cr As CircuitOM In circuitNodeList
            Dim circuitIsSwitchboard As Boolean = getOrderPanelType.Invoke(cr).type = element.cnPh3
            Dim firstSlot As Integer
            ' Without the colour search, slots follow list order. For example, with
            ' to_distribution true and small3ph false, circuits land at 0, 3, 6; with small3ph
            ' true they land at 0, 1, 2.
            If to_distribution OrElse small3ph Then
                firstSlot = listPosition * ways_per_module
            Else
                'THE NEW LAYOUT WILL BE DISTRIBUTION

                If circuitIsSwitchboard Then
                    ' A cnPh3 circuit takes one slot whose position mod 3 follows its colour:
                    ' Sienna starts at 0, Black at 1, any other colour at 2, stepping by 3 past
                    ' taken slots. For example, two Black circuits get slots 1 and 4.
                    Dim myColor As Integer = 0
                    Dim color = getOrderPanelType.Invoke(cr).Color
                    If color = Drawing.Color.Black Then
                        myColor = 1
                    ElseIf color <> Drawing.Color.Sienna Then
                        myColor = 2
                    End If

                    firstSlot = myColor
                    Do While DoesAreaContainModule.Invoke(firstSlot)
                        firstSlot += 3
                    Loop
                Else
                    'place wherever
                    firstSlot = 0
                    ' Other circuits take the first run of three free slots starting at a multiple
                    ' of 3. For example, if slot 1 already holds a Black switchboard, the next
                    ' three-way circuit starts at 3.
                    Do While DoesAreaContainModule.Invoke(firstSlot) OrElse DoesAreaContainModule.Invoke(firstSlot + 1) OrElse DoesAreaContainModule.Invoke(firstSlot + 2)
                        firstSlot += 3
                    Loop

                End If

            End If

            'Setmodules
            SetModuleUsage.Invoke(firstSlot)

            ' A three-way circuit reserves all three slots so later searches skip the whole group.
            If Not circuitIsSwitchboard AndAlso Not small3ph Then
                SetModuleUsage.Invoke(firstSlot + 1)
                SetModuleUsage.Invoke(firstSlot + 2)
            End If

            ' This first slot is the circuit's new index, used both to rebuild the tree nodes and
            ' to copy devices.
            formerLayoutcircuitsOrderMap(cr) = firstSlot
            listPosition += 1
        Next

        '' CREATE A NEW LAYOUT WITH ONE MODULE PER ITEM
        Dim modulesCount = Me.usedModuleSlots.Count
        Dim ORDER_MODULES As Integer
        If small3ph Then
            ' Modules are counted in slots for small3ph boards and in groups of three otherwise,
            ' with a minimum of one. For example, a slot list of length 7 gives Ceiling(7 / 3) = 3
            ' modules.
            ORDER_MODULES = System.Math.Max(1, modulesCount)
        Else
            ORDER_MODULES = System.Math.Max(1, CInt(System.Math.Ceiling(modulesCount / 3)))
        End If

        ' Everything the new layout must inherit from the old one is read here, because the
        ' removal further down discards it.
        Dim oldIndex As Integer = Me._index_of(c)
        Dim container_contains_me As Boolean = CBool(container._contains_key(CType(layout, CircuitOM)))
        Dim layer = c.Layer(False)
        Dim vector_position = New gPoint(c(False))
        Dim compactedMode = layout.CompactedMode
        Dim small3Ph_m = layout.Small3ph
        Dim untethered = layout.Untethered
        Dim hasUserFigures = CBool(layout.Internal.CustomWays)

        Dim ways_width = layout.WayWidth
        Dim final_circuit_breadth = layout.FinalCircuitStandardBreadth

        '' Record conductor points for conductor lenght recovery
        Dim cpointMap As New Dictionary(Of CircuitOM, gPoint)
        ' Conductor polylines are snapshotted so their shapes can be replayed after regrow,
        ' shifted by however far their first point moved. Circuits with no points get no entry and
        ' keep the newly drawn conductor.
        Dim conductorPointsMap As New Dictionary(Of CircuitOM, List(Of gPoint))
        For Each cr As TreeNode In childCircuitNodeList

            Dim cir = CType(cr.ExtendedTag, CircuitOM)

            cpointMap(cir) = New gPoint(cir(False))

            Dim conductorPoints = _conductor_points(_incoming_conductor(cir, c))

            If Not conductorPoints Is Nothing AndAlso conductorPoints.Count > 0 Then
                conductorPointsMap(cir) = conductorPoints
            End If

        Next

        For Each swCircuit In childSwitchboards

            Dim swc = CType(swCircuit, SwitchBoardOM)

            ' Only switchboards whose LayoutManager is this layout have their position and
            ' incoming conductor recorded.
            If swc.LayoutManager Is layout Then

                cpointMap(swc) = New gPoint(swc(False))

                Dim conductorPoints = _conductor_points(_incoming_conductor(swc, c))

                If Not conductorPoints Is Nothing AndAlso conductorPoints.Count > 0 Then
                    conductorPointsMap(swc) = conductorPoints
                End If

            End If

        Next

        '' ANJANDURANTEEL LABEL
        Dim wayPositions As New Dictionary(Of TreeNode, String)
        ' When the layout has custom ways, each child's way text is stored by tree node so the
        ' labels can be rewritten on the new layout.
        If hasUserFigures Then
            For Each cr As TreeNode In childCircuitNodeList
                wayPositions(cr) = CType(cr, element).getWayPosition(True, False)
            Next
        End If

        '' USER CUSTOM LAYOUT FIGURES
        Dim custom_layout_figures As New List(Of vdFigure)
        Dim c_fig = TryCast(layout.Internal, VDFTypes.CustomFigure)
        If Not c_fig Is Nothing AndAlso Not c_fig._user_group Is Nothing Then
            For Each cfig As vdFigure In c_fig._user_group
                If Not cfig Is Nothing AndAlso Not cfig.Deleted Then
                    ' Each figure is cloned and moved into world coordinates with the old ECS
                    ' matrix, so it survives removal of the old figure and can later be mapped
                    ' into the new figure's frame.
                    Dim dupl = CType(cfig.Clone(Nothing), vdFigure)
                    dupl.Transformby(c_fig.ECSMatrix)
                    custom_layout_figures.Add(dupl)
                End If
            Next
        End If

        '' FEEDER HEIGHT
        Dim feeder_height_scale As Double
        Dim feeder_width_scale As Double
        Dim way_height As Double
        Dim old_custom_figure = TryCast(layout.Internal, CustomFeeder)
        ' Scales and way height stay zero unless the old internal figure is a CustomFeeder. They
        ' are reapplied only when the new one is a CustomFeeder as well.
        If Not old_custom_figure Is Nothing Then
            feeder_height_scale = old_custom_figure.HeightScale
            feeder_width_scale = old_custom_figure.WidthScale
            way_height = old_custom_figure._way_height
        End If

        '' remove undo
        Dim undo_active = c._undo_active

        '' REMOVE DB
        container._remove_group_all_below(layout)

        '' remove cnductor or labels
        Dim preq = DisableInstallDevices()

        ' Swapped is set only for the duration of _RemoveNoLayout on a switchboard and cleared
        ' right after.
        If switchboard IsNot Nothing Then
            c.Swapped = True
        End If

        'REMOVE ITEM NO LAYOUT
        _RemoveNoLayout(CType(layout, CircuitOM), False)

        If switchboard IsNot Nothing Then
            c.Swapped = False
        End If

        c.RemoveFigure()

        '' REMOVE LOWER LEVEL FEEDER IF ANY
        Dim leveledCircuit = TryCast(layout, LeveledOM)
        If leveledCircuit IsNot Nothing Then
            ' Loops over a copy of LowerLevels so deleting levels cannot disturb the enumeration.
            For Each lwf In New List(Of LowerLeveledFeeder)(leveledCircuit.LowerLevels)
                lwf.Deleted = True
                Document.ActiveLayOut.Entities.RemoveItem(lwf)
            Next
        End If

        If to_distribution Then
            node._record_auto_nodes_cleanup_for_undo(False)
        End If
        ' The ways value passed is the node's own ways_value when to_distribution is true, and the
        ' module count computed above otherwise.
        node._set_board_type_for_conversion(to_distribution, "0",
                                            If(to_distribution, node.ways_value, ORDER_MODULES))

        '' remove from treenode
        For Each child As TreeNode In New List(Of TreeNode)(node.Nodes.Cast(Of TreeNode)())
            ' Loops over a snapshot of the children so they can be removed while iterating.
            child.RemoveWithCircuit()
        Next
        ' Carried switchboards lose their auto spare link and way before the nodes are rebuilt.
        For Each sw As SwitchBoardOM In childSwitchboards
            sw.AutoSpareNode = Nothing
            getOrderPanelType.Invoke(sw).auto_node_way = 0
        Next

        '' REORDER NODES
        Dim indexCircuitMap As New Dictionary(Of Integer, CircuitOM)
        ' Inverts the slot assignment so each starting slot can be looked up to find its circuit.
        For Each kv In formerLayoutcircuitsOrderMap
            indexCircuitMap(kv.Value) = kv.Key
        Next
        Dim counter As Integer = 0

        ' In this direction the circuit nodes are reinserted in their original order. Switchboard
        ' spares are produced later by SetSpareAutonodes.
        If to_distribution Then

            For Each cr As TreeNode In childCircuitNodeList
                node.Nodes.InsertWithCircuit(counter, cr)
                counter += 1
            Next

        Else

            Dim colors = {Drawing.Color.Sienna, Drawing.Color.Black, Drawing.Color.Gray}
            Dim i As Integer = 0
            ' Walks every slot. At a switchboard's start slot, one occupied spare is inserted per
            ' slot it spans. At a circuit's start slot, its node is reinserted once and i skips
            ' its span. Empty slots get a plain spare, coloured Sienna, Black, Gray by slot mod 3
            ' unless small3ph. For example, with 2 modules, a circuit at 0 and a Black switchboard
            ' at 4 give: the circuit, a Sienna spare, a Black occupied spare, a Gray spare.
            Do While i < ORDER_MODULES * ways_per_module

                If indexCircuitMap.ContainsKey(i) Then

                    Dim r = indexCircuitMap(i)
                    Dim jumping As Integer
                    If small3ph OrElse getOrderPanelType.Invoke(r).type = element.cnPh3 Then
                        jumping = 1
                    Else
                        jumping = 3
                    End If
                    If childSwitchboards.Contains(r) Then
                        For j As Integer = 0 To jumping - 1
                            Dim sp As New ElectricalOMCommon.spare
                            sp.Color = If(small3ph, node.Color, colors((i + j) Mod 3))
                            sp.OccupiedBySwitchboard = True
                            sp.Switchboard = r
                            node.Nodes.InsertWithCircuit(counter, sp)
                            counter += 1
                        Next
                        ' The decrement cancels the loop's trailing increment, so counter ends
                        ' just past the last spare inserted.
                        counter -= 1 'last i would be added
                    Else
                        node.Nodes.InsertWithCircuit(counter, childNodeMap(r))
                    End If
                    i += jumping
                Else
                    Dim sp As New ElectricalOMCommon.spare
                    sp.Color = If(small3ph, node.Color, colors(i Mod 3))
                    node.Nodes.InsertWithCircuit(counter, sp)

                    i += 1
                End If
                counter += 1
            Loop

        End If

        ' When to_distribution is true the circuit is built with _create_switchboard_from_node,
        ' otherwise with _create_distribution_circuit_from_node. Either way it is joined to the
        ' same node.
        Dim distr As CircuitOM
        If to_distribution Then
            distr = CType(_create_switchboard_from_node(node), CircuitOM)
        Else
            distr = CType(_create_distribution_circuit_from_node(node), CircuitOM)
        End If
        _join_node_with_circuit_and_apply_phase(distr, node)

        Dim Distribution = CType(distr, LayoutOM)

        If container_contains_me Then
            container._replace_circuit_layer(c, distr)
        End If

        '' REPLACE THE CIRCUIT FOR PARENT
        Dim init_layout = Distribution.DisableLayout
        ' These current values are later handed back to EnableLayout, EnableRegrow and
        ' EnableLayoutHandlerAfter once the layout is filled.
        Dim init_regrow = Distribution.DisableRegrow
        Dim init_layout_handler = Distribution.DisableLayoutHandlerAfter

        If to_distribution Then
            CType(Distribution, SwitchBoardOM).InstallPowerSupply(Me, container, oldIndex, Nothing)
        End If

        ' Initializes the new circuit at the old circuit's index in Me.
        _general_initialization(distr, node, oldIndex)

        If container_contains_me Then
            distr.Layer(False) = layer

            distr.DeleteConductors()
        End If

        '' SET THE NUMBER OF WAYS
        Distribution.WayWidth = ways_width
        Distribution.FinalCircuitStandardBreadth = final_circuit_breadth
        Dim new_custom_figure = TryCast(Distribution.Internal, CustomFeeder)
        If Not old_custom_figure Is Nothing AndAlso Not new_custom_figure Is Nothing Then
            new_custom_figure.HeightScale = feeder_height_scale
            new_custom_figure.WidthScale = feeder_width_scale
            new_custom_figure._way_height = way_height
        End If

        '' Set the modules and resize the layout rows and columns
        If Not to_distribution Then
            ' Modules is set in slots, for example 3 modules × 3 ways = 9. In the other direction
            ' the list is only grown when it is shorter than one entry per circuit slot.
            Distribution.Modules = ORDER_MODULES * ways_per_module
        Else
            If Distribution.List.Length < circuitNodeList.Count * ways_per_module Then Distribution.Resize(CUInt(circuitNodeList.Count * ways_per_module))
        End If

        ' Device installation on Me resumes, while the new layout's installation stays held until
        ' its coordinates are reset.
        EnableInstallDevices(preq)
        Dim preq2 = Distribution.DisableInstallDevices()

        ''MOVE ALL THE ELEMENTS IN THE LAYOUTS
        Me.oldIndex_newIndex_map = New Dictionary(Of UInteger, UInteger)
        ' For each carried circuit, its old span starting at posInfo._index is copied one way at a
        ' time to its new span at the assigned slot, including the devices on each side. For
        ' example, a three-way circuit moving from old index 6 to slot 3 copies 6→3, 7→4, 8→5.
        For Each cr As CircuitOM In circuitNodeList

            Dim posInfo = posInfoMap(cr)
            Dim oldcircuitIndex = formerLayoutcircuitsOrderMap(cr)

            Dim toAdd As Integer
            Dim circuitIsSwitchboard = getOrderPanelType.Invoke(cr).type = element.cnPh3
            If small3ph OrElse circuitIsSwitchboard Then
                toAdd = 1
            Else
                toAdd = 3
            End If

            For y As Integer = 0 To toAdd - 1

                Dim oldIn = CUInt(posInfo._index + y)
                Dim comply As UInteger = oldcircuitIndex + y

                Distribution.Internal._copy_devices_at(layout.Internal,
                                                                                  layout._internal_index(oldIn),
                                                                                  Distribution._internal_index(comply),
                                                                                  layout._side(oldIn),
                                                                                  Distribution._side(comply))
                Distribution.List._transfer_from(layout.List, oldIn, comply)
                Distribution.ListSwitchboards._transfer_from(layout.ListSwitchboards, oldIn, comply)
                Distribution.ListAllSwitchboards._transfer_from(layout.ListAllSwitchboards, oldIn, comply)

                ' The old-to-new pairs are stored on Me before _downstream_change_of_index is
                ' given ResolveMappedIndex.
                Me.oldIndex_newIndex_map(oldIn) = comply

            Next
        Next

        Distribution._reset_downstream_group(layout)

        ' Each carried switchboard's supply information is repointed from the old circuit to the
        ' new one.
        For Each item In childSwitchboards
            CType(item, SwitchBoardOM)._reset_supply_information(c, CType(Distribution, CircuitOM), -1, -1)
        Next

        Distribution._downstream_change_of_index(AddressOf ResolveMappedIndex)

        ' Coordinates are reset and groups re-added before EnableInstallDevices installs the
        ' devices.
        Distribution.List._reset_coords_no_order(0UI, Nothing)
        Distribution.ListSwitchboards._reset_coords_no_order(0UI, Nothing)
        CType(Distribution, GroupOM)._add_group_coord_below(Nothing)
        Distribution._add_group_all_below()

        '' install polys
        Distribution.EnableInstallDevices(preq2)
        Distribution._padding_adjustment_handler()

        '' make the layout compact
        Distribution.CompactedMode = compactedMode

        Distribution.Small3ph = small3Ph_m
        Distribution.Untethered = untethered
        Dim f_dist = TryCast(Distribution, LeveledOM)
        If Not old_custom_figure Is Nothing AndAlso Not f_dist Is Nothing Then

            For Each fd In f_dist.LowerLevels
                fd._way_height = way_height
            Next

        End If

        ' Moves the new circuit so its reference point equals the old one and records the same
        ' vector as its displacement. This correction is repeated after layout if the circuit has
        ' drifted.
        Dim disp = vector_position - distr(False)
        distr(False) += disp
        CType(distr, CircuitOM).Displacement(False) = disp

        Distribution.EnableLayout(init_layout)
        Distribution.EnableRegrow(init_regrow)

        distr.AddFigure()

        '' Set is Manual node
        For Each mappedCircuit In cpointMap.Keys
            ' Only circuits with a recorded position are touched, and untethered layouts keep
            ' their manual mode.
            Dim mappedLayout = TryCast(mappedCircuit, LayoutOM)
            If mappedLayout Is Nothing OrElse Not mappedLayout.Untethered Then
                mappedCircuit.IsManualMode = False
            End If
        Next

        'REGROW THE LAYOUT
        Distribution.ReorientateDependentsPreserveUntether()
        Distribution.Regrow()

        If hasUserFigures Then
            CType(Distribution.Internal, Object).CustomWays = True
            For Each j In wayPositions
                Dim index As Integer = Distribution._find_real_index_from_node_index(j.Key, node)
                Dim cde = CType(Distribution.Internal, CustomFeeder)
                ' Way indices beyond number_ways - 1 are on the second side. For a cnPh1 child on
                ' a non-small3ph board, three comma-separated parts fill its three ways, and the
                ' first part's text before its first dot prefixes the other two. For example,
                ' "A.1,2,3" gives "A.1", "A.2", "A.3". Otherwise the whole text is repeated on all
                ' three ways.
                Dim side As Integer = If(index > Distribution.Internal.number_ways - 1, 1, 0)

                Dim lbl = CType(cde.WayShapes(index, side), LabelRectangle)
                Dim child_name = j.Value

                If CType(j.Key, element).type = element.cnPh1 AndAlso Not small3ph Then
                    'component specific custom ways
                    Dim spl = child_name.Split(","c)
                    If spl.Length = 3 AndAlso Not small3Ph_m Then
                        lbl._customText = spl(0)
                        Dim v = If(spl(0).Contains("."), spl(0).Split("."c)(0) & ".", "")
                        CType(cde.WayShapes(index + 1, side), LabelRectangle)._customText = v & spl(1)
                        CType(cde.WayShapes(index + 2, side), LabelRectangle)._customText = v & spl(2)
                    Else
                        lbl._customText = child_name
                        CType(cde.WayShapes(index + 1, side), LabelRectangle)._customText = child_name
                        CType(cde.WayShapes(index + 2, side), LabelRectangle)._customText = child_name
                    End If
                Else

                    lbl._customText = child_name

                End If

            Next

            Distribution.Internal._draw_ways()
        End If

        Distribution.EnableLayoutHandlerAfter(init_layout_handler)

        '' run layout
        If TypeOf Me Is DynamicOM Then
            ' A DynamicOM regrows itself; any other layout sends the new circuit to _SendForLayout
            ' instead.
            Me.Regrow()
        Else
            Me._SendForLayout(distr)
        End If

        distr.IsManualMode = True

        ' Layout can move the circuit, so it is shifted back to the captured position when it
        ' differs beyond the PointsEqual tolerance.
        If Not RootContainer.PointsEqual(vector_position, CType(distr, CircuitOM)(False), 6) Then
            Dim shift = vector_position - CType(distr, CircuitOM)(False)
            CType(distr, CircuitOM)(False) += shift
            CType(distr, CircuitOM).Displacement(False) = shift
        End If

        '' ADD CONDUCTOR IF ANY
        If Not container_contains_me Then
            ' When the old layout was not in the container, the new circuit's conductor is drawn
            ' here instead of being kept from the container.
            CType(distr, CircuitOM).RaiseDrawConductor()
        End If


        '' REGROW THE UPPER GROUP
        Distribution._RunLayout(True)

        '' Fix The conductor connections
        For Each kv In cpointMap

            ' Each recorded conductor is rebuilt on the new supply, with displace being how far
            ' its first point moved. A plain circuit is moved so its Reterminal point meets the
            ' old last point plus displace, and a switchboard returns to its recorded position
            ' plus displace. The old vertices are then replayed shifted by displace. For example,
            ' a start moved from (0,0) to (5,0) shifts every vertex by 5 in x.
            Dim cir = kv.Key
            If Not conductorPointsMap.ContainsKey(cir) Then Continue For

            Dim condu = _incoming_conductor(cir, CType(Distribution, CircuitOM))
            Dim current_cond_points = _conductor_points(condu)
            If current_cond_points Is Nothing OrElse current_cond_points.Count = 0 Then Continue For

            Dim old_cond_points = conductorPointsMap(cir)

            Dim displace = current_cond_points(0) - old_cond_points(0)

            cir.IsManualMode = True
            Dim sw = TryCast(cir, SwitchBoardOM)
            Dim disp_diff As gPoint
            If sw Is Nothing Then
                disp_diff = (old_cond_points(old_cond_points.Count - 1) + displace) - cir.Reterminal(Nothing, 0UI)
            Else
                disp_diff = kv.Value + displace - cir(False)
            End If

            If Not RootContainer.PointsEqual(disp_diff, New gPoint(), 6) Then
                ' Movement is raised only around a switchboard's move and lowered right after.
                If sw IsNot Nothing Then sw.Movement = True
                cir(False) += disp_diff
                cir.Displacement(False) = disp_diff
                If sw IsNot Nothing Then sw.Movement = False
            End If

            ' The conductor is recorded for undo before its vertices are replaced.
            cir._add_conductor_replace_undo_action(condu)

            Dim vrt = CType(condu.Internal, PolyOM).Vertexes
            vrt.RemoveAll()
            For Each pt In old_cond_points
                vrt.Add(New Vertex(pt + displace))
            Next
            condu.Internal.Update()

        Next

        'Add custom layout figures
        Dim cfigdist = TryCast(Distribution.Internal, VDFTypes.CustomFigure)
        If Not cfigdist Is Nothing AndAlso custom_layout_figures.Count > 0 Then
            cfigdist._check_undo()

            Dim ug = cfigdist.CreateUserGroup()
            ' Figures saved in world coordinates are brought into the new figure's frame with the
            ' inverse of its ECS matrix.
            Dim inv = cfigdist.ECSMatrix.GetInvertion
            For Each fig In custom_layout_figures
                fig.Transformby(inv)
                ug.AddItem(fig)
            Next
            cfigdist.User_Figures = ug

            cfigdist.Update()
            cfigdist.Invalidate()
        End If

        '' recreate db labels
        distr._recreate_db_labels()

        ' Switchboards without a recorded conductor get a freshly drawn one instead.
        For Each child In childSwitchboards
            If Not conductorPointsMap.ContainsKey(child) Then child.RaiseDrawConductor()
        Next

        ' In one direction the switchboard rebuilds its spare autonodes. In the other, the
        ' occupied spares inserted during reordering get their text set.
        If childSwitchboards.Count > 0 Then
            If to_distribution Then
                CType(Distribution, SwitchBoardOM).SetSpareAutonodes()
            Else
                'handles switchboard converting to distribution
                For Each child As TreeNode In node.Nodes
                    Dim sp = TryCast(child, ElectricalOMCommon.spare)
                    If Not sp Is Nothing AndAlso sp.OccupiedBySwitchboard Then
                        element._set_node_text(sp, False)
                    End If
                Next

            End If

        End If

        ' Way fixing and the undo record of auto node cleanup run only after the nodes are final.
        ' The undo flag read before removal is restored last.
        node._FixDBWays(False)

        If Not to_distribution Then node._record_auto_nodes_cleanup_for_undo(True)

        ''add again
        distr._undo_active = undo_active

        Return Distribution


    End Function

#End Region


End Class
End Namespace
