' Drives two jobs for the root container: showing the circuits in a print-preview presentation
' mode, and setting up and tearing down the state used while saving and loading, followed by
' corrections for files from older formats. For presentation, _presentation raises a global flag
' around the preview dialog. The preview is expected to call _recreate_circuits_for_presentation
' to collect single-source supplies, then _prepare_circuits_for_final_presentation to switch them
' over and register their groups with the schematic. Saving is bracketed by _begin_serialization
' and _finish_serialization, and loading by _begin_deserialization and
' _finish_deserialization_internal. The remaining routines are post-load repairs, most of them
' gated on the stored format version.
Partial Public Class RootContainer

    ''' <summary>
    ''' Only values that are BusBarOM are replaced, each by the result of its late-bound
    ''' RecreateDB(0) call; keys stay the same. The replacements are gathered in _d and written back
    ''' in a second loop because changing a Dictionary while For Each walks it can invalidate the
    ''' enumerator.
    ''' </summary>
    Friend Sub _handle_former_busbar()
        Dim _d As New Dictionary(Of Primitives.CircuitOM, Primitives.CircuitOM)
        For Each _kvp In _presentation_mode
            Dim _bb As Object = TryCast(_kvp.Value, Primitives.BusBarOM)
            If Not _bb Is Nothing Then
                _d(_kvp.Key) = _bb.RecreateDB(0)
            End If
        Next
        For Each _kvp In _d
            _presentation_mode(_kvp.Key) = _kvp.Value
        Next
        _presentation_copies = Nothing
    End Sub

    ''' <summary>
    ''' Does nothing, and leaves _supplies untouched, when there is no active supply. The three
    ''' loops over _presentation_mode are separate on purpose: each mirror step finishes on every
    ''' entry before the next step starts. Each value receives its own key. Because _supplies is a
    ''' set, a SingleSourceOM already in it is not added twice.
    ''' </summary>
    Friend Sub _recreate_circuits_for_presentation(_supplies As Wintellect.PowerCollections.Set(Of Primitives.CircuitOM))
        Dim _w = Stopwatch.StartNew
        If Not Me._active_supply Is Nothing Then
            Dim supply = _active_supply.ExtendedTag
            DirectCast(supply, Primitives.CircuitOM)._prepare_for_presentation_mode()
            For Each _kvp In _presentation_mode
                _kvp.Value._presentation_mode_mirror_post_op(_kvp.Key)
            Next
            For Each _kvp In _presentation_mode
                _kvp.Value._presentation_mode_mirror_post_op_two(_kvp.Key)
            Next
            For Each _kvp In _presentation_mode
                Dim _single As Primitives.GroupOM = TryCast(_kvp.Value, Primitives.SingleSourceOM)
                If Not _single Is Nothing Then
                    _supplies.Add(_single)
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' _conductor_drawings exists only while supplies are switched into presentation mode. The
    ''' Finally clears it even if one supply throws, and the skip counter restarts at zero on each
    ''' call.
    ''' </summary>
    Friend Sub _prepare_circuits_for_final_presentation(_preview As PrintPreview,
                                                        _supplies As Wintellect.PowerCollections.Set(Of Primitives.CircuitOM))
        Dim _w = Stopwatch.StartNew
        _conductor_drawings = New Dictionary(Of Tuple(Of Object, Integer), String)
        _conductor_drawings_skipped = 0
        Try
            For Each _supply In _supplies
                DirectCast(_supply, Primitives.LayoutOM)._put_into_presentation_mode()
            Next
        Finally
            _conductor_drawings = Nothing
        End Try
        For Each _kvp In _presentation_mode
            Dim _group = TryCast(_kvp.Value, Primitives.GroupOM)
            Dim _sb = TryCast(_kvp.Value, Primitives.SwitchBoardOM)
            If Not _group Is Nothing Then
                ' Any group that is not a switchboard is always added. A switchboard is added only
                ' when it is its own ActiveSwitchboard, so within a linked set only the active
                ' board reaches the preview. Its coordinates are registered before the group
                ' itself.
                If _sb Is Nothing OrElse _sb.ActiveSwitchboard Is _sb Then
                    _preview._schematics_control._ptr_root._add_group_coord(_group)
                    _preview._schematics_control._ptr_root._add_group(_group)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing when there is no tree view, no selection, or the selected node is not a
    ''' supply.
    ''' </summary>
    Protected Function _supply_for_presentation() As Primitives.CircuitOM
        If Not Me.TreeView Is Nothing AndAlso Not Me.TreeView.SelectedNode Is Nothing Then
            Dim _supply = TryCast(Me.TreeView.SelectedNode, ElectricalOMCommon.supply)
            If Not _supply Is Nothing Then
                Return _supply.ExtendedTag
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the ordered set into a list, which is then handed to each switchboard's check.
    ''' Returns True at the first switchboard that has a coupled switchboard outside that list, and
    ''' False when there is none or the set is empty.
    ''' </summary>
    Protected Function _cannot_enter_presentation_mode_because_of_coupled_switchboards(_groups As Wintellect.PowerCollections.OrderedSet(Of Primitives.GroupOM))
        Dim _l As New List(Of Primitives.GroupOM)
        For Each _g In _groups
            _l.Add(_g)
        Next
        For Each _g In _l
            Dim swb = TryCast(_g, Primitives.SwitchBoardOM)
            If Not swb Is Nothing AndAlso swb._coupled_switchboards_not_contained_by(_l) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The global flag is set before the preview exists and is cleared in the Finally, so it is
    ''' reset even when construction or ShowDialog throws. _finish_presentation runs only after the
    ''' dialog has closed normally.
    ''' </summary>
    Sub _presentation()
        ElectricalOMCommon.Functions.Presentation_mode_GLOBAL = True
        Dim p As PrintPreview = Nothing
        Try
            p = New PrintPreview()
            p.root = Me
            p.ShowDialog()
            _finish_presentation()
        Finally
            If p IsNot Nothing Then
                p.Dispose()
            End If
            ElectricalOMCommon.Functions.Presentation_mode_GLOBAL = False
        End Try
    End Sub

    ''' <summary>
    ''' Creates fresh per-save lookup tables, an activator and a memory-backed serializer that
    ''' writes doubles with 8 digits of precision. RegisterSavedObjectHandle is hooked to the
    ''' serializer's OnModifyHandle event. This must run before _finish_serialization, which calls
    ''' Clear and Dispose on these fields without checking for Nothing.
    ''' </summary>
    Sub _begin_serialization()
        _layers_circuits_dictionary = New ExtendedDictionary(Of Integer, List(Of Primitives.CircuitOM))
        _numbered_labels_dictionary = New ExtendedDictionary(Of Integer, String)
        _numbered_frames_dictionary = New ExtendedDictionary(Of Integer, Frame)
        _numbered_trackbar_values_dictionary = New ExtendedDictionary(Of Integer, Integer)
        _serialized_layers = New ExtendedDictionary(Of MiviTro.Professional.vdPrimaries.vdLayer, Integer)
        _from_activator = New MiviTro.Serialize.Activator
        _serializer = New MiviTro.Serialize.MemorySerializer(New IO.MemoryStream)
        _serializer.DoublePrecision = 8
        AddHandler _serializer.OnModifyHandle, AddressOf RegisterSavedObjectHandle
    End Sub

    ''' <summary>
    ''' Clears and drops every table created by _begin_serialization and disposes the activator and
    ''' serializer. The fields are left as Nothing, so a second call without a new begin would fail.
    ''' </summary>
    Sub _finish_serialization()
        Me._layers_circuits_dictionary.Clear()
        Me._layers_circuits_dictionary = Nothing
        Me._numbered_labels_dictionary.Clear()
        Me._numbered_labels_dictionary = Nothing
        Me._numbered_frames_dictionary.Clear()
        Me._numbered_frames_dictionary = Nothing
        Me._numbered_trackbar_values_dictionary.Clear()
        Me._numbered_trackbar_values_dictionary = Nothing
        _serialized_layers.Clear()
        _from_activator.Dispose()
        _serializer.Dispose()
        _serialized_layers = Nothing
        _from_activator = Nothing
        _serializer = Nothing
    End Sub

    ''' <summary>
    ''' Each field is checked for Nothing first, so this does not fail when called twice or when
    ''' loading never began.
    ''' </summary>
    Sub _finish_deserialization_internal()
        _deserializing = False
        If Not _deserialized_layers Is Nothing Then
            _deserialized_layers.Clear()
            _deserialized_layers = Nothing
        End If
        If Not _activator Is Nothing Then
            _activator.Dispose()
            _activator = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets _deserializing, prepares a layer table keyed by integer, and creates a new activator
    ''' that _add_vdfigures_to_activator then fills.
    ''' </summary>
    Sub _begin_deserialization()
        _deserializing = True
        _deserialized_layers = New ExtendedDictionary(Of Integer, MiviTro.Professional.vdPrimaries.vdLayer)
        _activator = New MiviTro.Serialize.Activator
        _add_vdfigures_to_activator()
    End Sub

    ''' <summary>
    ''' Walks each root group and its downstream groups. Motor starters re-check their external
    ''' devices. Other layouts run the way-visibility handler only when they have no forced
    ''' visible-device list. Any exception, including a failed cast of an atom to GroupOM, is
    ''' swallowed and ends the rest of the walk.
    ''' </summary>
    Protected Sub _reset_ways_visibility_for_old_projects()
        Try
            For Each l As Primitives.GroupOM In Me.Atoms
                l.Internal._check_appearance_of_external_devices()
                For Each n As Primitives.LayoutOM In l._downstream_groups
                    If Not TypeOf n Is Primitives.MotorStarterOM Then
                        If n.Internal._forced_visible_external_devices Is Nothing Then
                            n._way_visibility_handler()
                        End If
                    Else
                        n.Internal._check_appearance_of_external_devices()
                    End If
                Next
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for version "1", or whenever a block is passed in. Visits roots, their downstream
    ''' groups and those groups' non-group, non-null circuits. Or evaluates both conditions, and an
    ''' exception silently stops the walk.
    ''' </summary>
    Sub _check_for_block_labels(Optional _block As MiviTro.Professional.vdPrimaries.vdBlock = Nothing)
        If Me.version = "1" Or Not _block Is Nothing Then
            Try
                For Each _root As Primitives.GroupOM In Me.Atoms
                    _root.Internal._check_for_block_labels(_block)
                    For Each _g As Primitives.LayoutOM In _root._downstream_groups
                        _g.Internal._check_for_block_labels(_block)
                        For Each _circuit In _g.List
                            If Not _circuit Is Nothing AndAlso Not TypeOf _circuit Is Primitives.GroupOM Then
                                _circuit.Internal._check_for_block_labels(_block)
                            End If
                        Next
                    Next
                Next
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds up the counts returned by every figure holder; the result is 0 when there are no
    ''' holders.
    ''' </summary>
    Public Function _turn_over_mirrored_user_texts() As Integer
        Dim _result = 0
        For Each _root In Me._user_figure_holders
            _result += _root._turn_over_mirrored_user_texts()
        Next
        Return _result
    End Function

    ''' <summary>
    ''' Uses the same root, downstream-group and circuit walk as _check_for_block_labels. The
    ''' HashSet drops duplicates, so a holder reached twice is returned once, and callers such as
    ''' _turn_over_mirrored_user_texts handle it only once.
    ''' </summary>
    Public Function _user_figure_holders() As HashSet(Of VDFTypes.CustomFigure)
        Dim _result As New HashSet(Of VDFTypes.CustomFigure)
        For Each _g As Primitives.GroupOM In Me.Atoms
            _add_user_figure_holders(_g, _result)
            For Each _gg As Primitives.LayoutOM In _g._downstream_groups
                _add_user_figure_holders(_gg, _result)
                For Each _circuit In _gg.List
                    If Not _circuit Is Nothing AndAlso Not TypeOf _circuit Is Primitives.GroupOM Then
                        _add_user_figure_holders(_circuit, _result)
                    End If
                Next
            Next
        Next
        Return _result
    End Function

    ''' <summary>
    ''' Elements whose Internal is not a VDFTypes.Receiver add nothing.
    ''' </summary>
    Private Shared Sub _add_user_figure_holders(_element As Primitives.BaseOM, _holders As HashSet(Of VDFTypes.CustomFigure))
        Dim _rec = TryCast(_element.Internal, VDFTypes.Receiver)
        If Not _rec Is Nothing Then
            _rec._add_user_figure_holders(_holders)
        End If
    End Sub

    ''' <summary>
    ''' Regrow runs before _RunLayout(True), so the layout works on the regrown structure. Null
    ''' atoms are skipped.
    ''' </summary>
    Protected Sub _fix_supplies_internal()
        For Each s In Atoms
            If Not s Is Nothing Then
                Dim l = DirectCast(s, Primitives.LayoutOM)
                l.Regrow()
                l._RunLayout(True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' version is converted to Integer implicitly. For example "2" gets the fix and "3" does not,
    ''' while a non-numeric value throws InvalidCastException.
    ''' </summary>
    Protected Sub _fix_old_supplies()
        Dim _version As Integer = Me.version
        If _version < 3 Then
            _fix_supplies_internal()
        End If
    End Sub

    ''' <summary>
    ''' Reattaches tree-node handlers for every circuit in each _groups_coord list, then for every
    ''' key of _layers_dictionary.
    ''' </summary>
    Sub _reconnect_treenode_handlers_in_case_of_incorrect_comparer_objects()
        For Each l In _groups_coord.Keys
            For Each g As Primitives.CircuitOM In _groups_coord.Item(l)
                g._connect_treenode_handlers()
            Next
        Next
        For Each k In _layers_dictionary.Keys
            k._connect_treenode_handlers()
        Next
    End Sub

    ''' <summary>
    ''' Recursion is depth-first over the circuits in _position_information. The shared visited list
    ''' stops cycles and keeps a layout reached by several paths from being adjusted again. The
    ''' handler runs on the current group before any of its children.
    ''' </summary>
    Protected Sub _fix_paddings(_group As Primitives.LayoutOM, ByRef visited As List(Of Primitives.GroupOM))
        _group._padding_adjustment_handler()
        For Each g In _group._position_information
            Dim l = TryCast(g._circuit, Primitives.LayoutOM)
            If Not l Is Nothing AndAlso Not visited.Contains(l) Then
                visited.Add(l)
                _fix_paddings(l, visited)
            End If
        Next
    End Sub

    ''' <summary>
    ''' One visited list is shared across all supplies, so a sub-layout under several supplies is
    ''' adjusted only once. Null atoms and null circuits are skipped.
    ''' </summary>
    Protected Sub _fix_old_project_files_conductor_paddings()
        Dim _l As New List(Of Primitives.GroupOM)
        For _n As Integer = 0 To Me.Atoms.Length - 1
            Dim s = DirectCast(Me.Atoms.Item(_n), Primitives.LayoutOM)
            If Not s Is Nothing Then
                For Each g In s._position_information
                    If Not g._circuit Is Nothing Then
                        _fix_paddings(g._circuit, _l)
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' True for every format version below 7; for example 6 gives True and 7 gives False.
    ''' </summary>
    Protected Shared Function _versions_needing_treatment_for_comparer_objects(_version As Integer)
        Return _version < 7
    End Function

    Protected Sub _general_corrections_for_old_project_files()
        ' SERIALIZE_VERSION must be non-empty and numeric before CInt runs. For example "5"
        ' becomes 5, while an absent or text value skips every correction here.
        If Not SERIALIZE_VERSION Is Nothing AndAlso SERIALIZE_VERSION.Length > 0 AndAlso IsNumeric(SERIALIZE_VERSION) Then
            Dim _version = CInt(SERIALIZE_VERSION)
            If _versions_needing_treatment_for_comparer_objects(_version) Then

            End If
            If _versions_needing_treatment_for_conductor_paddings(_version) Then
                _fix_old_project_files_conductor_paddings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the version-gated fixes, this always runs. The visited list _l is shared across all
    ''' top-level groups while handlers are connected, and the three repairs then run in the order
    ''' shown.
    ''' </summary>
    Protected Sub _general_safeguards_for_existing_problems()
        Dim _l As New List(Of Primitives.GroupOM)
        For _n As Integer = 0 To Me.Atoms.Length - 1
            Dim s = TryCast(Me.Atoms.Item(_n), Primitives.GroupOM)
            If Not s Is Nothing Then
                s._connect_downstream_treenode_handlers(_l)
            End If
        Next
        _repair_second_layout_managers()
        _flag_supply_objects_in_use()
        _settle_tie_cable_ends()
    End Sub
    Protected Sub _realign_old_supply_paddings()
        Dim _v As Integer
        ' TryParse rejects non-numeric text, and Math.Max turns negative versions into 0 before
        ' the version check.
        If SERIALIZE_VERSION IsNot Nothing AndAlso Integer.TryParse(SERIALIZE_VERSION, _v) Then
            If _versions_needing_treatment_for_supply_paddings(Math.Max(_v, 0)) Then
                Dim _realigned As New List(Of String)
                Dim _w = Stopwatch.StartNew
                Try
                    Dim g As New HashSet(Of Object)
                    For _n As Integer = 0 To Me.Atoms.Length - 1
                        Dim s = TryCast(Me.Atoms.Item(_n), Primitives.GroupOM)
                        If s IsNot Nothing Then
                            For Each _dg In s._downstream_groups
                                Dim _swb = TryCast(_dg, Primitives.SwitchBoardOM)
                                ' g.Add returns False for a Switchboards collection already seen,
                                ' so each linked set of switchboards is realigned once, through
                                ' its active board. The inner Try lets the remaining boards
                                ' continue when one fails. Names are collected with "?" standing
                                ' for a board that has no tree node.
                                If _swb IsNot Nothing AndAlso _swb.Switchboards IsNot Nothing AndAlso g.Add(_swb.Switchboards) Then
                                    Try
                                        Dim _as = _swb.ActiveSwitchboard
                                        If _as IsNot Nothing AndAlso _as._realign_old_supply_paddings() Then
                                            _realigned.Add(If(_as.TreeNode Is Nothing, "?", DirectCast(_as.TreeNode, TreeNode).Text.Trim))
                                        End If
                                    Catch
                                    End Try
                                End If
                            Next
                        End If
                    Next
                Catch
                End Try
            End If
        End If
    End Sub
    Protected Sub _repair_supply_overcurrent_option(_tree_view As ElectricalOMCommon.Tree.TreeView)
        Dim _v As Integer
        ' Requires both a tree view and a parseable SERIALIZE_VERSION; negative versions are
        ' treated as 0.
        If _tree_view IsNot Nothing AndAlso SERIALIZE_VERSION IsNot Nothing AndAlso Integer.TryParse(SERIALIZE_VERSION, _v) Then
            If _versions_needing_treatment_for_supply_overcurrent_option(Math.Max(_v, 0)) Then
                Dim _ticked As New List(Of String)
                Try
                    ' Only top-level tree nodes are examined. A supply that already uses the main
                    ' incomer, EAC protection or HV protection is left as is; any other supply
                    ' gets OverloadByMainIncomer set and its node text recorded.
                    For Each n In _tree_view.Nodes
                        Dim _supply = TryCast(n, ElectricalOMCommon.supply)
                        If _supply IsNot Nothing AndAlso Not _supply.OverloadByMainIncomer AndAlso Not _supply.UseEACProtection AndAlso Not _supply.UseHVProtection Then
                            _supply.OverloadByMainIncomer = True
                            _ticked.Add(DirectCast(_supply, TreeNode).Text)
                        End If
                    Next
                    _trace_supply_overcurrent_option(_ticked)
                Catch
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Because of Conditional("DEBUG"), calls to this method, including evaluation of their
    ''' arguments, are omitted unless the DEBUG symbol is defined.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_supply_overcurrent_option(_ticked As List(Of String))
    End Sub
    ''' <summary>
    ''' Also marked Conditional("DEBUG"), so calls to it and their arguments are omitted unless
    ''' DEBUG is defined.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_supply_paddings_realigned(_realigned As List(Of String), _ms As Double)
    End Sub
End Class
