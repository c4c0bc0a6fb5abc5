' Builds the context menu for the current drawing selection as a list of entries, then wraps that
' list in a ContextMenuAction. Each entry is an object array holding a caption and a Boolean
' availability flag, and sometimes a payload such as a supply list, a tie or a nested entry list.
' The method first resolves the selection into a group `g` and a parent `p`, returns them through
' ByRef parameters, and stores them in shared fields. It then takes one of two main paths. One
' path handles a grip on a way, placeholder, switch or device. The other handles a whole circuit.
' Later steps append symbol, scaling, supply-source, tree-repair and maintenance entries. On the
' way-grip path it also changes the `_selection` and `_copy` fields.
Imports ElectricalOMCommon
Imports PelmeRa.Actions
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports VDF = PelmeRa.VDFTypes
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionCollection
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ConstantsC
Imports VDFP = MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports System.ComponentModel
Imports MiviTro.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Actions.Commands
Imports ElectricalOMCommon.Elements

Partial Public Class RootContainer

    ''' <summary>
    ''' Reads `grip_selection(0)` as the GripSelection flag set. Element 1 carries the way index or
    ''' the grip object, and the last element can be a placeholder shape. Through the ByRef
    ''' parameters it returns the resolved group and parent. It also returns `available_supplies`,
    ''' but only fills that when the group is a SwitchBoardOM. The returned entry list keeps the
    ''' order in which items are added, apart from the Tie and Coupling submenus, which are inserted
    ''' at a remembered position.
    ''' </summary>
    Public Function _available_menu_functions(ByVal grip_selection() As Object,
                            ByRef g As Object, ByRef p As Object,
                            ByRef available_supplies() As ComparableBaseOM) As ContextMenuAction

        ' The three page flags below start False and are set True only in the page logic for whole
        ' circuits. They become the flags of "Create page", "Restore page" and "Move to page", so
        ' True means the page action is offered as usable.
        Dim _exclude_create_layer As Boolean
        Dim _exclude_add_previous_layer As Boolean
        Dim _exclude_move_to_layer As Boolean
        ' Set when an "Activate supply" entry is added. That later suppresses the "Activate
        ' Circuit" entry, so the two never both appear.
        Dim _manage_ties_function_exists As Boolean
        Dim _provisional As Boolean = False
        Dim _group As GripSelection = grip_selection(0)
        ' A feeder selection is widened to its owning group, which becomes the new `_selection`.
        ' The parent is then the group's own group. Any other non-group element uses its group as
        ' both g and p. A group selection is its own g.
        If TypeOf _selection Is FeederOM Then
            g = _selection.Group
            _selection = g
            p = g.Group
        ElseIf Not TypeOf _selection Is GroupOM Then
            g = _selection.Group
            p = g
        Else
            g = _selection
            p = g.Group
        End If
        ' Publishes the resolved selection, group and parent on class fields, so they match the
        ' menu that this call builds.
        _SelectionGroupForActions = g
        _SelectionForActions = _selection
        _SelectionParentForActions = p
        Dim _fun As New List(Of Array)
        Dim can_undo As Boolean = _undo_history.HasUndo
        Dim can_redo As Boolean = _undo_history.HasRedo
        If TypeOf g Is SwitchBoardOM Then
            available_supplies = _available_supplies(g)
        End If
        ' These two flags gate many later entries: supply installing, reordering, reversing,
        ' compacted mode and showing the supply source. Those entries stay listed but are flagged
        ' unavailable for floating elements and motor-starter boards.
        Dim _exclude_functions_floating As Boolean = False
        Dim _exclude_functions_start_load As Boolean = False
        If _selection IsNot Nothing AndAlso TypeOf _selection.TreeNode Is element AndAlso DirectCast(_selection.TreeNode, element).Floating Then
            _exclude_functions_floating = True
        End If
        If _selection IsNot Nothing AndAlso TypeOf _selection.TreeNode Is DistributionBoard AndAlso DirectCast(_selection.TreeNode, DistributionBoard).IsMotorStarter Then
            _exclude_functions_start_load = True
        End If
        ' Grip path. A grip on a device or a way takes this branch, and the circuit-level entries
        ' further down are skipped entirely.
        If _group.HasFlag(GripSelection.Device) Or _group.HasFlag(GripSelection.Way) Then
            Dim _final_circuit As CircuitOM
            Dim _sw As SwitchBoardOM
            If _group.HasFlag(GripSelection.Way) Then
                Dim _show_as_collapsed = _ccut
                Dim _allow_copy = _copy
                ' The way index in `grip_selection(1)` is resolved to the circuit hanging off that
                ' way. If a circuit is found, the grips of the old selection are removed first and
                ' the selection moves to that circuit.
                _final_circuit = _circuit_from_grip_selection(g, grip_selection(1))
                If _final_circuit IsNot Nothing Then
                    _sw = TryCast(_final_circuit, SwitchBoardOM)
                    _selection.Internal._remove_grips()
                    _selection = _final_circuit
                    ' A circuit that already owns a page sets `_copy`. Otherwise the circuit
                    ' qualifies if it is not a switchboard, or if its layout manager is this
                    ' group.
                    If _layers_dictionary.ContainsKey(_final_circuit) Then
                        _copy = True
                    ElseIf _sw Is Nothing OrElse _sw.LayoutManager Is g Then
                        Dim _way As UInteger = grip_selection(1)
                        ' On three-phase groups, ways come in threes, so the index is rounded down
                        ' to the first way of its triple. For example, way 7 becomes 7 - (7 Mod 3)
                        ' = 6.
                        If DirectCast(g, CircuitOM).Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                            _way -= _way Mod 3
                        End If
                        If g.Collapsed(_way) Then

                        End If
                    End If
                End If
            Else
                ' Placeholder grips mark the selection as floating, which disables the
                ' supply-related entries later. "Restore page" is offered only for a found circuit
                ' that is not a switchboard or is a central one. It is usable only when that
                ' circuit already has a page.
                If _group.HasFlag(GripSelection.Placeholder) Then
                    _exclude_functions_floating = True
                    Dim _circuit_local = g._circuit_extended(grip_selection(1))
                    Dim _sw_local = TryCast(_circuit_local, SwitchBoardOM)
                    If _circuit_local IsNot Nothing AndAlso
                                    (_sw_local Is Nothing OrElse _sw_local._is_central) Then
                        Dim _allow_previous As Boolean = False
                        If _layers_dictionary.ContainsKey(_circuit_local) Then
                            _allow_previous = True
                        End If
                        _fun.Add(New Object() {"Restore page", _allow_previous})
                    End If
                    ' The placeholder shape travels as the last element of the grip array, so it
                    ' is read from there rather than from element 1.
                    Dim _place_holder As BaseShape = TryCast(grip_selection(grip_selection.Length - 1), BaseShape)
                    If TypeOf _place_holder Is Placeholder Then
                        If _place_holder._label_two IsNot Nothing AndAlso
                                        _place_holder._label_two.visibility = VDFP.vdFigure.VisibilityEnum.Visible Then
                            Dim _p_h_switch As Placeholder = _place_holder
                        End If
                    End If
                ElseIf _group.HasFlag(GripSelection.Switch) Then
                    ' Switch grips split three ways: a coupled device before the board, a coupled
                    ' device after it, or one of the board's own supply switches. The "after" case
                    ' appends whatever `_switch_open` holds through `_add_to_functions`.
                    If _group.HasFlag(GripSelection.PreviousCoupledDevice) Then
                        Dim _board As SwitchBoardOM = g
                        Dim _sw_prev = _board._get_previous_switchboard

                    ElseIf _group.HasFlag(GripSelection.NextCoupledDevice) Then
                        Dim _board As SwitchBoardOM = g
                        _add_to_functions(_board._switch_open, _fun)
                    Else
                        Dim _board As SwitchBoardOM = g
                        Dim _grip_a As Object = grip_selection(1)
                        ' The closed and open actions mirror the switch state. "Make closed" is
                        ' usable only on an open switch, and "Make open" only on a closed one.
                        _fun.Add(New Object() {"Make closed", _group.HasFlag(GripSelection.OpenSwitch)})
                        _fun.Add(New Object() {"Make open", _group.HasFlag(GripSelection.ClosedSwitch)})
                        ' When the switch belongs to a tie, tie-specific entries replace the
                        ' supply removal entries. In both cases the removal is usable only while
                        ' the switch is open.
                        Dim _tie = TieOfSwitch(g, _grip_a)
                        If _tie IsNot Nothing Then
                            _fun.Add(New Object() {"Available tie switching...", True})
                            _fun.Add(New Object() {_remove_tie_caption,
                                                _group.HasFlag(GripSelection.OpenSwitch)})
                        Else

                            _fun.Add(New Object() {"Remove supply", _group.HasFlag(GripSelection.OpenSwitch)})
                            _fun.Add(New Object() {"Remove and Replace supply", _group.HasFlag(GripSelection.OpenSwitch)})
                        End If
                        ' Unlike most entries, the move-up and move-down items are added only when
                        ' the board allows the move, rather than being listed as unavailable.
                        If _board._can_move_supply_up(_grip_a) Then
                            _fun.Add(New Object() {"Move supply up", True})
                        End If
                        If _board._can_move_supply_down(_grip_a) Then
                            _fun.Add(New Object() {"Move supply down", True})
                        End If
                    End If
                Else
                    ' The remove flag becomes True only when none of the five device kinds is
                    ' present. The non-short-circuit `And` evaluates every HasFlag call.
                    Dim _exclude_remove = False
                    If (Not _group.HasFlag(GripSelection.EmptyDevice) And _
                                        Not _group.HasFlag(GripSelection.Bridge) And _
                                        Not _group.HasFlag(GripSelection.CPD) And _
                                        Not _group.HasFlag(GripSelection.RCD) And _
                                        Not _group.HasFlag(GripSelection.Isolator)) Then
                        _exclude_remove = True
                    End If
                    Dim _exclude_replace = _
                            _group.HasFlag(GripSelection.EmptyDevice) Or _
                            _group.HasFlag(GripSelection.Bridge)
                    Dim _exclude_copy_to_clipboard = _
                        _group.HasFlag(GripSelection.EmptyDevice) Or _
                            _group.HasFlag(GripSelection.Bridge)
                    ' "Remove device" is left out altogether for cable, incomer or special-device
                    ' grips. It is not just flagged for them.
                    If Not IsGripSelectionCableOrIncomerOrSpecialDevice(grip_selection) Then
                        _fun.Add(New Object() {"Remove device", _exclude_remove})
                    End If
                End If
            End If
        Else
            ' These four flags start True and stay True on the LayoutOM path, where they feed the
            ' rotate, mirror and reverse entries.
            Dim _exclude_left = True
            Dim _exclude_right = True
            Dim _exclude_mirror = True
            Dim _exclude_reversal = True

            Dim _mixed = _selection.IsManualMode

            Dim _has_hidden_label_two As Boolean = False
            ' Label entries are skipped for spare-type tree nodes. "Reset labels location" below
            ' is still added in every case.
            If Not isSpareTypeTreenode() Then
                If TypeOf _selection.TreeNode Is DistributionBoard Then
                    _fun.Add(New Object() {"Move description", True})
                    ' Label orientation can be reversed for motor starters, floating loads,
                    ' transformers, power sources, and custom feeders whose DescriptionTurns is
                    ' set.
                    Dim _custom_reversible As Boolean = TypeOf _selection.Internal Is CustomFeeder AndAlso DirectCast(_selection.Internal, CustomFeeder).DescriptionTurns
                    _fun.Add(New Object() {"Reverse label orientation", TypeOf _selection.Internal Is VDF.MotorStarter OrElse
                                          TypeOf _selection.Internal Is VDF.FloatingLoad OrElse
                                          (TypeOf _selection.Internal Is VDF.TransformerB) OrElse
                                          TypeOf _selection.Internal Is VDF.PowerSource OrElse
                                          _custom_reversible})
                End If
                ' The second label counts toward a reset only while it is visible. Its manual-mode
                ' state then contributes to the "Reset labels location" flag.
                If _selection.Internal._label_two IsNot Nothing AndAlso
                                _selection.Internal._label_two.visibility = VDFP.vdFigure.VisibilityEnum.Visible Then
                    _has_hidden_label_two = _selection.Internal.LabelTwoManualMode
                End If

                If _from_labels_hidden(_selection) Then
                    _fun.Add(New Object() {"Show From label", True})
                End If
            End If
            _fun.Add(New Object() {"Reset labels location", _selection.Internal.LabelManualMode OrElse
                                   _has_hidden_label_two OrElse _from_labels_moved(_selection) OrElse _board_arc_flash_label_moved(_selection)})
            Dim _txt = _selection.TreeNode
            ' The length entries are complementary. For example, with ShowLength True, "Show
            ' length" is flagged False and "Hide length" True.
            If _txt IsNot Nothing AndAlso TypeOf _txt Is element Then
                Dim _show_length = DirectCast(_txt, element).ShowLength
                _fun.Add(New Object() {"Show length", Not _show_length})
                _fun.Add(New Object() {"Hide length", _show_length})
            End If
            ' A selection that is not a LayoutOM is a final circuit inside a group. It gets
            ' display-forcing entries, chosen by the group's compacted mode and the circuit's
            ' hidden or forced state.
            Dim _circuit = TryCast(_selection, LayoutOM)
            If _circuit Is Nothing Then
                _exclude_left = False
                _exclude_right = False
                _exclude_mirror = False
                _exclude_reversal = False
                ' In compacted mode only force and unforce are offered. In normal mode, a circuit
                ' hidden for normal mode can be forced. Otherwise a forced one can be unforced,
                ' and a plain one can be hidden.
                If DirectCast(g, LayoutOM).CompactedMode Then
                    If _selection._forced_display Then
                        _fun.Add(New Object() {"Unforce display of final circuit", True})
                        _fun.Add(New Object() {"Unforce display of all final circuits", True})
                    Else
                        _fun.Add(New Object() {"Force display of final circuit", True})
                        _fun.Add(New Object() {"Force display of all final circuits", True})
                    End If
                Else
                    If _selection._hidden_for_normal_mode Then
                        _fun.Add(New Object() {"Force display of final circuit", True})
                        _fun.Add(New Object() {"Force display of all final circuits", True})
                    Else
                        If _selection._forced_display Then
                            _fun.Add(New Object() {"Unforce display of final circuit", True})
                            _fun.Add(New Object() {"Unforce display of all final circuit", True})
                        Else
                            _fun.Add(New Object() {"Hide from schematic", True})
                        End If
                    End If
                End If
            Else
                ' LayoutOM path. The selection is tried as an extension switchboard, a standard
                ' extension board and then a floating load. The first match is kept for the
                ' extension-layout entries further down.
                Dim _circ As CircuitOM = _circuit
                Dim _extended As Object = TryCast(_selection, BaseExtensionSwitchboardOM)
                If _extended Is Nothing Then
                    _extended = TryCast(_selection, StandardExtensionBoardOM)
                End If
                If _extended Is Nothing Then
                    _extended = TryCast(_selection, FloatingLoadOM)
                End If
                Dim _extended_main As BaseExtensionSwitchboardOM = TryCast(_selection, BaseExtensionSwitchboardOM)
                Dim _sw_board = TryCast(_circuit, SwitchBoardOM)
                ' Page availability. Only non-switchboards or central switchboards that are not
                ' acting as an extension are checked. Any exception inside leaves the page flags
                ' as they already stand, and the menu still builds.
                Try
                    If _sw_board Is Nothing OrElse _sw_board._is_central Then
                        If Not _circuit._acting_extension Then
                            ' With more than two entries in `coord`, the circuit is judged by
                            ' itself. Without a page it may create one, and it may move to a page
                            ' when several pages exist and its tree parent is not a supply. With a
                            ' page it may restore one.
                            If _circ.coord.Length > 2 Then
                                If Not _layers_dictionary.ContainsKey(_selection) Then
                                    _exclude_create_layer = True
                                    If _layers_box.Items.Count > 1 AndAlso
                                    _circ.TreeNode.Parent IsNot Nothing AndAlso
                                    Not TypeOf _circ.TreeNode.Parent Is supply Then
                                        _exclude_move_to_layer = True
                                    End If
                                Else
                                    _exclude_add_previous_layer = True
                                End If
                            Else
                                ' Otherwise the page question is asked of another circuit: the
                                ' single source itself, a switchboard's layout manager, or the
                                ' group. For single sources, "Move to page" also depends on the
                                ' attached board having at most two `coord` entries.
                                Dim _circuit_to_test As CircuitOM
                                Dim _circuit_single_source = TryCast(_circ, SingleSourceOM)
                                If _circuit_single_source Is Nothing Then
                                    If _sw_board IsNot Nothing Then
                                        _circuit_to_test = _sw_board.LayoutManager
                                    Else
                                        _circuit_to_test = _circ.Group
                                    End If
                                Else
                                    _circuit_to_test = _circ
                                    If _layers_box.Items.Count > 1 Then
                                        Dim _single_source = TryCast(_circuit_single_source.switch_board, LayoutOM)
                                        _exclude_move_to_layer = _single_source IsNot Nothing AndAlso
                                            _single_source.coord.Length <= 2
                                    End If
                                End If
                                If _circuit_to_test IsNot Nothing AndAlso
                                    Not _layers_dictionary.ContainsKey(_circuit_to_test) Then
                                    Dim _g_create_layer = True
                                    ' A single source does not offer page creation when its
                                    ' switchboard is managed by a different layout object.
                                    If _circuit_single_source IsNot Nothing AndAlso
                                        _circuit_single_source.switch_board IsNot Nothing Then
                                        Dim _sw_c = TryCast(_circuit_single_source.switch_board, SwitchBoardOM)
                                        If _sw_c IsNot Nothing AndAlso
                                        _sw_c.LayoutManager IsNot _circuit_single_source Then
                                            _g_create_layer = False
                                        End If
                                    End If
                                    If _g_create_layer Then
                                        _exclude_create_layer = True
                                        If _layers_box.Items.Count > 1 Then
                                            _exclude_move_to_layer = True
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                Catch ex As Exception

                End Try
                Dim _show_switches = False
                Dim _show_switches_sw = False

                ' The remaining entries for a switchboard selection that is not orphaned are
                ' collected here. The tie and coupling entries go into separate lists and become
                ' submenus later.
                Dim First As SwitchBoardOM = TryCast(_selection, SwitchBoardOM)
                Dim _coupled_functions As New List(Of Array)
                Dim _ties_functions As New List(Of Array)
                Dim _index_of_coupled_functions As Integer = -1
                If First IsNot Nothing AndAlso Not First.Orphaned Then
                    ' The third element hands the supply array to the menu item as its payload. It
                    ' is usable only when the board is neither floating nor a motor starter.
                    _fun.Add(New Object() {"Install power supply", Not _exclude_functions_floating AndAlso Not _exclude_functions_start_load, available_supplies})
                    If CanBeTied(First) AndAlso
                    Not _exclude_functions_floating AndAlso
                    Not _exclude_functions_start_load Then
                        _ties_functions.Add(New Object() {"Install tie board after", True})
                        _ties_functions.Add(New Object() {"Install tie board before", True})
                        _ties_functions.Add(New Object() {"Tie to...", True})
                        ' Collects every tie that has this board as an end. A Nothing entry is
                        ' added as a separator between the fixed tie items and the per-tie items,
                        ' but only if at least one tie exists.
                        Dim _all_ties As List(Of TieConnection) = _ties.Where(Function(t As TieConnection) t.IsEnd(First)).ToList
                        If _all_ties.Count > 0 Then
                            _ties_functions.Add(Nothing)
                        End If
                        For Each _tie In _all_ties
                            ' The far end of each tie is EndB if this board's switchboards contain
                            ' EndA, and EndA otherwise. That far board names the per-tie captions,
                            ' and each per-tie entry carries the tie as its third element.
                            Dim _other_switch_board = If(First.Switchboards.Contains(_tie.EndA), _tie.EndB, _tie.EndA)

                            _ties_functions.Add(New Object() {"Available switching of tie to " & _board_text(_other_switch_board) & "...", True, _tie})
                            _ties_functions.Add(New Object() {_insert_between_text(_tie), True, _tie})
                            ' The show and hide switches toggle is omitted when either end is a
                            ' lighting column. Its caption follows the tie's SwitchesHidden state.
                            If Not _is_lighting_column(_tie.EndA) AndAlso Not _is_lighting_column(_tie.EndB) Then
                                _ties_functions.Add(New Object() {(If(_tie.SwitchesHidden,
                                                                    "Show switches of tie to ",
                                                                    "Hide switches of tie to ")) &
                                                                        _board_text(_other_switch_board),
                                                                        True, _tie})
                            End If
                            _ties_functions.Add(New Object() {_remove_tie_to_caption &
                                                       _board_text(_other_switch_board), True, _tie})
                        Next
                    End If
                    ' Reordering is usable only with more than one supply switch.
                    _fun.Add(New Object() {"Reorder supplies", First._number_of_switches > 1 AndAlso
                                        Not _exclude_functions_floating AndAlso
                                        Not _exclude_functions_start_load})
                    ' Remembers the position just after "Reorder supplies". The Tie and Coupling
                    ' submenus are inserted there once all other entries exist.
                    _index_of_coupled_functions = _fun.Count
                    If Not TypeOf First Is BaseExtensionSwitchboardOM Then
                        If Not First._coupled_after Then
                            _coupled_functions.Add(New Object() {"Install couple section after", True})
                        End If
                        If Not First._coupled_previously Then
                            _coupled_functions.Add(New Object() {"Install couple section before", True})
                        End If
                    End If
                    Try
                        ' The layout manager check reports through its ByRef Boolean. "Set layout
                        ' manager" is added only for central boards when that flag comes back
                        ' True.
                        If First._is_central Then
                            Dim _add_manager As Boolean
                            _available_layout_managers(_selection, _add_manager)
                            If _add_manager Then
                                _fun.Add(New Object() {"Set layout manager", True})
                            End If

                        End If
                    Catch ex As Exception

                    End Try
                End If
                If Not TypeOf _selection Is BusBarTrunkingSectionOM Then
                    _show_switches_sw = True
                    _show_switches = True
                End If
                ' With multiple tree sources, a supply can be activated when it is not already the
                ' active one and it either has no child nodes or no supply is active. Otherwise
                ' the supply is listed unless it is the first root, and it is usable only when its
                ' node is not a root at all.
                If TypeOf _selection Is SingleSourceOM Then
                    If TreeView.AllowMultiTreeSources Then
                        If _selection.TreeNode IsNot Nothing AndAlso
                        _selection.TreeNode IsNot _active_supply AndAlso
                        (_selection.TreeNode.Nodes.Count = 0 OrElse _active_supply Is Nothing) Then
                            _fun.Add(New Object() {"Activate supply", True})
                            _manage_ties_function_exists = True
                        End If
                    ElseIf TreeView.Nodes.Count <= 0 OrElse Not _selection.TreeNode Is TreeView.Nodes(0) Then
                        Dim _not_active = TreeView.Nodes.IndexOf(_selection.TreeNode) = -1
                        _fun.Add(New Object() {"Activate supply", _not_active})
                        _manage_ties_function_exists = True
                    End If
                End If
                Dim _trunk = TryCast(_selection, TrunkingOM)
                ' The trunking and section entries apply only when the selection's node sits in a
                ' tree view. A new section can be added only when spare trunks are available.
                If _trunk IsNot Nothing AndAlso _selection.TreeNode IsNot Nothing AndAlso
                DirectCast(_selection.TreeNode, TreeNode).TreeView IsNot Nothing Then
                    _fun.Add(New Object() {"Add new BTS section", _trunk._trunks_available.Count > 0})

                End If
                Dim _bts = TryCast(_selection, BusBarTrunkingSectionOM)
                If _bts IsNot Nothing AndAlso _selection.TreeNode IsNot Nothing AndAlso
                DirectCast(_selection.TreeNode, TreeNode).TreeView IsNot Nothing Then
                    ' Adding a section in between requires the parent node to be a
                    ' busbar-trunking-section board. Removing one also needs downstream sections.
                    _fun.Add(New Object() {"Add section in-between", TypeOf _selection.TreeNode.Parent Is DistributionBoard AndAlso
                           DirectCast(_selection.TreeNode.Parent, DistributionBoard).BusBarTrunkingSection})
                    _fun.Add(New Object() {"Remove section in-between", TypeOf _selection.TreeNode.Parent Is DistributionBoard AndAlso
                           DirectCast(_selection.TreeNode.Parent, DistributionBoard).BusBarTrunkingSection AndAlso
                           DirectCast(_selection.TreeNode, DistributionBoard).HasDownstreamSections})

                    _fun.Add(New Object() {"Alternate sides", _bts._can_alternate})
                End If
                ' Page, rotate and mirror entries are offered only to circuits laid out normally,
                ' not acting as an extension. Busbar sections take the else branch, where their
                ' own orientation options are appended directly into `_fun`.
                If Not DirectCast(_selection, LayoutOM)._acting_extension Then
                    Dim _presentation As Boolean = DirectCast(_selection, LayoutOM).PresentationMode
                    Dim _bts_side As BusBarTrunkingSectionOM = TryCast(_selection, BusBarTrunkingSectionOM)
                    If _bts_side Is Nothing Then
                        _fun.Add(New Object() {"Create page", _exclude_create_layer})
                        _fun.Add(New Object() {"Restore page", _exclude_add_previous_layer})
                        Try
                            If _layers_items_dictionary.ContainsKey(_selection.Layer) Then
                                ' The payload carries the layer selector, the selector item for
                                ' the circuit's current layer and the circuit. The entry is
                                ' skipped when the layer has no selector item.
                                _fun.Add(New Object() {"Move to page", _exclude_move_to_layer, _layers_box,
                                             _layers_items_dictionary(_selection.Layer), _circ})
                            End If
                        Catch ex As Exception

                        End Try

                        _fun.Add(New Object() {"Rotate left", _exclude_left})
                        _fun.Add(New Object() {"Rotate right", _exclude_right})
                        _fun.Add(New Object() {"Mirror", _exclude_mirror})
                        If Not TypeOf _selection Is BusBarTrunkingSectionOM AndAlso
                        Not TypeOf _selection Is BusBarTrunkingSystemOM AndAlso
                        Not TypeOf _selection Is SingleSourceOM Then
                            _fun.Add(New Object() {"Reverse ways", _exclude_reversal AndAlso
                                                   Not _exclude_functions_floating AndAlso
                                                   Not _exclude_functions_start_load})
                        End If

                    Else
                        If TypeOf _selection.Group Is BusBarTrunkingSectionOM Then
                            _bts_side._available_orientations(_fun)
                        ElseIf TypeOf _selection.Group Is BusBarTrunkingSystemOM AndAlso
                        DirectCast(_selection.Group, CircuitOM).TreeNode.Nodes.Count = 1 AndAlso
                        (_bts_side.TrunkOrientation = TrunkOrientation.LeftToRight Or
                        _bts_side.TrunkOrientation = TrunkOrientation.RightToLeft) Then
                            _fun.Add(New Object() {"Mirror", True})
                        End If
                    End If
                End If
                ' Coupling "from selection" is judged on the group `g` as a switchboard. Each side
                ' is offered only when it is free, candidate switchboards exist and the board is
                ' not orphaned.
                Dim Second As SwitchBoardOM = TryCast(g, SwitchBoardOM)
                If Second IsNot Nothing AndAlso Not TypeOf Second Is BaseExtensionSwitchboardOM Then
                    ' A board coupled on both sides instead gets a separator followed by its
                    ' switch-open entries.
                    If Not (Second._coupled_previously And Second._coupled_after) Then
                        If Not Second._coupled_after Then
                            If _available_switchboards(Second, True, available_supplies).Count > 0 Then
                                If Not Second.Orphaned Then
                                    _coupled_functions.Add(New Object() {"Couple after from selection...", True})
                                End If

                            End If
                        End If
                        If Not Second._coupled_previously Then
                            If _available_switchboards(Second, False, available_supplies).Count > 0 Then
                                If Not Second.Orphaned Then
                                    _coupled_functions.Add(New Object() {"Couple before from selection...", True})
                                End If

                            End If
                        End If
                    Else
                        _coupled_functions.Add(Nothing)
                        _add_to_functions(Second._switch_open, _coupled_functions)
                    End If
                End If

                ' No switchboard selection leaves the index at -1, so the submenus then go to the
                ' end of the list.
                If _index_of_coupled_functions < 0 OrElse _index_of_coupled_functions > _fun.Count Then
                    _index_of_coupled_functions = _fun.Count
                End If
                ' Both submenus are inserted at the same index, so Coupling ends up before Tie.
                ' For example, with the index at 4, Tie goes in at 4 and is then pushed to 5 by
                ' Coupling.
                If _ties_functions.Count > 0 Then
                    _fun.Insert(_index_of_coupled_functions, New Object() {"Tie", True, _ties_functions})
                End If
                ' A coupling list holding only the Nothing separator yields no submenu.
                If _coupled_functions.Any(Function(_entry) _entry IsNot Nothing) Then
                    _fun.Insert(_index_of_coupled_functions, New Object() {"Coupling", True, _coupled_functions})
                End If
                ' Toggles between normal and extension layout, in three cases. The first case is
                ' extension switchboards whose layout manager is not a trunking or single source
                ' and shares their layer. Extension layout also requires that the board is not
                ' untethered, has no multiple non-immediate supplies and takes no supply through a
                ' tie.
                If _extended_main IsNot Nothing Then
                    Dim _top = DirectCast(_extended_main, SwitchBoardOM).LayoutManager
                    If _top IsNot Nothing AndAlso Not TypeOf _top Is BusBarTrunkingSectionOM AndAlso
                        Not TypeOf _top Is BusBarTrunkingSystemOM AndAlso
                        Not TypeOf _top Is SingleSourceOM Then
                        If _top.Layer Is DirectCast(_extended_main, SwitchBoardOM).Layer Then
                            If DirectCast(_extended_main, SwitchBoardOM)._acting_extension Then
                                _fun.Add(New Object() {"Force normal layout", True})
                            Else
                                If (Second Is Nothing OrElse Not DirectCast(Second, BaseExtensionSwitchboardOM)._multiple_non_immediate_supplies) AndAlso
                                    Not _circuit.Untethered AndAlso
                                    (Second Is Nothing OrElse
                                    Not _ties.Any(Function(ty) Second._has_supply_via_tie(ty))) Then
                                    _fun.Add(New Object() {"Force extension layout", True})
                                End If
                            End If
                        End If
                    End If
                ElseIf _extended IsNot Nothing Then
                    Dim _circ_extended = DirectCast(_extended, CircuitOM)
                    Dim _top = _circ_extended.Group
                    If Not TypeOf _top Is BusBarTrunkingSectionOM AndAlso
                        Not TypeOf _top Is BusBarTrunkingSystemOM Then
                        If _top.Layer Is DirectCast(_extended, LayoutOM).Layer Then
                            If DirectCast(_extended, LayoutOM)._acting_extension Then
                                _fun.Add(New Object() {"Force normal layout", True})
                            Else
                                If Not _circuit.Untethered Then
                                    _fun.Add(New Object() {"Force extension layout", True})
                                End If
                            End If
                        End If
                    End If
                Else
                    ' The last case is based on the group's internal shape. Floating loads and
                    ' motor starters qualify directly. Custom feeders qualify on an uncoupled db
                    ' node whose kind sorts before "100" as text, and only where extension layout
                    ' functions are allowed.
                    If TypeOf g.Internal Is FloatingLoad OrElse TypeOf g.Internal Is VDF.MotorStarter Then
                        If DirectCast(g, LayoutOM)._acting_extension Then
                            _fun.Add(New Object() {"Force normal layout", True})
                        Else
                            If Not _circuit.Untethered Then
                                _fun.Add(New Object() {"Force extension layout", True})
                            End If
                        End If
                    ElseIf TypeOf g.Internal Is CustomFeeder AndAlso
                        Not TypeOf g Is BusBarTrunkingSectionOM AndAlso
                        Not TypeOf g Is BusBarTrunkingSystemOM AndAlso
                        _allow_extension_layout_functions(g) AndAlso
                        DirectCast(g, CircuitOM).TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db AndAlso
                        DirectCast(DirectCast(g, CircuitOM).TreeNode, DistributionBoard).kind < "100" AndAlso
                        Not DirectCast(g, LayoutOM).IsCoupled Then
                        If DirectCast(g, LayoutOM)._acting_extension Then
                            _fun.Add(New Object() {"Force normal layout", True})
                        Else
                            If Not _circuit.Untethered Then
                                _fun.Add(New Object() {"Force extension layout", True})
                            End If
                        End If
                    End If
                End If
                ' Compacted-mode entries come in mutually exclusive pairs by the current state.
                ' The three-phase pair applies only to L1L2L3 circuits.
                If Not TypeOf _circuit Is SingleSourceOM AndAlso
                Not TypeOf _circuit Is BusBarTrunkingSectionOM AndAlso
                Not TypeOf _circuit Is BusBarTrunkingSystemOM Then
                    _fun.Add(New Object() {"Enter compacted mode", Not _circuit.CompactedMode AndAlso
                                           Not _exclude_functions_floating AndAlso
                                           Not _exclude_functions_start_load})
                    _fun.Add(New Object() {"Leave compacted mode", _circuit.CompactedMode AndAlso
                                           Not _exclude_functions_floating AndAlso
                                           Not _exclude_functions_start_load})
                    If _circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                        _fun.Add(New Object() {"Set compacted 3ph ways", (Not _circuit.Small3ph AndAlso
                                               Not _exclude_functions_floating AndAlso
                                               Not _exclude_functions_start_load)})
                        _fun.Add(New Object() {"Unset compacted 3ph ways", (_circuit.Small3ph AndAlso
                                               Not _exclude_functions_floating AndAlso
                                               Not _exclude_functions_start_load)})
                    End If
                End If

                ' Tethering needs a circuit with more than two `coord` entries on the same layer
                ' as its layout manager or group. Untether excludes single sources, extension
                ' layouts and circuits found by `_contains_key`.
                If _show_switches_sw AndAlso _circuit.coord.Length > 2 Then
                    If _sw_board Is Nothing OrElse
                    _sw_board.LayoutManager Is Nothing OrElse
                    _sw_board.LayoutManager.Layer Is _circuit.Layer Then
                        If _sw_board IsNot Nothing OrElse
                            _circuit.Group Is Nothing OrElse
                            _circuit.Group.Layer Is _circuit.Layer Then
                            If Not _circuit.Untethered AndAlso
                                    Not _contains_key(_circuit) Then
                                If Not TypeOf _circuit Is SingleSourceOM AndAlso
                                Not _circuit._acting_extension Then
                                    _fun.Add(New Object() {"Untether", True})
                                End If
                            ElseIf _circuit.Untethered Then
                                ' An untethered switchboard with a leveled supply may be tethered
                                ' again only if its group is a LeveledOM that accepts tethering.
                                Dim _leveled_group = TryCast(_circuit.Group, LeveledOM)
                                If _sw_board Is Nothing OrElse
                                    Not _sw_board._has_leveled_supply OrElse
                                    (_leveled_group IsNot Nothing AndAlso
                                        _leveled_group._tethering_acceptable) Then
                                    _fun.Add(New Object() {"Tether", True})
                                End If
                            End If
                        End If
                    End If
                End If
                If _show_switches AndAlso
                Not TypeOf _circuit Is ExtensionBoardOM AndAlso
                _circuit.coord.Length > 2 Then
                    _fun.Add(New Object() {"Move incomer", True})

                End If
                ' For motor starters, the first entry with each listed caption is collected and
                ' then removed. Captions that are absent are skipped, and entries not on the list
                ' stay.
                If TypeOf _selection Is _3PhMotorStarter OrElse TypeOf _selection Is _1PhMotorStarter Then
                    Dim _actions_to_store As New List(Of Array)
                    Dim _items = {"Untether", "Create page", "Restore page", "Move to page", _
                                  "Enter compacted mode", "Rotate left", "Rotate right", "Mirror"}
                    For Each _item In _items
                        For Each _fun_item In _fun
                            If _fun_item(0) = _item Then
                                _actions_to_store.Add(_fun_item)
                                Exit For
                            End If
                        Next
                    Next
                    For Each _fun_item In _actions_to_store
                        _fun.Remove(_fun_item)
                    Next
                End If
            End If
        End If
        Dim _exclude_change_symbol As Boolean = False
        ' Power sources and floating loads get unconditional symbol entries and jump past the
        ' general rule, so the symbol pair is not added twice.
        If g IsNot Nothing AndAlso TypeOf g Is LayoutOM Then
            If TypeOf g.Internal Is PowerSource OrElse TypeOf g.Internal Is FloatingLoad Then
                _fun.Add(New Object() {"Change symbol", True})
                _fun.Add(New Object() {"Reset symbol", True})
                _exclude_change_symbol = True
                GoTo _change_symbol_assigned
            End If
        End If
        ' The general rule covers CPD grips, device symbol shapes, and final circuits,
        ' transformers and motor starters, but never cables. "Reset symbol" is usable only when
        ' the trigger was not a CPD grip or a device shape.
        If (_group.HasFlag(GripSelection.CPD) Or
                TypeOf _schematics_control.SymbolPropertyShape Is VDF.Device Or
                (_selection IsNot Nothing AndAlso
                (TypeOf _selection.Internal Is VDF.FinalCircuit Or
                 TypeOf _selection.Internal Is VDF.Transformer Or
                 TypeOf _selection.Internal Is VDF.MotorStarter))) AndAlso
                Not (isSpareTypeTreenode() And _provisional) AndAlso
                Not IsGripSelectionCable(grip_selection) Then
            _fun.Add(New Object() {"Change symbol", True})
            _fun.Add(New Object() {"Reset symbol", Not (_group.HasFlag(GripSelection.CPD) Or
                TypeOf _schematics_control.SymbolPropertyShape Is VDF.Device)})
            _exclude_change_symbol = True
        End If
_change_symbol_assigned:
        ' Multi power sources and leveled feeders get the symbol pair only when no earlier rule
        ' added it.
        If Not _exclude_change_symbol Then
            If Not g Is Nothing AndAlso TypeOf g Is LayoutOM Then
                If TypeOf g.Internal Is MultiPowerSource OrElse
                TypeOf g.Internal Is LeveledFeeder Then
                    _fun.Add(New Object() {"Change symbol", True})
                    _fun.Add(New Object() {"Reset symbol", True})
                End If
            End If
        End If
        If _selection IsNot Nothing AndAlso TypeOf _selection.Internal Is VDF.FinalCircuit Then
            _fun.Add(New Object() {"Scale up", True})
            _fun.Add(New Object() {"Scale down", True})
        End If
        If _selection IsNot Nothing AndAlso _has_reshaped_conductor(_selection) Then
            _fun.Add(New Object() {"Reset conductor shape", True})
        End If
        ' "Activate Circuit" is offered for a selection whose node is outside every tree view,
        ' unless an "Activate supply" entry was already added.
        If Not _manage_ties_function_exists AndAlso _selection IsNot Nothing AndAlso DirectCast(_selection.TreeNode, TreeNode).TreeView Is Nothing Then
            _fun.Add(New Object() {"Activate Circuit", True})
        End If
        If Not TypeOf _selection Is SingleSourceOM AndAlso TypeOf _selection Is SwitchBoardOM Then
            ' `_side_b_visible` equal to 1 selects "Show supply source", and any other value
            ' selects "Hide supply source". Both are usable only when the selection is neither
            ' floating nor a motor starter.
            Dim _inv As Boolean = CInt(_selection.Internal._side_b_visible) = 1
            If _inv Then
                _fun.Add(New Object() {"Show supply source", Not _exclude_functions_floating AndAlso Not _exclude_functions_start_load})
            Else
                _fun.Add(New Object() {"Hide supply source", Not _exclude_functions_floating AndAlso Not _exclude_functions_start_load})
            End If
            ' A single "Activate all inactive ways" entry is added when any direct child is an
            ' automatic spare. The loop stops at the first one found.
            If Not _group.HasFlag(GripSelection.Switch) AndAlso
                    _group.HasFlag(GripSelection.DistributionCircuit) Then

                For Each _node As ElectricalOMCommon.Tree.TreeNode In _selection.TreeNode.Nodes
                    If TypeOf _node Is ElectricalOMCommon.spare AndAlso
                        DirectCast(_node, ElectricalOMCommon.spare)._auto_node Then
                        _fun.Add(New Object() {"Activate all inactive ways", True})
                        Exit For
                    End If
                Next
            End If
        End If
        If TypeOf _selection Is SingleSourceOM Then
            Dim _supply = DirectCast(_selection, SingleSourceOM)
            ' A single source mirrors the supply-source toggle of its attached switchboard, and
            ' the entry is always usable.
            If _supply.switch_board IsNot Nothing AndAlso
                TypeOf _supply.switch_board Is SwitchBoardOM Then
                Dim _inv As Boolean = CInt(_supply.switch_board.Internal._side_b_visible) = 1
                If _inv Then
                    _fun.Add(New Object() {"Show supply source", True})
                Else
                    _fun.Add(New Object() {"Hide supply source", True})
                End If
            End If
        End If
        ' A switchboard in the tree whose circuit list contains a circuit outside any tree view
        ' gets the "Fix tree nodes (Beta)" entry, added once.
        If TypeOf _selection Is SwitchBoardOM AndAlso
                DirectCast(_selection.TreeNode, TreeNode).TreeView IsNot Nothing Then
            For Each _circ In DirectCast(_selection, GroupOM).Circuits.Store
                If _circ IsNot Nothing AndAlso DirectCast(_circ.TreeNode, TreeNode).TreeView Is Nothing Then
                    _fun.Add(New Object() {"Fix tree nodes (Beta)", True})
                    Exit For
                End If
            Next
        End If
        If GlobalData.MaintenanceMode Then
            _fun.Add(New Object() {"ClipCopy", _selection IsNot Nothing AndAlso
                                      DirectCast(_selection.TreeNode, TreeNode) IsNot Nothing})
        End If
        ' The finished list is handed over together with the control, the most recent location,
        ' the possibly changed selection and the tree view's context menu strip.
        Dim _out As New ContextMenuAction(_control, _most_recent_location, _selection, _fun,
                                          TreeView.ContextMenuStrip)
        Return _out
    End Function

End Class
