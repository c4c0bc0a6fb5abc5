' Keeps one page frame, one trackbar scale value, one list-box entry and one background layer with
' its figure group per schematic layer, all in dictionaries keyed by the vdLayer. _create_layer
' fills these in order; _recreate_frames_after_deserialization rebuilds frame figures from
' positions saved on each Frame. A trackbar change goes through _set_trackbar_value, which stores
' the value, rescales the frame insert and then scales the drawing by the ratio of page scales.
' _suppress_change_of_frame is raised while the code itself syncs the trackbar or toolbar, so
' those syncs do not rescale the drawing. Drawing mode swaps the schematic's event handlers for
' free drawing on the active layer's background.
Option Explicit On

Imports System.Threading
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports MiviTro.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Geometry
Imports MiviTro.Common
Imports MiviTro.Serialize
Imports MiviTro.Generics
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.TemporaryObjects
Imports MiviTro.FileIO
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Debug
Imports ElectricalOMCommon.Worker
Imports ElectricalOMCommon.XmlExportImport
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports MiviTro.Professional.Components
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Printing
Imports ElectricalOMCommon.Logging
Imports PelmeRa.Primitives
Imports PelmeRa.Templates
Imports MiviTro.Professional.vdLinetypes
Imports MiviTro.Professional.ObjObjectRelations
Imports MiviTro.Serialize.vdFileData
Imports WeifenLuo.WinFormsUI.Docking
Imports ElectricalOMCommon.Utilities
Imports MiviTro.Professional.vdPropertyReactors
Imports System.Drawing.Printing
Imports Wintellect.PowerCollections
Imports PelmeRa.Worker
Imports PelmeRa.Templates.TemplateFavoritesManager
Imports ElectricalOMCommon.PortableUtil
Imports ElectricalOMCommon.ReadWriteExcel
Imports System.Runtime.CompilerServices

Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Makes sure the "_frame_box" block exists in _doc, then moves each frame from the id-keyed
    ''' dictionary into the layer-keyed dictionary and rebuilds its insert. The insert uses the
    ''' stored point, a 0.25 scale and the frame's show flag. The id-keyed dictionary is then set to
    ''' Nothing, so a second call only checks the block.
    ''' </summary>
    Public Sub _recreate_frames_after_deserialization()
        Dim _default_frame_block_key As String = "_frame_box"
        Dim _frame_block As vdBlock = _doc.Blocks.FindName(_default_frame_block_key)

        ' The block is loaded into a temporary document and cloned into _doc, so the inserted
        ' block belongs to this document before the temporary one is disposed.
        If _frame_block Is Nothing Then
            Dim _temp_doc_component As New vdDocumentComponent
            _temp_doc_component.Document.Open(ElectricalOMCommon.Library._frame_box)
            Dim match As vdBlock = _temp_doc_component.Document.Blocks.FindName("_frame_box")
            _frame_block = match.Clone(_doc)
            _temp_doc_component.Dispose()

            _doc.Blocks.Add(_frame_block)
        End If

        If _numbered_frames_dictionary IsNot Nothing Then
            For Each _id In _numbered_frames_dictionary.Keys
                _layers_frames_dictionary(_obtain_layer_from_id(_id)) = _numbered_frames_dictionary(_id)
                Dim _frame As Frame = _layers_frames_dictionary(_obtain_layer_from_id(_id))
                _frame._LayerName = _obtain_layer_from_id(_id).Name

                'This figure will probably be redefined during frame creation, however just in case..
                Dim _block As vdBlock = _frame_block
                ' A custom block name is kept only if it is non-empty, is not the default and
                ' names a block in _doc; otherwise it is reset, so the saved name always refers to
                ' a block that exists.
                If _frame._blockName IsNot Nothing AndAlso _frame._blockName.Length > 0 AndAlso _frame._blockName <> _default_frame_block_key AndAlso _doc.Blocks.FindName(_frame._blockName) IsNot Nothing Then
                    _block = _doc.Blocks.FindName(_frame._blockName)
                Else
                    _frame._blockName = _default_frame_block_key
                End If

                ' 0.25 is the same base scale that _apply_frame_title_block_scale starts from, so
                ' both give the same size when no page scaling applies.
                _frame._frame_figure = New vdInsert(_doc, _block, New gPoint(_frame._frame_xpoint, _frame._frame_ypoint), 0, 0.25, 0.25, 1.0)
                _frame._frame_figure.Layer = _obtain_layer_from_id(_id)
                If _frame._show_frame Then
                    _frame._frame_figure.visibility = vdFigure.VisibilityEnum.Visible
                Else
                    _frame._frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
                End If
                _doc.Model.Entities.AddItem(_frame._frame_figure)
            Next
            _numbered_frames_dictionary.Clear()
            _numbered_frames_dictionary = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Centers the frame on the active layer's content, but only while the frame is hidden and a
    ''' page box exists. The frame is hidden while the bounding box is measured, so the frame itself
    ''' is not counted.
    ''' </summary>
    Private Sub _place_frame_extents(ByVal _frame As Frame)
        If _frame._frame_figure IsNot Nothing AndAlso _active_layer IsNot Nothing Then
            Dim page_box As Box = _schematics_control.getPageBox()
            Dim old_visibility As vdFigure.VisibilityEnum = _frame._frame_figure.visibility
            _frame._frame_figure.visibility = vdFigure.VisibilityEnum.Invisible
            Dim page_box_frame As Box = _active_layer.GetReferenceObjects.GetBoundingBox(True, False)
            _frame._frame_figure.visibility = old_visibility
            If page_box IsNot Nothing AndAlso old_visibility = vdFigure.VisibilityEnum.Invisible Then
                ' Example: content box with LowerRight.x 100 and width 60 gives center 70; a page
                ' width of 40 puts x at 70 + 20 = 90. For y, Max.y 50, content height 20 and page
                ' height 30 give 50 - 15 - 10 = 25.
                _frame._frame_figure.InsertionPoint.x = (page_box_frame.LowerRight.x - page_box_frame.Width / 2) + page_box.Width / 2
                _frame._frame_figure.InsertionPoint.y = page_box_frame.Max.y - page_box.Height / 2 - page_box_frame.Height / 2
                _frame._frame_figure.Update()
                ' The new point is written back to the Frame so a rebuild after deserialization
                ' puts the insert in the same place.
                _frame._frame_xpoint = _frame._frame_figure.InsertionPoint.x
                _frame._frame_ypoint = _frame._frame_figure.InsertionPoint.y
            End If
        End If
    End Sub

    Private Sub _place_frame(ByVal _frame As Frame)
        If _active_layer IsNot Nothing Then
            _place_frame_extents(_frame)
        End If
    End Sub

    Private Sub _make_active_frame(ByVal _layer As vdLayer, Optional ByVal PlaceFrame As Boolean = False)
        If _layers_frames_dictionary(_layer)._frame_figure IsNot Nothing Then
            If PlaceFrame Then
                _place_frame(_layers_frames_dictionary(_layer))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the figure from the active layout's entity list; a Nothing figure is ignored.
    ''' </summary>
    Private Sub _remove_frame_figure(ByVal _figure As vdFigure)
        If _figure IsNot Nothing Then
            _doc.ActiveLayOut.Entities.RemoveItem(_figure)
        End If
    End Sub

    ''' <summary>
    ''' Re-attaches every background figure to _doc and clears its deleted flag.
    ''' </summary>
    Private Sub _redocument_backgrounds()

        For Each _group As vdGroup In _layers_vdgroups_dictionary.Values
            For Each _figure As vdFigure In _group

                ' The layer is saved before setDocumentDefaults and put back afterwards, so the
                ' figure stays on its own layer whatever the defaults assign.
                Dim _figure_layer As vdLayer = _figure.Layer

                _figure.Deleted = False
                _figure.SetUnRegisterDocument(_doc)
                _figure.setDocumentDefaults()

                _figure.Layer = _figure_layer
            Next
        Next
    End Sub

    Private Sub _redocument_atoms()
        For Each _circuit As CircuitOM In Atoms
            _circuit.Document = _doc
        Next
    End Sub

    Private Sub _prepare_atoms()
        For Each _circuit As CircuitOM In Atoms
            _circuit._do_preparations()
        Next
    End Sub

    Public Sub _redocument_figures()
        _redocument_backgrounds()
        _redocument_atoms()
    End Sub

    ''' <summary>
    ''' The layer is stored in the item's Tag; _reset_active_layer finds the list index by comparing
    ''' that Tag by reference.
    ''' </summary>
    Protected Sub _recreate_item_internal(ByVal _layer As vdLayer)
        _copy_for_undo()
        Dim _item As New LayersItem
        _item._label = _layer.Label
        _item.Tag = _layer
        _layers_items_dictionary(_layer) = _item
        _layers_box.Items.Add(_item)
    End Sub

    Protected Sub _recreate_item(ByVal _layer As vdLayer, ByVal circuit As CircuitOM)
        _copy_for_undo()
        ' Prevents a second list-box entry for a layer that already has one.
        If _layers_items_dictionary.ContainsKey(_layer) = False Then
            _recreate_item_internal(_layer)
        End If
    End Sub

    ''' <summary>
    ''' Selects the list entry whose Tag is this layer; if no entry matches, the selection is left
    ''' unchanged.
    ''' </summary>
    Protected Sub _reset_active_layer(ByVal _layer As vdLayer)
        With _layers_box.Items
            For _index As Integer = 0 To .Count - 1 Step 1
                If DirectCast(.Item(_index), LayersItem).Tag Is _layer Then
                    _layers_box.SelectedIndex = _index
                    Return
                End If
            Next
        End With
    End Sub

    Private Sub _create_trackbar_value_for_layer(ByVal _layer As vdLayer)
        ' New pages start at trackbar value 1.
        _layers_trackbar_values_dictionary(_layer) = 1
    End Sub

    Private Sub _remove_trackbar_value_for_layer(ByVal _layer As vdLayer)
        _layers_trackbar_values_dictionary.Remove(_layer)
    End Sub

    ''' <summary>
    ''' Stores the value for the active layer and resizes the frame insert. Unless suppressed, it
    ''' then scales the drawing by PageScale(new) / PageScale(old); for example, page scales of 2
    ''' and 1 give a ratio of 2. Without a previous value no ratio exists, so nothing is scaled. Any
    ''' exception is caught and discarded, and the new value stays stored.
    ''' </summary>
    Public Sub _set_trackbar_value(ByVal _value As Integer)
        Try
            If _active_layer IsNot Nothing Then
                Dim previous_scale As Integer = 1
                Dim has_prev As Boolean = _layers_trackbar_values_dictionary.TryGetValue(_active_layer, previous_scale)
                _layers_trackbar_values_dictionary(_active_layer) = _value
                _apply_frame_title_block_scale(_active_layer)


                If has_prev AndAlso Not _suppress_change_of_frame Then
                    Dim ratio As Double = Frame.PageScale(_value) / Frame.PageScale(previous_scale)
                    _scale_drawing_with_frame(_active_layer, ratio)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The insert scale is 0.25 times PageScale of the layer's trackbar value, or just 0.25 when
    ''' the frame does not scale its title block. Update runs only when the X or Y scale actually
    ''' changes.
    ''' </summary>
    Public Sub _apply_frame_title_block_scale(ByVal _layer As vdLayer)
        If _layer Is Nothing Then Exit Sub
        If _layers_frames_dictionary.ContainsKey(_layer) = False Then Exit Sub
        Dim f As Frame = _layers_frames_dictionary(_layer)
        If f Is Nothing OrElse f._frame_figure Is Nothing Then Exit Sub

        Dim scale As Double = 0.25
        If f._scale_title_block AndAlso _layers_trackbar_values_dictionary.ContainsKey(_layer) Then
            scale *= Frame.PageScale(_layers_trackbar_values_dictionary(_layer))
        End If

        Dim target As vdInsert = f._frame_figure
        If scale = target.Xscale AndAlso scale = target.Yscale Then Exit Sub 'no change
        target.Xscale = scale
        target.Yscale = scale
        target.Update()
    End Sub

    ''' <summary>
    ''' Scales the layer's figures about the frame insertion point by _ratio, using
    ''' translate-to-origin, scale and translate-back matrices. A ratio within 1e-7 of 1, a ratio of
    ''' zero or less, or a frame whose _scale_with_frame is 0 does nothing.
    ''' </summary>
    Public Sub _scale_drawing_with_frame(ByVal _layer As vdLayer, ByVal _ratio As Double)
        If _layer Is Nothing Then Exit Sub
        If Math.Abs(1 - _ratio) < 0.0000001 OrElse _ratio <= 0 Then Exit Sub
        If _layers_frames_dictionary.ContainsKey(_layer) = False Then Exit Sub

        Dim _frame As Frame = _layers_frames_dictionary(_layer)
        If _frame Is Nothing OrElse _frame._scale_with_frame = 0 Then Exit Sub
        If _frame._frame_figure Is Nothing Then Exit Sub

        Dim s As Integer = _frame._scale_with_frame
        Dim center As gPoint = _frame._frame_figure.InsertionPoint
        Dim tt As New Matrix, ts As New Matrix, tu As New Matrix
        tt.TranslateMatrix(-center.x, -center.y, 0)
        ts.ScaleMatrix(_ratio, _ratio, 1)
        tu.TranslateMatrix(center.x, center.y, 0)

        ' ShouldTransform works on bit flags. A figure that has its own flag moves when that flag
        ' shares a bit with s. A figure with no flag moves only when s has a bit outside the five
        ' auto-scaled types; for example, s set only to ScaleWithTexts leaves unflagged figures in
        ' place.
        Const FRAME_AUTOSCALED_TYPES As Integer = (Frame.ScaleWithSchedules Or Frame.ScaleWithLegends Or Frame.ScaleWithTexts Or Frame.ScaleWithBlocks Or Frame.ScaleWithOther)
        Dim ShouldTransform As Func(Of vdFigure, Boolean) =
            Function(fig)
                With New With {._scale_with_frame = Frame.ScaleWithFlagOf(fig)}
                    If ._scale_with_frame Then
                        Return (._scale_with_frame And s)
                    Else
                        Return (Not FRAME_AUTOSCALED_TYPES And s)
                    End If
                End With
            End Function

        ' Undo recording is off during the transform, and PopEnable in Finally turns it back on
        ' even if a figure throws.
        _doc.UndoHistory.PushEnable(False)
        Try
            With _layers_vdgroups_dictionary
                If .ContainsKey(_layer) AndAlso .Item(_layer) IsNot Nothing Then
                    For Each fig As vdFigure In .Item(_layer)
                        If ShouldTransform(fig) Then
                            fig.Transformby(tt)
                            fig.Transformby(ts)
                            fig.Transformby(tu)
                            fig.Update()
                        End If
                    Next
                End If
            End With

            ' User figure holders on this layer get only the scale matrix, without the
            ' translations about the frame point. Each holder is updated and invalidated once, and
            ' only if at least one of its figures changed.
            For Each figholder As VDFTypes.CustomFigure In _user_figure_holders()
                If figholder.Layer Is _layer AndAlso figholder._user_group IsNot Nothing Then
                    Dim _do_update As Boolean = False
                    For Each fig As vdFigure In figholder._user_group
                        If ShouldTransform(fig) Then
                            fig.Transformby(ts)
                            fig.Update()
                            _do_update = True
                        End If
                    Next
                    If _do_update Then
                        figholder.Update()
                        figholder.Invalidate()
                    End If
                End If
            Next

            ' Labels are scaled by a separate routine when the ScaleWithLabels bit is set.
            If s And Frame.ScaleWithLabels Then
                _scale_labels_with_frame(_layer, _ratio)
            End If
        Finally
            _doc.UndoHistory.PopEnable()
        End Try
    End Sub

    Public Sub _apply_frame_title_block_scales()
        ' ToList copies the keys first, so the loop does not enumerate the dictionary directly.
        For Each _layer As vdLayer In _layers_frames_dictionary.Keys.ToList
            _apply_frame_title_block_scale(_layer)
        Next
    End Sub

    ''' <summary>
    ''' Skips layer "0" and layers without a stored value. The suppress flag is held while the tree
    ''' view is told to move the trackbar, so the resulting value change does not rescale the
    ''' drawing again.
    ''' </summary>
    Private Sub _update_trackbar(ByVal _layer As vdLayer)
        If _layer.Name <> "0" AndAlso TreeView IsNot Nothing AndAlso _layers_trackbar_values_dictionary.ContainsKey(_layer) Then
            _suppress_change_of_frame = True
            Dim _trackbar_value As Integer = _layers_trackbar_values_dictionary(_layer)
            TreeView.RaiseNeedsTrackBarUpdate(_trackbar_value)
            _suppress_change_of_frame = False
        End If
    End Sub

    Private Sub _update_trackbar_active_layer()
        If _layers.FindItem(_active_layer) Then
            _update_trackbar(_active_layer)
        End If
    End Sub

    Public Sub _unfreeze_layers()
        For Each _layer In _layers
            before_freeze(_layer)
            _layer.Frozen = False
            after_defreeze(_layer)
        Next
    End Sub

    ''' <summary>
    ''' Freezes every layer except the active one, its background and layer "0". before_freeze runs
    ''' first for each layer it freezes.
    ''' </summary>
    Public Sub _freeze_layers()
        Dim _background_layer As vdLayer = _find_background_from_layer(_active_layer)
        For Each _layer In _layers
            If _layer IsNot _background_layer AndAlso _layer IsNot _active_layer AndAlso Not _layer.Name = "0" Then
                before_freeze(_layer)
                _layer.Frozen = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the items out, clears the box and re-adds them, which makes the list redraw every
    ''' entry.
    ''' </summary>
    Protected Sub _refresh_layers_box()
        Dim items As New System.Collections.Generic.List(Of LayersItem)
        For Each item As Object In _layers_box.Items
            items.Add(item)
        Next
        _layers_box.BeginUpdate()
        _layers_box.Items.Clear()
        For Each item In items
            _layers_box.Items.Add(item)
        Next
        _layers_box.Invalidate()
        _layers_box.EndUpdate()

        _layers_box.Invalidate()
        _layers_box.EndUpdate()
    End Sub

    ''' <summary>
    ''' Moves a circuit onto a layer. The old layer is remembered for deletion unless it is the same
    ''' layer, Nothing or layer "0"; if no other circuit remains on it, _transfer_layer runs first.
    ''' </summary>
    Public Sub _add_to_layer(ByVal _circuit As CircuitOM, ByVal _layer As vdLayer)
        _copy_for_undo()
        Dim _assigned_layer As vdLayer = _circuit.Layer(False)
        Dim _possibly_empty_layer As vdLayer = Nothing
        If _layers_dictionary.ContainsKey(_circuit) Then
            _possibly_empty_layer = _layers_dictionary(_circuit)
            If _possibly_empty_layer Is _layer OrElse _possibly_empty_layer Is Nothing OrElse _possibly_empty_layer.Name = "0" Then
                _possibly_empty_layer = Nothing
            Else
                If Not _other_circuits_remaining(_circuit) Then
                    _transfer_layer(_circuit)
                End If
            End If
        End If
        _layers_dictionary(_circuit) = _layer

        _circuit.Layer(True) = _layer
        _make_active_layer(_layer)

        Layout(_layer)

        ' After layout, the old page is deleted only if no circuit is left on it, it has a list
        ' entry, it is not a drafting page and it is not held.
        If _possibly_empty_layer IsNot Nothing Then
            If _circuit_from_layer(_possibly_empty_layer) Is Nothing Then
                If _layers_items_dictionary.ContainsKey(_possibly_empty_layer) AndAlso Not _is_drafting_page(_possibly_empty_layer) Then
                    If _held_pages Is Nothing OrElse Not _held_pages.Contains(_possibly_empty_layer) Then
                        _delete_page(_possibly_empty_layer, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Conditional attribute removes calls to this method from builds without the DEBUG symbol.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_page_move(ByVal stage As String, ByVal _circuit As CircuitOM, ByVal _layer As vdLayer, ByVal _was_on As vdLayer)
        Try
            Dim ptos As Func(Of CircuitOM, String) =
                Function(c) If(c Is Nothing, "nothing", _
                    String.Concat(If(c.TreeNode Is Nothing, "no node", c.TreeNode.Text), " [", c.GetType.Name, "]"))
            Dim lto As Func(Of vdLayer, String) = Function(l) If(l Is Nothing, "none", "'" & l.Label & "'")
            Dim circs As String = If(_was_on Is Nothing, "not on this page", _
                String.Join(", ", _retrieve_circuits_from_layer(_was_on).Select(ptos)))

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The background layer is named after the page plus "_draw" and gets a non-selectable figure
    ''' group; during deserialization it starts frozen.
    ''' </summary>
    Private Sub _create_background_for_layer(ByVal _layer As vdLayer, ByVal deserialization As Boolean)
        Dim _background_layer As New vdLayer(_doc)
        _background_layer.Name = _layer.Name & "_draw"
        _layers.AddItem(_background_layer)
        _layers_backgrounds_dictionary(_layer) = _background_layer
        _layers_vdgroups_dictionary(_layer) = New vdGroup(_doc)
        _layers_vdgroups_dictionary(_layer).Selectable = False

        If deserialization Then
            _background_layer.Frozen = True
        End If
    End Sub

    ''' <summary>
    ''' A document node gives its DistributionBoard description. A supply node gives its text only
    ''' once the box already has entries, so a first page made from a supply is labelled "Main".
    ''' </summary>
    Protected Function _label_from_node(ByVal node As TreeNode) As Object
        If node.TreeNodeType = TreeNode.EnumTreeNodeType.Document Then
            Return DirectCast(node, DistributionBoard).Description
        ElseIf TypeOf node Is supply AndAlso _layers_box.Items.Count > 0 Then
            Return DirectCast(node, supply).Text
        End If
        Return "Main"
    End Function

    ''' <summary>
    ''' Creates a locked page layer and, in order, its background, set collection, circuit mapping,
    ''' trackbar value, active status, frame and list entry; then it syncs the toolbar. Nothing is
    ''' created when the circuit has no tree node.
    ''' </summary>
    Public Sub _create_layer(ByVal circuit As CircuitOM, Optional ByVal _run_layout As Boolean = True, Optional ByVal redraw As Boolean = True)
        _copy_for_undo()
        Dim _layer As New vdLayer(_doc)
        Dim _group As GroupOM = circuit

        Dim _schema_count As Integer = _layers.Count
        _layer.Lock = True
        Dim node As TreeNode = circuit.TreeNode
        If node IsNot Nothing Then
            _layer.Label = _label_from_node(node)

            ' A new GUID is tried until _layers.Count grows, so the loop ends only after the layer
            ' has actually been added.
            While _schema_count = _layers.Count
                _layer.Name = Guid.NewGuid.ToString()
                _layers.AddItem(_layer)
            End While

            _create_background_for_layer(_layer, False)

            _initialize_set_collection(_layer)

            _layers_dictionary(circuit) = _layer

            _create_trackbar_value_for_layer(_layer)
            _make_active_layer(_layer)

            Dim _frame As New Frame(_layer, Me)
            _layers_frames_dictionary(_layer) = _frame

            _add_layer_to_box(_layer)
            ' Both flags are raised while the paper-size combo and show-frame button are set from
            ' the new frame, so their change handlers treat it as a programmatic sync.
            _suppress_change_of_frame = True
            _schematics_control._main.underComboBoxPaperSize = True
            _schematics_control._main.ToolStripComboBoxPaperSize.SelectedIndex = _schematics_control._main.ToolStripComboBoxPaperSize.Items.IndexOf(_frame._frame_size)
            _schematics_control._main.ToolStripButtonShowFrame.Checked = _frame._show_frame
            _schematics_control._main.underComboBoxPaperSize = False
            _suppress_change_of_frame = False

            circuit.Layer(True) = _layer

            If _run_layout Then
                Layout(_layer)
            End If

            If redraw Then
                ' Zoom to extents is skipped while the main form is in undo or redo.
                If _schematics_control._main IsNot Nothing AndAlso Not _schematics_control._main.mainUnderUndoRedo Then
                    _doc.ZoomExtents()
                End If
            End If
        End If
    End Sub

    Public Function _contains_layer(ByVal _circuit As CircuitOM) As Boolean
        Return _layers_dictionary.ContainsKey(_circuit)
    End Function

    ''' <summary>
    ''' This overload checks membership in _groups_coord, not in the circuit-to-layer dictionary
    ''' used by the other overload.
    ''' </summary>
    Public Function _contains_layer(ByVal _layer As vdLayer) As Boolean
        For Each l In _groups_coord.Keys
            If _layer Is l Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' An undo step is closed only while a section replacement is being dragged and a lock is held;
    ''' the lock is always reset to 0 afterwards.
    ''' </summary>
    Public Sub _end_section_drag_undo_step()
        If _section_replacement_moving AndAlso _undo_lock_for_section_replacement Then
            If TreeView IsNot Nothing Then
                TreeView._RaiseNeedsEndUndo(_undo_lock_for_section_replacement)
            End If
        End If
        _undo_lock_for_section_replacement = 0
    End Sub

    Protected Sub _enter_drawing_mode_internal(ByVal _layer As vdLayer)
        _end_section_drag_undo_step()
        _RemoveCircuitReplacementHandlersForSection()
        _RemoveCircuitReplacementHandlers()

        _disconnect_handlers_from_control()
        _RemoveMouseMove()
    End Sub
    ''' <summary>
    ''' Cancels all running actions, detaches the schematic handlers, and re-adds the active page's
    ''' background layer to the document if it has been removed.
    ''' </summary>
    Public Sub _enter_drawing_mode()
        _doc.ActionRemoveAll(True)
        _drawing_mode = True
        If _active_layer IsNot Nothing Then
            _enter_drawing_mode_internal(_active_layer)
        End If

        ' For any active layer other than "0", a background entry in the dictionary is assumed to
        ' exist.
        If _doc.ActiveLayer.Name <> "0" AndAlso Not _doc.Layers.FindItem(_layers_backgrounds_dictionary(_doc.ActiveLayer)) Then
            _doc.Layers.AddItem(_layers_backgrounds_dictionary(_doc.ActiveLayer))
        End If
    End Sub

    Public Sub _leave_drawing_mode()
        _connect_handlers_control()
        _drawing_mode = False
    End Sub

    Public ReadOnly Property DrawingMode() As Boolean
        Get
            Return _drawing_mode
        End Get
    End Property

    ''' <summary>
    ''' Collects the active layout's figures that are on the given layer into a new, non-selectable
    ''' group; entities that are not vdFigure are skipped.
    ''' </summary>
    Public Function _vdgroup_from_layer(ByVal _layer As vdLayer) As vdGroup
        Dim _group As New vdGroup
        _group.Selectable = False
        For Each _entity As Object In _doc.ActiveLayOut.Entities
            Dim _figure As vdFigure = TryCast(_entity, vdFigure)
            If _figure IsNot Nothing AndAlso _figure.Layer Is _layer Then
                _group.Add(_figure)
            End If
        Next
        Return _group
    End Function

End Class
