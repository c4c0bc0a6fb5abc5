' Keeps the page selector box, the per-layer frame inserts and the circuit-to-layer map in step
' with the drawing document. Choosing an item in the box runs _layer_selected. It sets frame
' visibility through FixFrame and activates the layer through _make_active_layer, which freezes
' other layers and puts the layer and its background into the document's layer table. It then
' zooms and moves the tree selection to the circuit on that layer. When this code changes the box
' selection itself, _self_selection is raised so that the handler and label edits ignore the
' change. Most mutating methods call _copy_for_undo before changing state.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.DrawingFunctions.DrawingFunctions
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures

Partial Public Class RootContainer
    Implements System.Runtime.Serialization.ISerializable,
                IUndoRedo,
                IUndoHistoryOwner


#Region "varibales"
    ''' <summary>
    ''' While True, the box selection is being changed by this code, so _layer_selected and
    ''' _set_layer_label return without acting.
    ''' </summary>
    <System.NonSerialized()> Public _self_selection As Boolean
    ''' <summary>
    ''' Maps each circuit to the layer (page) it is drawn on; several circuits can share one layer,
    ''' which _other_circuits_remaining checks.
    ''' </summary>
    <System.NonSerialized()> Public _layers_dictionary As _
        New ExtendedDictionary(Of Primitives.CircuitOM, vdLayer)
    ''' <summary>
    ''' Box item for each layer, used to find, replace or remove that layer's entry in the box by
    ''' identity.
    ''' </summary>
    <System.NonSerialized()> Public _layers_items_dictionary As _
        New ExtendedDictionary(Of vdLayer, LayersItem)
    ''' <summary>
    ''' Label text for each layer, taken from the item label on add and from the joined label string
    ''' in _set_layer_label.
    ''' </summary>
    <System.NonSerialized()> Public _layers_labels_dictionary As _
        New ExtendedDictionary(Of vdLayer, String)
    ''' <summary>
    ''' Frame for each layer, holding its frame insert, its show flag and its layer name.
    ''' </summary>
    <System.NonSerialized()> Public _layers_frames_dictionary As _
        New ExtendedDictionary(Of vdLayer, Frame)
    ''' <summary>
    ''' Background layer for each layer; _make_active_layer keeps it unfrozen alongside the active
    ''' layer.
    ''' </summary>
    <System.NonSerialized()> Public _layers_backgrounds_dictionary As _
    New ExtendedDictionary(Of vdLayer, vdLayer)
    ''' <summary>
    ''' Set by _make_active_layer; the frame update methods act only on the frame stored for this
    ''' layer.
    ''' </summary>
    <System.NonSerialized()> Public _active_layer As vdLayer

    ''' <summary>
    ''' While True, _update_frame_figure changes nothing.
    ''' </summary>
    <System.NonSerialized()>
    Public _suppress_change_of_frame As Boolean

    ''' <summary>
    ''' Box items are LayersItem objects whose Tag holds the vdLayer they stand for.
    ''' </summary>
    <System.NonSerialized()> Public WithEvents _layers_box As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' Drawing document whose blocks, layers, entities and redraw this code works on.
    ''' </summary>
    <System.NonSerialized()>
    Public _doc As vdDocument
    ''' <summary>
    ''' Gives access to the main form, the page box and the active document.
    ''' </summary>
    <System.NonSerialized()>
    Public _schematics_control As SchematicsControl
#End Region

    ''' <summary>
    ''' Finds the "_frame_box" block in the document, loading it from the library drawing if absent.
    ''' Then every stored frame insert is bound to that block and its visibility is set from the
    ''' frame's _show_frame flag.
    ''' </summary>
    Private Sub _reload_frame_inserts()
        Dim _blk As vdBlock = _doc.Blocks.FindName("_frame_box")
        If _blk Is Nothing Then
            ' A temporary document component opens the library frame drawing so the block can be
            ' copied out of it.
            Dim _doc_com As New MiviTro.Professional.Components.vdDocumentComponent
            _doc_com.Document.Open(Library._frame_box)
            ' The block is cloned for _doc before the component is disposed on the next line.
            _blk = _doc_com.Document.Blocks.FindName("_frame_box").Clone(_doc)
            _doc_com.Dispose()
        End If
        Dim _ins_frame As vdInsert
        ' If no block was found or loaded, the frame inserts are left as they are.
        If _blk IsNot Nothing Then
            For Each _frame As Frame In _layers_frames_dictionary.Values
                _ins_frame = _frame._frame_figure
                If _ins_frame IsNot Nothing Then
                    _ins_frame.Block = _blk
                    If _frame._show_frame Then
                        _ins_frame.visibility = vdFigure.VisibilityEnum.Visible
                    Else
                        _ins_frame.visibility = vdFigure.VisibilityEnum.Invisible
                    End If
                End If
            Next
        End If
    End Sub
    Public Sub _update_frame_figure(_file As String,
                                    _frame_size As String,
                                    _scale_factor As Double,
                                    visible As Boolean,
                                    update_possition As Boolean)

        ' Nothing happens when there is no active layer, the active layer has no frame, or
        ' _suppress_change_of_frame is set.
        If _active_layer IsNot Nothing AndAlso _
            _layers_frames_dictionary.ContainsKey(_active_layer) AndAlso
            Not _suppress_change_of_frame Then
            Dim _active_frame As Frame = _layers_frames_dictionary.Item(_active_layer)
            Dim _ins_frame As vdInsert = _active_frame._frame_figure
            ' Size and show flag are stored on the frame before _make_active_frame is called with
            ' update_possition; visibility is then applied again from the stored flag.
            _active_frame._frame_size = _frame_size
            _active_frame._show_frame = visible
            _make_active_frame(_active_layer, update_possition)
            If _active_frame._show_frame Then
                _active_frame._frame_figure.visibility = vdFigure.VisibilityEnum.Visible
            Else
                _active_frame._frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
            End If
            _doc.Redraw(True)
        End If
    End Sub
    Public Sub _update_frame_figure_ProjectInfo(details As String,
                                                doc As String,
                                                sheet As String,
                                                visible As Boolean)
        ' Skipped entirely in drawing mode; any exception inside is swallowed, so a failure leaves
        ' the frame as it was.
        If Not DrawingMode Then 'just because after finish when setting layer lags of 2 seconds and it cannot work
            Try
                If _active_layer IsNot Nothing AndAlso _
                    _layers_frames_dictionary.ContainsKey(_active_layer) Then
                    Dim _active_frame As Frame = _layers_frames_dictionary.Item(_active_layer)
                    Dim _ins_frame As vdInsert = _active_frame._frame_figure
                    If _ins_frame IsNot Nothing Then
                        If visible Then
                            ' The insertion point is saved and restored around writing the project
                            ' info so the frame does not move.
                            Dim _gpoint As gPoint = _ins_frame.InsertionPoint.Clone
                            _ins_frame.visibility = vdFigure.VisibilityEnum.Visible
                            ' The layer name is the default key, replaced by the layer's
                            ' "Layer_GUID" extended property when it has one.
                            Dim _layer_guid As String = _active_layer.Name
                            If _active_layer.XProperties.Item("Layer_GUID") IsNot Nothing Then
                                _layer_guid = _active_layer.XProperties.Item("Layer_GUID")
                            End If
                            ' Writes details, document and sheet text into the block of the active
                            ' frame insert, with the layer key.
                            SetProjectInfoToFrameBlock(_schematics_control._main, ElectricalOMCommon.DrawingCommands.ModuleParentEnum.Schematic, _
                                                       _active_frame._frame_figure.Block, details, doc, sheet, _layer_guid)
                            _ins_frame.InsertionPoint = _gpoint
                            _ins_frame.Update()
                        Else
                            ' When visible is False the project info is not written; the frame is
                            ' only hidden.
                            _active_frame._frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
                        End If
                        ' No redraw while a file is being opened or when
                        ' SkipRedrawAfterLayerSelected is set.
                        If Not _schematics_control._main.fromopen AndAlso Not SkipRedrawAfterLayerSelected Then _doc.Redraw(True)
                    End If
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Creates a box item for the layer, records it in the item and label maps, appends it to the
    ''' box and selects it. The item map is assigned by key, while the label map uses Add.
    ''' </summary>
    Protected Sub _add_layer_to_box(ByVal selected_layer As vdLayer)
        Dim _box As ComboBox.ObjectCollection = _layers_box.Items
        Dim _selected_ind As Integer

        Dim _item As New LayersItem
        Me._copy_for_undo()

        _item._set_label(selected_layer.Label)
        _item.Tag = selected_layer
        _layers_items_dictionary.Item(selected_layer) = _item
        _layers_labels_dictionary.Add(selected_layer, _item._label)

        ' The selection is made with _self_selection raised, so _layer_selected ignores it and the
        ' layer is not activated here.
        _self_selection = True
        _selected_ind = _box.Add(_item)
        _layers_box.SelectedIndex = _selected_ind
        _self_selection = False
    End Sub

    ''' <summary>
    ''' Removes the layer's box item and its item and label entries. Does nothing if the layer has
    ''' no item or that item is no longer in the box.
    ''' </summary>
    Protected Sub _remove_layer_to_box_internal(ByVal layer As vdLayer)

        Me._copy_for_undo()
        Dim _box As ComboBox.ObjectCollection = _layers_box.Items

        If Me._layers_items_dictionary.ContainsKey(layer) AndAlso _box.Contains(Me._layers_items_dictionary.Item(layer)) Then
            _box.Remove(Me._layers_items_dictionary.Item(layer))
            Me._layers_items_dictionary.Remove(layer)
            Me._layers_labels_dictionary.Remove(layer)
        End If

    End Sub


    ''' <summary>
    ''' Selects the box item of new_selection without triggering _layer_selected; a layer with no
    ''' item is ignored.
    ''' </summary>
    Private Sub _new_layers_box_selection(ByVal new_selection As vdLayer)
        If new_selection IsNot Nothing AndAlso Me._layers_items_dictionary.ContainsKey(new_selection) Then
            Dim _box As ComboBox.ObjectCollection = _layers_box.Items
            Me._self_selection = True
            Me._layers_box.SelectedIndex = _box.IndexOf(Me._layers_items_dictionary.Item(new_selection))
            Me._self_selection = False
        End If
    End Sub


    ''' <summary>
    ''' Removes the layer's entry, then moves the box selection to new_selection when one is given.
    ''' An undo copy is taken here and again inside _remove_layer_to_box_internal.
    ''' </summary>
    Protected Sub _remove_layer_to_box(ByVal layer As vdLayer, ByVal new_selection As vdLayer)

        Me._copy_for_undo()
        Dim _box As ComboBox.ObjectCollection = _layers_box.Items

        Me._remove_layer_to_box_internal(layer)

        If new_selection IsNot Nothing Then
            Me._new_layers_box_selection(new_selection)
        End If

    End Sub

    ''' <summary>
    ''' Replaces a box item with a new one carrying label, drawing number, sheet number and
    ''' reference. The four parts are stored on the layer's label joined with "#@@#". Example: label
    ''' "A", drawing "", sheet "3", ref "" gives "A#@@# #@@#3#@@# ".
    ''' </summary>
    Public Sub _set_layer_label(ByVal item As LayersItem, ByVal label As String, ByVal drawingNo As String, ByVal sheetno As String, ByVal _prev_label As String, ByVal ref As String)
        If Not _self_selection Then

            ' The undo copy is taken only when the undo history belongs to this container's
            ' document.
            If UndoHistoryOwner._doc Is _doc Then Me._copy_for_undo()
            ' Each empty part becomes a single space, so the joined label always has four
            ' non-empty parts.
            If label.Length = 0 Then label = " "
            If drawingNo.Length = 0 Then drawingNo = " "
            If sheetno.Length = 0 Then sheetno = " "
            If ref.Length = 0 Then ref = " "
            Dim _item_2 As New LayersItem
            _item_2._label = label
            _item_2._drawingNo = drawingNo
            _item_2._sheetNo = sheetno
            _item_2._ref = ref
            _item_2.Tag = item.Tag
            item.Tag.label = label & "#@@#" & drawingNo & "#@@#" & sheetno & "#@@#" & ref
            ' The new item is placed at the old item's index, so box order is kept; the item map
            ' then points to the new item.
            _layers_box.Items.Item(_layers_box.Items.IndexOf(item)) = _item_2
            _layers_items_dictionary.Item(_item_2.Tag) = _item_2
            _layers_labels_dictionary.Item(_item_2.Tag) = item.tag.label

            ' When the reference changes, circuits are refreshed from the layers map of the
            ' schematics control's root, not this container's. Each circuit whose tree node is an
            ' element with ShowPages set recomputes its calcs and recreates its labels.
            If _prev_label <> ref Then
                Dim needsupdate As Boolean = False
                For Each _circuit As Primitives.CircuitOM In _schematics_control._ptr_root._layers_dictionary.Keys
                    If _circuit Is Nothing Then Continue For
                    If _circuit.TreeNode Is Nothing Then Continue For
                    ' Missing, undefined, report and non-element nodes are skipped.
                    If _circuit.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Undefined OrElse _circuit.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Report Then Continue For
                    Dim elem As element = TryCast(_circuit.TreeNode, element)
                    If elem Is Nothing Then Continue For
                    If elem.ShowPages Then
                        elem.ApplyCalcs(_schematics_control._main.ToolStripButtonRefreshCalcs.Checked)
                        _circuit._recreate_db_labels()
                        needsupdate = True
                    End If
                Next
                ' A single redraw is done, and only if at least one circuit was refreshed.
                If needsupdate Then
                    Me.Document.Redraw(True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks all stored frames for the layer. Frames whose _LayerName differs from the layer's name
    ''' are hidden. The matching frame is shown or hidden from its _show_frame flag. Each
    ''' non-Nothing frame's insert is then updated.
    ''' </summary>
    Public Sub FixFrame(_layer As vdLayer)
        If Not _layer Is Nothing Then
            For Each frmitem As Frame In _layers_frames_dictionary.Values
                If Not frmitem Is Nothing Then
                    If Not frmitem._LayerName = _layer.Name Then
                        frmitem._frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
                    Else
                        ' A matching insert that has no document is first registered with _doc and
                        ' given document defaults before its visibility is set.
                        If frmitem._frame_figure.Document Is Nothing OrElse frmitem._frame_figure.Document Is Nothing Then
                            CType(frmitem._frame_figure, MiviTro.Professional.vdObjects.vdBaseObject).SetUnRegisterDocument(_doc)
                            CType(frmitem._frame_figure, MiviTro.Professional.vdObjects.vdPrimary).setDocumentDefaults()
                            If frmitem._show_frame Then
                                frmitem._frame_figure.visibility = vdFigure.VisibilityEnum.Visible
                            Else
                                frmitem._frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
                            End If
                        Else
                            If frmitem._show_frame Then
                                frmitem._frame_figure.visibility = vdFigure.VisibilityEnum.Visible
                            Else
                                frmitem._frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
                            End If
                        End If
                    End If
                    frmitem._frame_figure.Update()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs the pending refreshes stored in listtorefresh for this layer. Each item is marked as
    ''' needing preparation and updated, followed by one redraw.
    ''' </summary>
    Public Sub FixDevicesLabelsFromDesceralazation(_layer As vdLayer)
        Dim _changed As Boolean = False
        If Not _layer Is Nothing Then
            If listtorefresh.ContainsKey(_layer) Then
                For Each itmi In listtorefresh(_layer)
                    itmi._raise_needs_preparation()
                    itmi.Update()
                Next
                Me.Document.Redraw(True)
                _changed = True
            End If
            ' The layer's entry is removed after processing, so its refresh runs only once per
            ' layer.
            If _changed Then
                listtorefresh.Remove(_layer)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Regrows the switchboard and lays it out, then does the same for each coupled switchboard
    ''' found by _optain_all_coupled_switchboards. Conductor draw events stay suppressed the whole
    ''' time.
    ''' </summary>
    Public Sub _regrow_all_couplers(swb As Primitives.SwitchBoardOM)
        Dim _skip_draw_conductor As Boolean = Functions.SkipRaiseDrawConductor
        Functions.SkipRaiseDrawConductor = True
        ' Each board's own _undo_active value is saved and put back, so recording stays off for a
        ' board whose undo was already off.
        Dim _undo_active As Boolean = swb._undo_active
        swb._undo_active = False
        swb.Regrow()
        swb.RaiseNeedLayout()
        swb._undo_active = _undo_active
        Dim _coupled As New List(Of Primitives.SwitchBoardOM)
        Dim _found As Boolean = False
        swb._optain_all_coupled_switchboards(_coupled, _found, False, False)
        For Each _coupled_swb As Primitives.SwitchBoardOM In _coupled
            Dim _coupled_undo_active As Boolean = _coupled_swb._undo_active
            _coupled_swb._undo_active = False
            _coupled_swb.Regrow()
            _coupled_swb.RaiseNeedLayout()
            _coupled_swb._undo_active = _coupled_undo_active
        Next
        ' The global SkipRaiseDrawConductor is restored to the value saved at entry.
        Functions.SkipRaiseDrawConductor = _skip_draw_conductor
    End Sub

    ''' <summary>
    ''' Handles a box selection. It fixes frame visibility, activates the layer and refreshes the
    ''' frame's project info. It then zooms to the page, moves the tree selection to the circuit on
    ''' the layer, zooms to the layer's contents and restores redraw. Selections made with
    ''' _self_selection raised, or with no item, are ignored.
    ''' </summary>
    Public Sub _layer_selected()
        ' The whole handler is skipped while _flag_dont_select_page_from_symbol_click is set.
        If Not _flag_dont_select_page_from_symbol_click Then
            Dim _redraw_id As Object = Nothing
            Dim _layer As vdLayer
            Dim _page_box As Box
            Dim _zoom_allow As Boolean
            Dim _zoom_allow_2 As Boolean
            Dim _bounding_box As Box
            Try
                If Not _self_selection AndAlso _layers_box.SelectedItem IsNot Nothing Then
                    ' Redraw is suspended and the wait cursor shown only outside file opening and
                    ' skip-redraw. Otherwise _redraw_id stays Nothing, and that is what later
                    ' decides whether redraw and cursor are restored.
                    If Not _schematics_control._main.FromOpen And Not SkipRedrawAfterLayerSelected Then
                        _schematics_control._main.Cursor = Cursors.WaitCursor
                        _redraw_id = DisableRedraw()
                    End If
                    _layer = _layers_box.SelectedItem.Tag
                    ' FixFrame runs first so that only the selected layer's frame is visible when
                    ' it becomes active.
                    FixFrame(_layer)
                    _make_active_layer(_layer)
                    _schematics_control._main.SetProjectInfoToFrame()
                    If Not _schematics_control._main.FromOpen AndAlso Not TreeView.mainUnderUndoRedoForZoomSelectedNode Then
                        If _schematics_control._main.ToolStripButtonShowFrame.Checked Then
                            _page_box = _schematics_control.getPageBox()
                            ' Zooms to the page only when the frame is shown, the page box has
                            ' positive width and height, and zoom is not skipped.
                            If _page_box IsNot Nothing AndAlso _page_box.Width > 0 AndAlso _page_box.Height > 0 AndAlso Not SkipZoomAfterLayerSelected Then
                                _schematics_control.ActiveDoc.ZoomWindow(_page_box.Min, _page_box.Max)
                            End If
                        End If
                        If Not SkipRedrawAfterLayerSelected Then
                            Try
                                If Not TreeView.UnderReport Then
                                    If TreeView.SelectedNode IsNot Nothing AndAlso TreeView.SelectedNode.ExtendedTag IsNot Nothing Then
                                        ' The tree selection moves only when the selected node's
                                        ' layer differs and a circuit exists on this layer; with
                                        ' no selected node or tag, the circuit's node is selected
                                        ' directly.
                                        If TreeView.SelectedNode.ExtendedTag.Layer IsNot _layer AndAlso _circuit_from_layer(_layer) IsNot Nothing Then
                                            ' ZoomToNodeAllow is forced True for the zoom and then
                                            ' set back to its saved value.
                                            _zoom_allow = TreeView.ZoomToNodeAllow
                                            TreeView.ZoomToNodeAllow = True
                                            TreeView.SelectedNode = _circuit_from_layer(_layer).TreeNode
                                            TreeView.ZoomToNode(TreeView.SelectedNode, False)
                                            TreeView.ZoomToNodeAllow = _zoom_allow
                                        End If
                                    ElseIf _circuit_from_layer(_layer) IsNot Nothing Then
                                        _zoom_allow_2 = TreeView.ZoomToNodeAllow
                                        TreeView.ZoomToNodeAllow = True
                                        TreeView.SelectedNode = _circuit_from_layer(_layer).TreeNode
                                        TreeView.ZoomToNode(TreeView.SelectedNode, False)
                                        TreeView.ZoomToNodeAllow = _zoom_allow_2
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            If _redraw_id IsNot Nothing Then
                                If _schematics_control._main IsNot Nothing AndAlso Not _schematics_control._main.mainUnderUndoRedo AndAlso Not TreeView.mainUnderUndoRedoForZoomSelectedNode Then
                                    ' Zooms to the bounding box of the active layer's referenced
                                    ' objects, then to extents; not done during undo/redo.
                                    _bounding_box = _doc.ActiveLayer.GetReferenceObjects().GetBoundingBox(True, False)
                                    If Not SkipZoomAfterLayerSelected Then
                                        _doc.ZoomWindow(_bounding_box.Min, _bounding_box.Max)
                                        _doc.ZoomExtents()
                                    End If
                                End If
                                EnableRedraw(_redraw_id, True)
                                ' Pending label refreshes for the layer run after redraw is
                                ' enabled again.
                                FixDevicesLabelsFromDesceralazation(_layer)
                                _schematics_control._main.Cursor = Cursors.Default
                            End If
                        End If
                    ElseIf _redraw_id IsNot Nothing Then
                        EnableRedraw(_redraw_id, True)
                        _schematics_control._main.Cursor = Cursors.Default
                    End If
                End If
            Catch ex As Exception
                ' Other errors are shown to the user, and a suspended redraw and the cursor are
                ' restored.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                If _redraw_id IsNot Nothing Then
                    EnableRedraw(_redraw_id, True)
                    _schematics_control._main.Cursor = Cursors.Default
                End If
            End Try
        End If
    End Sub

    Private Function _determine_frame_file_from_index(_index As UInt32) As String
        Dim _value As String

        Return _value
    End Function
    Private Function _determine_frame_scale_from_index(_index As UInt32) As String
        Dim _value As String
        Return _value
    End Function

    Protected Sub _update_frame_through_tree(_layer As vdLayer)
    End Sub

    Protected Sub _update_frame_index_through_tree(layer As vdLayer)
    End Sub
    Private Sub _update_frame_internal(layer As vdLayer)
    End Sub
    Private Sub _update_frame_index(layer As vdLayer)
    End Sub

    ''' <summary>
    ''' Layer "0" is its own background; any other layer is looked up by Item in the background map.
    ''' </summary>
    Public Function _find_background_from_layer(_layer As vdLayer) As vdLayer
        Dim _value As vdLayer
        If _layer.Name = "0" Then
            _value = _layer
        Else
            _value = _layers_backgrounds_dictionary.Item(_layer)
        End If
        Return _value
    End Function

    ''' <summary>
    ''' Selects the first box item whose tag is the layer. _self_selection is not raised here.
    ''' </summary>
    Protected Sub _update_layers_box(layer As vdLayer)

        For Each itemi In _layers_box.Items
            If itemi.tag Is layer Then
                _layers_box.SelectedItem = itemi
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Makes the layer active. It freezes every other layer except the layer and its background and
    ''' makes sure both objects are the ones in the document's layer table. It then sets the layer
    ''' active, unfreezes both and refreshes the box, frame index and trackbar.
    ''' </summary>
    Public Sub _make_active_layer(layer As vdLayer)
        Me._copy_for_undo()
        Me._active_layer = layer
        Dim _parent_layer As vdLayer
        If _layers_backgrounds_dictionary.ContainsKey(layer) Then _parent_layer = _layers_backgrounds_dictionary.Item(layer)
        _make_all_other_layers_frozen(_active_layer, _parent_layer)

        before_freeze(layer)

        layer.Frozen = False

        ' If the document holds another layer object with the same name, entities on it or on
        ' layer "0" are moved to this instance. The old object is removed and this one is added.
        If Not _doc.Layers.FindItem(layer) Then
            Dim _alayer As vdLayer = _doc.Layers.FindName(layer.Name)
            If _alayer IsNot Nothing Then
                For Each _entity As vdFigure In _doc.Model.Entities
                    If _entity.Layer Is _alayer OrElse
                        _entity.Layer.Name = "0" Then
                        _entity.Layer = layer
                    End If
                Next
                _doc.Layers.RemoveItem(_alayer)
            End If
            _doc.Layers.Add(layer)

        End If

        ' The background layer gets the same replacement when the document does not hold that
        ' exact object.
        If _parent_layer IsNot Nothing AndAlso Not _doc.Layers.FindItem(_parent_layer) Then
            Dim _aparent_layer As vdLayer = _doc.Layers.FindName(_parent_layer.Name)
            If _aparent_layer IsNot Nothing Then
                For Each _entity As vdFigure In _doc.Model.Entities
                    If _entity.Layer Is _aparent_layer OrElse
                        _entity.Layer.Name = "0" Then
                        _entity.Layer = _parent_layer
                    End If
                Next
                _doc.Layers.RemoveItem(_aparent_layer)
            End If
            _doc.Layers.Add(_parent_layer)
        End If
        Try
            ' A failure to set the active layer is reported, and the method still goes on to
            ' unfreeze and refresh.
            _doc.SetActiveLayer(layer)
        Catch ex As Exception
            MessageBox.Show("Error in layer: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End Try
        If _parent_layer IsNot Nothing Then
            _parent_layer.Frozen = False
        End If
        after_defreeze(layer)
        _update_layers_box(layer)
        _update_frame_index(layer)
        _update_trackbar(layer)
    End Sub

    Private Sub _remove_frame_from_dictionary(_layer As vdLayer)
        _layers_frames_dictionary.Remove(_layer)
    End Sub

    ''' <summary>
    ''' True when any other circuit in the map is on the same layer as _circuit; entries with no
    ''' layer are skipped. Example: if A and B are both on layer L, the call for A returns True;
    ''' once B is removed, it returns False.
    ''' </summary>
    Public Function _other_circuits_remaining(_circuit As Primitives.CircuitOM) As Boolean
        Dim _value As Boolean

        Dim _layer As vdLayer = _circuit.Layer
        For Each _apair As KeyValuePair(Of Primitives.CircuitOM, vdLayer) In Me._layers_dictionary
            If Not _apair.Value Is Nothing Then
                If _apair.Value Is _layer AndAlso
                    Not _circuit Is _apair.Key Then
                    _value = True
                    Exit For
                End If
            End If
        Next
        Return _value
    End Function

    ''' <summary>
    ''' A circuit not in the map is ignored, but the undo copy is still taken.
    ''' </summary>
    Public Sub _remove_from_layers_dictionary(_circuit As Primitives.CircuitOM)
        _copy_for_undo()
        If Me._layers_dictionary.ContainsKey(_circuit) Then
            Me._layers_dictionary.Remove(_circuit)
        End If
    End Sub

    Public Sub _add_to_layers_dictionary(_circuit As Primitives.CircuitOM,
                                                _layer As vdLayer)
        _copy_for_undo()
        _layers_dictionary.Add(_circuit, _layer)
    End Sub

    ''' <summary>
    ''' Returns the circuit's layer through _layer, then removes the circuit from the map. For a
    ''' circuit in a group it also returns a parent layer through _parent_layer. That is the layout
    ''' manager's layer for a switchboard that has one, otherwise the group's layer. The circuit is
    ''' moved onto that parent layer unless it is a group that has begun disposing.
    ''' </summary>
    Protected Sub _removal_from_layer_internal(ByRef _layer As vdLayer,
                                               ByRef _parent_layer As vdLayer,
                                               _circuit As Primitives.CircuitOM)

        _layer = _circuit.Layer

        ' Without a group, _parent_layer keeps whatever value the caller passed in and the
        ' circuit's layer is not changed.
        If _circuit.Group IsNot Nothing Then
            If TypeOf _circuit Is Primitives.SwitchBoardOM AndAlso CType(_circuit, Primitives.SwitchBoardOM).LayoutManager IsNot Nothing Then
                _parent_layer = CType(_circuit, Primitives.SwitchBoardOM).LayoutManager.Layer
            Else
                _parent_layer = _circuit.Group.Layer
            End If
            If TypeOf _circuit Is Primitives.GroupOM Then
                Dim _group_circuit As Primitives.GroupOM
                _group_circuit = _circuit
                If Not _group_circuit.BegunDispose Then
                    _circuit.Layer(True) = _parent_layer
                End If
            Else
                _circuit.Layer(True) = _parent_layer
            End If
        End If
        Me._layers_dictionary.Remove(_circuit)


    End Sub

    ''' <summary>
    ''' _after is mapped to _before's current layer and _before is then removed, so the replacement
    ''' circuit keeps the page of the one it replaces.
    ''' </summary>
    Public Sub _replace_circuit_layer(_before As Primitives.CircuitOM,
                                      _after As Primitives.CircuitOM)
        _copy_for_undo()
        Me._layers_dictionary.Item(_after) = _before.Layer
        Me._layers_dictionary.Remove(_before)
    End Sub


End Class
