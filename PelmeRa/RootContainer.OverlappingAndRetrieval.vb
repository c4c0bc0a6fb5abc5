' Detects and resolves overlaps between laid-out groups on the same layer, and copies layout state
' from another RootContainer. _overlapping screens out groups that must not trigger the check,
' asks _get_overlapping for the overlapping items and passes them to _make_nonoverlapping. That
' method re-runs each item's layout until the group no longer overlaps anything, then recurses
' with a shared level counter. _get_overlapping_internal intersects the left-right and up-down
' candidates and maps each one to the node where its coordinate path leaves the group's. It
' ignores overlaps that already existed in the outline recorded by _note_outline_before_layout,
' and DisableOverlapping/EnableOverlapping suspend the whole process with a token.
Imports ElectricalObjectsModel.Extensions
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel


Imports ElectricalOMCommon.Common
Imports ElectricalOMCommon.Icons
Imports PelmeRa.Primitives
Imports PelmeRa.Groups

Imports PelmeRa.Elements 'per IntRef

Imports ElectricalObjectsModel

Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections

Imports MiviTro.Professional.ControlCenter
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.augmentedVdDocuments.BaseClasses
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.Printing

Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon

Imports Wintellect.PowerCollections
Imports ElectricalOMCommon.ColorTranslator
Imports System.Drawing.Drawing2D

Imports MiviTro.Professional.ThreeDObjects
Imports MiviTro.Professional.vdCollections.vdThumbNails

Partial Public Class RootContainer : Implements ISerializable, IUndoRedo, IUndoHistoryOwner


    ''' <summary>
    ''' Returns the nodes that overlap _group and need their own layout rerun. Each candidate's
    ''' coord path is compared with _group's; the node reached by walking their shared prefix is
    ''' what gets collected. _needs_root_layout is set when the paths share nothing or when the
    ''' overlap is on another layer. Any exception ends the scan, and whatever was collected up to
    ''' that point is returned.
    ''' </summary>
    Private Function _get_overlapping_internal(_group As LayoutOM, ByRef _needs_root_layout As Boolean) As Bag(Of ComparableBaseOM)
        Dim _overlapping As New OrderedSet(Of ComparableBaseOM)()
        Try

            Dim _overlapping_1 As New Bag(Of ComparableBaseOM)
            Dim _overlapping_2 As New Bag(Of ComparableBaseOM)
            Dim coord As IntRef() = _group.coord
            Dim _coords_length As UInteger = coord.Length
            Dim root_container As RootContainer = _group._obtain_root_container
            Dim g_box As Box = _group.BoundingBox
            Dim old_box As Box = Nothing
            ' old_box stays Nothing unless an outline was noted for this group, in which case
            ' overlaps already present before the layout are skipped below.
            If _outlines_before_layout IsNot Nothing Then _outlines_before_layout.TryGetValue(_group, old_box)
            Dim _layer As vdLayer = _group.Layer

            _overlapping_2.AddMany(_overlapping_lr(_group))
            _overlapping_1.AddMany(_overlapping_ud(_group))
            ' Only items found by both the left-right and the up-down scans are kept, since
            ' overlap needs both axes.
            _overlapping_2.IntersectionWith(_overlapping_1)
            _overlapping_2.Remove(_group)
            ' Despite the list's name, it gathers the switchboards that are not central, and all
            ' of them are dropped from the candidates.
            Dim central_switchboards As New List(Of ComparableBaseOM)
            For Each cbo As ComparableBaseOM In _overlapping_2
                Dim sb As SwitchBoardOM = TryCast(cbo, SwitchBoardOM)
                If sb IsNot Nothing AndAlso Not sb._is_central Then central_switchboards.Add(sb)
            Next
            For Each cbo As ComparableBaseOM In central_switchboards
                _overlapping_2.Remove(cbo)
            Next
            For Each _baseOM As ComparableBaseOM In _overlapping_2
                If _baseOM Is _group Then Continue For
                Dim _baseOM_coord As Elements.IntRef() = _baseOM.coord
                Dim _path As List(Of Object) = New List(Of Object)()
                Dim _overlapping_index As Integer
                Dim _overlapping_path_length As UInteger = Math.Min(_coords_length, _baseOM_coord.Length)
                Dim _overlapping_path_found As Boolean = False
                ' _overlapping_path_length is overwritten with the current index before each
                ' compare. When every compared entry matches, it ends at the shorter length minus
                ' one and _overlapping_path_found stays False. At the first mismatch it holds that
                ' index. Example: coords (2,5,1) and (2,7) give path (2), length 1, found True.
                For _overlapping_index = 0 To _overlapping_path_length - 1
                    _overlapping_path_length = _overlapping_index
                    If coord(_overlapping_index) = _baseOM_coord(_overlapping_index) Then
                        _path.Add(coord(_overlapping_index))
                        Continue For
                    Else
                        _overlapping_path_found = True
                        Exit For
                    End If
                Next

                ' With no common first entry (or an empty coord), the two items sit under
                ' different top-level entries, so only a full layer layout can separate them.
                If _overlapping_path_length = 0 Then
                    _needs_root_layout = True
                    Continue For
                End If
                Dim _example As Object = root_container.List.ElementAt(_path(0)._val)
                Dim _baseomnew As LayoutOM = TryCast(_example, LayoutOM)
                If _baseomnew IsNot Nothing Then
                    ' Walks down from the top-level entry along the shared prefix. Switchboards
                    ' are replaced by their active switchboard, GroupOM children are taken from
                    ' List, and other children come from _circuit_extended. The walk stops early
                    ' if any step yields Nothing.
                    For _index = 1 To _path.Count - 1
                        Dim sb As SwitchBoardOM = TryCast(_baseomnew, SwitchBoardOM)
                        If sb IsNot Nothing Then
                            _baseomnew = sb.ActiveSwitchboard
                        End If
                        If _baseomnew Is Nothing Then
                            Exit For
                        End If
                        Dim g As GroupOM = TryCast(_baseomnew.List.ElementAt(_path(_index)._val), GroupOM)
                        If g IsNot Nothing Then
                            _baseomnew = g
                        Else
                            _baseomnew = TryCast(DirectCast(_baseomnew, ExposedGroupOM)._circuit_extended(_path(_index)._val, False), LayoutOM)
                        End If
                        If _baseomnew Is Nothing Then
                            Exit For
                        End If
                        sb = TryCast(_baseomnew, SwitchBoardOM)
                        If sb IsNot Nothing Then
                            _baseomnew = sb.ActiveSwitchboard
                        End If
                        ' When _retrieve_switchboard returns True for the next path entry, that
                        ' switchboard becomes the current node and the entry is consumed by
                        ' advancing _index.
                        If sb IsNot Nothing AndAlso _index < _path.Count - 1 AndAlso sb._retrieve_switchboard(_path(_index + 1)._val, sb) Then
                            _baseomnew = sb
                            _index += 1
                        End If
                    Next
                    ' Skips the candidate when the walk failed, or when every entry of _group's
                    ' coord matched, meaning the candidate lies at or inside _group itself.
                    If _baseomnew Is Nothing OrElse (_overlapping_path_length = _coords_length - 1 And Not _overlapping_path_found) Then
                        Continue For
                    End If
                    ' Every entry of the candidate's coord matched, so the candidate's path is a
                    ' prefix of _group's. With a recorded outline, a node whose box starts above
                    ' its PositionY is skipped.
                    If _overlapping_path_length = _baseOM_coord.Length - 1 And Not _overlapping_path_found Then
                        If old_box IsNot Nothing AndAlso DirectCast(_baseomnew, CircuitOM).BoundingBox.Min.y < _baseomnew.PositionY Then Continue For
                        Dim new_box As Box = _baseOM.BoundingBox
                        ' An overlap counts only if the boxes intersect now and did not intersect
                        ' the pre-layout outline. If the overlap was already there, this layout
                        ' did not cause it.
                        If _baseomnew Is _group OrElse _boxes_intersect(g_box, new_box) = False OrElse (old_box IsNot Nothing AndAlso _boxes_intersect(old_box, new_box) = True) Then Continue For
                        If _baseomnew.Layer Is _layer Then
                            _overlapping.Add(_baseomnew)
                        Else
                            _needs_root_layout = True
                        End If
                    ElseIf _baseomnew.Layer Is _layer Then
                        Dim new_box As Box = _baseOM.BoundingBox
                        If _baseomnew Is _group OrElse _boxes_intersect(g_box, new_box) = False OrElse (old_box IsNot Nothing AndAlso _boxes_intersect(old_box, new_box) = True) Then Continue For
                        _overlapping.Add(_baseomnew)
                    Else
                        _needs_root_layout = True
                    End If
                End If
            Next

        Catch ex As Exception

        End Try
        ' The ordered set removes duplicates when several candidates resolve to the same node.
        Return New Bag(Of ComparableBaseOM)(_overlapping)
    End Function

    ''' <summary>
    ''' DEBUG-only: calls are dropped from release builds. Adds the stopwatch's elapsed milliseconds
    ''' and one call to the totals at index _what.
    ''' </summary>
    <Conditional("DEBUG")> _
    Public Shared Sub _perf_add(_what As Integer, _sw As Stopwatch)
        _perf_ms(_what) += _sw.Elapsed.TotalMilliseconds
        _perf_n(_what) += 1
    End Sub

    ''' <summary>
    ''' Stores a copy of the group's current bounding box as its pre-layout outline. Returns True
    ''' only when a new outline was stored; it returns False for Nothing, for a group already noted,
    ''' and for a group without a box. The first snapshot is kept until
    ''' _forget_outline_before_layout removes it.
    ''' </summary>
    Public Function _note_outline_before_layout(_group As LayoutOM) As Boolean
        If _group Is Nothing Then Return False

        Dim __sw As Stopwatch = Nothing
        __sw = Stopwatch.StartNew()

        If _outlines_before_layout Is Nothing Then _outlines_before_layout = New Dictionary(Of LayoutOM, Box)
        If _outlines_before_layout.ContainsKey(_group) Then Return False
        Dim _outline As Box = _group.BoundingBox
        If _outline Is Nothing Then Return False
        _outlines_before_layout(_group) = New Box(_outline)
        Return True
    End Function
    Public Sub _forget_outline_before_layout(_group As LayoutOM)
        If _group Is Nothing Then Exit Sub
        If _outlines_before_layout IsNot Nothing Then
            _outlines_before_layout.Remove(_group)
        End If
    End Sub
    ''' <summary>
    ''' Strict overlap test with a 1e-6 tolerance, so boxes that only touch do not intersect.
    ''' Example: x ranges 0..10 and 10..20 give 10 &lt; 10 - 1e-6, which is False. Empty or missing
    ''' boxes never intersect.
    ''' </summary>
    Private Shared Function _boxes_intersect(a As Box, b As Box) As Boolean
        If a Is Nothing OrElse b Is Nothing OrElse a.IsEmpty OrElse b.IsEmpty Then Return False
        Const _eps As Double = 0.000001
        Return a.Min.x < b.Max.x - _eps AndAlso b.Min.x < a.Max.x - _eps AndAlso
               a.Min.y < b.Max.y - _eps AndAlso b.Min.y < a.Max.y - _eps
    End Function
    <Conditional("DEBUG")> _
    Private Shared Sub _trace_overlap(_group As Object, _other As Object, _laid_out As Object, _why As String)
        Try
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Holds the boxed Guid token while overlap handling is disabled, and Nothing while it is
    ''' enabled.
    ''' </summary>
    Private _overlapping_lock As Object

    ''' <summary>
    ''' Only the call that finds overlapping enabled gets a new token. Calls made while it is
    ''' already disabled do not receive the stored token, so only the first caller can re-enable.
    ''' </summary>
    Public Function DisableOverlapping() As Guid
        If _overlapping_lock Is Nothing Then
            _overlapping_lock = Guid.NewGuid()
            Return _overlapping_lock
        End If
    End Function
    Public Sub EnableOverlapping(_lock As Guid)
        ' Guid.Equals compares values, so the boxed stored token matches the Guid handed out by
        ' DisableOverlapping.
        If _overlapping_lock IsNot Nothing AndAlso _lock.Equals(_overlapping_lock) Then
            _overlapping_lock = Nothing
        End If
    End Sub
    ''' <summary>
    ''' level is shared by reference across all recursive calls, so it limits the total number of
    ''' nested and sibling passes. Only calls that arrive with level 3 or less proceed, and each one
    ''' increments it.
    ''' </summary>
    Public Sub _overlapping(group As LayoutOM, ByRef level As Integer)
        If level > 3 Then Exit Sub
        level += 1
        If TypeOf (group) Is SingleSourceOM OrElse TypeOf (group) Is BusBarTrunkingSectionOM Then Exit Sub
        If Not TypeOf (group.TreeNode) Is DistributionBoard OrElse
            (DirectCast(group.TreeNode, DistributionBoard)).BusBarTrunkingSystem Then Exit Sub
        If _overlapping_lock IsNot Nothing Then Exit Sub
        If _schematics_control._print_preview Then Exit Sub
        ' An extension board acting as an extension is handled through its upstream board. If that
        ' board is a non-central switchboard, its central switchboard is used instead.
        If TypeOf (group) Is ExtensionBoardOM AndAlso group._acting_extension Then
            group = (DirectCast(group, ExtensionBoardOM))._obtain_upstream_db()
            Dim _host As SwitchBoardOM = TryCast(group, SwitchBoardOM)
            If _host IsNot Nothing AndAlso Not _host._is_central Then
                group = _host._obtain_central_switchboard()
            End If
        End If
        If group.IsManualMode OrElse group.Floating OrElse TypeOf group Is SingleSourceOM OrElse _making_pages Then Exit Sub
        If TypeOf group Is SwitchBoardOM AndAlso Not CType(group, SwitchBoardOM)._is_central Then Exit Sub
        Dim _needs_root_layout As Boolean = False
        Dim _overlapping_componentred As Bag(Of ComparableBaseOM) = _get_overlapping(group, _needs_root_layout)
        _make_nonoverlapping(group, _overlapping_componentred, _needs_root_layout, level)
    End Sub
    ''' <summary>
    ''' Reruns the layout of each overlapping item in turn, with its after-layout handler suspended
    ''' through the returned token, then notifies the modification. It stops once _group has no
    ''' overlaps left, so later items in _set keep their layout. The True argument is a literal, so
    ''' any flag written back through that parameter is discarded.
    ''' </summary>
    Public Sub _make_nonoverlapping(group As LayoutOM, _set As Bag(Of ComparableBaseOM), _needs_root_layout As Boolean, ByRef level As Integer)
        Dim _overlapping_set As OrderedSet(Of LayoutOM) = New OrderedSet(Of LayoutOM)()
        Dim coords_length As UInteger = group.coord.Length
        Dim rootC As RootContainer = group._obtain_root_container
        Dim _layouts As List(Of GroupOM) = New List(Of GroupOM)()
        Dim _g As Box = group.BoundingBox
        Dim _count As Integer = _set.Count
        For Each _atomo As LayoutOM In _set
            Dim _id_disabled As Guid = _atomo.DisableLayoutHandlerAfter
            _atomo._RunLayout(False)
            _atomo.EnableLayoutHandlerAfter(_id_disabled)
            _atomo._after_modification(False)
            _layouts.Add(_atomo)
            If _get_overlapping(group, True).Count = 0 Then
                Exit For
            End If
        Next

        ' Each relaid item may now overlap others, so it is checked in turn. The shared level
        ' counter stops this cascade.
        For Each layo As GroupOM In _layouts
            _overlapping(layo, level)
        Next
        ' A full layout of the group's layer runs after the local fixes, whenever detection found
        ' an overlap that local layouts cannot resolve.
        If _needs_root_layout Then rootC.Layout(group.Layer)
    End Sub

    ''' <summary>
    ''' Sets up empty collections and default paddings of 2.5 in both directions, with switch
    ''' adjustments of 1. The mouse handlers start as placeholder delegates that return Nothing.
    ''' </summary>
    Public Sub New()
        _from_label_index_for_menu = -1
        _has_been_notified = False
        _switches_configurations = New SwitchesConfigurations()
        _ties = New List(Of TieConnection)()
        _displaced_collection = New Bag(Of CircuitOM)()
        Atoms = New Groups.Container(Of CircuitOM)()
        pX = 2.5
        pY = 2.5
        minpX = 2.5
        minpY = 2.5
        switches_adjustment_pX = 1
        switches_adjustment_pY = 1
        _groups_coord = New ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM))()
        _Custom_Symbols = New List(Of String)()
        _undo_history = New RootContainerUndoHistory()
        _layers_dictionary = New ExtendedDictionary(Of CircuitOM, vdLayer)()
        _layers_items_dictionary = New ExtendedDictionary(Of vdLayer, LayersItem)()
        _layers_labels_dictionary = New ExtendedDictionary(Of vdLayer, String)()
        _layers_frames_dictionary = New ExtendedDictionary(Of vdLayer, Frame)()
        _new_frames_scale_title_block = True
        _layers_trackbar_values_dictionary = New ExtendedDictionary(Of vdLayer, Integer)()
        _layers_backgrounds_dictionary = New ExtendedDictionary(Of vdLayer, vdLayer)()
        _layers_vdgroups_dictionary = New ExtendedDictionary(Of vdLayer, vdGroup)()
        _zero_layer_vdgroup = New vdGroup()
        _pext = Function(sender As Object, e As System.Windows.Forms.MouseEventArgs) Nothing
        _pmouse_move = Function(sender As Object, e As System.Windows.Forms.MouseEventArgs) Nothing
        getReadyForReplacement = False
        getReadyForReplacement2times = False
        SkipZoomAfterLayerSelected = False
        SkipRedrawAfterLayerSelected = False
        DicTempStyles = New Dictionary(Of vdFigure, List(Of Object))()
        DicTempTxtStyles = New Dictionary(Of vdFigure, List(Of Object))()
        _move_canceled = False
        _drawn_while_not_in_the_tree = New List(Of CircuitOM)()
        _drawn_after_a_paste = New HashSet(Of CircuitOM)()
        _AllowMoveFrame = False
        under_moving = False
        under_action_skip_multiselection = False
        _force_remove_supply_source = False
        _pasted_section_places = New List(Of PastedSectionPlace)()
    End Sub

    ''' <summary>
    ''' Builds a new dictionary with the same layer keys and a clone of each ordered set. Pairs
    ''' whose set is Nothing are left out of the result. Iterating a ToList snapshot means the
    ''' source dictionary is not enumerated while the result is filled.
    ''' </summary>
    Protected Function _retrieve_order_information_internal(_dictionary As ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM))) As ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM))
        Dim _pairs As List(Of KeyValuePair(Of vdLayer, OrderedSet(Of ComparableBaseOM))) = _dictionary.ToList()
        Dim _result As New ExtendedDictionary(Of vdLayer, OrderedSet(Of ComparableBaseOM))()
        For Each _pair As KeyValuePair(Of vdLayer, OrderedSet(Of ComparableBaseOM)) In _pairs
            If _pair.Value IsNot Nothing Then
                _result(_pair.Key) = _pair.Value.Clone()
            End If
        Next
        Return _result
    End Function
    Protected Sub _retrieve_draw_mode_information(root_container As RootContainer)
        _drawing_mode = root_container._drawing_mode
    End Sub
    Protected Sub _retrieve_active_supply_information(root_container As RootContainer)
        _active_supply_node = root_container._active_supply_node
    End Sub
    ''' <summary>
    ''' The _retrieve_* methods below each copy one part of another container's state into this one.
    ''' They are independent of one another, so callers choose which parts to take.
    ''' </summary>
    Protected Sub _retrieve_width_height_information(root_container As RootContainer)
        _width = root_container._width
        _height = root_container._height
    End Sub
    Protected Sub _retrieve_groups_coord_information(root_container As RootContainer)
        _groups_coord = _retrieve_order_information_internal(root_container._groups_coord)
    End Sub
    ''' <summary>
    ''' Only pX and pY are copied; minpX, minpY and the switch adjustments keep their current
    ''' values.
    ''' </summary>
    Protected Sub _retrieve_padding_information(root_container As RootContainer)
        pX = root_container.pX
        pY = root_container.pY
    End Sub
    Protected Sub _retrieve_circuits_information(root_container As RootContainer)
        Atoms = CType(root_container.Atoms.ShallowCopy(), Groups.Container(Of CircuitOM))
    End Sub
    Protected Sub _retrieve_active_layer_information(root_container As RootContainer)
        _active_layer = root_container._active_layer
    End Sub
    ''' <summary>
    ''' The clone is created first, and then every item of the source group is added to it, so both
    ''' groups hold the same figure objects.
    ''' </summary>
    Protected Sub _retrieve_zero_layer_vdgroup_information(root_container As RootContainer)
        _zero_layer_vdgroup = CType(root_container._zero_layer_vdgroup.Clone(Nothing), vdGroup)
        For Each _item As Object In root_container._zero_layer_vdgroup
            _zero_layer_vdgroup.AddItem(_item)
        Next
    End Sub
    ''' <summary>
    ''' Applies the same clone-then-add approach to each per-layer vdGroup, keyed by the same layer
    ''' objects.
    ''' </summary>
    Protected Sub _retrieve_layers_vdgroups_dictionary_information(root_container As RootContainer)
        _layers_vdgroups_dictionary = New ExtendedDictionary(Of vdLayer, vdGroup)()
        Dim _vdgroup As vdGroup
        For Each _pair As KeyValuePair(Of vdLayer, vdGroup) In root_container._layers_vdgroups_dictionary
            _layers_vdgroups_dictionary(_pair.Key) = CType(_pair.Value.Clone(Nothing), vdGroup)
            _vdgroup = _layers_vdgroups_dictionary(_pair.Key)
            For Each _item As Object In _pair.Value
                _vdgroup.AddItem(_item)
            Next
        Next
    End Sub
    ''' <summary>
    ''' New dictionary, but the layer keys and background layer values are the same objects as in
    ''' the source.
    ''' </summary>
    Protected Sub _retrieve_layers_backgrounds_dictionary_information(root_container As RootContainer)
        _layers_backgrounds_dictionary = New ExtendedDictionary(Of vdLayer, vdLayer)()
        For Each _pair As KeyValuePair(Of vdLayer, vdLayer) In root_container._layers_backgrounds_dictionary
            _layers_backgrounds_dictionary(_pair.Key) = _pair.Value
        Next
    End Sub
    Protected Sub _retrieve_layers_trackbar_values_dictionary_information(root_container As RootContainer)
        _layers_trackbar_values_dictionary = New ExtendedDictionary(Of vdLayer, Integer)()
        For Each _pair As KeyValuePair(Of vdLayer, Integer) In root_container._layers_trackbar_values_dictionary
            _layers_trackbar_values_dictionary(_pair.Key) = _pair.Value
        Next
    End Sub
    ''' <summary>
    ''' Each Frame is rebuilt through its copy constructor, so frames are not shared between the two
    ''' containers.
    ''' </summary>
    Protected Sub _retrieve_layers_frames_dictionary_information(root_container As RootContainer)
        _layers_frames_dictionary = New ExtendedDictionary(Of vdLayer, Frame)()
        For Each _pair As KeyValuePair(Of vdLayer, Frame) In root_container._layers_frames_dictionary
            _layers_frames_dictionary(_pair.Key) = New Frame(_pair.Value)
        Next
    End Sub
    Protected Sub _retrieve_layers_labels_dictionary_information(root_container As RootContainer)
        _layers_labels_dictionary = New ExtendedDictionary(Of vdLayer, String)()
        For Each _pair As KeyValuePair(Of vdLayer, String) In root_container._layers_labels_dictionary
            _layers_labels_dictionary(_pair.Key) = CStr(_pair.Value.Clone())
        Next
    End Sub

End Class
