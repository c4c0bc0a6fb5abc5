Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports PelmeRa.Primitives
Imports MiviTro.Geometry


Partial Public Class main
    Inherits Form
    Implements IUndoRedo, IUndoHistoryOwner

    ' Whether the work left after the paste has already been posted.
    ' The supply arrangement onto which the arrangement was pasted.
    ' The boards of the pasted arrangement whose ties are settled once the paste is finished.
    ' The arrangements that mirror the copied ones and are kept as they were copied.
    ' The new state of a pasted board conductor, until it is registered as it was copied.
    ' The template arrangement that has just been pasted to a current page.
    ' The coupled sections that may need having their conductors realigned once pasted.
    ' The arrangement that has just been pasted turned like the board it is coupled to.

    ' Re-installs, on the board tree, the couplings that were cut when copying away parts of a diagram, so that the chain
    ' of coupled boards returns to what it was at the moment of the copy.  This is important when the copied selection is
    ' pasted back: if only the boards themselves are put back, the coupling between them is lost, the conductors between
    ' them change, and with them their arrangement.
    Public Sub ReinstallCopiedCouplings(ByVal pasted As TreeNode)
        ' A fresh copy paste begins here.
        _pasted_boards_kept_as_copied.Clear()
        ' Everything left from a previous paste is dropped first, so nothing carries over into
        ' this one.
        _pasted_board_conductors = Nothing
        _extension_boards_as_copied = Nothing
        _no_conductor_as_copied = Nothing
        ' A node outside a tree has no couplings to restore, but the state above is still reset.
        If pasted Is Nothing OrElse pasted.TreeView Is Nothing Then Return
        Dim installed As New List(Of PastedCoupledSection)
        Dim board_origins As New Dictionary(Of SwitchBoardOM, gPoint)
        ' A template paste posts the remaining work straight away, before any coupling is
        ' installed.
        _pasting_a_template = _pasted_from_a_template(pasted)
        If _pasting_a_template Then
            _template_pasted_to_put_on_its_page = pasted
            _post_the_work_left_after_the_paste()
        End If
        _install_copied_couplings(pasted, installed, board_origins)

        ' Re-open the copied couplers, the last board coupled first.
        Dim coupled_count As Integer = installed.Count
        ' The list is filled depth first, each section before the sections coupled below it, so
        ' walking it backwards opens the deepest couplers before the ones they hang from.
        For k As Integer = coupled_count - 1 To 0 Step -1
            _open_copied_coupler(installed(k))
        Next
        ' The second argument tells whether any coupling was installed.
        _restore_board_pasted_onto_a_supply(pasted, installed.Count > 0)

        If _pasting_a_template Then _template_board_to_draw_anew = pasted
        ' The flag holds only while the couplings are installed, so later steps do not see it.
        _pasting_a_template = False

        ' When the pasted arrangement, or any of its sections, is turned like the board it is
        ' coupled to, its sections are laid out turned; otherwise their positions are restored.
        Dim turned_arrangement As LayoutOM = _arrangement_turned_to(pasted)
        For Each sec In installed
            ' Once the whole arrangement is turned, every section is laid out turned, whatever its
            ' own orientation.
            If turned_arrangement IsNot Nothing OrElse _section_is_turned(sec) Then
                sec.Turned = True
                _lay_out_turned_section(sec)
                _put_section_supply_in_tree(sec.Record.Section)
            Else
                _restore_section_positions(sec.Record.Section, sec.SourceBoard, sec.Positions, sec.Conductors, sec.Paged, sec.Sources)
                _keep_modes_to_restore(sec.Sources)
                _put_section_supply_in_tree(sec.Record.Section)
            End If
        Next
        For Each sec In installed
            ' This runs after all the sections are laid out, so each section's text labels its
            ' paged boards.
            _make_paged_boards_automatic(sec.Paged, CType(sec.Record.Section, db).Text, sec.Turned)
        Next
        ' Restore the supplies after all the couplings are in place, for the sections and
        ' for their live nodes.
        For Each sec In installed
            _install_copied_supplies(sec.Record.Section)
            Dim live_section = _live_node_of(sec.Record.Section)
            ' The live node may be a different node from the pasted one; the supplies are
            ' installed on both, but only once when they are the same.
            If live_section IsNot sec.Record.Section Then _install_copied_supplies(live_section)
        Next
        _install_copied_supplies(pasted)
        ' The ties come after the couplings and the supplies are restored.
        _install_copied_ties(pasted)
        For Each sec In installed
        Next
        For Each sec In installed
            ' The couplers are closed only after the supplies and ties are in place.
            _close_copied_coupler(sec)
        Next
        For Each sec In installed
            ' Only sections whose copied supply was active get a supply to be fed from.
            If sec.SupplyToBeFedFrom IsNot Nothing Then
                _make_supply_active(TryCast(sec.Record.Section.ExtendedTag, SwitchBoardOM), sec.SupplyToBeFedFrom)
            End If
        Next
        For Each sec In installed
            _let_go_of_hidden_supplies_not_fed_from(sec.Record.Section)
        Next
        For Each sec In installed
            _take_copied_coupler(sec)
        Next

        For Each sec In installed
            _restore_layout_manager_of_section(sec.Record.Section)
        Next

#Region "Arrangements turned over a supply"
        ' An arrangement pasted turned like the board it is coupled to has its coupled sections
        ' placed again and is drawn anew afterwards.
        If turned_arrangement IsNot Nothing Then
            _place_coupled_sections_again(installed)
            _turned_board_to_draw_anew = pasted
        End If
#End Region

        For Each sec In installed
        Next

        _trace_pasted_fed_boards("at the time of the paste", installed)
        ' The couplings may have shifted the boards, so each is put back at the origin it had
        ' before its first coupling was installed.
        For Each entry In board_origins
            _move_arrangement_to(entry.Key, entry.Value)
        Next
        For Each sec In installed
        Next

        For Each sec In installed
            ' The conductors are realigned only after the boards are back at their origins, since
            ' they are recorded against those positions.
            _realign_section_conductors(sec.Record.Section, sec.Positions, sec.Conductors, sec.Paged, sec.Downstream, sec.Turned)
        Next
        _realign_pasted_board_conductors()
        _restore_the_central_board(pasted, installed)

        ' A pasted arrangement is laid out again from its supply.
        _lay_out_pasted_arrangement_from_its_supply(installed)

        If installed.Count > 0 Then
            _untether_coupled_arrangement_as_copied(pasted, installed)
            _restore_extension_boards_as_copied()
            _take_off_conductors_not_drawn_as_copied("once the arrangement is in place")
        End If

#Region "Boards left standing untethered once the paste is completed"
        ' A board still standing untethered as copied is taken out once the paste is completed.
        Dim copied_untethered As New List(Of CircuitOM)()
        _collect_copied_untethered(pasted, copied_untethered, 0)
        ' BeginInvoke runs this once the current message is handled, that is after the paste
        ' completes; the lambda captures this list.
        If copied_untethered.Count > 0 Then BeginInvoke(New Action(Sub() _redraw_conductors_of_copied_untethered(copied_untethered)))
#End Region

#Region "Boards that are paged ones as copied"
        ' The boards that were paged ones as copied are made automatic, and taken out once the paste is completed.
        Dim paged_nodes As New HashSet(Of CircuitOM)()
        ' The pasted node and its live node may be one and the same node.
        Dim sections_nodes As New List(Of TreeNode) From {pasted, _live_node_of(pasted)}
        For Each sec In installed
            If sec.Paged IsNot Nothing Then
                paged_nodes.UnionWith(sec.Paged)
            End If
            sections_nodes.Add(sec.Record.Section)
            sections_nodes.Add(_live_node_of(sec.Record.Section))
        Next
        Dim copied_paged_boards As New List(Of CircuitOM)()
        Dim paged_sections As New HashSet(Of TreeNode)
        For Each sec In sections_nodes
            _collect_copied_paged(sec, copied_paged_boards, paged_nodes, paged_sections, 0)
        Next
        ' Unlike the sections above, these boards are labelled as the pasted board.
        _make_paged_boards_automatic(copied_paged_boards, "the pasted board", turned_arrangement IsNot Nothing)
        If copied_paged_boards.Count > 0 Then BeginInvoke(New Action(Sub() _redraw_conductors_of_copied_untethered(copied_paged_boards, "was copied paged")))
#End Region

        ' The conductors of the coupled sections are realigned once the paste is finished.
        If installed.Count > 0 Then
            ' Sections from an earlier paste whose realignment has not run yet may still be here,
            ' so new ones are appended rather than replacing them.
            If _sections_to_realign_after_the_paste Is Nothing Then
                _sections_to_realign_after_the_paste = New List(Of PastedCoupledSection)()
            End If
            _sections_to_realign_after_the_paste.AddRange(installed)
            ' This posts nothing if the work is already posted; the realignment then picks up the
            ' sections just added.
            _post_the_work_left_after_the_paste()
        End If
        _keep_pasted_before_ties(pasted)
        Dim pasted_switchboards As New List(Of SwitchBoardOM)()
        _collect_pasted_switchboards(_live_node_of(pasted), pasted_switchboards)
        ' The ties are settled now and again once the paste is finished, from the boards kept
        ' below.
        _schematics_control._ptr_root._settle_ties_of(pasted_switchboards)
        _pasted_tie_boards = pasted_switchboards
        _pasted_onto_supply = _supply_arrangement_of(_live_node_of(pasted))
    End Sub

    ' Traces the status of the selected arrangement, to be consulted while checking the copy paste.
    <Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_selected_arrangement(ByVal node As TreeNode)
        Dim board_node As db = TryCast(node, db)
        ' Only board nodes carrying a switchboard are traced.
        If board_node Is Nothing OrElse TryCast(board_node.ExtendedTag, SwitchBoardOM) Is Nothing Then Return
        Dim board As SwitchBoardOM = CType(board_node.ExtendedTag, SwitchBoardOM)
        Dim coupled = board.IsCoupled
    End Sub

    ' Traces the layout managers of the arrangement that calls the method.
    <Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_arrangement_layout_managers(ByVal board_node As TreeNode, ByVal stage As String)
        Try
            Dim board As SwitchBoardOM = TryCast(_live_node_of(board_node).ExtendedTag, SwitchBoardOM)
            If board Is Nothing Then Return
            Dim network As New List(Of SwitchBoardOM) From {board}
            Dim landed As Boolean = False
            board._optain_all_coupled_switchboards(network, landed, False, False)
            For Each item As SwitchBoardOM In network.Distinct()
                Dim switchboard_count As Integer = 0
                For Each item_m As CircuitOM In item.Switchboards
                    Dim [sub] As SwitchBoardOM = TryCast(item_m, SwitchBoardOM)
                    switchboard_count += 1
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ' Finishes all the work left after pasting an arrangement, and restores the registered supplies.
    Private Sub _finish_the_paste(ByVal guid As Guid)
        Try
            ' A failure in the posted work is swallowed, so the ties, the section places and the
            ' redraw below are still restored.
            If _post_paste_work_is_posted Then _realign_conductors_after_the_paste()
        Catch
        End Try
        _straighten_pasted_conductors()
        If _pasted_tie_boards IsNot Nothing Then
            Dim tie_boards = _pasted_tie_boards
            ' The field is cleared before settling, so a failure does not leave the same boards to
            ' be settled again on the next finish.
            _pasted_tie_boards = Nothing
            Try
                __schematics_control._ptr_root._settle_ties_of(tie_boards)
            Catch
            End Try
        End If
        __schematics_control._ptr_root._forget_pasted_section_places()
        If _pasted_onto_supply IsNot Nothing Then
            Dim supply_arrangement = _pasted_onto_supply
            _pasted_onto_supply = Nothing
            Try
                __schematics_control._ptr_root._keep_arrangement_clear(supply_arrangement)
            Catch
            End Try
        End If

        ' Enable the redraw again.
        __schematics_control._ptr_root.EnableRedraw(guid, True)
    End Sub

    ''' <summary>
    ''' Returns the pasted node when it is a top switchboard, its parent when that is a top
    ''' switchboard, and Nothing for any deeper node.
    ''' </summary>
    Private Shared Function _supply_arrangement_of(ByVal pasted As TreeNode) As TreeNode
        If pasted Is Nothing Then Return Nothing
        ' A top arrangement is pasted directly onto a supply arrangement.
        If pasted.TreeNodeType = TreeNode.EnumTreeNodeType.eSwitchboard AndAlso pasted.Parent Is Nothing Then Return pasted
        ' A board of an arrangement that is pasted, goes through the section node.
        Dim section = pasted.Parent
        If section IsNot Nothing AndAlso section.TreeNodeType = TreeNode.EnumTreeNodeType.eSwitchboard AndAlso section.Parent Is Nothing Then Return section
        Return Nothing
    End Function

    Private Sub _post_the_work_left_after_the_paste()
        ' Only one realignment is posted at a time; later calls just add their work to it.
        If _post_paste_work_is_posted Then Return
        _post_paste_work_is_posted = True
        BeginInvoke(New Action(AddressOf _realign_conductors_after_the_paste))
    End Sub

    ' Installs the couplings recorded on the copied boards, recursively through the coupled sections.
    Private Sub _install_copied_couplings(ByVal pasted As TreeNode, ByVal installed As List(Of PastedCoupledSection), ByVal board_origins As Dictionary(Of SwitchBoardOM, gPoint))
        Dim rootptr = _schematics_control._ptr_root
        Dim copied As New List(Of db)
        _collect_copied_couplings(pasted, copied)
        Dim pasted_live As TreeNode = _live_node_of(pasted)
        ' The couplings may be recorded on either node, so both are searched when they differ.
        If pasted_live IsNot pasted Then _collect_copied_couplings(pasted_live, copied)

        For Each item In copied
            Dim records As List(Of db.CopiedCoupledSection) = item._copied_coupled_sections
            ' The records are taken off the node before they are used, so a node reached again
            ' through the recursion, or pasted again, does not install the same couplings twice.
            item._copied_coupled_sections = Nothing
            If records Is Nothing Then Continue For

            Dim start_board As SwitchBoardOM = TryCast(item.ExtendedTag, SwitchBoardOM)
            If start_board Is Nothing Then Continue For

            ' Only the first origin of a board is kept: it is its place before any coupling was
            ' installed, and the board is moved back there once all the couplings are in place.
            If Not board_origins.ContainsKey(start_board) Then board_origins(start_board) = New gPoint(start_board.Origin(False))
            For Each record In records
                Dim branch_source = TryCast(record.SourceBoard, LayoutOM)
                Dim sec As New PastedCoupledSection() With {
                    .Board = CType(start_board, SwitchBoardOM),
                    .Record = record,
                    .SourceBoard = branch_source,
                    .BoardSource = _switchboard_copied_from(item),
                    .Positions = New Dictionary(Of CircuitOM, gPoint)(),
                    .Conductors = New Dictionary(Of CircuitOM, List(Of gPoint))(),
                    .Paged = New HashSet(Of CircuitOM)()
                    }

                ' The positions, conductors and paged boards are recorded before the section is
                ' reshaped, turned or coupled, because those steps move them.
                _record_section_positions(record.Section, branch_source, sec.Positions, sec.Conductors, sec.Paged, sec.Downstream)
                _record_sources(record.Section, branch_source, sec.Sources)

                ' A pasted section takes the shape of the board it was coupled to as copied.
                Dim section_line As LayoutOM = TryCast(record.Section.ExtendedTag, LayoutOM)
                ' Without a board it was coupled to as copied, the section keeps its own shape.
                If section_line IsNot Nothing AndAlso branch_source IsNot Nothing Then
                    section_line._apply_board_shape_from(branch_source)
                End If

                ' Set this board in place and adjust its coupling according to the board copy.
                Try
                    _turn_to_the_board_it_is_coupled_to(start_board, record.Section)
                    _put_the_section_on_the_page_of(start_board, record.Section)
                    ' A section copied with its own supply is coupled onto that supply, and is fed
                    ' from it only when that supply was active as copied.
                    If record.Section._copied_supply_from IsNot Nothing Then
                        sec.CoupledOnItsOwnSupply = True
                        Dim original_supply = record.Section._copied_supply_from
                        If original_supply IsNot Nothing AndAlso record.Section._copied_supply_active Then
                            sec.SupplyToBeFedFrom = TryCast(_live_node_of(original_supply).ExtendedTag, CircuitOM)
                        Else
                            ' The supply stays in the same condition.
                        End If
                        _couple_section_on_its_own_supply(start_board, record)
                    ElseIf record.InstallRight Then
                        ' This flag is shared and holds for every caller, so it must be reset on
                        ' the normal path and on failure alike.
                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                        rootptr._install_coupling_switboard_standalone(start_board, True, record.Section)
                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
                    Else
                        rootptr._install_coupling_switboard_standalone(start_board, False, record.Section)
                    End If
                    _put_section_supply_in_tree(record.Section)
                Catch
                    ' Without this reset, conductor drawing would stay suppressed after a failed
                    ' install; the exception is then passed on unchanged.
                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
                    Throw
                End Try
                installed.Add(sec)
                ' Recursing here, after the section is added, keeps every section ahead of the
                ' sections coupled below it in the list.
                _install_copied_couplings(record.Section, installed, board_origins)
            Next
        Next
    End Sub

    ' Turns a board until it has the same orientation as the section to which it is coupled.
    Private Sub _turn_to_the_board_it_is_coupled_to(ByVal board As SwitchBoardOM, ByVal section As TreeNode)
        Try
            Dim fed As LayoutOM = board
            Dim branch_section As LayoutOM = TryCast(section.ExtendedTag, LayoutOM)
            If fed Is Nothing OrElse branch_section Is Nothing OrElse branch_section Is fed Then Return
            ' The orientations are compared as objects, so a section already sharing the board's
            ' orientation is left untouched.
            If branch_section.LayoutOrientation Is fed.LayoutOrientation Then Return
            Dim section_orientation As String = If(branch_section.LayoutOrientation IsNot Nothing, branch_section.LayoutOrientation.Name, "(non)")
            fed._make_orientation_same(branch_section, False, False)
        Catch ex As Exception
        End Try
    End Sub

    ' Puts the section on the page (layer) of the board it is coupled to.
    Private Sub _put_the_section_on_the_page_of(ByVal board As SwitchBoardOM, ByVal section As TreeNode)
        Try
            Dim fed As CircuitOM = board
            Dim branch_section As CircuitOM = TryCast(section.ExtendedTag, CircuitOM)
            If fed Is Nothing OrElse branch_section Is Nothing Then Return
            Dim page = fed.Layer(False) : Dim original_page = branch_section.Layer(False)
            ' A board without a page leaves the section on its own page.
            If page Is Nothing OrElse page Is original_page Then Return
            branch_section.Layer(False) = page
        Catch ex As Exception
        End Try
    End Sub

    ' Returns whether a board, or any board it reaches through its links, stands untethered.
    Private Function _arrangement_stands_untethered(ByVal board As SwitchBoardOM) As Boolean
        If board Is Nothing Then Return False
        Try
            Dim reached As New HashSet(Of Object)()
            Dim queue As New Queue(Of SwitchBoardOM)()
            queue.Enqueue(board)
            ' The walk stops after 50 distinct boards, so a larger network is reported as not
            ' untethered; the visited set keeps links that loop back from being walked again.
            While queue.Count > 0 AndAlso reached.Count < 50
                Dim current = queue.Dequeue()
                If current Is Nothing OrElse Not reached.Add(current) Then Continue While
                Dim arrangement = TryCast(current, LayoutOM)
                If arrangement IsNot Nothing AndAlso arrangement.Untethered Then Return True
                ' A board without an active switchboard stands as its own host.
                Dim host As SwitchBoardOM = If(current.ActiveSwitchboard, current)
                For Each link In {host, current._get_next_switchboard, current._get_previous_switchboard, host._get_next_switchboard, host._get_previous_switchboard}
                    Dim sub_board = TryCast(link, SwitchBoardOM)
                    If sub_board IsNot Nothing Then queue.Enqueue(sub_board)
                Next
            End While
            Return False
        Catch
            Return False
        End Try
    End Function


    ' Returns whether the board node - as copied, or its live counterpart - was untethered as copied,
    ' or whether its arrangement is currently untethered.
    Private Function _copied_untethered_board(ByVal node As TreeNode) As Boolean
        Try
            If node Is Nothing Then Return False
            Dim original = TryCast(node, db)
            ' The copied flag is checked on the node as copied and on its live node, before the
            ' current state of the arrangement.
            If original IsNot Nothing AndAlso original._copied_untethered Then Return True
            Dim live = TryCast(_live_node_of(node), db)
            If live IsNot Nothing AndAlso live._copied_untethered Then Return True
            Dim arrangement = TryCast(node.ExtendedTag, LayoutOM)
            Return arrangement IsNot Nothing AndAlso arrangement.Untethered
        Catch
            Return False
        End Try
    End Function

    <Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_pasted_fed_boards(ByVal stage As String, ByVal sections As List(Of PastedCoupledSection))
        Try
            If sections Is Nothing OrElse sections.Count = 0 Then Return
            Dim root_board = _live_node_of(sections(0).Record.Section).ExtendedTag
        Catch ex As Exception
        End Try
    End Sub

    ' Lays out the pasted arrangements again from their respective supply.
    Private Sub _lay_out_pasted_arrangement_from_its_supply(ByVal sections As List(Of PastedCoupledSection))
        For Each sec In sections
            Try
                Dim root_section = _live_node_of(sec.Record.Section)
                Dim board = TryCast(root_section.ExtendedTag, SwitchBoardOM)
                If board Is Nothing Then Continue For

                ' The arrangement is laid out from the active switchboard when there is one.
                Dim arrangement As SwitchBoardOM = If(board.ActiveSwitchboard, board)
                arrangement._lay_out_arrangement_from_feeding_supply()
            Catch
            End Try
        Next
    End Sub

    Private Sub _restore_the_central_board(ByVal pasted As TreeNode, ByVal sections As List(Of PastedCoupledSection))
        Try
            Dim roots As New List(Of TreeNode) From {pasted}
            For Each sec In sections : roots.Add(sec.Record.Section) : Next
            Dim adopted As Boolean = False
            For Each root In roots
                Dim original = TryCast(root, db)
                Dim live = TryCast(_live_node_of(root), db)
                ' The flag is cleared on both nodes as it is read, so each central board is
                ' restored only once.
                Dim copied_central = (original IsNot Nothing AndAlso original._copied_central) OrElse (live IsNot Nothing AndAlso live._copied_central)
                If original IsNot Nothing Then original._copied_central = False
                If live IsNot Nothing Then live._copied_central = False
                If copied_central Then
                    adopted = True
                    Dim board = TryCast((If(live, original)).ExtendedTag, SwitchBoardOM)
                    If board IsNot Nothing Then
                        Dim document As SwitchBoardOM = If(board.ActiveSwitchboard, board)
                        Dim central = document._obtain_central_switchboard()
                        ' The central board is set again only when it differs from the document
                        ' board.
                        If central IsNot document Then document._make_central_switchboard(central)
                    End If
                End If
            Next
        Catch
        End Try
    End Sub

End Class
