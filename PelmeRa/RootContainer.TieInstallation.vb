' Installs a power supply onto a switchboard and ties two switchboards together, and opens the
' selection dialogs that start each action. The dialogs `_bring_up_available_supplies` and
' `_bring_up_available_tie_boards` list candidates that have already been filtered. Their
' callbacks lead to `_install_power_supply_to_switchboard` or `_install_tie`. Both install
' routines follow the same bracket: disable redraw (and layout for supplies), begin a TreeView
' undo step, mutate boards and tree nodes, then end the undo step and re-enable redraw in reverse
' order. They share the static flags `Algo._possition_locked`,
' `RootContainer.CopyingAddingMultiSources` and `Functions.SkipRaiseDrawConductor`, which are set
' and restored around the steps that must not trigger positioning, outline capture or conductor
' redraws.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Blocks
Imports PelmeRa.Blocks.Draw
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Commands
Imports PelmeRa.Blocks.Draw.Dim
Imports ElectricalOMCommon.Array
Imports PelmeRa.VDFTypes
Imports MiviTro.Render
Imports MiviTro.Generics

Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner
#Region "Locals"
#End Region 'Locals

#Region "Schematics Drawing"
#End Region 'Schematics Drawing

    ''' <summary>
    ''' Takes the supply and index from the dialog selection when one is given, otherwise from the
    ''' optional `supply` and `supply_index` arguments. The supply may be a switchboard, a circuit
    ''' group or a single source, and each kind takes extra branches below.
    ''' </summary>
    Public Sub _install_power_supply_to_switchboard(ByVal _switchboard As SwitchBoardOM,
                                                    ByVal _supply_selection As SupplySelectionX.SupplySelection,
                                                    Optional ByVal is_importing_external_file As Boolean = False,
                                                    Optional ByVal supply As CircuitOM = Nothing,
                                                    Optional ByVal supply_index As Integer = -1,
                                                    Optional ByVal _ats_revit_sloted As Boolean = False)

        ' Positions stay unlocked for the whole install and are locked again only as the last step
        ' of the method.
        Algo._possition_locked = False

        Dim locks As Object = Nothing

        ' An external-file import skips the cursor change, the redraw lock and undo recording. The
        ' same flag guards the matching restore near the end, so both places must change together.
        If Not is_importing_external_file Then
            _schematics_control._main.Cursor = Cursors.WaitCursor
            locks = Me.DisableRedraw
        End If

        Dim _switchboard_phase As ElectricalOMCommon.Elements.Phase = _switchboard.Phase

        Dim _supply As Object
        Dim _supply_index As Integer

        ' True sends the supply through the special pre-op handling. It also skips removing the
        ' supply's occupied circuit when the supply is a board.
        Dim ____from_bus_selection As Boolean = True

        If Not _supply_selection Is Nothing Then
            _supply = _supply_selection._supply
            _supply_index = _supply_selection._index

            ____from_bus_selection = False

            ' Example: a selection with index -1 and no ATS slot becomes a bus selection with
            ' index 0. If `_ats_revit_sloted` is True, the -1 index is kept and the selection
            ' stays non-bus.
            If (_supply_index < 0 OrElse GlobalData._flag_under_auto_import) AndAlso Not _ats_revit_sloted Then
                ____from_bus_selection = True
                _supply_index = 0
            End If

        Else
            _supply = supply
            _supply_index = supply_index
        End If

        ' This is Nothing unless the supply is itself a switchboard. It is used below to free the
        ' circuit at the chosen index before installing.
        Dim _board_to_add As SwitchBoardOM = TryCast(_supply, SwitchBoardOM)

        ' This is not assigned here. The same variable is passed to both the begin-undo call and
        ' the end-undo call so the two calls match up.
        Dim modified_supply_index As Integer

        ' This layout lock is released only after all tree and board changes, just before the
        ' supply's own layout is run.
        Dim id = Me.DisableLayout

        ' the start of the "TreeView" undo recording
        If Not is_importing_external_file Then
            Me.TreeView._RaiseNeedsBeginUndo("Install back-up power supply", True, modified_supply_index)
        End If

        Dim power_source As SingleSourceOM = Nothing

        ' When a specific way was picked on a group owned by a non-switchboard distribution board,
        ' the circuit occupying that way is swapped for spares at the same index. A single-phase
        ' circuit leaves one spare in its own colour. A three-phase circuit at index 4 leaves
        ' Sienna, Black and Gray spares at 4, 5 and 6. Any other type leaves one Sienna spare.
        If Not _supply_selection Is Nothing _
            AndAlso Not _supply_selection._way_info Is Nothing _
            AndAlso Not _supply Is Nothing _
            AndAlso TypeOf _supply Is GroupOM Then
            Dim source As CircuitOM = _supply
            If Not source.TreeNode Is Nothing AndAlso source.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim dbb As DistributionBoard = source.TreeNode
                Dim group As GroupOM = _supply
                If Not dbb.isSwitchboard Then
                    Dim leaf As CircuitOM = DirectCast(group, ExposedGroupOM)._circuit_extended(_supply_selection._way_info._index, True)
                    If Not leaf Is Nothing AndAlso leaf.TreeNode.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.spare Then
                        ' Conductor redraws are suppressed while nodes are removed and inserted,
                        ' and the previous setting is restored afterwards rather than simply
                        ' cleared.
                        Dim _skip_raise_draw_conductor_past As Boolean = Functions.SkipRaiseDrawConductor
                        Functions.SkipRaiseDrawConductor = True
                        Dim _lock As Guid = Me.DisableLayout
                        Dim _index As Integer = leaf.TreeNode.Index
                        Dim _el As element = leaf.TreeNode
                        dbb.Nodes.RemoveAt(_index)
                        Dim _new_spare As New ElectricalOMCommon.spare With {
                            .__color = If(_el.type = Electrical.TypeMeasurement.SingleP, _el.Color, Color.Sienna)
                        }
                        dbb.Nodes.Insert(_index, _new_spare)
                        If _el.type = Electrical.TypeMeasurement.ThreeP Then
                            _new_spare = New ElectricalOMCommon.spare With {
                                .__color = Color.Black
                            }
                            dbb.Nodes.Insert(_index + 1, _new_spare)
                            _new_spare = New ElectricalOMCommon.spare With {
                                .__color = Color.Gray
                            }
                            dbb.Nodes.Insert(_index + 2, _new_spare)
                        End If

                        Functions.SkipRaiseDrawConductor = _skip_raise_draw_conductor_past
                        Me.EnableLayout(_lock)
                    End If
                End If
            End If
        End If

        ' When side B is hidden and a single source is being added, an existing lone single-source
        ' supply on a coupled switchboard is remembered so it can be removed after the new supply
        ' is in place.
        If _switchboard.Internal._side_b_visible = vdFigure.VisibilityEnum.Invisible AndAlso TypeOf _supply Is SingleSourceOM Then
            If _switchboard.Supplies.Count = 1 AndAlso TypeOf _switchboard.Supplies(0) Is SingleSourceOM AndAlso _switchboard.IsCoupled Then
                power_source = _switchboard.Supplies(0)
            End If
            _switchboard.Internal._show_powersources_side_b()
        End If

        ' The incoming circuit is switched to manual mode while its conductors are switched back
        ' to non-manual.
        If TypeOf _supply Is CircuitOM Then
            Dim _source As CircuitOM = _supply
            _source.IsManualMode = True
            _make_conductors_non_manualmode(_source)
        End If

        Dim extension = TryCast(_switchboard, ExtensionBoardOM)
        If Not extension Is Nothing AndAlso extension._acting_extension Then
            extension._force_normal_layout()
        End If

        If ____from_bus_selection Then
            Me._handle_special_supply_pre_op(_switchboard, _supply, _supply_index)
        End If

        ' The flag is raised only when the caller passed an explicit supply and index. While it is
        ' set, outline capture and the general post-op are skipped, and it is cleared at the end
        ' under the same condition.
        If Not supply Is Nothing AndAlso supply_index >= 0 Then
            Dim el As Integer = supply_index

            RootContainer.CopyingAddingMultiSources = True ' avoid _outline_of

        End If

        If Not ____from_bus_selection _
            AndAlso Not _board_to_add Is Nothing Then
            _board_to_add.TreeNode.Tag._disable_circuit_add_remove_handler = True

            If Not _board_to_add.Circuits(_supply_index) Is Nothing Then
                _board_to_add.Circuits(_supply_index).TreeNode.Remove()
            End If
            _board_to_add.TreeNode.Tag._disable_circuit_add_remove_handler = False
        End If
        ' Outlines are captured only for ordinary interactive installs, not during multi-source
        ' copying, auto import or when boards are kept in place.
        Dim ____no_manual_layout As Boolean = Not RootContainer.CopyingAddingMultiSources _
            AndAlso Not GlobalData._flag_under_auto_import _
            AndAlso Not Me._keeping_boards_in_place

        Dim ____widened_outline As New Dictionary(Of CircuitOM, Outline)

        If ____no_manual_layout Then
            ' Switchboards are reduced to their active switchboard, so the key check stops a
            ' second capture when both entries resolve to the same board.
            For Each _board As CircuitOM In {_switchboard, TryCast(_supply, CircuitOM)}

                If TypeOf _board Is SwitchBoardOM Then _board = CType(_board, SwitchBoardOM).ActiveSwitchboard

                Dim ____outline As Outline = Me._outline_of(_board)
                If Not ____outline Is Nothing AndAlso Not ____widened_outline.ContainsKey(_board) Then
                    ____widened_outline.Add(_board, ____outline)
                End If

            Next
        End If

        _switchboard.InstallPowerSupply(_supply, Me, _supply_index)

        ' A small three-phase business board that is not a switchboard is regrown when it is
        ' installed on an L1L2L3 switchboard.
        If TypeOf _supply Is CircuitOM Then
            Dim board As CircuitOM = _supply
            If board.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim dbb As DistributionBoard = board.TreeNode
                Dim group As GroupOM = board
                If group.Small3ph AndAlso dbb.kind = Elements.KIND.Business AndAlso Not dbb.isSwitchboard Then
                    If _switchboard.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                        CType(board, ExposedLayoutOM).Regrow()
                    End If
                End If
            End If
        End If

        Algo._possition_locked = False

        ' If the switchboard sits in its own coupling list and has no switch at that position, a
        ' closed switch is added in the power source's pen colour.
        Dim _switch_index As Integer = _switchboard.Switchboards.IndexOf(_switchboard)

        If _switch_index >= 0 AndAlso Not _switchboard.Internal._find_switch_any(_switch_index) Then
            _switchboard.Internal._replace_existing_switch(_switch_index, New VDFTypes.ClosedSwitch(CType(_switchboard.Internal, MultiPowerSource).PenColor))
        End If

        Me._handle_special_supply_post_op(_switchboard, _supply, _supply_index)

        If Not RootContainer.CopyingAddingMultiSources Then
            Me._install_power_supply_to_switchboard_post_op(_switchboard, _supply)
        End If

        Me._consideration_for_bstsections(_switchboard)

        ' The single source remembered earlier is removed only if the owner allows it. Its switch
        ' is first closed at the supply index plus its supply type, then it is removed with
        ' positions briefly unlocked. After that its tree node is dropped and the calculations are
        ' refreshed.
        If Not power_source Is Nothing Then
            Dim __owner As Object = _switchboard
            Dim __index As Integer = _switchboard.Supplies.IndexOf(power_source)
            If CBool(__owner.CanRemoveSupply(__index)) Then
                _switchboard.MakeClosed(__index + CType(power_source.TreeNode, ElectricalOMCommon.supply).type, False, False)

                Algo._possition_locked = False
                __owner.RemoveSupplyAdjusted(__index, True)
                Algo._possition_locked = True

                power_source.TreeNode.Remove()

                Me.TreeView._RaiseNeedsUpdateCalcs()

            End If

        End If

        ' Layout must be re-enabled before the forced layout of the supply, and that layout must
        ' finish before widened boards are shifted against their captured outlines.
        Me.EnableLayout(id)

        CType(_supply, LayoutOM)._RunLayout(True)

        ' Each captured board is shifted relative to its old outline, and the whole dictionary is
        ' passed so the other captured boards can be taken into account.
        For Each _kvp In ____widened_outline
            Me._shift_widened_board(_kvp.Key, _kvp.Value, ____widened_outline)
        Next

        If Not supply Is Nothing AndAlso supply_index >= 0 Then
            RootContainer.CopyingAddingMultiSources = False
        End If

        If Not is_importing_external_file Then
            Me.TreeView._RaiseNeedsEndUndo(modified_supply_index)
            Me.EnableRedraw(locks)
            _schematics_control._main.Cursor = Cursors.Default
        End If

        Algo._possition_locked = True

    End Sub

    ''' <summary>
    ''' Marks every bus-bar-trunking-section supply as occupied by the switchboard except the active
    ''' supply, which is marked unoccupied. Supplies of other types are left untouched.
    ''' </summary>
    Public Sub _consideration_for_bstsections(ByVal _switchboard As SwitchBoardOM)
        For Each source As CircuitOM In _switchboard.Supplies
            If _switchboard.ActiveSupply Is source Then
                If TypeOf _switchboard.ActiveSupply Is BusBarTrunkingSectionOM Then
                    DirectCast(CType(_switchboard.ActiveSupply, BusBarTrunkingSectionOM), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
                End If
            ElseIf TypeOf source Is BusBarTrunkingSectionOM Then
                DirectCast(CType(source, BusBarTrunkingSectionOM), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = True
            End If
        Next
    End Sub

#Region "Tie power supplies"

    ''' <summary>
    ''' Keeps only the candidates the group still has a position for, optionally drops single
    ''' sources, then removes any listed exclusions; a Nothing or empty exclusion list removes
    ''' nothing. The result is a lazy LINQ query, so it is evaluated when the dialog enumerates it.
    ''' </summary>
    Protected Function _available_supplies_with_available_positions(_list As IEnumerable(Of ComparableBaseOM),
                                                                    _group As GroupOM,
                                                                    Optional _include_supplies As Boolean = True,
                                                                    Optional exclude_supply As List(Of CircuitOM) = Nothing
                                                                    ) As IEnumerable

        Dim ret As IEnumerable(Of ComparableBaseOM) = _list.Where(Function(_available_supply)
                                                                      Return _group.HasAvailablePosition(_available_supply)
                                                                  End Function)

        If Not _include_supplies Then ret = ret.Where(Function(_available_supply As ComparableBaseOM) Not TypeOf _available_supply Is SingleSourceOM)

        If Not exclude_supply Is Nothing AndAlso exclude_supply.Count > 0 Then
            ret = ret.Where(Function(_available_supply)
                                Return Not exclude_supply.Contains(_available_supply)
                            End Function)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' The dialog callback forwards the selection with all optional arguments at their defaults.
    ''' The dialog is shown modeless, owned by the main window, and the field keeps only the most
    ''' recent instance.
    ''' </summary>
    Public Sub _bring_up_available_supplies(ByVal _switchboard As SwitchBoardOM)

        Dim _original_supply_selection_done = Sub(_selection As SupplySelectionX.SupplySelection) Me._install_power_supply_to_switchboard(_switchboard, _selection)

        _supply_selection_dialog = New SupplySelectionX(_original_supply_selection_done, _
                                                         _available_supplies_with_available_positions(_available_supplies(_switchboard), _switchboard), _
                                                         _switchboard, Me)
        _supply_selection_dialog.Width = 450
        _supply_selection_dialog.SplitContainer2.SplitterDistance = 400
        _supply_selection_dialog.DistributionBoards.HorizontalScrollbar = True
        _supply_selection_dialog.TopMost = True
        _supply_selection_dialog.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow

        _supply_selection_dialog.Show(_schematics_control._main)
    End Sub

    ''' <summary>
    ''' A board can be tied only if it exists and is not orphaned. Its active switchboard's node
    ''' must also be a switchboard distribution board that is neither a motor starter nor part of a
    ''' bus-bar trunking section or system.
    ''' </summary>
    Public Function CanBeTied(ByVal _board As SwitchBoardOM) As Boolean
        If _board Is Nothing OrElse _board.Orphaned Then Return False
        Dim dbb As DistributionBoard = TryCast(_board.ActiveSwitchboard.TreeNode, DistributionBoard)
        Return Not dbb Is Nothing AndAlso dbb.isSwitchboard AndAlso Not dbb.IsMotorStarter AndAlso Not dbb.BusBarTrunkingSection AndAlso Not dbb.BusBarTrunkingSystem
    End Function

    ''' <summary>
    ''' Returns an empty list when the board's active switchboard has no distribution-board node.
    ''' Otherwise the result holds each active switchboard from all groups that is tieable and
    ''' shares this board's phase and DC setting. Boards already in this coupling arrangement or the
    ''' central one, already tied, or already listed are left out.
    ''' </summary>
    Public Function _available_tie_boards(ByVal _switchboard As SwitchBoardOM) As List(Of SwitchBoardOM)
        Dim ret As New List(Of SwitchBoardOM)
        Dim _swboard As SwitchBoardOM = _switchboard.ActiveSwitchboard
        Dim dbb As DistributionBoard = TryCast(_swboard.TreeNode, DistributionBoard)
        If dbb Is Nothing Then Return ret
        Dim _centrals_switchboard As SwitchBoardOM = _switchboard._obtain_central_switchboard

        For Each _top As ComparableBaseOM In _all_groups(Nothing)
            ' We want to avoid coupling boards.
            ' We want to avoid sub-nodes.
            ' And the way is to reach the ActiveSwitchboard of this coupling board
            ' for each distribution-board.
            ' And make sure that there are no repetition of operations on the same switchboards.

            Dim sb As SwitchBoardOM = TryCast(_top, SwitchBoardOM)
            ' Each jump to `____escape` skips the candidate and moves on to the next group.
            If sb Is Nothing Then GoTo ____escape
            sb = sb.ActiveSwitchboard
            If sb Is Nothing Then GoTo ____escape

            If ret.Contains(sb) Then GoTo ____escape
            If _swboard.Switchboards.Contains(sb) Then GoTo ____escape
            Dim __db As DistributionBoard = TryCast(sb.TreeNode, DistributionBoard)
            If __db Is Nothing Then GoTo ____escape

            If Not Me.CanBeTied(sb) Then GoTo ____escape

            If Not sb.Phase = _swboard.Phase Then GoTo ____escape
            If Not __db.DC = dbb.DC Then GoTo ____escape

            If Not _centrals_switchboard Is Nothing Then
                If _centrals_switchboard._switchboard_already_appears_in_coupling_arrangement(sb) Then GoTo ____escape
            End If

            If AreTied(_swboard, sb) Then GoTo ____escape

            ret.Add(sb)
____escape:
        Next


        Return ret
    End Function

    Public Sub _bring_up_available_tie_boards(ByVal _switchboard As SwitchBoardOM)

        Dim _available_supplies = _available_tie_boards(_switchboard)

        If _available_supplies.Count = 0 Then
            ' With no candidate the user only gets a warning and no dialog is created.
            MessageBox.Show("There is no switchboard available for a tie.", "Tie", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Return
        End If

        ' Only the chosen board is used; it becomes the board passed as `_switchboard_to_destroy`,
        ' and the selection index is ignored.
        Dim _original_tie_selection_done = Sub(_tie_selection As SupplySelectionX.SupplySelection) Me._install_tie(_switchboard, _tie_selection._supply)

        _supply_selection_dialog = New SupplySelectionX(_original_tie_selection_done,
                                                        _available_supplies,
                                                        _switchboard, Me)

        _supply_selection_dialog.BoardsOnly = True
        _supply_selection_dialog.Text = "Install tie to"
        _supply_selection_dialog.Width = 450
        _supply_selection_dialog.DistributionBoards.HorizontalScrollbar = True
        _supply_selection_dialog.TopMost = True
        _supply_selection_dialog.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow

        _supply_selection_dialog.Show(_schematics_control._main)

    End Sub

    ''' <summary>
    ''' A tie is hidden by default when either end is a street-light board.
    ''' </summary>
    Private Shared Function _tie_hidden_by_default(ByVal a As SwitchBoardOM,
                                                    ByVal b As SwitchBoardOM) As Boolean
        Return _is_lighting_column(a) OrElse _is_lighting_column(b)
    End Function

    Public Shared Function _is_lighting_column(ByVal _board As SwitchBoardOM) As Boolean
        Dim dbb As DistributionBoard = TryCast(_board?.ActiveSwitchboard?.TreeNode, DistributionBoard)

        Return Not dbb Is Nothing AndAlso dbb.StreetLight
    End Function

    ''' <summary>
    ''' Puts the board's active switchboard into manual mode, and does nothing when the board or its
    ''' active switchboard is Nothing.
    ''' </summary>
    Private Sub _make_manual_for_tie(ByVal _board As SwitchBoardOM, ByVal _why As String)
        If _board Is Nothing Then Return
        Dim main As CircuitOM = _board.ActiveSwitchboard
        If main Is Nothing Then Return
        If Not main.IsManualMode Then main.IsManualMode = True
    End Sub

    ''' <summary>
    ''' Each board is made manual and a tie end is installed on each side, the destroy side first.
    ''' Only when both ends come back is a `TieConnection` created, registered and wired up. Regrow,
    ''' conductor redraw, the end of the undo step and the redraw unlock always run. The result is
    ''' Nothing if either end failed.
    ''' </summary>
    Public Function _install_tie(ByVal _switchboard_to_keep As SwitchBoardOM,
                                 ByVal _switchboard_to_destroy As SwitchBoardOM) _
        As TieConnection

        Dim locks As Guid = Me.DisableRedraw
        _schematics_control._main.Cursor = Cursors.WaitCursor

        Dim _modified_supply_index As Integer

        Me.TreeView._RaiseNeedsBeginUndo("Install tie", True, _modified_supply_index)

        Me._check_undo_ties()

        Me._make_manual_for_tie(_switchboard_to_keep, "Tie to " & Me._board_text(_switchboard_to_destroy))
        Me._make_manual_for_tie(_switchboard_to_destroy, "Tie to " & Me._board_text(_switchboard_to_keep))

        Dim __tie_2 As SwitchBoardOM = Me._install_tie_end(_switchboard_to_destroy, _switchboard_to_keep)
        Dim __tie_1 As SwitchBoardOM = Me._install_tie_end(_switchboard_to_keep, _switchboard_to_destroy)

        Dim _new_tie As TieConnection = Nothing

        If Not __tie_1 Is Nothing AndAlso Not __tie_2 Is Nothing Then
            _new_tie = New TieConnection(__tie_1, __tie_2)

            Me._ties.Add(_new_tie)

            ' The conductor at the first end's slot is deleted, then both ends have their devices
            ' stripped and redrawn through late-bound calls.
            _switchboard_to_keep.ActiveSwitchboard.DeleteConductor(TieConnection.SlotOf(__tie_1))
            For Each __sb As Object In {__tie_1, __tie_2}
                Call __sb._tie_strip_devices()
                Call __sb._tie_redraw_devices()
            Next

            _switchboard_to_keep.ActiveSwitchboard._perform_supplies_reordering()
            _switchboard_to_destroy.ActiveSwitchboard._perform_supplies_reordering()

            ' Boards that already carry another tie are resynchronised so the earlier ties agree
            ' with the new one.
            For Each __sb In {_switchboard_to_keep.ActiveSwitchboard, _switchboard_to_destroy.ActiveSwitchboard}

                If Me._ties.Any(Function(_tie) _tie IsNot _new_tie AndAlso (_tie.EndA Is __sb OrElse _tie.EndB Is __sb)) Then
                    Me._sync_ties_at(__sb)
                End If

            Next

            Me._refresh_tie_cable(_new_tie)

            For Each __sb As Object In {_switchboard_to_keep.ActiveSwitchboard, _switchboard_to_destroy.ActiveSwitchboard}

                Call __sb._recreate_db_labels()

            Next

            ' For street-light ties both sides are closed tentatively before the automatic choice
            ' is applied. On success the switches are hidden; otherwise both sides are reopened.
            ' The tie is synced either way.
            If _tie_hidden_by_default(_switchboard_to_keep, _switchboard_to_destroy) AndAlso Not Me._keeping_boards_in_place Then
                Dim _auto_tie_choice As TieChoice = Me._choose_on_closing(_new_tie)
                If Not _auto_tie_choice Is Nothing Then
                    _new_tie.ClosedA = True
                    _new_tie.ClosedB = True
                    If Me._apply_tie_choice(_new_tie, _auto_tie_choice) Then
                        _new_tie.SwitchesHidden = True
                    Else
                        _new_tie.ClosedA = False
                        _new_tie.ClosedB = False
                    End If
                End If
                Call Me._sync_tie(_new_tie)
            End If
        End If

        _switchboard_to_keep.ActiveSwitchboard.Regrow()
        _switchboard_to_destroy.ActiveSwitchboard.Regrow()

        _switchboard_to_keep.RaiseDrawConductor()
        _switchboard_to_destroy.RaiseDrawConductor()

        Me.TreeView._RaiseNeedsEndUndo(_modified_supply_index)

        Me.EnableRedraw(locks)

        _schematics_control._main.Cursor = Cursors.Default


        Return _new_tie


    End Function

#End Region 'Tie power supplies




End Class
