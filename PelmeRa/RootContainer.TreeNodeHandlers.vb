' Handles tree-view events for the schematic root container and installs protective devices into
' groups. A tree node's ExtendedTag holds its circuit, and the added, cleared and removed handlers
' call _copy_for_undo before they change content. Selecting a node switches the visible layer page
' and zoom. The copy-DB start and stop calls bracket a phase in which queued callbacks run when
' the node that opened the phase stops it. Transfer and swap helpers move layers and positions
' between circuits, and two query functions list layout managers and switchboards that may be
' coupled.
Imports ElectricalOMCommon
Imports PelmeRa.Controls
Imports PelmeRa.Groups
Imports PelmeRa.Groups.Functions
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.Primitives.Enumerations
Imports PelmeRa.Properties
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer


#Region "Global members"

#End Region

#Region "Members"


#End Region

#Region "Methods"
    ''' <summary>
    ''' Both way and bay read the same slot, index 1, of the grip selection. The circuit is looked
    ''' up among g's atoms first and, failing that, among all switchboards, where a hit is replaced
    ''' by its active switchboard. Conductors are redrawn only when the found circuit is in manual
    ''' mode.
    ''' </summary>
    Protected Sub _raise_draw_conductor_if_necessary(ByVal g, ByVal _grip_selection)
        Dim circuit As CircuitOM = Nothing
        Dim _way As Integer = _grip_selection(1)
        Dim _bay As Integer = _grip_selection(1)
        ' Skips the lookup when g is a switchboard and the way index lies past its atoms. For
        ' example, with 4 atoms way 4 is skipped but way 3 is looked up. Non-switchboard groups
        ' are always looked up.
        If Not (TypeOf g Is SwitchBoardOM AndAlso Not (_way < g.Atoms.length)) Then
            circuit = _find_element_from_way(_way, 0, g.Atoms)
            If circuit Is Nothing Then
                circuit = _find_element_from_way(_bay, 0, g.AllSwitchboards)
                Dim switchboard As SwitchBoardOM = circuit
                If switchboard IsNot Nothing Then
                    circuit = switchboard.ActiveSwitchboard
                End If
            End If
            If (circuit IsNot Nothing) AndAlso circuit.IsManualMode Then
                circuit.RaiseDrawConductor()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a device, either new of the given kind or copied from copy_from, and routes it to
    ''' the matching install call on g by the grip flags in slot 0, all inside one undo step. Flags
    ''' are tested in a fixed order: Way, then Bridge, then EmptyDevice with its sub-flags, so a
    ''' grip carrying several flags takes the first matching branch.
    ''' </summary>
    Public Sub InstallDevice(ByVal _device_kind As String, ByVal _grip_selection() As Object, ByVal g As Object, Optional ByVal copy_from As ProtectiveDevice = Nothing)
        Dim cd As ProtectiveDevice
        Dim undoid As Integer
        TreeView._RaiseNeedsBeginUndo("Install device", False, undoid)
        Try
            If copy_from Is Nothing Then
                cd = New ProtectiveDevice(_device_kind)
            Else
                cd = New ProtectiveDevice(copy_from)
            End If
            Dim grip As GripSelection = _grip_selection(0)
            If grip.HasFlag(GripSelection.Way) Then
                g.InstallDevice(cd, _grip_selection)
                _raise_draw_conductor_if_necessary(g, _grip_selection)
            ElseIf grip.HasFlag(GripSelection.Bridge) Then
                g.InstallExternalDevice(cd, _grip_selection)
                _raise_draw_conductor_if_necessary(g, _grip_selection)
            ElseIf grip.HasFlag(GripSelection.EmptyDevice) Then
                If grip.HasFlag(GripSelection.ContactDevice) Then
                    g.InstallContactDeviceAt(cd, _grip_selection(1))
                    If g.IsManualMode Then g.RaiseDrawConductor()
                ElseIf grip.HasFlag(GripSelection.PreviousCoupledDevice) Then
                    g.InstallCoupledDeviceBefore(cd, _grip_selection(1))
                ElseIf grip.HasFlag(GripSelection.NextCoupledDevice) Then
                    g.InstallCoupledDeviceAfter(cd, _grip_selection(1))
                ElseIf Not grip.HasFlag(GripSelection.ExternalDevice) Then
                    g.InstallDeviceAt(cd, _grip_selection)
                    _raise_draw_conductor_if_necessary(g, _grip_selection)
                Else
                    g.InstallExternalDeviceAt(cd, _grip_selection)
                    _raise_draw_conductor_if_necessary(g, _grip_selection)
                End If
            ElseIf grip = GripSelection.Element Or grip = GripSelection.DistributionCircuit Then
                g.InstallContactDevice(cd)
                If g.IsManualMode Then g.RaiseDrawConductor()
            End If
            _recreate_db_labels_if_necessary(g)
        Catch ex As Exception

        End Try
        ' The undo step is closed after the Try, so it also ends when an install call throws.
        TreeView._RaiseNeedsEndUndo(undoid)
    End Sub
    ''' <summary>
    ''' Links the new source and the node both ways: the source's TreeNode points at the node and
    ''' the node's ExtendedTag at the source. A missing orientation defaults to _bottom.
    ''' </summary>
    Public Function _create_single_source_for_node(ByVal node As supply, Optional ByVal orientation As Relative = Nothing) As SingleSource
        If orientation Is Nothing Then orientation = _bottom
        Dim newsup As New SingleSource(node.SupplySymbolName, orientation)
        newsup.TreeNode = node
        node.ExtendedTag = newsup
        Return newsup
    End Function
    ''' <summary>
    ''' After an undo snapshot and Clear, an existing circuit in the tag is added without layout,
    ''' while a tagless node gets a new single source added with the flag set. Either way the tag is
    ''' set afterward, so the last line can mark it undo-active.
    ''' </summary>
    Public Sub _NodeAddedHandler(ByVal node As Tree.TreeNode)
        _copy_for_undo()
        Dim type As Integer = CObj(node).type
        Clear()
        Dim circuit As CircuitOM = node.ExtendedTag
        If circuit IsNot Nothing Then
            _AddNoLayout(circuit)
        Else
            circuit = _create_single_source_for_node(node, Nothing)
            [Add](circuit, True)
        End If
        node.ExtendedTag._undo_active = True
    End Sub
    Public Sub _TreeNodeSelectedHandler(sender As Object, _event_args As TreeViewEventArgs)
        ' The handler does nothing during deserialization, undo/redo, tree calculation or
        ' drag-drop, or when selection events are flagged to be skipped.
        If _deserializing Then Return
        If _schematics_control Is Nothing Then Return
        If _schematics_control._main Is Nothing Then Return
        If _schematics_control._main.mainUnderUndoRedo Then Return
        If TreeView.SkipTreeSelectEvent Then Return
        If TreeView IsNot Nothing AndAlso TreeView.UnderCalc Then Return
        If TreeView.UnderTreeNodeDragDrop Then Return
        Dim node As Tree.TreeNode = _event_args.Node
        If node Is Nothing Then Return
        ' A node whose name starts with Spare is replaced by its parent for the layer lookup
        ' below; the zoom further down still uses the node from the event args.
        If node.Name.StartsWith("Spare") Then
            node = node.Parent
        End If
        ' Redraw stays off during the layer switch and zoom, and it is turned back on with the
        ' returned token after the Try, also when the Try fails.
        Dim guid_disable_redraw = DisableRedraw()
        Try
            Dim zoom_to_node_allowed = Me.TreeView.ZoomToNodeAllow
            If node.ExtendedTag IsNot Nothing Then
                If node.ExtendedTag.Layer IsNot Nothing Then
                    Dim layer_item As LayersItem = Me._layers_box.SelectedItem
                    If Me._layers_items_dictionary.ContainsKey(node.ExtendedTag.Layer) Then
                        Dim new_layer = Me._layers_items_dictionary(node.ExtendedTag.Layer)
                        ' The page changes only when the node's layer maps to a different item in
                        ' the layers box and page selection from a symbol click is not suppressed.
                        ' SkipRedrawAfterLayerSelected and the wait cursor are set only for the
                        ' duration of the SelectedItem assignment.
                        If new_layer IsNot layer_item AndAlso Not _flag_dont_select_page_from_symbol_click Then
                            SkipRedrawAfterLayerSelected = True
                            _schematics_control._main.cursor = Cursors.WaitCursor
                            Me._layers_box.SelectedItem = new_layer
                            SkipRedrawAfterLayerSelected = False
                            _schematics_control._main.cursor = Cursors.Default
                            If (_schematics_control._main IsNot Nothing AndAlso Not _schematics_control._main.mainUnderUndoRedo) AndAlso _doc.ActiveLayer IsNot Nothing Then
                                ' After a page switch, the view fits the new active layer's
                                ' referenced objects and the selection and active polyline state
                                ' are cleared. This replaces the zoom to the node.
                                Dim bb = _doc.ActiveLayer.GetReferenceObjects.GetBoundingBox(True, False)
                                _doc.ZoomWindow(bb.Min, bb.Max)
                                _schematics_control.SymbolPropertyShape = Nothing
                                _selection_base_shape = Nothing
                                _ActivePolylineShape = Nothing
                                _ActivePolyline = Nothing
                                zoom_to_node_allowed = False
                            End If
                        End If
                    End If
                End If
            End If
            If zoom_to_node_allowed Then
                TreeView.ZoomToNode(_event_args.Node, False)
            End If
        Catch ex As Exception
            ' On failure, the flag and cursor set around the layer switch are restored so they do
            ' not stay set.
            SkipRedrawAfterLayerSelected = False
            _schematics_control._main.cursor = Cursors.Default
        End Try
        EnableRedraw(guid_disable_redraw, False)
        ' Device labels of the active layer are fixed on every selection that passes the guards,
        ' even when the page did not change.
        FixDevicesLabelsFromDesceralazation(_active_layer)
    End Sub
    Public Sub _NodesClearedHandler()
        ' While the active supply is being changed, the clear is ignored, so no undo snapshot is
        ' taken and the content stays.
        If _changing_active_supply Then Return
        _copy_for_undo()
        Clear()
    End Sub
    ''' <summary>
    ''' Shared by all three removal handlers: it takes an undo snapshot and then removes the node's
    ''' tagged circuit with the flag set. The index and no-disposal variants behave the same as the
    ''' plain one.
    ''' </summary>
    Protected Sub _remove_node(ByVal node As Tree.TreeNode)
        _copy_for_undo()
        Dim circuit = node.ExtendedTag
        _Remove(circuit, True)
    End Sub
    Public Sub _NodeRemovedHandler(ByVal node As Tree.TreeNode)
        _remove_node(node)
    End Sub
    Public Sub _NodeRemovedHandler(ByVal node As Tree.TreeNode, ByVal idx As UInt32)
        _remove_node(node)
    End Sub
    Public Sub _NodeRemovedNoDisposalHandler(ByVal node As Tree.TreeNode)
        _remove_node(node)
    End Sub
    Public Sub _StartCopyingDBHandler(from_node As Tree.TreeNode)
        ' Nested starts are ignored and _lock keeps the node that opened the phase, so only that
        ' node's stop call runs the callbacks and ends the phase.
        If _copying_db Then Return
        _copying_db = True
        _lock = from_node
        ' The circuit map and the callback list exist only between start and stop; stop clears
        ' both and sets them to Nothing.
        _copied_circuits = New ExtendedDictionary(Of PelmeRa.Primitives.CircuitOM, PelmeRa.Primitives.CircuitOM)()
        _callbacks = New List(Of Action)
    End Sub
    Public Sub _StopCopyingDBHandler(from_node As Tree.TreeNode)
        ' A stop from any other node, including one whose start was ignored, does nothing.
        If from_node IsNot _lock Then Return
        _process_callbacks()
        _callbacks.Clear()
        _callbacks = Nothing
        _copied_circuits.Clear()
        _copied_circuits = Nothing
        _copying_db = False
        _lock = Nothing
    End Sub
    Protected Sub _process_callbacks()
        ' Callbacks run in the order they were queued.
        For Each c In _callbacks
            c()
        Next
    End Sub
    ''' <summary>
    ''' When the source is a layout, its group is removed. Then the source's layer page is either
    ''' handed to the target or removed. Nothing layer-related happens when the source has no entry
    ''' in _layers_dictionary.
    ''' </summary>
    Public Sub _transfer_post_op(ByVal _from_circuit As CircuitOM, ByVal _to_circuit As CircuitOM, Optional _transfer_layer As Boolean = True)
        _copy_for_undo()
        If TypeOf (_from_circuit) Is LayoutOM Then
            _remove_group_all(_from_circuit)
        End If
        If _layers_dictionary.ContainsKey(_from_circuit) Then
            If _transfer_layer Then
                ' The target takes over the source's layers item and page, loses its conductors
                ' and is shifted onto the source's origin.
                _recreate_layers_item(_from_circuit, _to_circuit)
                _to_circuit.Group.PageExistingLayer(_to_circuit, _from_circuit.Layer)
                _to_circuit.DeleteConductors()
                Dim disp As New gPoint(_to_circuit.Origin)
                ' Displacement moves by a vector, so the target is moved by the source's origin
                ' minus its own old one and lands on the source's place. For example, source
                ' (30,20) and old target (10,5) give a move of (20,15).
                _to_circuit.Displacement = _from_circuit.Origin - disp
            Else
                _remove_layer(_from_circuit)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the transfer twice: from the original drop circuit to the new drop circuit, and from
    ''' the original target to the new target. Each transfer also takes its own undo snapshot.
    ''' </summary>
    Public Sub _swap_post_op(ByVal _original_drop_node As Tree.TreeNode,
                             ByVal _original_target_node As Tree.TreeNode,
                             ByVal _drop_node As Tree.TreeNode,
                             ByVal _target_node As Tree.TreeNode,
                             ByVal _transfer_layer As Boolean)
        _copy_for_undo()
        Dim drop = _original_drop_node.ExtendedTag
        Dim target = _original_target_node.ExtendedTag
        Dim drop2 = _drop_node.ExtendedTag
        Dim target2 = _target_node.ExtendedTag
        _transfer_post_op(drop, drop2, _transfer_layer)
        _transfer_post_op(target, target2, _transfer_layer)
    End Sub
    ''' <summary>
    ''' Builds one LayoutManager per eligible supply, recording the supply's position i and its
    ''' entry in SuppliesIndexes. _found is only ever set to True, so the caller's value stays as
    ''' passed when nothing is found.
    ''' </summary>
    Function _available_layout_managers(ByVal _switchboard As SwitchBoardOM, Optional ByRef _found As Boolean = False) As LayoutManager()
        Dim lm As LayoutManager
        Dim available As New List(Of LayoutManager)
        Dim l As Groups.BasicContainer(Of CircuitOM) = _switchboard.Supplies
        Dim lmgr = _switchboard.LayoutManager
        Dim s As LayoutOM
        ' An empty container gives the range 0 to -1, so the loop does not run and an empty array
        ' is returned.
        For i As Integer = 0 To CLng(l.Length()) - 1
            s = l(i)
            If s Is Nothing Then Continue For
            If TypeOf s Is SingleSourceOM Then Continue For
            Dim s_sb As SwitchBoardOM = TryCast(s, SwitchBoardOM)
            ' A switchboard supply is represented by its active switchboard, and that is what the
            ' eligibility and current-manager checks see.
            If s_sb IsNot Nothing Then s = s_sb.ActiveSwitchboard
            If _switchboard._downstream_group_not_eligible_for_layout_management(s) Then Continue For
            If _switchboard.LayoutManager Is s Then Continue For
            lm = New LayoutManager(s, i, _switchboard.SuppliesIndexes(i))
            available.Add(lm)
            _found = True
        Next
        Return available.ToArray()
    End Function
    ''' <summary>
    ''' Lists switchboards that could couple to this one before or after it, drawn from _list_exists
    ''' or, if that is Nothing, from all groups. The result is empty when the requested side of this
    ''' switchboard is already coupled.
    ''' </summary>
    Function _available_switchboards(ByVal _switchboard As SwitchBoardOM, ByVal _after As Boolean, Optional ByVal _list_exists() As ComparableBaseOM = Nothing) As ComparableBaseOM()
        _switchboard._single_ph()
        Dim _central_switchboard As SwitchBoardOM = _switchboard._obtain_central_switchboard()

        Dim available As Wintellect.PowerCollections.Set(Of ComparableBaseOM)

        If _list_exists IsNot Nothing Then
            available = New Wintellect.PowerCollections.Set(Of ComparableBaseOM)(_list_exists)
        Else
            available = _all_groups(Nothing)
        End If

        Dim array As New List(Of SwitchBoardOM)
        ' For example, with _after True a switchboard already coupled after gives an empty result.
        ' Otherwise each candidate must be free on its previous side.
        If (_after AndAlso Not _switchboard._coupled_after) OrElse (Not _after AndAlso Not _switchboard._coupled_previously) Then

            ' The switchboard itself and all its downstream and upstream groups are excluded
            ' before filtering.
            available.Remove(_switchboard)
            available.RemoveMany(_switchboard._downstream_groups(False))
            available.RemoveMany(_switchboard._upstream_groups)

            Dim c_prev = _switchboard._coupled_previously
            For Each v In available

                Dim sb As SwitchBoardOM = TryCast(v, SwitchBoardOM)
                If sb Is Nothing Then Continue For
                ' A candidate must match phase and layer, must not already appear in the central
                ' switchboard's coupling arrangement, must not be an extension switchboard or
                ' orphaned, and must share the same Orientation object.
                If sb.Phase <> _switchboard.Phase Then Continue For
                If _central_switchboard._switchboard_already_appears_in_coupling_arrangement(sb) Then Continue For
                If sb.Layer IsNot _switchboard.Layer Then Continue For
                ' Checks the candidate's opposite side: coupling after this switchboard needs the
                ' candidate free on its previous side, and coupling before it needs the candidate
                ' free on its after side.
                If Not ((_after AndAlso Not sb._coupled_previously) Or (Not _after AndAlso Not sb._coupled_after)) Then Continue For
                If TypeOf (v) Is BaseExtensionSwitchboardOM Then
                    Continue For
                End If

                If CType(sb, LayoutOM).Orientation IsNot CType(_switchboard, LayoutOM).Orientation Then Continue For

                If sb.Orphaned Then Continue For

                array.Add(v)
            Next
        End If
        Return array.ToArray
    End Function

#End Region

End Class
