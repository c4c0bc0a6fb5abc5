' Rebuilds a RootContainer's pages (layers) and their state after a project is read back, and
' around undo and redo. Data read from storage is keyed by page number, and is turned into
' layer-keyed dictionaries through _obtain_layer_from_id. The number-keyed sources are then set to
' Nothing, so each conversion runs once. Labels must be converted before
' _recreate_items_after_deserialization, which only creates items for labelled layers. That method
' also reads _layers_circuits_dictionary before discarding it, so it must follow
' _recreate_layers_after_deserialization. _reset_active_layer ends each rebuild by leaving only
' the active page and its background unfrozen.
Imports MiviTro.Professional
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants
Imports System.Windows.Forms
Imports MiviTro.Render
Imports MiviTro.Professional.Utilities
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Drawing.Drawing2D
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Defines.OMConstants
Imports ElectricalOMCommon.VDFCustom
Imports MiviTro.Professional.ComponentModel
Imports PelmeRa.Primitives.Text
Imports PelmeRa.Controls
Imports DevExpress.Utils.KeyboardHandler
Imports ElectricalOMCommon.Extensions
Imports ElectricalOMCommon.Object_Reader
Imports ElectricalOMCommon.Tree.TreeNodeCollection
Imports MiviTro.Professional.vdFigures.Attributes
Imports DevExpress.Xpo

Partial Public Class RootContainer

    ''' <summary>
    ''' After defreeze.
    ''' Searches in references of corresponding Layer for Custom figures with User_Figures property.
    ''' If figures are found, will change the attached User_Figures layer to visible.
    ''' </summary>
    ''' <param name="l">The corresponding Layer.</param>
    Public Sub after_defreeze(ByVal l As vdLayer)
        ' Only CustomFigure references with a non-null User_Figures are touched; every other
        ' object referencing the layer is left as it is.
        For Each object_ref As vdPrimary In l.GetReferenceObjects()
            If TypeOf object_ref Is VDFTypes.CustomFigure Then
                Dim custom_figure As VDFTypes.CustomFigure = object_ref
                If custom_figure.User_Figures IsNot Nothing Then
                    custom_figure.SetUser_FiguresLayer()
                End If
            End If
        Next
    End Sub

    Public Sub _reset_active_layer()
        ' The active page and its background are both unfrozen here, and
        ' _make_all_other_layers_frozen then freezes the rest, so only this pair stays open.
        If _active_layer IsNot Nothing Then
            Dim background As vdLayer = _find_background_from_layer(_active_layer)
            before_freeze(_active_layer)
            _active_layer.Frozen = False
            background.Frozen = False
            ' In drawing mode new entities go to the background layer; otherwise they go to the
            ' page layer itself, and after_defreeze restores its custom figures' user layers.
            If _drawing_mode Then
                _doc.ActiveLayer = background
            Else
                _doc.ActiveLayer = _active_layer
                after_defreeze(_active_layer)
            End If
            _make_all_other_layers_frozen(_active_layer, background)
            _reset_layers_box_selection()
        Else
            ' With no active page the document falls back to the default layer named "0".
            _doc.ActiveLayer = _doc.Layers.FindName("0")
        End If
    End Sub

    ''' <summary>
    ''' Figures removed here are put back by _restore_figures in _finish_undo_redo, so the two calls
    ''' are meant to bracket an undo or redo step.
    ''' </summary>
    Public Sub _prepare_for_undo_redo()
        _remove_figures()
    End Sub

    ''' <summary>
    ''' Recreates all necessary Layers Box items according to _layers_dictionary: the added layers that are not yet created...
    ''' Also does the recreation of figures for undo after the layers were created.
    ''' </summary>
    Public Sub _finish_undo_redo()
        ' The box is rebuilt before figures are restored, and the active layer is reset last
        ' because it freezes every other layer, including those just restored.
        _recreate_layers_box()
        _restore_figures()
        _reset_active_layer()
    End Sub

    Public Sub _recreate_layers_items(ByVal _root As GroupOM)
        Dim first_item As GroupOM
        Dim first_item_layer As vdLayer
        Dim first_items As New Stack(Of GroupOM)

        ' The flag stays set for the whole rebuild and is cleared at the end.
        _self_selection = True
        _layers_dictionary = New ExtendedDictionary(Of CircuitOM, vdLayer)()
        _layers_box.Items.Clear()
        'Filling _layers_dictionary with _root (supply) circuit and corresponding layer
        _reset_containers()
        _layers_items_dictionary = New ExtendedDictionary(Of vdLayer, LayersItem)

        ' The tree is walked depth first with an explicit stack, so children come out in reverse
        ' list order: a root with groups A then B pushes A, B and handles B before A.
        first_items.Push(_root)

        While first_items.Count > 0
            first_item = first_items.Pop()
            first_item_layer = first_item.Layer
            ' Only flagged groups get their layer registered and an item recreated, but the
            ' children of unflagged groups are still pushed and visited below.
            If first_item.NeedsLayerReset Then
                If Not _layers.FindItem(first_item_layer) Then
                    _layers.Add(first_item_layer)
                End If
                If Not _groups_coord.ContainsKey(first_item_layer) Then _initialize_set_collection(first_item_layer)
                _layers_dictionary(first_item) = first_item_layer
                _recreate_item(first_item_layer, first_item)
            End If
            ' Only GroupOM children are pushed; plain circuits are never visited by this loop.
            For Each item As CircuitOM In first_item.List
                If TypeOf item Is GroupOM Then first_items.Push(DirectCast(item, GroupOM))
            Next
        End While

        'It can be that all circuits that were using _active_layer were removed so we need now another layer.
        _reset_active_layer(_active_layer)
        _self_selection = False
    End Sub


    ''' <summary>
    ''' Returns the circuit associated to the Layer
    ''' </summary>
    ''' <param name="_layer">The corresponding Layer</param>
    ''' <returns>The circuit associated to the Layer or Nothing if not found.</returns>
    Public Function _circuit_from_layer(ByVal _layer As vdLayer) As CircuitOM
        ' Several circuits can share one layer, so this is a linear scan by reference that returns
        ' the first matching key in enumeration order.
        For Each kvp As KeyValuePair(Of CircuitOM, vdLayer) In _layers_dictionary
            If kvp.Value Is _layer Then Return kvp.Key
        Next
        Return Nothing
    End Function

    Public Sub _recreate_layers_item(ByVal old_circuit As CircuitOM, ByVal new_circuit As CircuitOM)
        ' The undo snapshot is taken before the key changes, so it still holds old_circuit. The
        ' layer itself is kept and only re-keyed to new_circuit.
        _copy_for_undo()
        Dim temp_layer As vdLayer = _layers_dictionary(old_circuit)
        _layers_dictionary.Remove(old_circuit)
        _layers_dictionary(new_circuit) = temp_layer
    End Sub

    Public Sub _recreate_layers_after_deserialization()
        Dim obj_layer As vdLayer
        ' Layer "0" is kept aside so it survives RemoveAll and becomes the only layer and the
        ' active one before the pages are added back.
        Dim zero_layer As vdLayer = _layers.FindName("0")
        _layers.RemoveAll()
        _layers.AddItem(zero_layer)
        _doc.ActiveLayer = zero_layer
        ' When no page dictionary was read, the supply circuit gets a fresh layer at once.
        If _active_supply IsNot Nothing AndAlso (_layers_circuits_dictionary Is Nothing OrElse _layers_circuits_dictionary.Count = 0) AndAlso DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag IsNot Nothing Then _create_layer(DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag)
        Dim action_are_main As Boolean
        'Create all the layers from the dictionary.
        If _layers_circuits_dictionary IsNot Nothing Then
            ' Each key is a page number, and the layer for that number is re-registered with _doc
            ' before every circuit stored for that page is mapped to it.
            For Each int As Integer In _layers_circuits_dictionary.Keys
                obj_layer = _obtain_layer_from_id(int)
                obj_layer.SetUnRegisterDocument(_doc)
                obj_layer.setDocumentDefaults()
                _layers.Add(obj_layer)
                For Each circuit As CircuitOM In _layers_circuits_dictionary(int)
                    _layers_dictionary(circuit) = obj_layer
                    ' The flag records that the supply's circuit was found among the stored pages,
                    ' so no extra layer is made for it further down.
                    If _active_supply IsNot Nothing AndAlso circuit Is DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag Then action_are_main = True
                Next
                'Once we have added the layer, because we reached here and called _create_background_for_layer, the state is the layer is defrozen.
                'Lets put it to frozen state, because this state also checks the layer is not for drafting.
                before_freeze(obj_layer)
                obj_layer.Frozen = True
            Next
        End If
        'The same with drafting pages, not part initially of _layers_circuits_dictionary
        If _numbered_frames_dictionary IsNot Nothing Then
            ' Drafting pages appear only in _numbered_frames_dictionary; numbers already handled
            ' above are skipped, and these layers are frozen without before_freeze.
            For Each int As Integer In _numbered_frames_dictionary.Keys
                If _layers_circuits_dictionary Is Nothing OrElse Not _layers_circuits_dictionary.ContainsKey(int) Then
                    obj_layer = _obtain_layer_from_id(int)
                    If Not _layers.FindItem(obj_layer) Then
                        obj_layer.SetUnRegisterDocument(_doc)
                        obj_layer.setDocumentDefaults()
                        _layers.Add(obj_layer)
                        obj_layer.Frozen = True
                    End If
                End If
            Next
        End If


        'The only root circuit with no associated layer dictionary is the Supply and the only Supply node in Tree
        'if supply circuit is not included in _layers_circuits_dictionary, we have to create a new layer for it
        If _active_supply IsNot Nothing AndAlso Not action_are_main AndAlso Not _layers.FindItem(DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag.Layer) Then
            _create_layer(DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag)
        End If
        ' The active layer is checked against the rebuilt list. If it is missing, it is kept only
        ' when it is the supply's own layer and no dictionary key shares the supply circuit's
        ' Internal. That check also ensures the Add below finds no existing key. In every other
        ' case, including a present layer that is not the supply's, it falls back to layer "0".
        If Not _layers.FindItem(_active_layer) Then
            If _active_supply IsNot Nothing AndAlso
            DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag IsNot Nothing AndAlso
                    DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag.Internal.Layer Is _active_layer Then
                Dim new_active_layer As Boolean = True
                For Each key As CircuitOM In _layers_dictionary.Keys
                    If key.Internal Is DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag.Internal Then new_active_layer = False : Exit For
                Next
                If new_active_layer Then
                    _layers.Add(_active_layer)
                    _layers_dictionary.Add(DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag, _active_layer)
                Else
                    _active_layer = zero_layer
                End If
            Else
                _active_layer = zero_layer
            End If
        ElseIf _active_supply IsNot Nothing AndAlso
            DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag IsNot Nothing AndAlso
                    DirectCast(_active_supply, ElectricalOMCommon.Tree.TreeNode).ExtendedTag.Internal.Layer IsNot _active_layer Then
            _active_layer = zero_layer
        End If
    End Sub


    Public Sub _recreate_items_after_deserialization()
        Dim first_layer As vdLayer
        Dim new_item As LayersItem
        Dim int As Integer
        ' Without a stored page order, the order is taken from the keys of
        ' _layers_circuits_dictionary, which is why this has to run before that dictionary is
        ' cleared at the end.
        If _ordered_pages Is Nothing Then
            _ordered_pages = New List(Of Integer)()
            If _layers_circuits_dictionary IsNot Nothing Then
                For Each int In _layers_circuits_dictionary.Keys
                    _ordered_pages.Add(int)
                Next
            End If
        End If
        For Each int In _ordered_pages
            first_layer = _obtain_layer_from_id(int)
            ' A page without a converted label gets no LayersItem and no box entry.
            If _layers_labels_dictionary.ContainsKey(first_layer) Then
                first_layer.Label = _layers_labels_dictionary(first_layer)
                new_item = New LayersItem()
                new_item._set_label(first_layer.Label)
                new_item.Tag = first_layer
                _layers_items_dictionary(first_layer) = new_item
                ' The repair helper finishes a read project with no pages box.
                If _layers_box IsNot Nothing Then _layers_box.Items.Add(new_item)
                If LocalCustomAttributes IsNot Nothing Then
                    For Each ca In LocalCustomAttributes.Values
                        ' For each custom attribute, the first LayerValues entry whose value
                        ' contains this page's number as text is moved under the layer's name; for
                        ' page 3 the entry matching "3" is removed and re-added with key
                        ' first_layer.Name.
                        If ca.LayerValues IsNot Nothing AndAlso ca.LayerValues.Values.Any(Function(values) values.Contains(int.ToString())) Then
                            Dim value = ca.LayerValues.Values.FirstOrDefault(Function(values) values.Contains(int.ToString()))
                            ' The old key is found by reference to that same value object, so only
                            ' one entry is moved per attribute and page.
                            Dim key = ca.LayerValues.Where(Function(kvp) kvp.Value Is value).Select(Function(kvp) kvp.Key).FirstOrDefault()
                            ca.LayerValues.Remove(key)
                            ca.LayerValues.Add(first_layer.Name, value)
                        End If
                    Next
                End If
            End If
        Next
        ' After this point the page-to-circuit data exists only in _layers_dictionary.
        _layers_circuits_dictionary = Nothing
    End Sub

    Private Sub _recreate_layer_labels_after_deserialization()
        If _numbered_labels_dictionary IsNot Nothing Then
            ' Number keys become layer keys; clearing and dropping the source makes a second call
            ' do nothing.
            For Each int As Integer In _numbered_labels_dictionary.Keys
                _layers_labels_dictionary(_obtain_layer_from_id(int)) = _numbered_labels_dictionary(int)
            Next
            _numbered_labels_dictionary.Clear()
            _numbered_labels_dictionary = Nothing
        End If
    End Sub

    Private Sub _recreate_trackbar_values_after_deserialization()
        If _numbered_trackbar_values_dictionary IsNot Nothing Then
            ' Same conversion as the labels, for the stored trackbar values.
            For Each int As Integer In _numbered_trackbar_values_dictionary.Keys
                _layers_trackbar_values_dictionary(_obtain_layer_from_id(int)) = _numbered_trackbar_values_dictionary(int)
            Next
            _numbered_trackbar_values_dictionary.Clear()
            _numbered_trackbar_values_dictionary = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Both MiviTro types and custom schematic types are registered with _activator.
    ''' </summary>
    Private Sub _add_vdfigures_to_activator()
        'MultiLineJoint from MDI
        _activator.AddType(GetType(vdFigures.MultiLineJoint))
        _activator.AddType(GetType(vdFigures.MultiLineJoints))

        'vdFigures
        _activator.AddType(GetType(vdFigures.vd3DFace))
        _activator.AddType(GetType(vdFigures.vd3DFace))
        _activator.AddType(GetType(vdFigures.vdArc))
        _activator.AddType(GetType(vdFigures.vdArcAlignedText))
        _activator.AddType(GetType(vdFigures.vdAttrib))
        _activator.AddType(GetType(vdFigures.vdAttribDef))
        _activator.AddType(GetType(vdFigures.vdCircle))
        _activator.AddType(GetType(vdFigures.vdCurve))
        _activator.AddType(GetType(vdFigures.vdDimension))
        _activator.AddType(GetType(vdFigures.vdEllipse))
        _activator.AddType(GetType(vdFigures.vdFrozenListEditor))
        _activator.AddType(GetType(vdFigures.vdGroundSurface))
        _activator.AddType(GetType(vdFigures.vdIgnoreModelSectionsListEditor))
        _activator.AddType(GetType(vdFigures.vdImage))
        _activator.AddType(GetType(vdImageDef))
        _activator.AddType(GetType(vdFigures.vdInfinityLine))
        _activator.AddType(GetType(vdFigures.vdInsert))
        _activator.AddType(GetType(vdFigures.vdLeader))
        _activator.AddType(GetType(vdFigures.vdLight))
        _activator.AddType(GetType(vdFigures.vdLine))
        _activator.AddType(GetType(vdFigures.vdMText))
        _activator.AddType(GetType(vdFigures.vdMultiline))
        _activator.AddType(GetType(vdFigures.vdPoint))
        _activator.AddType(GetType(vdFigures.vdPolyface))
        _activator.AddType(GetType(vdFigures.vdPolyhatch))
        _activator.AddType(GetType(vdFigures.vdPolyline))
        _activator.AddType(GetType(vdFigures.vdRect))
        _activator.AddType(GetType(vdFigures.vdTab))
        _activator.AddType(GetType(vdFigures.vdText))
        _activator.AddType(GetType(vdFigures.vdViewport))

        'vdPrimaries
        _activator.AddType(GetType(vdBlock))
        _activator.AddType(GetType(vdLineType))
        'vdObjects
        _activator.AddType(GetType(vdColor))
        _activator.AddType(GetType(vdHandle))
        _activator.AddType(GetType(MiviTro.Geometry.Matrix))
        'vdGeometry
        _activator.AddType(GetType(Vector))
        _activator.AddType(GetType(Vertex))
        _activator.AddType(GetType(Vertexes))
        _activator.AddType(GetType(gPoint))
        _activator.AddType(GetType(gPoints))
        _activator.AddType(GetType(vdHatchPattern))
        _activator.AddType(GetType(vdHatchProperties))
        _activator.AddType(GetType(vdXProperties))
        _activator.AddType(GetType(vdXProperty))
        ' The schematic content and plan viewport figure types from this project are registered in
        ' the same activator as the library types.
        _activator.AddType(GetType(CustomVDFObjects.Schematic.SchematicContentFigure))
        _activator.AddType(GetType(CustomVDFObjects.Plan.PlanViewport))
        _activator.AddType(GetType(LineTypeSegment))
        _activator.AddType(GetType(LineTypeSegments))
        _activator.AddType(GetType(vdGdiPenStyle))
    End Sub

    Public Sub _remove_unused_layers()
        Dim unused_layers_list As New List(Of vdLayer)
        ' Layer "0", layers still linked to a circuit and drafting pages are kept; all other
        ' layers with an item are collected.
        For Each obj_layer As vdLayer In _layers_items_dictionary.Keys
            If obj_layer.Name <> "0" AndAlso _circuit_from_layer(obj_layer) Is Nothing Then
                If Not _is_drafting_page(obj_layer) Then
                    unused_layers_list.Add(obj_layer)
                End If
            End If
        Next
        ' Removal runs in a second loop, so the enumeration of _layers_items_dictionary above is
        ' kept apart from the removals.
        For Each obj_layer As vdLayer In unused_layers_list
            _remove_layer_to_box(obj_layer, Nothing)
        Next
        ' After removal, the first remaining page is selected when the box is not empty.
        If _layers_box.Items.Count > 0 Then _layers_box.SelectedIndex = 0
    End Sub

    Private Function _recreate_group_background(ByVal _list As List(Of Byte()), ByVal _layer As vdLayer) As vdGroup
        Dim obj_figure As vdFigure

        ' The group is not selectable and collects every figure rebuilt from _list; null entries
        ' in the list are skipped.
        Dim _group As vdGroup = New vdGroup(_doc)
        _group.Selectable = False
        Dim set_contents_id As New HashSet(Of String)
        Dim temp_horjust As VdConstHorJust
        Dim temp_verjust As VdConstVerJust
        For Each bytes As Byte() In _list
            If bytes IsNot Nothing Then
                ' A failure on one entry skips only that entry, and the remaining byte arrays are
                ' still processed.
                Try
                    obj_figure = _deserialize(Of vdPrimary)(bytes)
                    If obj_figure IsNot Nothing Then
                        Dim sc_snippet = TryCast(obj_figure, CustomVDFObjects.Schematic.SchematicContentFigure)
                        ' Content figures record their Id, and a later figure tagged
                        ' "_content_proxy_of_" with that Id is dropped. Order matters: if the
                        ' content figure comes after its proxy, the proxy is kept and only its tag
                        ' is removed.
                        If sc_snippet IsNot Nothing Then
                            set_contents_id.Add(sc_snippet.Id)
                        Else
                            Dim cp_snipptep As vdXProperty

                            cp_snipptep = obj_figure.XProperties.FindName("_content_proxy_of_")
                            If cp_snipptep IsNot Nothing Then
                                If cp_snipptep.PropValue IsNot Nothing AndAlso set_contents_id.Contains(cp_snipptep.PropValue.ToString()) Then
                                    Continue For
                                Else
                                    obj_figure.XProperties.RemoveItem(cp_snipptep)
                                End If
                            End If

                        End If

                        ' The deserialized figure is cloned into _doc and registered there before
                        ' any document-specific links are restored.
                        obj_figure = obj_figure.Clone(_doc)
                        obj_figure.SetUnRegisterDocument(_doc)
                        If TypeOf obj_figure Is vdInsert Then
                            Dim ins As vdInsert = obj_figure

                            ' The stored block reference is swapped for the document's block of
                            ' the same name, then the insert is updated against it.
                            If ins.Block IsNot Nothing Then
                                ins.Block = _doc.Blocks.FindName(ins.Block.Name)
                                ins.Update()

                            End If
                        ElseIf TypeOf obj_figure Is CustomVDFObjects.Schematic.SchematicContentFigure Then
                            Dim sc = TryCast(obj_figure, CustomVDFObjects.Schematic.SchematicContentFigure)
                            sc.RelinkBlocks(_doc)
                        ElseIf TypeOf obj_figure Is vdMText Then
                            Dim mtext = CType(obj_figure, vdMText)
                            ' The justification is captured here and stored in DicTempTxtStyles
                            ' further down.
                            temp_horjust = mtext.HorJustify
                            temp_verjust = mtext.VerJustify
                        ElseIf TypeOf obj_figure Is vdImage Then
                            Dim img = CType(obj_figure, vdImage)
                            If img.Label IsNot Nothing Then
                                ' A positive numeric label is used as the image scale; a label of
                                ' "2.5" sets ImageScale to 2.5, while "0" or non-numeric text
                                ' leaves it unchanged.
                                If IsNumeric(img.Label) AndAlso CDbl(img.Label) > 0 Then
                                    img.ImageScale = CDbl(img.Label)
                                    img.Update()
                                End If
                            End If
                        End If

                        ' Colour, line type and weight are taken before setDocumentDefaults and
                        ' written back after the figure is added, so the stored style is what
                        ' remains.
                        Dim temp_cl = obj_figure.PenColor.Clone
                        Dim temp_ltype = obj_figure.LineType
                        Dim temp_lweight = obj_figure.LineWeight


                        obj_figure.setDocumentDefaults()
                        obj_figure.Layer = _layer
                        _doc.Model.Entities.AddItem(obj_figure)
                        _group.Add(obj_figure)
                        obj_figure.PenColor = temp_cl
                        obj_figure.LineType = temp_ltype
                        obj_figure.LineWeight = temp_lweight
                        ' DicTempStyles keeps the same three values in order colour, line type,
                        ' weight; DicTempTxtStyles keeps horizontal then vertical justification.
                        Dim list As New List(Of Object)
                        list.Add(temp_cl)
                        list.Add(temp_ltype)
                        list.Add(temp_lweight)
                        DicTempStyles.Add(obj_figure, list)

                        If TypeOf obj_figure Is vdMText Then
                            Dim t_list As New List(Of Object)
                            t_list.Add(temp_horjust)
                            t_list.Add(temp_verjust)
                            DicTempTxtStyles.Add(obj_figure, t_list)

                        End If

                        If obj_figure.XProperties.Item("ref") IsNot Nothing Then
                            Dim xp_name As String = obj_figure.XProperties.Item("ref")
                            ' Figures with a "ref" property join a document group named after it
                            ' with "_1" appended, e.g. "K2" goes to "K2_1", except the two fixed
                            ' names "ALL_DBS" and "ALL_CIRCUITS", which are used as they are.
                            If xp_name <> "ALL_DBS" AndAlso xp_name <> "ALL_CIRCUITS" Then
                                xp_name = xp_name & "_1"
                            End If
                            Dim existing_group As vdGroup = _doc.Groups.FindName(xp_name)
                            If existing_group Is Nothing Then
                                existing_group = New vdGroup(xp_name)
                                existing_group.Selectable = False
                                _doc.Groups.AddItem(existing_group)
                            End If
                            existing_group.AddItem(obj_figure)
                        End If

                        ' The stored arrow size is applied only to leaders that have an arrow
                        ' block.
                        If obj_figure.XProperties.Item("arrow_size") IsNot Nothing AndAlso TypeOf obj_figure Is vdLeader Then
                            Dim leader = DirectCast(obj_figure, vdLeader)

                            If leader.ArrowBlock IsNot Nothing Then
                                leader.ArrowSize = CDbl(obj_figure.XProperties.Item("arrow_size"))
                            End If
                        End If


                    End If
                Catch ex As Exception

                End Try

            End If
        Next

        Return _group
    End Function


    Private Sub _recreate_backgrounds_after_deserialization()

        ' The temporary style dictionaries are emptied first, so after this pass they hold only
        ' the figures rebuilt here.
        DicTempStyles.Clear()
        DicTempTxtStyles.Clear()
        If _numbered_vdgroups_dictionary IsNot Nothing Then
            For Each int As Integer In _numbered_vdgroups_dictionary.Keys
                ' _create_background_for_layer must run first, because the next line reads the new
                ' background from _layers_backgrounds_dictionary and places the figures on it.
                _create_background_for_layer(_obtain_layer_from_id(int), True)
                _layers_vdgroups_dictionary(_obtain_layer_from_id(int)) = _recreate_group_background(_numbered_vdgroups_dictionary(int), _layers_backgrounds_dictionary(_obtain_layer_from_id(int)))
            Next
            ' The figures of layer "0" are rebuilt only inside this block, on layer "0" itself,
            ' and their byte list is then released.
            _zero_layer_vdgroup = _recreate_group_background(_zero_layer_list, _doc.Layers.FindName("0"))
            _zero_layer_list = Nothing
            _numbered_vdgroups_dictionary.Clear()
            _numbered_vdgroups_dictionary = Nothing
        End If
    End Sub

End Class
