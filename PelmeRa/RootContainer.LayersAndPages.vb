' Manages the drawing's pages, each held as a layer, and which circuit owns each layer through
' _layers_dictionary. When a circuit leaves a page, _remove_layer calls _transfer_layer if no
' other circuits remain there, and then decides whether to delete the page or only refresh the
' layer box. _transfer_layer tries three owners in turn: the active supply, another supply on the
' same layer, then any remaining circuit. Most entry points that change state call _copy_for_undo
' before changing anything. _hold_pages and _release_pages bracket an operation, so held pages
' survive removal and are deleted at release only if they end up empty. The transfer and removal
' paths refuse layer "0".
Imports PelmeRa.Primitives
Imports Wintellect.PowerCollections

Partial Public Class RootContainer
    Implements Runtime.Serialization.ISerializable
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner
    
#Region "Layers"
    ''' <summary>
    ''' Gives the layer to the first remaining group in ComparableBaseOM order, skipping the old
    ''' circuit. Sorting makes the choice independent of how _groups is enumerated, and duplicate
    ''' groups collapse into one entry.
    ''' </summary>
    Protected Sub _appoint_new_circuit_to_layer(ByVal _old_circuit As CircuitOM, ByVal _groups As IEnumerable, ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer)
        _copy_for_undo()
        Dim _new_circuit As GroupOM
        Dim _ordered_groups As New SortedSet(Of ComparableBaseOM)()
        For Each _old_group As Object In _groups
            If _old_group IsNot _old_circuit Then
                _ordered_groups.Add(_old_group)
            End If
        Next
        ' Takes the smallest element of the sorted set. The only caller in this class passes a
        ' non-empty list that already excludes the old circuit, so an element exists.
        _new_circuit = _ordered_groups(0)
        _layers_dictionary(_new_circuit) = _layer
    End Sub
    ''' <summary>
    ''' Public overload that records the given circuit as the layer's owner. Assigning through the
    ''' indexer replaces any existing entry for that circuit.
    ''' </summary>
    Public Sub _appoint_new_circuit_to_layer(ByVal _circuit As CircuitOM, ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer)
        _copy_for_undo()
        _layers_dictionary(_circuit) = _layer
    End Sub
    ''' <summary>
    ''' Hands the layer to the supply that is active in the tree. This succeeds only if the tree has
    ''' nodes, an active supply exists, it is not the circuit itself, it already sits on the same
    ''' layer, and it owns no layer in _layers_dictionary.
    ''' </summary>
    Protected Function _transfer_layer_to_active_supply(ByVal _circuit As CircuitOM) As Boolean
        If TreeView.Nodes.Count > 0 AndAlso _circuit._obtain_root_container._active_supply IsNot Nothing Then
            ' ExtendedTag carries the model object behind the tree node. It is typed Object, so
            ' the member accesses below are late bound.
            Dim _active_supply As Object = CType(_circuit._obtain_root_container._active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag
            Dim _board As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            ' For a switchboard that is not being disposed, the transfer is refused when the
            ' active supply is one of the board's own Supplies.
            If _board IsNot Nothing AndAlso Not _board.BegunDispose Then
                If _board.Supplies.IndexOf(_active_supply) <> -1 Then Return False
            End If
            If _active_supply IsNot Nothing Then
                If _circuit IsNot _active_supply AndAlso _active_supply.Layer Is _circuit.Layer Then
                    If Not _layers_dictionary.ContainsKey(_active_supply) Then
                        _appoint_new_circuit_to_layer(_active_supply, _circuit.Layer)
                        Return True
                    End If
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Collects SingleSourceOM atoms on the layer that have an empty List and no switch_board.
    ''' _transfer_layer_to_another_supply uses the first of them as a fallback owner.
    ''' </summary>
    Protected Function _orphaned_supplies_from_layer(ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer) As List(Of GroupOM)
        Dim _orphan_supplies As New List(Of GroupOM)
        For Each _supply As SingleSourceOM In Atoms
            If _supply.List.Count = 0 AndAlso _supply.switch_board Is Nothing AndAlso _supply.Layer Is _layer Then
                _orphan_supplies.Add(_supply)
            End If
        Next
        Return _orphan_supplies
    End Function
    ''' <summary>
    ''' Looks for another supply on the same layer. It keeps the groups on the layer for which
    ''' _downstream_for_layer_transfer returns False, drops the circuit itself, and walks them in
    ''' set order. Returns True only when an owner is appointed.
    ''' </summary>
    Protected Function _transfer_layer_to_another_supply(ByVal _circuit As CircuitOM) As Boolean
        Dim _group As GroupOM = _circuit
        Dim _layer As MiviTro.Professional.vdPrimaries.vdLayer = _circuit.Layer
        If _layer.Name = "0" Then Return False
        Dim _groups As OrderedSet(Of ComparableBaseOM) = _all_groups_from_layer(_layer)
        If _groups Is Nothing OrElse _groups.Count = 0 Then
            Return False
        End If
        Dim _reduced_groups As New List(Of CircuitOM)
        ' The orphan list is built before the search, so it reflects the atoms as they stood at
        ' entry.
        Dim _reduced_circuits As List(Of GroupOM) = _orphaned_supplies_from_layer(_layer)
        For Each _comp_element As ComparableBaseOM In _groups
            Dim _reduced_array As New List(Of CircuitOM)()
            ' _reduced_array is a fresh scratch list for each element, and its contents are not
            ' used afterwards.
            If _group._downstream_for_layer_transfer(_comp_element, _group.BegunDispose, _reduced_array) = False Then
                If _comp_element IsNot _circuit Then
                    _reduced_groups.Add(_comp_element)
                End If
            End If
        Next
        Dim _new_transfer As SingleSourceOM = Nothing
        Dim _new_supply As SingleSourceOM
        Dim _board As SwitchBoardOM
        For Each _sub_groups As GroupOM In _reduced_groups
            ' A switchboard group contributes the supply of its central switchboard that is both a
            ' SingleSourceOM and that board's LayoutManager.
            _board = TryCast(_sub_groups, SwitchBoardOM)
            If _board IsNot Nothing Then
                _board = _board.ActiveSwitchboard._obtain_central_switchboard
                For Each _dev As CircuitOM In _board.Supplies
                    If _dev IsNot _circuit AndAlso TypeOf _dev Is SingleSourceOM AndAlso _dev Is _board.LayoutManager Then
                        _new_transfer = _dev
                        Exit For
                    End If
                Next
                ' Works like Continue For: the loop goes on, so a later group can overwrite a
                ' candidate found here. For example, if group 1 is a board and group 2's Supply is
                ' a plain supply on the layer, group 2's supply wins.
                GoTo SKIP_TRANSFER
            End If
            ' A non-board group offers its Supply, but only when that supply is on the circuit's
            ' layer.
            _new_supply = _sub_groups.Supply
            If _new_supply IsNot Nothing AndAlso _new_supply.Layer Is _circuit.Layer Then
                _board = TryCast(_new_supply.switch_board, SwitchBoardOM)
                If _board IsNot Nothing Then
                    _board = _board.ActiveSwitchboard._obtain_central_switchboard
                    For Each _dev As CircuitOM In _board.Supplies
                        If _dev IsNot _circuit AndAlso TypeOf _dev Is SingleSourceOM AndAlso _dev Is _board.LayoutManager Then
                            _new_transfer = _dev
                            Exit For
                        End If
                    Next
                    ' A supply attached to a switchboard is resolved to that board's LayoutManager
                    ' supply, exactly as for a board group.
                    GoTo SKIP_TRANSFER
                End If
                ' A plain supply other than the circuit is taken at once, and the search stops.
                If _new_supply IsNot _circuit Then
                    _new_transfer = _new_supply
                    Exit For
                End If
            End If
SKIP_TRANSFER:
        Next
        ' The first orphan supply is used only if the search found nothing.
        If _new_transfer Is Nothing AndAlso _reduced_circuits.Count > 0 Then
            _new_transfer = _reduced_circuits(0)
        End If
        If _new_transfer IsNot Nothing Then
            _appoint_new_circuit_to_layer(_new_transfer, _layer)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Last resort: the layer passes to the first remaining group that is not excluded by
    ''' _downstream_for_layer_transfer, chosen in sorted order. Nothing happens for layer "0" or for
    ''' an empty layer.
    ''' </summary>
    Protected Sub _transfer_layer_to_another_circuit(ByVal _circuit As CircuitOM)
        Dim _group As GroupOM = _circuit
        Dim _layer As MiviTro.Professional.vdPrimaries.vdLayer = _circuit.Layer
        If _layer.Name = "0" Then Exit Sub
        Dim _groups As OrderedSet(Of ComparableBaseOM) = _all_groups_from_layer(_layer)
        If _groups Is Nothing OrElse _groups.Count = 0 Then
            Exit Sub
        End If
        Dim _reduced_groups As New List(Of CircuitOM)
        For Each _comp_element As ComparableBaseOM In _groups
            Dim _reduced_array As New List(Of CircuitOM)()
            If _group._downstream_for_layer_transfer(_comp_element, _group.BegunDispose, _reduced_array) = False Then
                If _comp_element IsNot _circuit Then
                    _reduced_groups.Add(_comp_element)
                End If
            End If
        Next
        If _reduced_groups.Count > 0 Then
            _appoint_new_circuit_to_layer(_circuit, _reduced_groups, _layer)
        End If
    End Sub
    Public Sub _transfer_layer(ByVal _circuit As CircuitOM)
        _copy_for_undo()
        ' AndAlso short-circuits, so each fallback runs only when the previous attempt returned
        ' False.
        If _transfer_layer_to_active_supply(_circuit) = False AndAlso _transfer_layer_to_another_supply(_circuit) = False Then
            _transfer_layer_to_another_circuit(_circuit)
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the page is kept (it is still used by another owner, held, or a drafting
    ''' page). Returns False when the page is deleted or the layer is "0". A circuit whose Layer is
    ''' Nothing passes the guard.
    ''' </summary>
    Public Function _remove_layer(ByVal circuit As CircuitOM) As Boolean
        If circuit.Layer IsNot Nothing AndAlso circuit.Layer.Name = "0" Then Return False
        _copy_for_undo()
        Dim _group As GroupOM = circuit
        If _other_circuits_remaining(circuit) = False Then  'If there are no other active circuits remaining on this layer
            _transfer_layer(circuit)
        End If
        Dim _parent_layer As MiviTro.Professional.vdPrimaries.vdLayer
        Dim _old_layer As MiviTro.Professional.vdPrimaries.vdLayer
        Dim _erase_page As Boolean = False
        For Each _ckt As CircuitOM In _layers_dictionary.Keys
            ' An owner on the same layer counts only if it is not found among the circuit's own
            ' tree descendants. Find searches recursively by node name.
            If _ckt IsNot circuit AndAlso _ckt.Layer Is circuit.Layer AndAlso circuit.TreeNode.Nodes.Find(_ckt.TreeNode.Name, True).Length = 0 Then 'If other circuits are using the layer, we must not delete the layer
                _erase_page = True
                Exit For
            End If
        Next
        ' _old_layer and _parent_layer are declared without values and passed here. Every step
        ' below relies on what they hold after this call.
        _removal_from_layer_internal(_old_layer, _parent_layer, circuit)
        If _erase_page = False AndAlso _held_pages IsNot Nothing AndAlso _held_pages.Contains(_old_layer) Then 'This is an undo of a new page
            _erase_page = True
            ' A kept held page has its coordinate collection reset if it has one.
            If _groups_coord.ContainsKey(_old_layer) = True Then
                _reset_collection(_old_layer)
            End If
        End If
        ' Drafting pages are kept the same way, with their coordinate collection reset.
        If _erase_page = False AndAlso _is_drafting_page(_old_layer) Then 'This means the page is a drafting page
            _erase_page = True
            If _groups_coord.ContainsKey(_old_layer) = True Then
                _reset_collection(_old_layer)
            End If
        End If
        ' Only a page with no other owner that is neither held nor drafting is deleted. Otherwise
        ' the layer box selection moves to the parent layer.
        If _erase_page = False Then
            _delete_page(_old_layer, _parent_layer)
        Else
            _new_layers_box_selection(_parent_layer)
        End If
        ' The active layer is cleared only when its page was actually deleted.
        If _active_layer Is _old_layer And _erase_page = False Then _active_layer = Nothing
        Return _erase_page
    End Function
    ''' <summary>
    ''' Removes the layer and its background from _layers, then drops its set collection, box entry,
    ''' frame and trackbar value.
    ''' </summary>
    Protected Sub _delete_page(ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer, ByVal _parent_layer As MiviTro.Professional.vdPrimaries.vdLayer)
        _layers.RemoveItem(_layer)
        ' A layer without a background entry makes the dictionary lookup throw, and the exception
        ' is swallowed so the remaining cleanup still runs.
        Try
            _layers.RemoveItem(_layers_backgrounds_dictionary(_layer))
        Catch ex As Exception

        End Try
        _remove_set_collection(_layer)
        _remove_layer_to_box(_layer, _parent_layer)
        _remove_frame_from_dictionary(_layer)
        _remove_trackbar_value_for_layer(_layer)
    End Sub
    Public Function _is_drafting_page(ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer) As Boolean
        ' Returns False for a null layer, a missing frames dictionary, a layer with no frame
        ' entry, or a null frame.
        If _layer Is Nothing OrElse _layers_frames_dictionary Is Nothing OrElse _layers_frames_dictionary.ContainsKey(_layer) = False Then Return False
        Dim _frame As Frame = _layers_frames_dictionary(_layer)
        If _frame Is Nothing Then Return False
        Return _frame._drafting
    End Function
    ''' <summary>
    ''' Creates a locked, labelled layer, adds it with its background, set collection and trackbar
    ''' value, makes it active, and attaches a Frame marked as drafting.
    ''' </summary>
    Public Function _create_drafting_page(ByVal label As String) As MiviTro.Professional.vdPrimaries.vdLayer
        _copy_for_undo()
        Dim _new_layer As New MiviTro.Professional.vdPrimaries.vdLayer(_doc)
        Dim _layer_count As Integer = _layers.Count
        _new_layer.Lock = True
        _new_layer.Label = label
        While _layer_count = _layers.Count 'Trick to avoid erratic do_all call in _doc
            ' A fresh GUID is tried on each pass until the layer count actually grows, so the new
            ' layer always gets a name not yet present.
            _new_layer.Name = Guid.NewGuid.ToString
            _layers.AddItem(_new_layer)
        End While
        _create_background_for_layer(_new_layer, False)
        _initialize_set_collection(_new_layer)
        _create_trackbar_value_for_layer(_new_layer)
        _make_active_layer(_new_layer)
        Dim _frame As New Frame(_new_layer, Me)
        _frame._drafting = True
        _layers_frames_dictionary(_new_layer) = _frame
        _add_layer_to_box(_new_layer)
        ' Both flags are raised only while the paper-size combo and show-frame button are synced
        ' to the new frame's settings, then lowered.
        _suppress_change_of_frame = True
        _schematics_control._main.underComboBoxPaperSize = True
        _schematics_control._main.ToolStripComboBoxPaperSize.SelectedIndex = _schematics_control._main.ToolStripComboBoxPaperSize.Items.IndexOf(_frame._frame_size)
        _schematics_control._main.ToolStripButtonShowFrame.Checked = _frame._show_frame
        _schematics_control._main.underComboBoxPaperSize = False
        _suppress_change_of_frame = False
        Return _new_layer
    End Function
    ''' <summary>
    ''' Lists the tree-node texts of the circuits on the layer, skipping null circuits and circuits
    ''' without a node. A non-empty result blocks drafting-page deletion.
    ''' </summary>
    Public Function _boards_on_page(ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer) As List(Of String)
        Dim _boards As New List(Of String)
        For Each _ckt As CircuitOM In _retrieve_circuits_from_layer(_layer)
            If _ckt IsNot Nothing AndAlso _ckt.TreeNode IsNot Nothing Then _boards.Add(_ckt.TreeNode.Text)
        Next
        Return _boards
    End Function
    ''' <summary>
    ''' Counts non-deleted figures grouped with the layer. For example, two SchematicContentFigure,
    ''' one PlanViewport and three other figures give 2, 1, 3. The outputs are zeroed first, so an
    ''' unknown layer yields zeros.
    ''' </summary>
    Public Sub _page_drawing_counts(ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer, ByRef legends_and_tables As Integer, ByRef viewports As Integer, ByRef other_figures As Integer)
        legends_and_tables = 0 : viewports = 0 : other_figures = 0
        If _layers_vdgroups_dictionary IsNot Nothing AndAlso _layers_vdgroups_dictionary.ContainsKey(_layer) Then
            For Each _figure As MiviTro.Professional.vdPrimaries.vdFigure In _layers_vdgroups_dictionary(_layer)
                If _figure IsNot Nothing AndAlso _figure.Deleted = False Then
                    If TypeOf _figure Is CustomVDFObjects.Schematic.SchematicContentFigure Then
                        legends_and_tables += 1
                    ElseIf TypeOf _figure Is CustomVDFObjects.Plan.PlanViewport Then
                        viewports += 1
                    Else
                        other_figures += 1
                    End If
                End If
            Next
        End If
    End Sub
    Public Function _delete_drafting_page(ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer) As Boolean
        ' Only drafting pages that hold no boards can be deleted here.
        If _is_drafting_page(_layer) = False OrElse _boards_on_page(_layer).Count > 0 Then Return False
        _copy_for_undo()
        Dim _item_list As ComboBox.ObjectCollection = _layers_box.Items
        Dim _parent_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing
        Dim _layer_item As LayersItem
        If _layers_items_dictionary.ContainsKey(_layer) Then
            _layer_item = _layers_items_dictionary(_layer)
            Dim _index As Integer = _item_list.IndexOf(_layer_item)
            ' The page to activate afterwards is the box item just before this one. If this is the
            ' first item, the second item is used. For example, index 0 of three items gives item
            ' 1, while a single item leaves no parent.
            If _index > 0 Then
                Dim _ly_item As LayersItem = _item_list.Item(_index - 1)
                _parent_layer = _ly_item.Tag
            ElseIf _item_list.Count > 1 Then
                Dim _ly_item As LayersItem = _item_list.Item(1)
                _parent_layer = _ly_item.Tag
            End If
        End If
        Dim _background_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing
        If _layers_backgrounds_dictionary.ContainsKey(_layer) Then
            _background_layer = _layers_backgrounds_dictionary(_layer)
        End If
        ' before_freeze strips user-figure layers from custom figures before the page and its
        ' background are frozen.
        before_freeze(_layer)
        _layer.Frozen = True 'We freeze the layer so we do not have to erase everything manually
        If _background_layer IsNot Nothing Then _background_layer.Frozen = True
        ' Passing Nothing as the parent removes the page from the box without naming a parent.
        _delete_page(_layer, Nothing)
        If _active_layer Is _layer Then _active_layer = Nothing
        If _parent_layer IsNot Nothing Then
            _make_active_layer(_parent_layer)
        End If
        Return True
    End Function
    Public Sub _hold_pages(ByVal pages As IEnumerable(Of MiviTro.Professional.vdPrimaries.vdLayer))
        ' Replaces any previously held set. Duplicate pages collapse into one entry.
        _held_pages = New HashSet(Of MiviTro.Professional.vdPrimaries.vdLayer)(pages)
    End Sub
    Public Sub _release_pages()
        ' The field is cleared before the loop, and the loop works on the local copy.
        Dim _free_pages As HashSet(Of MiviTro.Professional.vdPrimaries.vdLayer) = _held_pages
        _held_pages = Nothing
        If _free_pages IsNot Nothing Then
            For Each page As MiviTro.Professional.vdPrimaries.vdLayer In _free_pages
                ' A held page is deleted only if no circuit owns it, it is still listed in the
                ' layers box, and it is not a drafting page.
                If _circuit_from_layer(page) Is Nothing AndAlso _layers_items_dictionary.ContainsKey(page) AndAlso _is_drafting_page(page) = False Then
                    _delete_page(page, Nothing)
                    If _active_layer Is page Then _active_layer = Nothing
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Moves a circuit onto an existing page. Returns False for a drafting target or when
    ''' _page_has_downstream_circuits reports a conflict, and True otherwise.
    ''' </summary>
    Public Function _move_to_existing_page(ByVal circuit As CircuitOM, ByVal layer As MiviTro.Professional.vdPrimaries.vdLayer) As Boolean
        Dim _label As String
        If circuit.TreeNode IsNot Nothing Then
            _label = circuit.TreeNode.Text
        End If
        If _is_drafting_page(layer) Then Return False
        If _page_has_downstream_circuits(circuit, layer) Then Return False
        Dim _board As SwitchBoardOM = TryCast(circuit, SwitchBoardOM)
        ' Circuits with more than two coordinates are paged through the board's LayoutManager or
        ' through their Group. An acting extension is first forced back to normal layout and
        ' flagged as formerly acting.
        If circuit.coord.Length > 2 Then
            Dim _layout As LayoutOM = circuit
            If _layout._acting_extension Then
                Dim _extension_board As ExtensionBoardOM = _layout
                _extension_board._formerly_acting_extension = True
                _extension_board._force_normal_layout()
            End If
            If _board IsNot Nothing AndAlso _board.LayoutManager IsNot Nothing Then
                _board.LayoutManager.Page(circuit, layer)
            Else
                ' When Group is unset, it is taken from the Tag of the tree node's parent.
                If circuit.Group Is Nothing Then circuit.Group = circuit.TreeNode.Parent.Tag
                circuit.Group.Page(circuit, layer)
            End If
            circuit._recreate_db_labels()
        Else
            ' Other circuits are moved through their supply: the circuit itself if it is a
            ' SingleSourceOM, otherwise the board's LayoutManager or the circuit's Group.
            Dim _supply As GroupOM
            If TypeOf circuit Is SingleSourceOM Then
                _supply = circuit
            Else
                If _board IsNot Nothing Then
                    _supply = _board.LayoutManager
                Else
                    _supply = circuit.Group
                End If
            End If
            _add_to_layer(_supply, layer)
            _supply._page_post_op()
        End If
        Return True
    End Function
    Public Sub _needs_undo_redo_handler()

    End Sub
    Public Sub _needs_stop_undo_redo_handler()

    End Sub
    Public Sub _reset_containers()
        ' Replaces the coordinate map with an empty one after the undo snapshot.
        _copy_for_undo()
        _groups_coord = New ExtendedDictionary(Of MiviTro.Professional.vdPrimaries.vdLayer, OrderedSet(Of ComparableBaseOM))()
    End Sub
    Private Sub _remove_figures()
        ' Detaches the figure of each atom. _restore_figures performs the matching AddFigure for
        ' each.
        For Each _atom As CircuitOM In Atoms
            _atom.RemoveFigure()
        Next _atom
    End Sub
    Private Sub _restore_figures()
        For Each _atom As CircuitOM In Atoms
            _atom.AddFigure()
        Next _atom
    End Sub
    Protected Sub _recreate_layers_box()
        ' Rebuilds the box from _layers_box_items, keeping their stored order.
        _layers_box.Items.Clear()
        For Each _item As LayersItem In _layers_box_items
            _layers_box.Items.Add(_item)
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Used to update layer's frozen property when deleting layers
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub _make_no_layer_frozen()
        ' Unfreezes every layer, including "0", running the before and after hooks around each
        ' change.
        For Each _layer In _layers
            before_freeze(_layer)
            _layer.Frozen = False
            after_defreeze(_layer)
        Next
    End Sub
    ''' <summary>
    ''' Used to make the layers go back to their previous location when selecting the undo button. Since layers can be "missing on the document", their frozen state initialy when confirming the undo,this function makes sure that the layers do not stay frozen when no other circuit exist on them.
    ''' </summary>
    ''' <remarks>This function must be applied only AFTER _create_missing_layers has been ran.</remarks>
    Public Sub _restore_frozen_state_of_layers()
        ' Only the active layer is unfrozen. Every other layer, "0" included, is frozen, and
        ' after_defreeze runs only for the unfrozen one.
        For Each _layer In _layers
            before_freeze(_layer)
            If _layer Is _active_layer Then
                _layer.Frozen = False
                after_defreeze(_layer)
            Else
                _layer.Frozen = True
            End If
        Next
    End Sub
    Protected Sub _reset_layers_box_selection()
        ' Skips layer "0" and a null active layer. The active layer must have an entry in
        ' _layers_items_dictionary. _self_selection is set only for the duration of the
        ' assignment.
        If _active_layer IsNot Nothing AndAlso _active_layer.Name <> "0" Then
            _self_selection = True
            _layers_box.SelectedItem = _layers_items_dictionary(_active_layer)
            _self_selection = False
        End If
    End Sub
    ''' <summary>
    ''' The _active_layer parameter shadows the field of the same name, so the layer passed in is
    ''' the one spared. The given background layer and layer "0" also stay unfrozen.
    ''' </summary>
    Private Sub _make_all_other_layers_frozen(ByVal _active_layer As MiviTro.Professional.vdPrimaries.vdLayer, ByVal _background_layer As MiviTro.Professional.vdPrimaries.vdLayer)
        For Each _layer As MiviTro.Professional.vdPrimaries.vdLayer In _layers
            If _layer IsNot _active_layer And _layer IsNot _background_layer And _layer.Name.CompareTo("0") <> 0 Then
                before_freeze(_layer)
                _layer.Frozen = True
            End If
        Next
    End Sub
    Sub before_freeze(l As MiviTro.Professional.vdPrimaries.vdLayer)
        ' For every object referencing the layer, custom figures that carry User_Figures have that
        ' figure layer removed. Every freeze in this class calls this first.
        For Each en As MiviTro.Professional.vdObjects.vdPrimary In l.GetReferenceObjects
            If TypeOf en Is VDFTypes.CustomFigure Then
                Dim fig As VDFTypes.CustomFigure = en
                If Not fig.User_Figures Is Nothing Then
                    fig.RemoveUser_FiguresLayer()
                End If
            End If
        Next
    End Sub

End Class
