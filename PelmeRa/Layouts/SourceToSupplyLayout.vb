' Opens and closes the source slots of a multi-supply switchboard, and works out which other
' switchboards and supplies are joined to it through tie connections. Open and close requests go
' through the Internal object with conductor-draw events suppressed and set the board's _closed
' flag. For parallel supplies or parallel switches, they also change the matching slots on
' neighbouring boards. Tie reach is a breadth-first walk from the active switchboard over valid,
' conducting, non-ring ties in the root container. The board, supply and path queries all build on
' that walk, and _show_parallel_through_ties uses it to open or close the untied slots on reached
' boards so they match a given list of parallel supplies.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Professional.vdObjects

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Opens slot u of this board. If the active switchboard's supply has more than one
        ''' parallel supply and the next or previous switchboard's supply lists it as parallel, slot
        ''' u is closed on Internal instead and the plain open step is skipped. _closed is cleared
        ''' in both cases. With folloing_path, closed parallel switches reached through the other
        ''' boards are opened as well. Nothing happens when there is no root container or it is
        ''' copying its database.
        ''' </summary>
        Sub _internal_make_open(ByVal u As UInt32, ByVal folloing_path As Boolean)
            Dim has_other_end As Boolean = False
            Dim _root As RootContainer = _obtain_root_container()
            ' Skipped while the root container is copying its database, so a copy triggers no
            ' switch changes here.
            If Not _root Is Nothing AndAlso _root._copying_db = False Then
                _check_undo()
                If Not ActiveSwitchboard.Group Is Nothing AndAlso TypeOf ActiveSwitchboard.Group Is SingleSourceOM Then
                    Dim sp As supply = CType(ActiveSwitchboard.Group, CircuitOM).TreeNode
                    ' Only a supply with more than one parallel source, identical or
                    ' non-identical, can be shared with a neighbouring board; with a single source
                    ' the neighbour checks are skipped.
                    If Not sp Is Nothing AndAlso (sp.ParallelSourcesCount > 1 OrElse sp.ParallelNonIndenticalSourcesCount > 1) Then
                        If Not _get_next_switchboard() Is Nothing Then
                            Dim other_sup As SwitchBoardOM = _get_next_switchboard()
                            If Not other_sup.Group Is Nothing AndAlso TypeOf other_sup.Group Is SingleSource Then
                                Dim _other_sup As supply = CType(other_sup.Group, CircuitOM).TreeNode
                                ' The neighbour counts as the other end when its own parallel list
                                ' contains this supply; for example, supplies S1 and S2 listing
                                ' each other as parallel sources make S2's board the other end of
                                ' S1's.
                                If _other_sup.ParallelSourcesCount > 1 AndAlso _other_sup.ParallelSources.Contains(sp) Then
                                    ' Conductor-draw raising is turned off around the Internal
                                    ' call and then restored to its previous value, so a caller
                                    ' that had already set the flag keeps its setting.
                                    Dim old = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old
                                    has_other_end = True
                                End If
                                ' Checked separately from the identical-source list, so a
                                ' neighbour found in either list sets has_other_end.
                                If _other_sup.ParallelNonIndenticalSourcesCount > 1 AndAlso _other_sup.ParallelNonIndenticalSources.Contains(sp) Then
                                    Dim old = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old
                                    has_other_end = True
                                End If
                            End If
                        End If
                        ' The same two checks are repeated for the previous switchboard.
                        If Not _get_previous_switchboard() Is Nothing Then
                            Dim other_sup As SwitchBoardOM = _get_previous_switchboard()
                            If Not other_sup.Group Is Nothing AndAlso TypeOf other_sup.Group Is SingleSource Then
                                Dim _other_sup As supply = CType(other_sup.Group, CircuitOM).TreeNode
                                If _other_sup.ParallelSourcesCount > 1 AndAlso _other_sup.ParallelSources.Contains(sp) Then
                                    Dim old = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old
                                    has_other_end = True
                                End If
                                If _other_sup.ParallelNonIndenticalSourcesCount > 1 AndAlso _other_sup.ParallelNonIndenticalSources.Contains(sp) Then
                                    Dim old = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old
                                    has_other_end = True
                                End If
                            End If
                        End If
                    End If
                End If
                ' The flag is cleared even when slot u was closed above as a shared parallel end.
                Me._closed._val = False
                ' The slot is actually opened on Internal only when no parallel other end was
                ' found.
                If Not has_other_end Then
                    Dim old = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                    Internal._make_open(u)
                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old
                    ' Following the path: for every other board whose tree node has more than one
                    ' parallel switch, each of those switches that is currently closed in this
                    ' board is opened.
                    If folloing_path = True Then
                        For Each scb As SwitchBoardOM In Me.Switchboards
                            If scb Is Me Then Continue For
                            Dim dbCB As DistributionBoard = scb.TreeNode
                            If dbCB.ParallelSwitchesCount > 1 Then
                                For Each db_switch As DistributionBoard In dbCB.ParallelSwitches
                                    ' Skips this board's own node; the remaining parallel switches
                                    ' map back to switchboards through their Tag.
                                    If db_switch Is Me.TreeNode Then Continue For
                                    Dim sb_switch As SwitchBoardOM = db_switch.Tag
                                    Dim indx As Integer = Me.Switchboards.IndexOf(sb_switch)
                                    ' IndexOf returns -1 for a switchboard that is not in this
                                    ' board's list, which skips it before GetIsClosedSwitch is
                                    ' read.
                                    If indx >= 0 AndAlso
                                        sb_switch.GetIsClosedSwitch(indx) Then
                                        old = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                        Internal._make_open(indx)
                                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = old
                                        has_other_end = True
                                    End If
                                Next
                            End If
                        Next
                    End If
                End If
            End If
        End Sub

#Region "Switchboard"

        ''' <summary>
        ''' Closes a slot given by an index that counts the atoms before the slots, with
        ''' GlobalData.UnderOpenCloseSwitch set while the call runs.
        ''' </summary>
        Public Sub MakeClosedAdjusted(ByVal u As UInt32, Optional ByVal for_parallel As Boolean = False, Optional ByVal for_make_orphand As Boolean = False) Implements SwitchBoardOM.MakeClosedAdjusted
            GlobalData.UnderOpenCloseSwitch = True
            _check_undo()
            ' An immediately coupled section drops its figure before the switch closes.
            If Me.IsCoupled AndAlso Me.IsImediatedCouplingSection Then
                Me.RemoveFigure()
            End If
            ' Converts the index to a slot index: with 3 atoms, u = 5 becomes slot 2. Because u is
            ' unsigned, callers must pass a value of at least Atoms.Length.
            u = u - Me.Atoms.Length
            MakeClosed(u, for_parallel, for_make_orphand)
            GlobalData.UnderOpenCloseSwitch = False
        End Sub

#End Region

#Region "VDGroup Adding & Removing Methods"


#End Region

#Region "_make_open Methods"

        ''' <param name="following_path">
        ''' if the path is followed then we should check for more close switches to send them in close state, this is usefull when activating through normal closed switches already closed 
        ''' </param>
        Protected Sub ConditionalMakeOpen(ByVal _other_board As SwitchBoardOM, ByVal following_path As Boolean)
            ' With an active supply index set, the regular MakeOpen path runs. With -1 (no active
            ' supply), _other_board is converted to this same generic SourceToSupply type and
            ' passed to _make_open_internal with 0, so in that case it must be of that type.
            _check_undo()
            If Me._active_supply_index._val <> -1 Then
                Me.MakeOpen(_other_board, following_path)
            Else
                Dim typedOther As SourceToSupply(Of SourceType, ContainerType) = _other_board
                _make_open_internal(typedOther, 0)
            End If
        End Sub

        ''' <summary>
        ''' Checks undo and then defers to ConditionalMakeOpen, which chooses between MakeOpen and
        ''' _make_open_internal.
        ''' </summary>
        Protected Sub _make_open(ByVal _other_board As SwitchBoardOM, ByVal following_path As Boolean)

            Me._check_undo()
            Me.ConditionalMakeOpen(_other_board, following_path)

        End Sub

#End Region

#Region "_optain_reach_process"


        ''' <summary>
        ''' Makes _supply the active supply with index -1 and activates it with _no_layer set during
        ''' activation; when it is already the active supply, only RetainOrientation is cleared.
        ''' </summary>
        Protected Sub _activate_passage(ByVal _supply As SwitchBoardOM)
            Me._check_undo()
            If Not _supply Is Me._active_supply._val Then
                Me._make_active_supply(_supply, -1)
                Me._no_layer = True
                Me._activate_supply(_supply, Nothing, Nothing, Nothing)
                Me._no_layer = False
            Else
                Me.RetainOrientation = False
            End If
        End Sub

        ''' <summary>
        ''' Finishes a close made on another switchboard: replaces supplies, then updates Internal
        ''' before this board.
        ''' </summary>
        Public Sub _post_make_closed_other_op() Implements SwitchBoardOM._post_make_closed_other_op
            Me._replace_supplies(True, False)
            Me.Internal.Update()
            Me.Update()
        End Sub

        ''' <summary>
        ''' Same steps as _post_make_closed_other_op, except that True is passed as the second
        ''' argument to _replace_supplies.
        ''' </summary>
        Public Sub _post_make_closed_other_op_couling_boards() Implements SwitchBoardOM._post_make_closed_other_op_couling_boards

            Me._replace_supplies(True, True)
            Me.Internal.Update()
            Me.Update()

        End Sub

        ''' <summary>
        ''' Closes slot u and makes its supply the active one. The supply is activated and slot u
        ''' closed. Every other SourceToSupply slot on this board is then opened and its _closed
        ''' flag cleared. Finally, parallel supplies or parallel switches are adjusted according to
        ''' the kind of tree node.
        ''' </summary>
        Public Overridable Sub MakeClosedOtherSwitchboard(ByVal u As UInteger) Implements Primitives.SwitchBoardOM.MakeClosedOtherSwitchboard

            Me._check_undo()
            'make sure that this switchboard was already added to the layout manager
            Me._pre_make_closed_other_op()

            'activate the supply 
            _make_active_supply(_supplies.Item(u), u)
            ' _no_layer stays set only while the supply is being activated.
            Me._no_layer = True

            Me._activate_supply(_active_supply._val, _supplies_indices(u), u, Nothing)
            Me._no_layer = False

            Me._internal_make_closed(u)

            If TypeOf Me._supplies.Item(u) Is BusBarTrunkingSectionOM Then
                CType(Me._supplies.Item(u), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
            End If

            ' Leaves only one slot closed: each other board of this SourceToSupply type has its
            ' slot opened and its flag cleared, while boards of other types are left as they are.
            For Each board As CircuitOM In Me.Switchboards
                If board Is Me Then Continue For
                If Not TypeOf board Is SourceToSupply(Of SourceType, ContainerType) Then Continue For
                Me.Internal._make_open_replace(Me.Switchboards.IndexOf(board))
                CType(board, SourceToSupply(Of SourceType, ContainerType))._closed._val = False
            Next

            ' A distribution board fed directly by a supply adjusts its parallel supplies; a
            ' distribution board marked as a switchboard adjusts its parallel switches instead.
            ' When both hold, the first test wins.
            If TypeOf Me.TreeNode Is DistributionBoard AndAlso TypeOf Me.TreeNode.Parent Is supply Then
                _MakeCloseOpenSwitchForParallelSupplies(False)
            ElseIf TypeOf Me.TreeNode Is DistributionBoard AndAlso CType(Me.TreeNode, DistributionBoard).isSwitchboard Then
                _MakeCloseOpenSwitchForParallelSwitches()
            End If
            ' Slot u is closed again after the other slots were opened and the parallel
            ' adjustments ran, so this close is the last change made to it before the post step.
            _internal_make_closed(u)
            Me._post_make_closed_other_op()

        End Sub

        ''' <summary>
        ''' this function reaches the root container and starting from the active switchboard
        ''' it finds the other switchboards connected by ties 
        ''' the returned list contains the active switchboards of those boards 
        ''' </summary>
        Public Sub _optain_parallel_reach(ByVal list As List(Of SwitchBoardOM))
            Dim has_other_end As Boolean = False
            _optain_all_coupled_switchboards(list, has_other_end, True, False)
            Dim _root As RootContainer = _obtain_root_container()
            ' Tie traversal runs only when ties exist and _parallel_through_ties_off is not set;
            ' otherwise list holds just the coupled switchboards.
            If Not _root Is Nothing AndAlso Not _root._ties.Count = 0 AndAlso Not RootContainer._parallel_through_ties_off Then
                Dim act As SwitchBoardOM = Me.ActiveSwitchboard
                ' temp_list is the work queue. It starts as a copy of list, with the active
                ' switchboard put in front when missing, so the active switchboard is searched
                ' from but never added to list.
                Dim temp_list As New List(Of SwitchBoardOM)(list)
                If Not act Is Nothing AndAlso Not temp_list.Contains(act) Then temp_list.Insert(0, act)
                Dim inx As Integer = 0
                ' Breadth-first walk: temp_list grows while it is being read, and a board is
                ' appended only when not already present, so the loop ends. With ties A–B and B–C,
                ' index 0 adds B and index 1 adds C.
                While inx < temp_list.Count
                    Dim mb As SwitchBoardOM = temp_list(inx).ActiveSwitchboard
                    For Each tie As TieConnection In _root._ties
                        ' Invalid, non-conducting and ring ties are never followed.
                        If Not tie.IsValid Then Continue For
                        If Not tie.Conducts Then Continue For
                        If tie.Ring Then Continue For
                        If Not tie.Ties(mb) Then Continue For
                        ' The end belonging to mb is the one its Switchboards contains, with EndA
                        ' tested first; the tie's opposite end is taken from that end.
                        Dim other_end As CircuitOM = tie.OtherEnd(If(mb.Switchboards.Contains(tie.EndA), tie.EndA, tie.EndB))
                        Dim other_board As SwitchBoardOM = CType(other_end, SwitchBoardOM).ActiveSwitchboard
                        If Not other_board Is Nothing AndAlso Not temp_list.Contains(other_board) Then
                            Dim coupled_boards As New List(Of SwitchBoardOM)
                            temp_list.Add(other_board)
                            list.Add(other_board)
                            ' Boards coupled to the newly reached board join both lists, so ties
                            ' leaving them are followed in later passes.
                            other_board._optain_all_coupled_switchboards(coupled_boards, False, True, False)
                            For Each _coupled As SwitchBoardOM In coupled_boards
                                If Not _coupled Is Nothing AndAlso Not temp_list.Contains(_coupled) Then
                                    temp_list.Add(_coupled)
                                    list.Add(_coupled)
                                End If
                            Next
                        End If
                    Next
                    inx += 1
                End While
            End If
        End Sub

        ''' <summary>
        ''' Boards reached only through ties: the full parallel reach minus this board and the
        ''' boards coupled to it directly.
        ''' </summary>
        Public Function _boards_reached_through_ties() As List(Of SwitchBoardOM)
            Dim this = Me
            Dim list As List(Of SwitchBoardOM) = New List(Of SwitchBoardOM)
            Me._optain_parallel_reach(list)
            Dim coupled As New List(Of SwitchBoardOM)
            Dim has_other_end As Boolean
            Me._optain_all_coupled_switchboards(coupled, has_other_end, True, False)
            Return list.Where(Function(lb) Not lb Is this AndAlso Not coupled.Contains(lb)).ToList
        End Function

        ''' <summary>
        ''' Collects the distinct supply tree nodes that feed the slots of the tie-reached boards.
        ''' Supplies is read at the same index as each non-null Switchboards entry, and nodes that
        ''' are not supplies are skipped.
        ''' </summary>
        Public Function _supplies_reached_through_ties() As List(Of supply)
            Dim _list As List(Of supply) = New List(Of supply)
            For Each sb As SwitchBoardOM In _boards_reached_through_ties()
                For argg As Integer = 0 To sb.Switchboards.Length - 1
                    If sb.Switchboards(argg) Is Nothing Then Continue For
                    Dim sp As supply = TryCast(sb.Supplies(argg)?.TreeNode, supply)
                    If sp Is Nothing OrElse _list.Contains(sp) Then Continue For
                    _list.Add(sp)
                Next
            Next
            Return _list
        End Function

        ''' <summary>
        ''' Returns the distribution boards on the tree path between the active switchboard of
        ''' _slot_db's board and this board's active switchboard, excluding their common ancestor.
        ''' The result is empty when the board is not reached through ties, when there is no common
        ''' ancestor, or when anything throws.
        ''' </summary>
        Public Function _tie_path_boards(_slot_db As DistributionBoard) As List(Of DistributionBoard)
            Dim st As New List(Of DistributionBoard)
            Try
                Dim sb As SwitchBoardOM = TryCast(_slot_db?.Tag, SwitchBoardOM)
                If sb Is Nothing Then Return st
                Dim board As SwitchBoardOM = sb.ActiveSwitchboard
                If board Is Nothing OrElse Not Me._boards_reached_through_ties().Contains(board) Then Return st
                ' Lists a node and all its ancestors up to the root, node first; a Nothing start
                ' gives an empty list.
                Dim ascend =
                    Function(_from As TreeNode)
                        Dim _l As New List(Of TreeNode)
                        Dim _tnode As TreeNode = _from
                        While Not _tnode Is Nothing
                            _l.Add(_tnode)
                            _tnode = _tnode.Parent
                        End While
                        Return _l
                    End Function
                Dim _start_list As List(Of TreeNode) = ascend(board.TreeNode)
                Dim _end_list As List(Of TreeNode) = ascend(Me.ActiveSwitchboard?.TreeNode)
                ' Finds the lowest common ancestor: the first of the board's ancestors that also
                ' lies above this active switchboard. Example: X→P→R and Y→Q→P→R meet at P, giving
                ' X, then Y and Q, each kept only if it is a distribution board.
                Dim _common As TreeNode = _start_list.FirstOrDefault(Function(x) _end_list.Contains(x))
                If _common Is Nothing Then Return st
                For Each _slot As TreeNode In _start_list.TakeWhile(Function(x) Not x Is _common) _
                        .Concat(_end_list.TakeWhile(Function(x) Not x Is _common))
                    Dim sl As DistributionBoard = TryCast(_slot, DistributionBoard)
                    If sl Is Nothing Then Continue For
                    st.Add(sl)
                Next
            Catch ex As Exception
                ' Any failure returns an empty path rather than a partial one.
                st.Clear()
            End Try
            Return st
        End Function

        ''' <summary>
        ''' Brings the untied slots of the tie-reached boards into line with _parallel. A slot
        ''' closes when its supply is in a list of more than one supply and opens otherwise; then
        ''' each changed board regrows and the ties are synced.
        ''' </summary>
        Public Sub _show_parallel_through_ties(_parallel As List(Of supply))
            Dim _root As RootContainer = _obtain_root_container()
            If _root Is Nothing OrElse _root._ties.Count = 0 Then Return
            Dim _boards As List(Of SwitchBoardOM) = _boards_reached_through_ties()
            If _boards.Count = 0 Then Return
            ' A single supply is not parallel, so with a list of one or none, every matching slot
            ' is opened.
            Dim _has_parent As Boolean = _parallel IsNot Nothing AndAlso _parallel.Count > 1
            Dim _open_board As Boolean = False
            For Each sb As SwitchBoardOM In _boards
                Dim _updated As Boolean = False
                For i As Integer = 0 To sb.Switchboards.Length - 1
                    Dim _sw As SourceToSupply(Of SourceType, ContainerType) = TryCast(sb.Switchboards(i), SourceToSupply(Of SourceType, ContainerType))
                    ' Skips slots that are not of this SourceToSupply type, the board's own active
                    ' switchboard, and slots that carry a tie.
                    If _sw Is Nothing OrElse _sw Is sb.ActiveSwitchboard OrElse _root.TieOfSlot(_sw) IsNot Nothing Then Continue For
                    Dim _sp As supply = TryCast(sb.Supplies(i)?.TreeNode, supply)
                    If _sp Is Nothing Then Continue For
                    Dim _should_close As Boolean = _has_parent AndAlso _parallel.Contains(_sp)
                    ' Only slots whose _closed flag differs from the target are switched, so
                    ' repeating the call with the same list changes nothing.
                    If Not _should_close = _sw._closed._val Then
                        If _should_close Then
                            sb.Internal._make_closed(i)
                        Else
                            sb.Internal._make_open_replace(i)
                        End If
                        _sw._closed._val = _should_close
                        _updated = True
                    End If
                Next
                If _updated Then
                    sb.Regrow()
                    _open_board = True
                End If
            Next
            ' Ties are synced on all reached boards plus this active switchboard whenever there is
            ' a parallel group or a board changed.
            If _has_parent OrElse _open_board Then
                For Each sb As SwitchBoardOM In _boards.Concat(New SwitchBoardOM() {Me.ActiveSwitchboard})
                    If sb Is Nothing Then Continue For
                    _root._sync_ties_at(sb)
                Next
            End If
        End Sub

#End Region

    End Class

End Namespace
