' Saves a RootContainer's pages and settings, cleans out empty pages, and tracks presentation
' copies of circuits. GetObjectData first collects the "effective" layers: those holding live
' circuits, drafting frames, or live figures on a companion "_draw" layer. It then writes each
' per-page table keyed by the integer id from _obtain_id_from_layer. _clean_layers drops
' non-drafting pages whose layer and background both lack drawable figures. The presentation
' members share one map from an original circuit to its copy, plus a lazily built set of those
' copies that is reset whenever the map changes; _prepare_for_presentation must create the map
' before the lookup functions run.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Runtime.Serialization
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections
Imports PelmeRa.Layouts.Algo

Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner

#Region "SERIALIZATION"
    ''' <summary>
    ''' Serializes by first settling which layers count as saved pages, then writing only the
    ''' per-layer data of those pages under their integer ids, so data for deleted or empty layers
    ''' is not written.
    ''' </summary>
    Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        Dim _numbered_vdgroups_dictionary As New ExtendedDictionary(Of Integer, List(Of Byte()))

        info.AddValue("SERIALIZE_VERSION", _current_version)

        ' Project data comes from the main schematics control when one is attached, otherwise from
        ' the parameterless overload.
        info.AddValue("_ProjectData", If(_schematics_control Is Nothing, ElectricalOMCommon.Functions._ProjectData(), ElectricalOMCommon.Functions._ProjectData(_schematics_control._main)))

        info.AddValue("Atoms", Atoms)
        info.AddValue("px", pX)
        info.AddValue("py", pY)
        info.AddValue("minpX", minpX)
        info.AddValue("minpY", minpY)
        info.AddValue("switches_adjustment_pX", switches_adjustment_pX)
        info.AddValue("switches_adjustment_pY", switches_adjustment_pY)

        Dim _effective_layers As New List(Of vdLayer)

        ' Rebuilt on every save by grouping circuits by layer id, skipping circuits that are
        ' internally deleted or disposed; two live circuits on a layer with id 3 give entry 3 a
        ' list of both.
        _layers_circuits_dictionary.Clear()
        For Each _k In _layers_dictionary.Keys
            If Not _k Is Nothing AndAlso Not _k.Internal.Deleted AndAlso Not _k.Disposed Then
                Dim _layer As vdLayer = _layers_dictionary(_k)
                Dim _id As Integer = _obtain_id_from_layer(_layer)
                If Not _effective_layers.Contains(_layer) Then
                    _effective_layers.Add(_layer)
                End If
                If Not _layers_circuits_dictionary.ContainsKey(_id) Then
                    _layers_circuits_dictionary.Add(_id, New List(Of CircuitOM))
                End If
                _layers_circuits_dictionary(_id).Add(_k)
            End If
        Next

        ' Layers with a drafting frame count as pages even without circuits, but only while the
        ' layer is still found in _layers.
        For Each _k In _layers_frames_dictionary
            Dim _layer As vdLayer = _k.Key
            If _k.Value IsNot Nothing AndAlso _k.Value._drafting Then
                If _layers.FindItem(_layer) Then
                    If Not _effective_layers.Contains(_layer) Then
                        Dim _id As Integer = _obtain_id_from_layer(_layer)
                        _effective_layers.Add(_layer)

                    End If
                End If
            End If
        Next

        ' For any layer other than "0" that is not itself a "_draw" layer, a companion named like
        ' "Page1_draw" makes "Page1" effective once it references at least one non-deleted
        ' vdFigure.
        If _doc IsNot Nothing Then
            For Each _lta As vdLayer In _doc.Layers
                If ((_lta.Name <> "0") AndAlso (Not _lta.Name.EndsWith("_draw"))) Then
                    If Not _effective_layers.Contains(_lta) Then
                        Dim _draw_layer As vdLayer = _doc.Layers.FindName(_lta.Name & "_draw")
                        If Not _draw_layer Is Nothing Then
                            Dim _ya = _draw_layer.GetReferenceObjects
                            For Each _yb In _ya
                                If TypeOf _yb Is vdFigure AndAlso Not CType(_yb, vdFigure).Deleted Then
                                    _effective_layers.Add(_lta)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If

        ' The array is sized to the effective layer count and indexed directly by layer id, so ids
        ' of effective layers must run from 0 to Count-1; three effective layers need ids 0, 1 and
        ' 2.
        Dim _serialized_groups_coord(_effective_layers.Count - 1) As OrderedSet(Of ComparableBaseOM)
        Dim _lid As Integer
        For Each _k In _groups_coord.Keys
            If Not _k Is Nothing AndAlso _effective_layers.Contains(_k) Then
                Dim _layer As vdLayer = _k
                _lid = _obtain_id_from_layer(_layer)
                ' Slots are created only for layers present in _groups_coord, so other slots stay
                ' Nothing in the saved array.
                If _serialized_groups_coord(_lid) Is Nothing Then
                    _serialized_groups_coord(_lid) = New OrderedSet(Of ComparableBaseOM)
                End If
                If _groups_coord(_layer) IsNot Nothing Then
                    For Each _cb In _groups_coord(_layer)
                        Dim _c As CircuitOM = _cb
                        ' Circuits that are null, have no internal object, or are deleted or
                        ' disposed are left out of the saved group.
                        If _c Is Nothing OrElse _c.Internal Is Nothing OrElse _c.Internal.Deleted OrElse _c.Disposed Then Continue For
                        _serialized_groups_coord(_lid).Add(_c)
                    Next
                End If
            End If
        Next
        info.AddValue("_groups_coord", _serialized_groups_coord)


        ' These numbered dictionaries are fields that are not cleared here, so ids from earlier
        ' saves can linger; the loop over effective layers below keeps only current ids.
        For Each _k In _layers_labels_dictionary.Keys
            If _effective_layers.Contains(_k) Then
                _numbered_labels_dictionary(_obtain_id_from_layer(_k)) = _layers_labels_dictionary(_k)
            End If
        Next
        For Each _k In _layers_frames_dictionary.Keys
            Dim _layer As vdLayer = _k
            If _layers.FindItem(_layer) AndAlso _effective_layers.Contains(_layer) Then
                Dim _value As Frame = _layers_frames_dictionary(_layer)
                _numbered_frames_dictionary(_obtain_id_from_layer(_layer)) = _value
            End If
        Next

        For Each _k In _layers_trackbar_values_dictionary.Keys
            If _effective_layers.Contains(_k) Then
                Dim _layer As vdLayer = _k
                Dim _value As Integer = _layers_trackbar_values_dictionary(_layer)
                _numbered_trackbar_values_dictionary(_obtain_id_from_layer(_layer)) = _value
            End If
        Next
        ' Fresh dictionaries filled only for effective layers, so the stored tables never carry
        ' entries for layers that were dropped.
        Dim _saved_layers_circuits As New ExtendedDictionary(Of Integer, List(Of CircuitOM))
        Dim _saved_labels As New ExtendedDictionary(Of Integer, String)
        Dim _saved_frames As New ExtendedDictionary(Of Integer, Frame)
        Dim _saved_trackbar_values As New ExtendedDictionary(Of Integer, Integer)
        For Each _lv As vdLayer In _effective_layers
            If Not _lv Is Nothing Then
                Dim _i As Integer = _obtain_id_from_layer(_lv)
                If _layers_vdgroups_dictionary.ContainsKey(_lv) Then
                    ' The layer's vdgroup is stored as byte arrays produced by _serialize_vdgroup
                    ' against the current Document.
                    _numbered_vdgroups_dictionary(_i) = _serialize_vdgroup(_layers_vdgroups_dictionary(_lv), Document)
                End If
                If _layers_circuits_dictionary.ContainsKey(_i) Then
                    _saved_layers_circuits.Add(_i, _layers_circuits_dictionary(_i))
                End If
                If _numbered_labels_dictionary.ContainsKey(_i) Then
                    _saved_labels.Add(_i, _numbered_labels_dictionary(_i))
                End If
                If _numbered_frames_dictionary.ContainsKey(_i) Then
                    _saved_frames.Add(_i, _numbered_frames_dictionary(_i))
                End If
                If _numbered_trackbar_values_dictionary.ContainsKey(_i) Then
                    _saved_trackbar_values.Add(_i, _numbered_trackbar_values_dictionary(_i))
                End If

            End If
        Next

        info.AddValue("_layers_circuits_dictionary", _saved_layers_circuits)
        info.AddValue("_numbered_labels_dictionary", _saved_labels)
        info.AddValue("_numbered_frames_dictionary", _saved_frames)
        info.AddValue("_numbered_trackbar_values_dictionary", _saved_trackbar_values)
        info.AddValue("FrScTB", _new_frames_scale_title_block)
        info.AddValue("_numbered_vdgroups_dictionary", _numbered_vdgroups_dictionary)
        ' The vdgroup of the zero layer is stored under its own key, outside the numbered table.
        info.AddValue("_zero_layer_vdgroup", _serialize_vdgroup(_zero_layer_vdgroup, Document))

        info.AddValue("_active_supply", _active_supply)
        ' The active layer id is written only when a document exists and the BetaVersionOldOpening
        ' flag is off.
        If _doc IsNot Nothing AndAlso Not ElectricalOMCommon.Functions.BetaVersionOldOpening Then
            info.AddValue("_active_layer", _obtain_id_from_layer(_doc.ActiveLayer))
        End If
        info.AddValue("_date_time", Date.UtcNow)
        If Not _doc Is Nothing Then
            ' The active layout's extents are saved as a serialized box only when a document is
            ' present.
            info.AddValue("_extents", PelmeRa.VDFTypes.Serialization._serialize_box(_doc.ActiveLayOut.GetExtents))
        End If
        info.AddValue("_Show_Calcs", _Show_Calcs)
        info.AddValue("_switches_configurations", _switches_configurations)

        ' Page order follows the current order of items in the layers box, one layer id per item;
        ' with no layers box the saved list is empty.
        _ordered_pages = New List(Of Integer)
        If _layers_box IsNot Nothing Then
            For Each _lf As LayersItem In _layers_box.Items
                _ordered_pages.Add(_obtain_id_from_layer(_lf.Tag))
            Next
        End If
        info.AddValue("_ordered_pages", _ordered_pages)


        ' Per-layer custom attribute values are keyed by layer name, and element 1 is overwritten
        ' with the layer's current id so the saved attributes match the ids used above; this
        ' changes the live objects, not a copy.
        If LocalCustomAttributes IsNot Nothing AndAlso _layers_box IsNot Nothing Then
            For Each _cav In LocalCustomAttributes.Values
                For Each _lf As LayersItem In _layers_box.Items
                    If _cav.LayerValues IsNot Nothing AndAlso _cav.LayerValues.ContainsKey(_lf.Tag.Name.ToString) Then
                        _cav.LayerValues(_lf.Tag.Name.ToString)(1) = _obtain_id_from_layer(_lf.Tag)
                    End If
                Next
            Next
        End If


        info.AddValue("LocalCustomAttributes", LocalCustomAttributes)
        info.AddValue("AllowMultiTreeSources", AllowMultiTreeSources)

        ' Only ties that do not use automatic connection to sources are saved, and the key is
        ' omitted entirely when there are none.
        Dim _ties_serialize = (From _t In _ties Where Not _t.UseAutomaticConnectionToSources).ToList
        If _ties_serialize.Count > 0 Then
            info.AddValue("_ties", _ties_serialize)
        End If

    End Sub

    ''' <summary>
    ''' Layers to remove are collected first and removed afterwards, because _groups_coord is
    ''' changed by the removal and cannot be changed while its keys are being enumerated.
    ''' </summary>
    Sub _clean_layers()
        Dim _to_delete As New List(Of vdLayer)
        For Each _kx In _groups_coord.Keys
            ' Drafting pages are never cleaned.
            If _kx Is Nothing OrElse _is_drafting_page(_kx) Then Continue For

            Dim _k As vdLayer = _kx

            ' --- Check 1: layer contains at least one figure ---
            Dim _has_figures As Boolean = False
            ' A figure counts only when its bounding box is neither empty nor NaN.
            For Each _lobj As Object In _k.GetReferenceObjects
                If TypeOf _lobj Is vdFigure Then
                    Dim _lf As vdFigure = CType(_lobj, vdFigure)
                    If Not _lf.BoundingBox.IsEmpty AndAlso
                        Not _lf.BoundingBox.IsNaN Then
                        _has_figures = True
                        Exit For    ' One figure is enough
                    End If
                End If
            Next

            ' --- Check 2: background layer contains at least one figure (if any) ---
            Dim _bg_has_figures As Boolean = False
            ' A layer is considered for deletion only when it has a non-null background entry; a
            ' layer without a background is kept even when it has no figures.
            If _layers_backgrounds_dictionary.ContainsKey(_k) AndAlso
            _layers_backgrounds_dictionary(_k) IsNot Nothing Then
                Dim _bg_layer As vdLayer = _layers_backgrounds_dictionary(_k)
                For Each _lobj_bg As Object In _bg_layer.GetReferenceObjects
                    If TypeOf _lobj_bg Is vdFigure Then
                        Dim _lf_bg As vdFigure = CType(_lobj_bg, vdFigure)
                        If Not _lf_bg.BoundingBox.IsEmpty AndAlso
                           Not _lf_bg.BoundingBox.IsNaN Then
                            _bg_has_figures = True
                            Exit For  ' One figure is enough
                        End If
                    End If
                Next

                ' --- Final decision: keep if EITHER layer OR background has figures ---
                If Not _has_figures AndAlso Not _bg_has_figures Then
                    _to_delete.Add(_k)
                End If
            End If
        Next

        For Each _lobsolete As vdLayer In _to_delete
            ' Circuits grouped on the page are removed from _layers_dictionary before the page's
            ' _groups_coord entry, which supplies that list, is removed.
            For Each _cbj As ComparableBaseOM In _groups_coord(_lobsolete)
                _layers_dictionary.Remove(_cbj)
            Next

            _layers_backgrounds_dictionary.Remove(_lobsolete)
            _layers_frames_dictionary.Remove(_lobsolete)
            _layers_labels_dictionary.Remove(_lobsolete)
            _layers_trackbar_values_dictionary.Remove(_lobsolete)
            _layers_vdgroups_dictionary.Remove(_lobsolete)
            _groups_coord.Remove(_lobsolete)

            Dim _lbitem As Object = Nothing
            If _layers_items_dictionary.ContainsKey(_lobsolete) Then
                _lbitem = _layers_items_dictionary(_lobsolete)
            End If
            Me._layers_items_dictionary.Remove(_lobsolete)

            If Not _lbitem Is Nothing Then
                ' Any exception raised while removing the item from the layers box lists is caught
                ' and ignored, so cleanup of the remaining layers continues.
                Try
                    If _layers_box_items IsNot Nothing Then
                        _layers_box_items.Remove(_lbitem)

                    End If
                    Me._layers_box.Items.Remove(_lbitem)
                Catch ex As Exception

                End Try
            End If

        Next


        ' The count message appears only when at least one page was removed.
        If _to_delete.Count > 0 Then
            MessageBox.Show("Cleaned pages: " & _to_delete.Count, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If

    End Sub


    Public Property _selection As CircuitOM
        Get
            Return __selection
        End Get
        Set(value As CircuitOM)
            __selection = value
        End Set
    End Property


    Public Property _active_supply As supply
        Get
            Return _active_supply_node
        End Get
        Set(value As supply)
            ' The setter takes an undo snapshot before the supply changes, so undo returns the
            ' previous supply.
            _copy_for_undo()
            _active_supply_node = value
        End Set
    End Property

    ''' <summary>
    ''' Starts an empty original-to-copy map and clears the copy cache so no set from an earlier
    ''' presentation is reused.
    ''' </summary>
    Sub _prepare_for_presentation()

        _presentation_mode = New Dictionary(Of CircuitOM, CircuitOM)
        _presentation_copies = Nothing
        _in_presentation_mode = True

    End Sub

    Sub _finish_presentation()
        _presentation_mode = Nothing
        _presentation_copies = Nothing
    End Sub

    ''' <summary>
    ''' Assigning again for the same original replaces its earlier copy, which is why the cached
    ''' copy set must be rebuilt.
    ''' </summary>
    Sub _add_presentation_mode(_original As CircuitOM, _presentation As CircuitOM)
        _presentation_mode(_original) = _presentation
        _presentation_copies = Nothing   ' invalidate the lookup cache
    End Sub

    ''' <summary>
    ''' A null original, or one with no registered copy, yields Nothing.
    ''' </summary>
    Function _retrieve_presentation_mode(_original As CircuitOM) As CircuitOM
        If _original IsNot Nothing AndAlso _presentation_mode.ContainsKey(_original) Then
            Return _presentation_mode(_original)
        Else
            Return Nothing
        End If
    End Function

    Function _has_presentation_mode(_original As CircuitOM) As Boolean
        Return _presentation_mode.ContainsKey(_original)
    End Function


    ''' <summary>
    ''' Builds a fingerprint string from the source's two boxes, the four offsets in round-trip "R"
    ''' format, each managed circuit's identity hash and boxes, and each pair's supply, circuit and
    ''' index, then compares it with the string last stored for the same source and side. A match
    ''' adds one to the skip counter and returns True; otherwise the new string is stored and False
    ''' is returned. With no cache, False is always returned.
    ''' </summary>
    Friend Shared Function _conductor_drawing_unchanged(_source As LayoutOM, _managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Triplet), _pX As Double,
                             _pY As Double, _switchboards_pX As Double, _switchboards_pY As Double, _side As FeederSide) As Boolean

        If _conductor_drawings Is Nothing Then Return False

        Dim _sb As New Text.StringBuilder

        Dim _update_bbox = Sub(b As MiviTro.Geometry.Box)
                               Serialization._vdbox_to_stringbuilder(_sb, b)
                           End Sub
        Dim _hash = Function(o As Object) As Integer
                        ' RuntimeHelpers.GetHashCode is identity-based and ignores overridden
                        ' GetHashCode, so an equal but distinct object produces a different
                        ' fingerprint; null maps to 0.
                        Return If(o Is Nothing, 0, System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(o))
                    End Function

        _update_bbox(_source.BoundingBox)
        _update_bbox(_source.BoundingBoxForConductors)
        _sb.Append(_pX.ToString("R")).Append(",").Append(_pY.ToString("R")).Append(",").Append(_switchboards_pX.ToString("R")).Append(",").Append(_switchboards_pY.ToString("R")).Append("|")

        For Each _db As CircuitOM In _managed_dbs
            _sb.Append(_hash(_db)).Append(":")
            If _db IsNot Nothing Then
                _update_bbox(_db.BoundingBox)
                _update_bbox(_db.BoundingBoxForConductors)
            End If
        Next

        _sb.Append("|")
        If _pairs IsNot Nothing Then
            For Each _p In _pairs
                _sb.Append(_hash(_p._supply)).Append(",")
                _sb.Append(_hash(_p._circuit)).Append(",")
                _sb.Append(If(_p._index Is Nothing, "", _p._index.ToString)).Append(";")
            Next
        End If

        ' One entry is kept per source object and side, with the side stored as an Integer.
        Dim _key As Tuple(Of Object, Integer) = Tuple.Create(Of Object, Integer)(_source, _side)
        Dim _value As String = Nothing
        Dim _value_str As String = _sb.ToString()

        If _conductor_drawings.TryGetValue(_key, _value) AndAlso _value = _value_str Then
            _conductor_drawings_skipped += 1
            Return True
        Else
            _conductor_drawings(_key) = _value_str
            Return False
        End If
    End Function

    ''' <summary>
    ''' The copy set is built from the map's values on first use after any change, giving hash
    ''' lookups instead of scans of the values.
    ''' </summary>
    Function _is_presentation_copy(_circuit As CircuitOM) As Boolean

        If _presentation_mode Is Nothing OrElse _circuit Is Nothing Then
            Return False
        End If
        If _presentation_copies Is Nothing Then
            _presentation_copies = New HashSet(Of CircuitOM)(_presentation_mode.Values)
        End If

        Return _presentation_copies.Contains(_circuit)

    End Function

    Protected Sub _prevent_switchboards_from_drawing_conductors_to_supplies_not_appearing(_supply As GroupOM)

        Dim _sn As New List(Of CircuitOM)

        ' The same list of downstream groups is passed to every switchboard in it, so each one
        ' knows the full set it must not draw conductors toward.
        Dim _groups = _supply._downstream_groups_not_eligible_for_supply(_sn)
        For Each _s In _groups
            Dim _sboard = TryCast(_s, SwitchBoardOM)
            If _sboard IsNot Nothing Then
                _sboard._prevent_conductors_for_presentation(_groups)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Creates a layer with a unique GUID name, moves every presentation copy onto it, and points
    ''' the given supplies at the same document.
    ''' </summary>
    Sub _prepare_document_for_presentation(_preview As PrintPreview, _supplies As [Set](Of CircuitOM))
        Dim doc As vdDocument = _preview._schematics_control._ptr_root.Document
        Dim _layer As New vdLayer(doc)
        Dim _count = doc.Layers.Count()

        ' The layer is added again under a new GUID until the document's layer count grows, so the
        ' loop ends only once an add has taken effect.
        Do While _count = doc.Layers.Count
            _layer.Name = Guid.NewGuid.ToString
            doc.Layers.AddItem(_layer)

        Loop

        ' The set collection for the new layer is created before any copy is forced onto it.
        _preview._schematics_control._ptr_root._create_set_collection(_layer)

        For Each _v In _presentation_mode.Values
            _v.ForceInternalLayer(_layer)
        Next
        For Each _k In _supplies
            _k.Document = doc
        Next

    End Sub

    ''' <summary>
    ''' Calls _restore_all only on presentation copies that are LayoutOM but not SingleSourceOM;
    ''' other copies are left as they are.
    ''' </summary>
    Friend Sub _handle_former_pages()
        For Each _p In _presentation_mode

            If TypeOf _p.Value Is LayoutOM Then
                Dim _lp = TryCast(_p.Value, LayoutOM)

                If Not TypeOf _lp Is SingleSourceOM Then

                    _lp._restore_all()
                End If
            End If
        Next
    End Sub

#End Region


End Class
