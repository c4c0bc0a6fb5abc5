' Handles a click on a circuit symbol and contains debug-only helpers that inspect switchboards
' after a move. Click_Hndler_From_Circuit first stores the clicked circuit and a copy of the
' grip-selection array in shared fields (_selection, _grip_selection_,
' _group_selection_for_action_). It then picks the tree node to select from the circuit type, the
' grip-selection flags and the layer of the circuit under the click. A right click then builds the
' context menu from the stored grip selection. The _trace_ methods carry the DEBUG Conditional
' attribute, so calls to them are left out of builds without that symbol, and each one swallows
' its own exceptions.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer

 

#Region " window components "

#Region "layers"

#End Region

#End Region




    ''' <summary>
    ''' _grip_selection(0) must hold the GripSelection flags, and every path that gets past the
    ''' early exits reads it. Element 1 is the clicked index within the group, and element 3 is the
    ''' feeder side, which is read only when the array has at least 5 entries.
    ''' </summary>
    Public Sub Click_Hndler_From_Circuit(ByVal circuit As CircuitOM, ByVal _click As Primitives.Click, ByVal _grip_selection As Object(), Optional ByVal from_tree As Boolean = False)

        ' These three locals are used only as arguments to _available_menu_functions in the
        ' right-click branch at the end.
        Dim right_button_menu_preselection As Object
        Dim right_button_menu_index As Object
        Dim menu_items As ComparableBaseOM()

        ' The flag is set before the guards below, so it is already True when one of them exits
        ' early.
        under_moving = True

        ' While redraw is disabled or a multi-select is in progress, the click changes no
        ' selection fields at all.
        If _doc.DisableRedraw Then Exit Sub

        If _under_multi_select() Then Exit Sub

        ' Both fields are cleared first, so after a click that is neither left nor right they stay
        ' Nothing.
        _group_selection_for_action_ = Nothing
        _grip_selection_ = Nothing

        If _click = Primitives.Click.Left OrElse _click = Primitives.Click.Right Then

            ' The array is cloned, so later changes to the caller's array do not reach the stored
            ' copy.
            _grip_selection_ = _grip_selection.Clone
            ' For a feeder the action targets its owning group; for any other circuit it targets
            ' the circuit itself.
            If TypeOf circuit Is FeederOM Then

                _group_selection_for_action_ = circuit.Group

            Else
                _group_selection_for_action_ = circuit

            End If

        End If

        ' CType fails here if element 0 is not a GripSelection value.
        Dim grip_selection = CType(_grip_selection(0), Primitives.GripSelection)

        ' These are assigned before the symbol-function check, so they are updated even when that
        ' check exits.
        _selection = circuit
        _selection_for_double_click = circuit

        If _schematics_control.underSymbolFunction Then Exit Sub


        _MouseOverFigure = Nothing

        ' With no tree node the method returns here, so a right click on such a circuit opens no
        ' context menu.
        Dim nd = circuit.TreeNode

        If nd Is Nothing Then
            Exit Sub
        End If


        ' A node that is not attached to a tree view clears the tree selection, but the
        ' right-click menu is still offered below.
        If nd.TreeView Is Nothing Then
            Me.TreeView.SelectedNode = Nothing

        Else

            ' Zoom-to-node is switched off and underClick_HandlerTreeNodeSelection is raised for
            ' every selection made below; both are restored at the end of this block.
            Dim su = TreeView.ZoomToNodeAllow
            Me.TreeView.ZoomToNodeAllow = False
            Me.underClick_HandlerTreeNodeSelection = True


            ' A non-feeder circuit selects its own node; a feeder is resolved through the
            ' grip-selection flags and its group.
            Dim fdd = TryCast(circuit, Primitives.FeederOM)


            If fdd Is Nothing Then

                Me.TreeView.SelectedNode = nd

            Else

                Dim grp = fdd.Group


                ' in many cases the selected node is the same as the one 
                ' returned by the click handler
                ' 
                ' exceptions are:
                ' Placeholder
                ' ways (since their nodes are possibly hidden in the 
                ' treeview, for example when a way is not in the active 
                ' switchboard-layout-page
                ' generally a node is returned when the grip selection has 
                ' been transformed to be correctly seleccted 
                ' ( and the selected node must be the transformed one)

                If grip_selection.HasFlag(GripSelection.Device) _
                   Or grip_selection.HasFlag(GripSelection.Way) Then


                    ' A coupled-device grip selects the feeder node only when the action group is
                    ' coupled. For a feeder the action group is circuit.Group (set above), so
                    ' CType assumes that group is a GroupOM.
                    If grip_selection.HasFlag(GripSelection.NextCoupledDevice) _
                       Or grip_selection.HasFlag(GripSelection.PreviousCoupledDevice) Then

                        ' here we are clicking on a coupling isnatllation
                        ' we Can go two ways:
                        ' (1) move the coupling to the next group (see the method _on_move_coupling)
                        ' (2) move the disconnector to the next coupling node (see the method Click_Hndler_From_tree_selection )
                        If Not _group_selection_for_action_ Is Nothing Then
                            If CType(_group_selection_for_action_, GroupOM).IsCoupled Then
                                Me.TreeView.SelectedNode = nd

                            End If

                        End If

                    ElseIf TypeOf grp Is SwitchBoardOM _
                           AndAlso _grip_selection.Length >= 5 AndAlso (_grip_selection(3) = FeederSide.Two) Then
                        ' bridge second part (_grip_selection(3))

                        Dim p_nd As ElectricalOMCommon.Tree.TreeNode = Nothing

                        ' under ties manual mode: click drag and release move only the tie device
                        '   to select the active feeder owner node must set the GripSelection.Switch
                        '   in grip selection 
                        If _click <> Primitives.Click.Right Then
                            ' On a non-right click without the Switch flag, the owner of the tie
                            ' device at index _grip_selection(1) is looked up. If that lookup
                            ' returns Nothing, or the click was a right click, the feeder node is
                            ' used instead.
                            If Not grip_selection.HasFlag(Primitives.GripSelection.Switch) Then
                                p_nd = _tie_device_owner(CType(grp, SwitchBoardOM), _grip_selection(1))
                            End If

                        End If

                        Me.TreeView.SelectedNode = If(p_nd, nd)

                    ElseIf grip_selection.HasFlag(GripSelection.ContactDevice) _
                           Or grip_selection.HasFlag(GripSelection.SpecialDevice) Then

                        ' Contact and special devices always select the feeder's own node.
                        Me.TreeView.SelectedNode = nd

                    Else

                        ' The clicked index is mapped to the circuit that occupies that position
                        ' in the group, if there is one.
                        Dim indx = _grip_selection(1)

                        Dim cir = grp._occupying_circuit_from_index(indx)

                        If Not cir Is Nothing AndAlso Not cir.TreeNode Is Nothing Then

                            ' A placeholder click toggles the symbol-property view. If the view
                            ' shows the current selection shape and the click is left, the view is
                            ' cleared and the occupier's node is selected; otherwise the view is
                            ' refreshed.
                            If grip_selection.HasFlag(GripSelection.Placeholder) Then

                                If _schematics_control.SymbolPropertyShape Is _selection_base_shape AndAlso _click = Primitives.Click.Left Then

                                    _schematics_control.ClearSymbolProperty(True)

                                    Me.TreeView.SelectedNode = cir.TreeNode

                                    If Not cir.Layer Is _active_layer _
                                       AndAlso _layers_items_dictionary.ContainsKey(cir.Layer) Then

                                        ' The layer box changes only when the occupier's layer is
                                        ' not active and has an entry in _layers_items_dictionary,
                                        ' so the lookup cannot miss.
                                        _layers_box.SelectedItem = _layers_items_dictionary.Item(cir.Layer)


                                    End If

                                Else
                                    _schematics_control.SetSymbolProperty()

                                End If

                            ElseIf grip_selection.HasFlag(GripSelection.Way) _
                                   Or grip_selection.HasFlag(GripSelection.Bridge) _
                                   Or grip_selection.HasFlag(GripSelection.ProtectiveDevice) _
                                   Or grip_selection.HasFlag(GripSelection.CPD) _
                                   Or grip_selection.HasFlag(GripSelection.Device) _
                                   Or grip_selection.HasFlag(GripSelection.ExternalDevice) _
                                   Or grip_selection.HasFlag(GripSelection.RCD) Then

                                ' On the active layer the occupier's node is selected directly,
                                ' unless the node is detached and tagged with a switchboard; in
                                ' that case a spare node of that board is selected instead.
                                If cir.Layer Is _active_layer Then

                                    If cir.TreeNode.TreeView Is Nothing AndAlso TypeOf (cir.TreeNode.Tag) Is SwitchBoardOM Then

                                        ' seems that the way can happen to change board 
                                        ' in this case its node belong to another layer-page
                                        ' => force the not null tree source, where the node belong

                                        Dim swb = CType(cir.TreeNode.Tag, SwitchBoardOM)
                                        ' The spare node taken from all sources is the default.
                                        ' When the tree allows multiple sources and the board has
                                        ' its own AutoSpareNode, that node is used instead.
                                        Dim sp_nd = swb.getAutoSpareNodeFromAll
                                        If TreeView.AllowMultiTreeSources AndAlso Not swb.AutoSpareNode Is Nothing Then
                                            sp_nd = swb.AutoSpareNode
                                        End If

                                        If Not sp_nd Is Nothing Then

                                            ' Zoom-to-node is saved and restored around this
                                            ' single assignment.
                                            Dim savedZoomAllow = TreeView.ZoomToNodeAllow
                                            TreeView.ZoomToNodeAllow = False
                                            TreeView.SelectedNode = sp_nd
                                            TreeView.ZoomToNodeAllow = savedZoomAllow

                                        Else
                                            ' With no spare node available, the tree selection is
                                            ' cleared.
                                            TreeView.SelectedNode = Nothing

                                        End If

                                    Else
                                        Me.TreeView.SelectedNode = cir.TreeNode

                                    End If

                                Else

                                    ' For a circuit on another layer, the flag is raised only for
                                    ' the duration of this one assignment, so handlers that run
                                    ' during the selection see it set.
                                    Me._flag_dont_select_page_from_symbol_click = True
                                    Me.TreeView.SelectedNode = cir.TreeNode
                                    Me._flag_dont_select_page_from_symbol_click = False

                                End If

                            End If

                        Else

                            ' there is the chance that the selected node is not the one of the occupying 
                            ' circuit due of the tie installation
                            ' when the bridge moves a tie installation to the second group it also sets
                            ' Switch as value of the grip selection

                            '!!! in the case of busbar sections (bus bar trunking) 
                            ' the index is not 0 but the _find_node_index_from_real_index 
                            ' returns -1 since the indxes in nodes starts from 1 
                            ' because the spare is over the listview

                            If Not TypeOf grp Is SingleSourceOM AndAlso Not TypeOf (grp) Is BusBarTrunkingSectionOM Then
                                ' With no usable occupier, the clicked real index is converted to
                                ' a child-node index. For example, j = 2 with three child nodes
                                ' selects the third child, while j = 3 falls back to the feeder
                                ' node.
                                Dim j = CInt(grp._find_node_index_from_real_index(indx, Nothing))

                                If j < nd.Nodes.Count Then


                                    Dim ndd = nd.Nodes(j)

                                    ' The layer-aware branches run only when the child's tag lies
                                    ' on a different layer from the clicked circuit (_selection);
                                    ' otherwise the child is selected directly below.
                                    If Not ndd Is Nothing _
                                       AndAlso Not ndd.ExtendedTag Is Nothing _
                                       AndAlso (ndd.ExtendedTag.Layer IsNot _selection.Layer) Then


                                        If grip_selection.HasFlag(GripSelection.Placeholder) Then

                                            Me.TreeView.SelectedNode = ndd
                                            ' The layer is taken from cir when it exists, and from
                                            ' the child's tag otherwise. The layer box then
                                            ' switches to the tag's layer, and that lookup has no
                                            ' ContainsKey check.
                                            If If(cir Is Nothing, Not ndd.ExtendedTag.Layer Is _active_layer, Not cir.Layer Is _active_layer) Then
                                                _layers_box.SelectedItem = _layers_items_dictionary.Item(CType(ndd.ExtendedTag.Layer, vdLayer))
                                            End If

                                        ElseIf grip_selection.HasFlag(GripSelection.Way) _
                                               Or grip_selection.HasFlag(GripSelection.ProtectiveDevice) _
                                               Or grip_selection.HasFlag(GripSelection.Bridge) _
                                               Or grip_selection.HasFlag(GripSelection.ExternalDevice) _
                                               Or grip_selection.HasFlag(GripSelection.Device) _
                                               Or grip_selection.HasFlag(GripSelection.CPD) _
                                               Or grip_selection.HasFlag(GripSelection.RCD) Then

                                            ' The same layer source is used here. A child on a
                                            ' non-active layer is selected with the page-selection
                                            ' flag raised for that assignment only.
                                            If If(cir Is Nothing, ndd.ExtendedTag.Layer Is _active_layer, cir.Layer Is _active_layer) Then
                                                Me.TreeView.SelectedNode = ndd
                                            Else
                                                Me._flag_dont_select_page_from_symbol_click = True
                                                Me.TreeView.SelectedNode = ndd
                                                Me._flag_dont_select_page_from_symbol_click = False
                                            End If

                                        End If   ' grip_selection

                                    ElseIf Not ndd Is Nothing Then


                                        Me.TreeView.SelectedNode = ndd

                                    End If

                                Else

                                    ' An index beyond the child nodes falls back to the feeder
                                    ' node.
                                    Me.TreeView.SelectedNode = nd

                                End If   ' j < nd.Nodes.Count 

                            Else


                                ' Single sources and busbar trunking sections skip the index
                                ' mapping and select the feeder node.
                                Me.TreeView.SelectedNode = nd

                            End If   ' not TypeOf grp Is SingleSourceOM



                        End If   ' cir ... 

                    End If   ' grip_selection 

                Else

                    ' A grip that is neither device nor way but is a section tap is handed to the
                    ' busbar trunking section; this CType assumes the group is a
                    ' BusBarTrunkingSectionOM.
                    If grip_selection.HasFlag(GripSelection.SectionTapA) _
                       Or grip_selection.HasFlag(GripSelection.SectionTapB) Then

                        CType(grp, BusBarTrunkingSectionOM)._tap_to_selection(grip_selection)
                    Else

                        ' Any other grip selects the feeder node.
                        Me.TreeView.SelectedNode = nd
                    End If


                End If

            End If   ' fdd is nothing

            ' if the symbol property is looking at the selected 
            ' device and the click has happened on that device 
            ' of another layer-page 
            ' then after the click handler the symbol property 
            ' window should be update with the new selection
            _schematics_control.SetSymbolProperty()

            ' The flag and the zoom setting are restored only after SetSymbolProperty has run on
            ' the new selection.
            Me.underClick_HandlerTreeNodeSelection = False
            ' The zoom setting is written back through the node's own tree view, which is cast to
            ' the ElectricalOMCommon tree type.
            CType(nd.TreeView, ElectricalOMCommon.Tree.TreeView).ZoomToNodeAllow = su

        End If

        ' A right click builds the context action from the stored grip selection and subscribes
        ' _on_change_select_command_to_act_on_circuit to its Finished event.
        If _click = Primitives.Click.Right Then

            Functions.DisableAutoSave = True    ' disabilita AutoSave all'inizio del context manu
            Dim ctx_action = _available_menu_functions(_grip_selection, right_button_menu_preselection, right_button_menu_index, menu_items)
            AddHandler ctx_action.Finished, AddressOf _on_change_select_command_to_act_on_circuit

        End If


    End Sub

#Region "Move a Circuit or a Group"

     ''' <summary>
     ''' Reads the active switchboard of swb inside a Try, so a failure in that property is
     ''' swallowed.
     ''' </summary>
     <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_switch_conductors(ByVal action As String, ByVal swb As SwitchBoardOM)

        Dim active_sb As SwitchBoardOM = Nothing

        Try

            active_sb = swb.ActiveSwitchboard

        Catch ex As Exception

        End Try


    End Sub

     ''' <summary>
     ''' Resolves the central switchboard of the active board, swallowing any exception from that
     ''' lookup.
     ''' </summary>
     <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_laid_out_by(ByVal stage As String, ByVal swb As SwitchBoardOM)


        Try

            Dim lay_manager = swb.ActiveSwitchboard._obtain_central_switchboard

        Catch ex As Exception

        End Try


    End Sub

     ''' <summary>
     ''' Collects the distinct active switchboard of each SwitchBoardOM listed by a moved group. The
     ''' Contains test keeps each board in the list only once, and a moved circuit that is not a
     ''' group exits at once.
     ''' </summary>
     <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_fed_conductors_after_move(ByVal moved As CircuitOM)

        Try
            Dim grp = TryCast(moved, GroupOM)
            If grp Is Nothing OrElse grp.ListAllSwitchboards Is Nothing Then Exit Sub

            Dim active_switchboards = New List(Of Object)
            For Each item In grp.ListAllSwitchboards

                Dim swb = TryCast(item, SwitchBoardOM)
                If swb IsNot Nothing AndAlso Not active_switchboards.Contains(swb.ActiveSwitchboard) Then
                    active_switchboards.Add(swb.ActiveSwitchboard)
                End If

            Next

        Catch ex As Exception

        End Try


    End Sub

     ''' <summary>
     ''' Builds a text line per coupled arrangement that was touched by the move, for example "Boxes
     ''' of the arrangement of X (central, box with final circuits Y): section A B; fed C D (laid
     ''' out by E);".
     ''' </summary>
     <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_arrangement_boxes_after_move(ByVal moved As CircuitOM)

        Try
            Dim switchboards = New List(Of SwitchBoardOM)
            Dim swb = TryCast(moved, SwitchBoardOM)
            If swb IsNot Nothing Then
                switchboards.Add(swb.ActiveSwitchboard)
                ' The layout manager's active board is added only when that manager is itself a
                ' SwitchBoardOM.
                Dim layout_manager = TryCast(swb.ActiveSwitchboard.LayoutManager, SwitchBoardOM)
                If layout_manager IsNot Nothing Then switchboards.Add(layout_manager.ActiveSwitchboard)
            End If

            Dim grp = TryCast(moved, GroupOM)
            If grp IsNot Nothing AndAlso grp.ListAllSwitchboards IsNot Nothing Then
                For Each item In grp.ListAllSwitchboards
                    swb = TryCast(item, SwitchBoardOM)
                    If swb IsNot Nothing Then switchboards.Add(swb.ActiveSwitchboard)
                Next
            End If

            ' _shape_name_fnc supplies the names in the text, and _circuit_box_name_fnc supplies
            ' the box names.
            Dim cargo_fnc = _shape_name_fnc
            Dim box_name_fnc = _circuit_box_name_fnc
            Dim cargo As String = ""

            Dim laid_to_arrangement = New List(Of SwitchBoardOM)


            ' Only coupled boards are described. laid_to_arrangement ensures that each central
            ' board starts one description, even when several moved boards share it.
            For Each _swb In switchboards
                If _swb IsNot Nothing AndAlso _swb.IsCoupled Then


                    Dim central = _swb._obtain_central_switchboard
                    If central IsNot Nothing AndAlso Not laid_to_arrangement.Contains(central) Then

                        laid_to_arrangement.Add(central)
                        Dim arrangement = New List(Of SwitchBoardOM) From {central}
                        Dim _is = False
                        ' The arrangement list starts with the central board and is filled with
                        ' every board coupled to it.
                        central._optain_all_coupled_switchboards(arrangement, _is, False, False)

                        Dim arrangement_name As String = cargo_fnc(central)

                        cargo = ("Boxes of the arrangement of " + arrangement_name + _
                                 " (central, box with final circuits " + box_name_fnc(central._box_with_final_circuits) + "):")

                        ' Distinct makes sure each board is described once, even if it appears
                        ' more than once in the arrangement.
                        For Each _swb1 In arrangement.Distinct
                            Dim swb_name As String = cargo_fnc(_swb1)

                            cargo += " section " + swb_name + " " + box_name_fnc(_swb1) + ";"

                            Dim sectionGroup = TryCast(_swb1, GroupOM)
                            If sectionGroup IsNot Nothing AndAlso sectionGroup.ListAllSwitchboards IsNot Nothing Then

                                ' Each section that is a group also lists the boards it feeds,
                                ' with their boxes and layout managers.
                                For Each _item1 In sectionGroup.ListAllSwitchboards

                                    swb = TryCast(_item1, SwitchBoardOM)
                                    If swb IsNot Nothing Then
                                        cargo += " fed " + cargo_fnc(swb.ActiveSwitchboard) + " " + box_name_fnc(swb.ActiveSwitchboard) + _
                                        " (laid out by " + cargo_fnc(swb.ActiveSwitchboard.LayoutManager) + ");"

                                    End If
                                Next

                            End If
                        Next

                    End If

                End If
            Next


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Starts from board.ActiveSwitchboard, or from board itself when that is Nothing. It collects
    ''' every board coupled to it, then gathers the unique active switchboard of each board fed by
    ''' those boxes.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Public Sub _trace_boards_fed_from_arrangement(ByVal stage As String, ByVal board As SwitchBoardOM)

        Try

            ' A Nothing board exits before any lookup.
            If board Is Nothing Then Exit Sub

            Dim swbs = New List(Of SwitchBoardOM) From {If(board.ActiveSwitchboard, board)}

            Dim _is = False
            swbs(0)._optain_all_coupled_switchboards(swbs, _is, False, False)

            Dim cargo As List(Of Object) = New List(Of Object)

            For Each _box In swbs.Distinct
                If _box IsNot Nothing AndAlso _box.ListAllSwitchboards IsNot Nothing Then

                    For Each _item In _box.ListAllSwitchboards

                        Dim fedBoard = TryCast(_item, SwitchBoardOM)
                        ' The Contains test keeps each fed active board in cargo only once.
                        If fedBoard IsNot Nothing AndAlso Not cargo.Contains(fedBoard.ActiveSwitchboard) Then

                            cargo.Add(fedBoard.ActiveSwitchboard)

                            Dim switchboard = fedBoard.ActiveSwitchboard

                        End If

                    Next
                End If

            Next

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Builds one text line that appends an entry for each supply of swb. Inner Try blocks let a
    ''' part that fails keep its default value ("none" or empty) without dropping the entry.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_board_conductors(ByVal header As String, ByVal swb As SwitchBoardOM)
        Try

            ' conductors routes


            Dim active_swb = swb.ActiveSwitchboard

            ' The title records whether conductor drawing is currently being skipped.
            Dim title = header + " (drawing skipped=" + CStr(Functions.SkipRaiseDrawConductor) + "):"

            ' print_point keeps up to three decimals, so (1.23456, 2) prints as "(1.235,2)", and
            ' Nothing prints as "none".
            Dim print_point = Function(p As gPoint) As String
                                  If Not p Is Nothing Then
                                      Return "(" + p.x.ToString("0.###") + "," + p.y.ToString("0.###") + ")"
                                  Else
                                      Return "none"
                                  End If
                              End Function

            ' The bound is the larger of Length and Count, taken as Long, minus one. For example,
            ' three switchboards give i = 0, 1, 2.
            For i As Integer = 0 To Math.Max(CLng(swb.Switchboards.Length), CLng(swb.Switchboards.Count)) - 1

                Dim cir = swb.Switchboards(i)
                ' An entry is added only when both the switchboard and its supply, cast to
                ' LayoutOM, exist.
                Dim loc = TryCast(swb.Supplies(i), LayoutOM)

                If Not cir Is Nothing AndAlso Not loc Is Nothing Then

                    Dim pt As gPoint = Nothing
                    Dim ptc As gPoint = Nothing
                    Dim loc_manual As Boolean = False
                    Dim route = ""

                    Try

                        ' The null-conditional returns Nothing for a missing element, and TryCast
                        ' returns Nothing when Internal is not a PolyLine; in both cases no
                        ' conductor is printed.
                        Dim poli = TryCast(active_swb(CUInt(i))?.Internal, PolyLine)
                        If Not poli Is Nothing AndAlso poli.Vertexes.Count > 0 Then
                            ' The conductor end (ptc) is the last vertex and the start (pt) is the
                            ' first; every vertex is transformed by the ECS matrix into drawing
                            ' coordinates.
                            Dim v = poli.Vertexes(poli.Vertexes.Count - 1)
                            ptc = poli.ECSMatrix.Transform(New gPoint(v.x, v.y, v.z))
                            v = poli.Vertexes(0)
                            pt = poli.ECSMatrix.Transform(New gPoint(v.x, v.y, v.z))
                            ' A polyline in manual mode adds " reshaped" to the entry.
                            loc_manual = poli.ManualMode
                            For Each vrt In poli.Vertexes
                                route += " " + print_point(poli.ECSMatrix.Transform(New gPoint(vrt.x, vrt.y, vrt.z)))
                            Next
                        End If

                    Catch

                    End Try

                    Dim incomer_way As UInteger
                    Dim reterminalPoint As gPoint = Nothing
                    Try
                        ' Reterminal gives the incomer point; if it throws, the point stays
                        ' Nothing and prints as "none".
                        reterminalPoint = cir.Reterminal(loc, incomer_way)

                    Catch

                    End Try

                    Dim devices = ""
                    Try
                        Dim fed_pair = TryCast(active_swb.Internal, FeederPair)
                        If Not fed_pair Is Nothing Then
                            ' Only the type names of the external devices at index i are listed,
                            ' separated by spaces and trimmed when the entry is built.
                            For Each _vd In fed_pair._external_devices_b(i)
                                devices += CType(_vd, Object).GetType.Name + " "
                            Next
                        End If
                    Catch

                    End Try

                    ' A supply with no tree node prints "?" as its source name.
                    Dim lyt_tree_nd = CType(loc, CircuitOM).TreeNode
                    Dim lyt_pt = CType(loc, BaseOM)(False)

                    title += " [" + CType(i, String) + "] from " + If(lyt_tree_nd Is Nothing, "?", lyt_tree_nd.Text) + _
                             " at " + print_point(lyt_pt) + " way " + CStr(swb.SuppliesIndexes(i)) + _
                             If(cir Is active_swb, " (active)", "") + _
                             ": conductor " + print_point(pt) + " to " + print_point(ptc) + _
                             If(loc_manual, " reshaped", "") + _
                             If(route.Length > 0, ", route" + route, "") + _
                             ", incomer " + print_point(reterminalPoint) + _
                             ", devices " + devices.Trim + ";"

                End If

            Next

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Draws the conductors of the active switchboard even while the global skip flag is set. The
    ''' flag is cleared only for this call, and it is restored in Finally, so an exception cannot
    ''' leave it cleared.
    ''' </summary>
    Private Sub _draw_conductors_to_incomers(ByVal swb As SwitchBoardOM)

        Dim skip = Functions.SkipRaiseDrawConductor
        Functions.SkipRaiseDrawConductor = False

        Try

            swb.ActiveSwitchboard.RaiseDrawConductor()

        Finally

            Functions.SkipRaiseDrawConductor = skip

        End Try

    End Sub


#End Region


    ''' <summary>
    ''' Holds a copy of the grip-selection array from the last left or right click; any other click
    ''' resets it to Nothing.
    ''' </summary>
    Public _grip_selection_ As Object()

#Region "group... _choose_1 _action_1 _cancel_1 "

    ''' <summary>
    ''' The target of the last click action: the owning group for a feeder and the circuit itself
    ''' otherwise. Click_Hndler_From_Circuit reads it as a GroupOM when it checks coupling.
    ''' </summary>
    Public _group_selection_for_action_ As Object

#End Region


#Region "Flags"

#End Region

End Class
