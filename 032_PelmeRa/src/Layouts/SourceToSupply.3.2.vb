Option Explicit On
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Collections
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    ''' <summary>
    ''' A board with several supplies, at most one of them active. Index u addresses Supplies,
    ''' _switchboards and the internal switches alike.
    ''' </summary>
    <Serializable()> _
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM


#Region " REMOVE "


#Region "PARALLEL"


        ''' <summary>
        ''' Drops entry u from its parallel group. For a single-source supply, the supply lists are
        ''' rebuilt without it. Otherwise this board's ParallelSwitches are rebuilt without the
        ''' board at u. A failed conversion or missing entry ends the method in the empty Catch with
        ''' no further change.
        ''' </summary>
        Protected Sub _remove_parallel_switches(u As UInteger)
            Try
                Dim dbA As db = TreeNode
                If TypeOf Supplies(u) Is SingleSourceOM AndAlso TypeOf Supplies(u).TreeNode Is supply Then

                    Dim supplyA As supply = Supplies(u).TreeNode
                    If supplyA.ParallelSourcesCount > 1 OrElse supplyA.ParallelNonIndenticalSourcesCount > 1 Then
                        Dim lists As New List(Of supply)
                        For Each itm In supplyA.ParallelSources
                            If itm Is supplyA Then Continue For
                            lists.Add(itm)
                        Next
                        For Each itm In lists
                            ' Every remaining supply gets the same list instance, so the group
                            ' keeps one shared membership. The removed supply is skipped by both
                            ' loops and is not given the new list.
                            itm.ParallelSources = lists
                        Next

                        Dim listns As New List(Of supply)
                        For Each itm In supplyA.ParallelNonIndenticalSources
                            If itm Is supplyA Then Continue For
                            listns.Add(itm)
                        Next
                        For Each itm In listns
                            itm.ParallelNonIndenticalSources = listns
                        Next

                        Functions._ActiveMain.updatecalcs()
                    End If
                Else

                    ' Only runs when this board has more than one parallel switch and allows
                    ' parallel sources. A board that is not listed is left alone.
                    If dbA.ParallelSwitches.Count > 1 Then
                        Dim switchboard As CircuitOM = _switchboards(u)
                        If dbA.AllowParallelSources Then
                            Dim dbB As db = switchboard.TreeNode
                            If dbA.ParallelSwitches.Contains(dbB) Then
                                Dim lists As New List(Of db)
                                For Each itm In dbA.ParallelSwitches
                                    If itm Is dbB Then Continue For
                                    lists.Add(itm)
                                Next
                                For Each itm In lists
                                    itm.ParallelSwitches = lists
                                Next
                                GeneralDescription(False)
                                Functions._ActiveMain.updatecalcs()
                            End If
                        End If
                    End If
                End If
            Catch ex As System.Exception

            End Try

        End Sub


#End Region ' PARALLEL



        ''' <summary>
        ''' The parallel lists and the bus-bar occupancy read Supplies(u) and _switchboards(u), so
        ''' they run ahead of the pre- and post-removal steps.
        ''' </summary>
        Public Overridable Sub _RemoveSupply(u As UInteger)

            _remove_parallel_switches(u)

            _remove_has_occupied_spare_btssection(u)


            _remove_supply_pre_op(u)
            _remove_supply_post_op()
        End Sub


        Public Sub RemoveSupply(u As UInteger)
            ' The active supply cannot be removed through here; _RemoveSupply itself does no such
            ' check.
            If u = _active_supply_index._val Then
                MessageBox.Show("Please first deactivate the supply (open the switch)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            _RemoveSupply(u)
        End Sub
#End Region ' REMOVE

#Region " NO UNDO OPERATIONS "

        ''' <summary>
        ''' Does nothing when there is no root container or while a db is being copied. _closed is
        ''' set only after the internal switch has closed.
        ''' </summary>
        Public Sub _internal_make_closed(u As UInteger)
            Dim rootC As RootContainer = _obtain_root_container()
            If rootC Is Nothing OrElse rootC._copying_db Then Exit Sub
            _check_undo()
            Internal._make_closed(u)
            _closed._val = True
        End Sub
        ''' <summary>
        ''' Opening can turn into closing. If the active supply has parallel partners, and the
        ''' single source on the next board (or on the previous board when there is no next board)
        ''' lists that supply among its parallel sources, the switch is closed so the group stays
        ''' connected.
        ''' </summary>
        Public Sub _internal_make_open(u As UInteger, folloing_path As Boolean)
            Dim parallelActivated As Boolean = False
            Dim rootC As RootContainer = _obtain_root_container()
            If rootC Is Nothing OrElse rootC._copying_db Then Exit Sub
            _check_undo()
            If TypeOf ActiveSwitchboard.Supply Is SingleSourceOM Then
                Dim supplyA As supply = ActiveSwitchboard.Supply.TreeNode

                If supplyA IsNot Nothing Then
                    If supplyA.ParallelSourcesCount > 1 OrElse supplyA.ParallelNonIndenticalSourcesCount > 1 Then

                        If SwitchboardNext IsNot Nothing Then
                            Dim nexts As SwitchBoardOM = SwitchboardNext
                            If TypeOf (nexts.Group) Is SingleSource Then
                                Dim supplyB As supply = DirectCast(nexts.Group, CircuitOM).TreeNode
                                If supplyB.ParallelSourcesCount > 1 AndAlso supplyB.ParallelSources.Contains(supplyA) Then
                                    ' Conductor redraw is suppressed during the switch change, and
                                    ' the caller's flag value is put back afterwards.
                                    Dim lastval As Boolean = Functions.SkipRaiseDrawConductor
                                    Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    _closed._val = True
                                    Functions.SkipRaiseDrawConductor = lastval
                                    parallelActivated = True
                                End If
                                If supplyB.ParallelNonIndenticalSourcesCount > 1 AndAlso supplyB.ParallelNonIndenticalSources.Contains(supplyA) Then
                                    Dim lastval As Boolean = Functions.SkipRaiseDrawConductor
                                    Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    _closed._val = True
                                    Functions.SkipRaiseDrawConductor = lastval
                                    parallelActivated = True
                                End If
                            End If
                        ElseIf SwitchboardPrevious IsNot Nothing Then
                            Dim previous As SwitchBoardOM = SwitchboardPrevious
                            If TypeOf (previous.Group) Is SingleSource Then
                                Dim supplyB As supply = DirectCast(previous.Group, CircuitOM).TreeNode
                                If supplyB.ParallelSourcesCount > 1 AndAlso supplyB.ParallelSources.Contains(supplyA) Then
                                    Dim lastval As Boolean = Functions.SkipRaiseDrawConductor
                                    Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    _closed._val = True
                                    Functions.SkipRaiseDrawConductor = lastval
                                    parallelActivated = True
                                End If
                                If supplyB.ParallelNonIndenticalSourcesCount > 1 AndAlso supplyB.ParallelNonIndenticalSources.Contains(supplyA) Then
                                    Dim lastval As Boolean = Functions.SkipRaiseDrawConductor
                                    Functions.SkipRaiseDrawConductor = True
                                    Internal._make_closed(u)
                                    _closed._val = True
                                    Functions.SkipRaiseDrawConductor = lastval
                                    parallelActivated = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If


            ' The plain open runs only when no parallel partner forced the switch closed.
            If Not parallelActivated Then
                Dim lastval As Boolean = Functions.SkipRaiseDrawConductor
                Functions.SkipRaiseDrawConductor = True
                Internal._make_open(u)
                _closed._val = False
                Functions.SkipRaiseDrawConductor = lastval
            End If

        End Sub

        ''' <summary>
        ''' u counts the atoms first and then the supplies. With 3 atoms, u = 5 opens internal
        ''' switch 2, so u must be at least Atoms.Length.
        ''' </summary>
        Public Overloads Function Open(u As UInteger) As Boolean
            Return Internal._switch_open(u - Atoms.Length)
        End Function
        Public Overloads Sub MakeClosedAdjusted(u As UInteger, Optional for_parallel As Boolean = False, Optional for_make_orphand As Boolean = False)

            _check_undo()

            ' An immediately coupled section loses its figure before the switch is closed.
            If IsCoupled AndAlso IsImediatedCouplingSection Then
                RemoveFigure()
            End If

            ' Same offset as Open: with 3 atoms, an adjusted u of 4 closes switch 1.
            u = u - Atoms.Length
            MakeClosed(u, for_parallel, for_make_orphand)

        End Sub

        Protected Sub _remove_figure_to_vdgroup()
            _LRemoveItem(Internal, New List(Of Object))
        End Sub
        Protected Sub _add_figure_to_vdgroup()
            _check_undo_vdgroup()
            _RAddItem(Internal, Nothing)
        End Sub
        Protected Sub ConditionalMakeOpen(_other_board As SwitchBoardOM, following_path As Boolean)

            _check_undo()
            ' An index of -1 means no supply is active, so the internal open falls back to switch
            ' 0.
            If _active_supply_index._val <> -1 Then
                MakeOpen(_other_board, following_path)
            Else
                _make_open_internal(_other_board, 0)
            End If

        End Sub
        Protected Sub _remove_to_layout_manager()
            If _layout_manager._val IsNot Nothing Then
                _layout_manager._val._RemoveSwitchboard(_layout_manager_index._val, True)
            End If
        End Sub

        Protected Sub _make_open(_other_board As SwitchBoardOM, following_path As Boolean)
            _check_undo()
            ConditionalMakeOpen(_other_board, following_path)
        End Sub
        Protected Sub _add_to_layout_manager()
            If _layout_manager._val IsNot Nothing Then
                _layout_manager._val._AddSwitchboard(Me, _layout_manager_index._val, False)
            End If
        End Sub

        ''' <summary>
        ''' Moves Source into the layer's document before the figure is re-added and the board is
        ''' registered with the layout manager.
        ''' </summary>
        Public Sub _pre_make_closed_other_op()
            _check_undo()
            Me.Source.Document = Me.Layer(False).Document
            Me.RetainOrientation = True
            _add_figure_to_vdgroup()
            _add_to_layout_manager()
        End Sub
        ''' <summary>
        ''' Activating another supply runs with _no_layer set. If the supply is already active, only
        ''' the orientation lock is released.
        ''' </summary>
        Protected Sub _activate_passage(_supply As SwitchBoardOM)
            _check_undo()
            If _supply IsNot _active_supply._val Then
                _make_active_supply(_supply, -1)
                _no_layer = True
                _activate_supply(_supply, Nothing, Nothing, Nothing)
                _no_layer = False
            Else
                Me.RetainOrientation = False
            End If
        End Sub
        Public Sub _post_make_closed_other_op()
            _replace_supplies(True, False)
            Internal.Update()
            Update()
        End Sub
        ''' <summary>
        ''' Same as _post_make_closed_other_op, but passes True as the second flag for coupled
        ''' boards.
        ''' </summary>
        Public Sub _post_make_closed_other_op_couling_boards()

            _replace_supplies(True, True)
            Internal.Update()
            Update()

        End Sub

        ''' <summary>
        ''' The order matters. Switch u is closed, then every other board's switch is opened at its
        ''' own index, then the parallel supplies or switches are handled. Switch u is closed a
        ''' second time at the end, so it ends closed whatever those steps changed.
        ''' </summary>
        Public Overridable Sub MakeClosedOtherSwitchboard(u As UInteger)
            _check_undo()

            _pre_make_closed_other_op()
            _make_active_supply(_supplies(u), CInt(u))
            _no_layer = True
            _activate_supply(_active_supply._val, _supplies_indices(CInt(u)), CObj(u), Nothing)
            _no_layer = False

            _internal_make_closed(u)

            ' Once this board is closed onto a bus-bar trunking section, that section is no longer
            ' marked as occupied by a switchboard.
            If TypeOf _supplies(u) Is BusBarTrunkingSectionOM Then
                DirectCast(_supplies(u), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
            End If

            For Each itm In Switchboards
                If itm IsNot Me Then
                    ' Each other board is opened at its own position in Switchboards.
                    itm.Internal._make_open_replace(Switchboards.IndexOf(itm))
                End If
            Next
            ' A board fed directly by a supply syncs its parallel supplies. A board that is itself
            ' a switchboard db syncs its parallel switches instead.
            If TypeOf (TreeNode) Is db AndAlso TypeOf (TreeNode.Parent) Is supply Then
                _MakeCloseOpenSwitchForParallelSupplies(False)
            ElseIf TypeOf TreeNode Is db AndAlso DirectCast(TreeNode, db).isSwitchboard Then
                _MakeCloseOpenSwitchForParallelSwitches()
            End If
            _internal_make_closed(u)
            _post_make_closed_other_op()

        End Sub

        ''' <summary>
        ''' Gathers the supplies feeding every coupled board except this one whose side B is
        ''' visible. Each layout entry is visited once, and each supply appears once in the result.
        ''' </summary>
        Public Function getAllSuppliesFromCouplersForParallelSelection() As List(Of supply)
            Dim coupledBoards As New List(Of SwitchBoardOM)
            Dim hasCycle As Boolean = False
            _optain_all_coupled_switchboards(coupledBoards, hasCycle, True)

            Dim usedSuicO As New List(Of CircuitOM)
            Dim parallelsMainSupplies As New List(Of supply)
            Dim debugs As String = ""

            For Each switchboard In coupledBoards
                If switchboard IsNot Me AndAlso switchboard.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then
                    For Each suIC As LayoutOM In switchboard.Switchboards
                        If Not usedSuicO.Contains(suIC) Then
                            usedSuicO.Add(suIC)
                            ' Supplies and Switchboards are index-aligned: the supply at position
                            ' i feeds the board at position i.
                            Dim suicA As LayoutOM = switchboard.Supplies(CUInt(switchboard.Switchboards.IndexOf(suIC)))
                            If TypeOf suicA.TreeNode Is supply AndAlso Not parallelsMainSupplies.Contains(suicA.TreeNode) Then
                                debugs &= suicA.TreeNode.Text & vbCrLf
                                parallelsMainSupplies.Add(suicA.TreeNode)
                            End If

                        End If
                    Next
                End If
            Next

            Return parallelsMainSupplies

        End Function

        ''' <summary>
        ''' Unlike the collectors around it, this check ignores side-B visibility and only skips
        ''' this board.
        ''' </summary>
        Public Function CouplerContainsSwitchBoard(check As SwitchBoardOM) As Boolean
            Dim coupledBoards As New List(Of SwitchBoardOM)
            Dim hasCycle As Boolean = False
            _optain_all_coupled_switchboards(coupledBoards, hasCycle, True)

            Dim usedSuicO As New List(Of CircuitOM)

            For Each switchboard In coupledBoards
                If switchboard IsNot Me AndAlso switchboard.Switchboards.IndexOf(check) >= 0 Then
                    Return True
                End If
            Next

            Return False
        End Function
        ''' <summary>
        ''' Same walk as getAllSuppliesFromCouplersForParallelSelection, but returns the boards' own
        ''' db nodes instead of their supplies.
        ''' </summary>
        Public Function getAllSwitchboardsFromCouplersForParallelSelection() As List(Of db)
            Dim coupledBoards As New List(Of SwitchBoardOM)
            Dim hasCycle As Boolean = False
            _optain_all_coupled_switchboards(coupledBoards, hasCycle, True)

            Dim usedSuicO As New List(Of CircuitOM)
            Dim parallelsMainSupplies As New List(Of db)
            Dim debugs As String = ""

            For Each switchboard In coupledBoards
                If switchboard IsNot Me AndAlso switchboard.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then
                    For Each suIC As LayoutOM In switchboard.Switchboards
                        If Not usedSuicO.Contains(suIC) Then
                            usedSuicO.Add(suIC)

                            If TypeOf suIC.TreeNode Is db AndAlso Not parallelsMainSupplies.Contains(suIC.TreeNode) Then
                                debugs &= suIC.TreeNode.Text & vbCrLf
                                parallelsMainSupplies.Add(suIC.TreeNode)
                            End If

                        End If
                    Next
                End If
            Next

            Return parallelsMainSupplies

        End Function
        ''' <summary>
        ''' Maps each board db to the supply feeding it, limited to supplies in parallelsources.
        ''' This board's own switchboards come first, then those of visible coupled boards.
        ''' doneSupplies keeps a board from being added twice, but Dictionary.Add throws if two
        ''' boards share one db.
        ''' </summary>
        Public Function getParallelDBsToCalc(parallelsources As List(Of supply)) As Dictionary(Of db, supply)
            If TypeOf (Me) Is SwitchBoardOM Then
                Dim swb As SwitchBoardOM = Me
                Dim dbs As New Dictionary(Of db, supply)
                Dim doneSupplies As New List(Of CircuitOM)
                For Each items As SwitchBoardOM In swb.Switchboards
                    If items IsNot swb Then
                        doneSupplies.Add(items)
                        If TypeOf swb.Supplies(swb.Switchboards.IndexOf(items)).TreeNode Is supply AndAlso parallelsources.Contains(DirectCast(swb.Supplies(swb.Switchboards.IndexOf(items)).TreeNode, supply)) Then
                            dbs.Add(items.TreeNode, items.Supplies(swb.Switchboards.IndexOf(items)).TreeNode)
                        End If

                    End If
                Next


                Dim coupledBoards As New List(Of SwitchBoardOM)
                Dim hasCycle As Boolean = False
                _optain_all_coupled_switchboards(coupledBoards, hasCycle, True)

                Dim usedSuicO As New List(Of supply)

                For Each switchboard In coupledBoards
                    If switchboard IsNot Me AndAlso switchboard.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then
                        For Each suIC As LayoutOM In switchboard.Switchboards
                            If TypeOf suIC Is SwitchBoardOM Then
                                With DirectCast(suIC, SwitchBoardOM)
                                    If Not doneSupplies.Contains(suIC) Then
                                        doneSupplies.Add(suIC)


                                        Dim sply As CircuitOM = switchboard.Supplies(CUInt(switchboard.Switchboards.IndexOf(suIC)))
                                        If TypeOf sply.TreeNode Is supply AndAlso Not usedSuicO.Contains(sply.TreeNode) AndAlso parallelsources.Contains(DirectCast(sply.TreeNode, supply)) Then
                                            dbs.Add(.TreeNode, sply.TreeNode)
                                        End If

                                    End If
                                End With
                            End If
                        Next
                    End If
                Next

                Return dbs

            Else
                Return Nothing
            End If
        End Function

#End Region ' NO UNDO OPERATIONS

    End Class

End Namespace
