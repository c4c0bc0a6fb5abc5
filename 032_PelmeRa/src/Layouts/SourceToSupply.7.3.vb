Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Serialize
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Actions
Imports MiviTro.Professional.Utilities
Imports MiviTro.Generics
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports System.Runtime.CompilerServices
Imports MiviTro.Render
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports ElectricalOMCommon
Imports Wintellect.PowerCollections

Namespace Layouts
<Serializable()>
Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM

#Region "Supply Removal"

    ''' <summary>
    ''' Takes supply u out of its parallel group, or takes this board's switch u out of the parallel
    ''' switch group. A single-source supply returns after its own case and never reaches the switch
    ''' case.
    ''' </summary>
    Protected Sub _remove_parallel_switches(u As UInt32)
        Try
            Dim switchboard As db = Me.TreeNode

            If TypeOf (Me.Supplies(u)) Is SingleSourceOM AndAlso TypeOf (Me.Supplies(u).TreeNode) Is supply Then

                Dim sl As supply = Me.Supplies(u).TreeNode

                ' With only one parallel source there is no group to shrink, so nothing changes.
                If sl.ParallelSourcesCount > 1 Then

                    Dim lst As New List(Of supply)
                    For Each s As supply In sl.ParallelSources
                        If s Is sl = False Then
                            lst.Add(s)
                        End If
                    Next

                    ' Each remaining source gets the list of all the others, which keeps the group
                    ' the same from every member's point of view.
                    For Each s In lst
                        s.ParallelSources = lst
                    Next

                    ' Calculations are refreshed because the parallel grouping changed.
                    Functions._ActiveMain.updatecalcs()
                End If

                Return
            End If

            If switchboard.ParallelSwitches.Count > 1 Then
                Dim switch As CircuitOM = Me._switchboards(u)

                ' Parallel switches are left as they are when the board does not allow parallel
                ' sources.
                If switchboard.AllowParallelSources = False Then Return

                Dim switchboarddb = CType(switch.TreeNode, db)

                If switchboard.ParallelSwitches.Contains(switchboarddb) Then
                    Dim lst As New List(Of db)
                    For Each s As db In switchboard.ParallelSwitches
                        If s Is switchboarddb = False Then
                            lst.Add(s)
                        End If
                    Next

                    For Each s In lst
                        s.ParallelSwitches = lst
                    Next

                    ' The description is rebuilt before recalculating because the parallel switch
                    ' set changed.
                    Me.GeneralDescription(False)
                    Functions._ActiveMain.updatecalcs()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The parallel cleanup looks the supply up by index u, so it runs before the removal steps
    ''' that can change what u refers to.
    ''' </summary>
    Public Overridable Sub _RemoveSupply(u As UInt32)
            _remove_parallel_switches(u)
            _remove_has_occupied_spare_btssection(u)
            Me._remove_supply_pre_op(u)
            Me._remove_supply_post_op()


    End Sub
    ''' <summary>
    ''' The active supply cannot be removed while its switch is closed. _RemoveSupply skips this
    ''' check.
    ''' </summary>
    Public Sub RemoveSupply(u As UInt32)
        If u = Me._active_supply_index._val Then
            MessageBox.Show("Please first deactivate the supply (open the switch)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        _RemoveSupply(u)

    End Sub
#End Region

    ''' <summary>
    ''' Does nothing when there is no root container or the root is copying, so a copy records no
    ''' undo and changes no switch state.
    ''' </summary>
    Protected Sub _internal_make_closed(u As UInt32)
        Dim _root = Me._obtain_root_container()
        If _root Is Nothing OrElse _root._copying_db Then Return

        Me._check_undo()

        Me.Internal._make_closed(u)
        Me._closed._val = True

    End Sub

    ''' <summary>
    ''' When following a path this returns at once, so no undo is recorded and the switch state
    ''' stays as it was.
    ''' </summary>
    Protected Sub _internal_make_open(u As UInt32, folloing_path As Boolean)

        If folloing_path Then Return

        Dim _root = Me._obtain_root_container()
        If _root Is Nothing OrElse _root._copying_db Then Return


        Me._check_undo()

        ' The switch stays closed instead of opening when this supply runs in parallel with the
        ' single source feeding the next board. The previous board is checked only when there is
        ' no next board.
        If TypeOf Me.ActiveSwitchboard.Supply Is SingleSourceOM = True Then

            Dim sl As supply = Me.ActiveSwitchboard.Supply.TreeNode
            If sl Is Nothing = False AndAlso sl.ParallelSourcesCount > 0 Then

                If Me.SwitchboardNext Is Nothing = False Then
                    Dim ns As SwitchBoardOM = Me.SwitchboardNext


                    If TypeOf ns.Group Is SingleSource Then
                        Dim sln As supply = CType(ns.Group, CircuitOM).TreeNode
                        If sln.ParallelSourcesCount > 0 AndAlso sln.ParallelSources.Contains(sl) = True Then

                            Me.Internal._make_closed(u)
                            Me._closed._val = True

                            Return
                        End If
                    End If

                ElseIf Me.SwitchboardPrevious Is Nothing = False Then
                    Dim ps As SwitchBoardOM = Me.SwitchboardPrevious


                    If TypeOf ps.Group Is SingleSource Then
                        Dim sln As supply = CType(ps.Group, CircuitOM).TreeNode
                        If sln.ParallelSourcesCount > 0 AndAlso sln.ParallelSources.Contains(sl) = True Then
                            Me.Internal._make_closed(u)
                            Me._closed._val = True

                            Return
                        End If
                    End If

                End If

            End If

        End If


        Me.Internal._make_open(u)
        Me._closed._val = False

    End Sub

    Private Sub _make_open(u As UInteger, folloing_path As Boolean) Implements SwitchBoardOM._internal_make_open
        _internal_make_open(u, folloing_path)
    End Sub


    ''' <summary>
    ''' u counts the atoms first. With 2 atoms, u = 5 opens switch 3.
    ''' </summary>
    Public Function Open(u As UInteger) As Boolean
        Return Me.Internal._switch_open(u - Me.Atoms.Length)
    End Function
    ''' <summary>
    ''' The undo is recorded before the index is shifted by the atom count, as in Open.
    ''' </summary>
    Public Sub MakeClosedAdjusted(u As UInteger,
          Optional for_parallel As Boolean = False,
          Optional for_make_orphand As Boolean = False)
        Me._check_undo()

        u = u - Me.Atoms.Length
        MakeClosed(u, for_parallel, for_make_orphand)
    End Sub

#Region "Graphics"

    Protected Sub _remove_figure_to_vdgroup()
        Me._LRemoveItem(Me.Internal, New List(Of Object))
    End Sub
    Protected Sub _add_figure_to_vdgroup()
        Me._check_undo_vdgroup()

        Me._RAddItem(Me.Internal, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' An active index of -1 means no supply is active, so the switch is opened at index 0 without
    ''' the following-path handling.
    ''' </summary>
    Protected Sub ConditionalMakeOpen(_other_board As SwitchBoardOM, following_path As Boolean)

        Me._check_undo()


        If Me._active_supply_index._val = -1 Then
            Me._make_open_internal(_other_board, 0)
            Return
        End If


        Me.MakeOpen(_other_board, following_path)
        Return

    End Sub

#Region "Switchboard Change"
    Protected Sub _remove_to_layout_manager()
        If Me._layout_manager._val IsNot Nothing Then CType(Me._layout_manager._val, GroupOM)._RemoveSwitchboard(CType(Me._layout_manager_index._val, UInteger), True)
    End Sub
    Protected Sub _make_open(_other_board As SwitchBoardOM, following_path As Boolean)

        Me._check_undo()

        ConditionalMakeOpen(_other_board, following_path)

    End Sub
    Protected Sub _add_to_layout_manager()
        If Me._layout_manager._val IsNot Nothing Then
            CType(Me._layout_manager._val, GroupOM)._AddSwitchboard(Me, CType(Me._layout_manager_index._val, UInteger), False)
        End If

    End Sub

#End Region

#Region "Change of SwitchBoard"

    ''' <summary>
    ''' RetainOrientation is set here. _activate_passage clears it again when the supply does not
    ''' change.
    ''' </summary>
    Public Sub _pre_make_closed_other_op()
        Me._check_undo()

        Me.Source.Document = Me.Layer(False).Document

        Me.RetainOrientation = True

        Me._add_figure_to_vdgroup()
        Me._add_to_layout_manager()

    End Sub


    ''' <summary>
    ''' Activates the passage only when _supply is not already the active supply.
    ''' </summary>
    Protected Sub _activate_passage(_supply As SwitchBoardOM)

        Me._check_undo()

        If Me._active_supply._val IsNot _supply Then


            Me._make_active_supply(_supply, -1)

            ' _no_layer is held True only while the supply is activated.
            Me._no_layer = True
            Me._activate_supply(_supply, Nothing, Nothing, Nothing)
            Me._no_layer = False

        Else
            Me.RetainOrientation = False
        End If


    End Sub

    Public Sub _post_make_closed_other_op()

        Me._replace_supplies(True, False)

        Internal.Update()
        Me.Update()

    End Sub
    Public Sub _post_make_closed_other_op_couling_boards()

        Me._replace_supplies(True, True)

        Internal.Update()
        Me.Update()

    End Sub

    ''' <summary>
    ''' Order matters here. Supply u is made active, then its switch is closed, then every other
    ''' incoming switch is opened, then parallel partners are synchronised, and only then are
    ''' supplies replaced and redrawn.
    ''' </summary>
    Public Overridable Sub MakeClosedOtherSwitchboard(u As UInt32)
        Me._check_undo()

        Me._pre_make_closed_other_op()
        Me._make_active_supply(Me._supplies(u), u)
        ' _no_layer is held True only for the duration of the activation call.
        Me._no_layer = True
        Me._activate_supply(Me._active_supply._val, Me._supplies_indices(u), u, Nothing)
        Me._no_layer = False


        Me._internal_make_closed(u)

        ' The bus bar section is no longer occupied by a switchboard once it feeds this one
        ' directly.
        If TypeOf Me._supplies(u) Is BusBarTrunkingSectionOM Then _
            CType(Me._supplies(u), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False

        For Each sb As CircuitOM In Me.Switchboards
            If sb Is Me = False Then
                sb.Internal._make_open_replace(Me.Switchboards.IndexOf(sb))
            End If
        Next

        ' A switchboard under a supply node syncs parallel supplies. A switchboard node syncs
        ' parallel switches. Any other node syncs neither.
        If (TypeOf (Me.TreeNode) Is db) AndAlso (TypeOf Me.TreeNode.Parent Is supply) Then
            Me._MakeCloseOpenSwitchForParallelSupplies()
        ElseIf (TypeOf (Me.TreeNode) Is db) AndAlso (CType(Me.TreeNode, db).isSwitchboard) Then
            Me._MakeCloseOpenSwitchForParallelSwitches()
        End If

        Me._post_make_closed_other_op()

    End Sub

    ''' <summary>
    ''' Looks only at coupled boards other than this one whose side B is visible. Each switch is
    ''' counted once and each supply once, so the result has no duplicates.
    ''' </summary>
    Public Function getAllSuppliesFromCouplersForParallelSelection() As List(Of supply)

        Dim lst As New List(Of SwitchBoardOM)
        Me._optain_all_coupled_switchboards(lst, False)

        Dim switchlist As New List(Of CircuitOM)

        Dim lstsupply As New List(Of supply)
        Dim ls As LayoutOM
        Dim s As String = ""

        For Each sb As SwitchBoardOM In lst

            If sb Is Me = False Then
                If sb.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then
                    For Each so As LayoutOM In sb.Switchboards
                        If switchlist.Contains(so) = False Then
                            switchlist.Add(so)

                            ls = sb.Supplies(sb.Switchboards.IndexOf(so))

                            If TypeOf (ls.TreeNode) Is supply Then
                                If lstsupply.Contains(ls.TreeNode) = False Then
                                    s = s & CType((ls.TreeNode), supply).Text & vbCrLf
                                    lstsupply.Add(ls.TreeNode)
                                End If
                            End If
                        End If
                    Next

                End If
            End If
        Next

        Return lstsupply

    End Function

    ''' <summary>
    ''' With Nothing, every switch on the coupled boards is opened. Otherwise only switches whose
    ''' supply is in parallelList are force-closed, and the rest are opened.
    ''' </summary>
    Public Sub MakeCloseOpenSwitchForParrallelCouplingSections(parallelList As List(Of supply))

        Dim lst As New List(Of SwitchBoardOM)
        Me._optain_all_coupled_switchboards(lst, False)

        Dim switchlist As New List(Of CircuitOM)

        Dim lstsupply As New List(Of ElectricalOMCommon.Tree.TreeNode)

        Dim ls As LayoutOM
        Dim s As String = ""

        For Each sb As SwitchBoardOM In lst
            If sb Is Me = False Then

                For Each so As LayoutOM In sb.Switchboards
                    If switchlist.Contains(so) = False Then
                        switchlist.Add(so)

                        ls = sb.Supplies(sb.Switchboards.IndexOf(so))

                        s = s & CType((ls.TreeNode), System.Windows.Forms.TreeNode).Text & vbCrLf

                        lstsupply.Add(ls.TreeNode)

                        Dim bs = CType(so, SourceToSupply(Of SourceType, ContainerType))

                        If parallelList Is Nothing Then
                            bs.Internal._make_open_replace(sb.Switchboards.IndexOf(so))
                            bs._closed._val = False
                        Else
                            If TypeOf (ls.TreeNode) Is supply AndAlso parallelList.Contains(ls.TreeNode) Then
                                bs.Internal._force_make_closed(sb.Switchboards.IndexOf(so))
                                bs._closed._val = True
                            Else
                                bs.Internal._make_open_replace(sb.Switchboards.IndexOf(so))
                                bs._closed._val = False
                            End If
                        End If


                    End If
                Next


                ' Each coupled board is refreshed after its switches change, using the coupling
                ' variant of supply replacement.
                Dim bsd As SourceToSupply(Of SourceType, ContainerType) = sb
                bsd._post_make_closed_other_op_couling_boards()

            End If
        Next


    End Sub

    ''' <summary>
    ''' Closes the first switchboard switch of every other supply listed in ParallelSources.
    ''' Supplies offered for parallel but not in that list are left untouched here. The coupling
    ''' sections then follow the same list.
    ''' </summary>
    Public Sub _MakeCloseOpenSwitchForParallelSupplies()

        For Each ps As supply In CType(Me.TreeNode.Parent, supply).getSuppliesForParallel
            If ps Is Me.TreeNode.Parent = False Then
                Dim sb As SwitchBoardOM = ps.ExtendedTag.ListAllSwitchboards(0)
                If sb Is Nothing = False Then
                    Dim supbd = sb.Supplies.IndexOf(ps.ExtendedTag)

                    ' getSuppliesForParallel can hold more than ParallelSources, so membership is
                    ' checked before closing.
                    If CType(Me.TreeNode.Parent, supply).ParallelSources.Contains(ps) = True Then
                        Dim bs = CType(sb, SourceToSupply(Of SourceType, ContainerType))
                        bs._internal_make_closed(supbd)

                    End If

                End If
            End If
        Next

        Me.MakeCloseOpenSwitchForParrallelCouplingSections(CType(Me.TreeNode.Parent, supply).ParallelSources)

    End Sub

    ''' <summary>
    ''' Switches in ParallelSwitches are closed and all other parallel-capable switches are opened.
    ''' Coupling sections are all opened.
    ''' </summary>
    Public Sub _MakeCloseOpenSwitchForParallelSwitches()

        For Each ps As db In CType(Me.TreeNode, db).getSwitchesForParallel
            If ps Is Me.TreeNode = False Then
                Dim sb As SwitchBoardOM = ps.ExtendedTag
                If sb Is Nothing = False Then
                    ' The index is the partner's position in this board's Switchboards.
                    Dim supbd = Me.Switchboards.IndexOf(ps.ExtendedTag)

                    Dim bs = CType(sb, SourceToSupply(Of SourceType, ContainerType))

                    If CType(Me.TreeNode, db).ParallelSwitches.Contains(ps) = True Then
                        bs._internal_make_closed(supbd)
                    Else
                        bs._internal_make_open(supbd, False)
                    End If

                End If
            End If
        Next

        Me.MakeCloseOpenSwitchForParrallelCouplingSections(Nothing)

        Return


    End Sub


#Region "Circulation"

    Protected Sub _coupled_devices_orientation_for_next()

        Me._get_active_next._coupler_devices_reversed_a(False)
        Me._coupler_devices_reversed_b(True)

    End Sub
    Protected Sub _coupled_devices_orientation_for_previous()

        Me._get_active_previous._coupler_devices_reversed_b(False)
        Me._coupler_devices_reversed_a(True)

    End Sub

    Public Overridable Sub MakeClosedForNextSwitchboard()

        Me._check_undo()

        Me._pre_make_closed_other_op()
        Me._coupled_devices_orientation_for_next()
        Me._activate_passage(Me._get_active_next)
        Me._post_make_closed_other_op()

    End Sub
    Public Overridable Sub MakeClosedForPreviousSwitchboard()

        Me._check_undo()

        Me._pre_make_closed_other_op()
        Me._coupled_devices_orientation_for_previous()
        Me._activate_passage(Me._get_active_previous)
        Me._post_make_closed_other_op()

    End Sub

#End Region

    ''' <summary>
    ''' Drops the padding keys for both the given board's slot and this board's own slot. A board
    ''' that is not found, with index -1, is skipped.
    ''' </summary>
    Protected Sub _clear_conductor_paddings_for_change_of_supply(_switchboard As SwitchBoardOM)

        Me._check_undo()

        Dim _index = Me._switchboards.IndexOf(_switchboard)
        Dim _other_index = Me._switchboards.IndexOf(Me)
        If _index <> -1 Then
            Me._conductor_padding.Remove(Me._retrieve_key(Me._layout_manager._val, Me._supplies_indices(_index)))
        End If
        If _other_index <> -1 Then
            Me._conductor_padding.Remove(Me._retrieve_key(Me._layout_manager._val, Me._supplies_indices(_other_index)))
        End If

    End Sub
    Protected Sub _clear_conductor_paddings(_switchboard As SourceToSupply(Of SourceType, ContainerType))

    End Sub

#End Region

    Protected Overrides Sub _add_group_coord_post_op()
        Dim _switchboard = Me._get_active_next

        If _switchboard IsNot Nothing Then
            _switchboard._add_group_coord_below(Nothing)
        End If

    End Sub

#Region "Activation Phase"

    ''' <summary>
    ''' A supply is refused if it already lies downstream, since it would then feed itself, or if
    ''' its first item is orphaned. An empty supply list skips the orphan test.
    ''' </summary>
    Public Function _allowable_activation_internal(_downstream_groups As OrderedSet(Of GroupOM),
                                          _supply As GroupOM) As Boolean
        If _downstream_groups.Contains(_supply) Then Return False

        If _supply.Supply.List.Count > 0 AndAlso
            CType(_supply.Supply.List(0), LayoutOM).Orphaned Then Return False


        Return True

    End Function

    Protected Function _previous_switch_closed() As Boolean
        Dim _switchboard = Me._get_active_previous
        ' The coupling counts as closed when either board is the other's active supply.
        Return (_switchboard.ActiveSupply Is Me) Or (Me.ActiveSupply Is _switchboard)

    End Function
    Protected Function _next_switch_closed()
        Dim _switchboard = Me._get_active_next
        Return (_switchboard.ActiveSupply Is Me) Or (Me.ActiveSupply Is _switchboard)

    End Function

    ''' <summary>
    ''' Walks left through every closed coupling and collects the groups that may not act as supply.
    ''' </summary>
    Public Function _downstream_groups_from_left_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM),
                                                Optional _inclusive As Boolean = True) As OrderedSet(Of GroupOM)

        Dim _switchboard = Me._get_active_previous

        If _inclusive Then
            _downstream_groups.AddMany(Me._downstream_groups_not_eligible_for_supply())
        End If

        If _switchboard IsNot Nothing AndAlso Me._previous_switch_closed Then _switchboard._downstream_groups_from_left_closed(_downstream_groups, True)

    End Function
    Public Function _downstream_groups_from_right_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM),
                                                 Optional _inclusive As Boolean = True) As OrderedSet(Of GroupOM)

        Dim _switchboard = Me._get_active_next

        If _inclusive Then
            _downstream_groups.AddMany(Me._downstream_groups_not_eligible_for_supply())
        End If
        If _switchboard IsNot Nothing AndAlso Me._next_switch_closed Then
            _switchboard._downstream_groups_from_right_closed(_downstream_groups, True)
        End If

    End Function


    ''' <summary>
    ''' Gathers the groups downstream of this board and of every board reached through closed
    ''' couplings on both sides. An index out of range or an empty slot gives False.
    ''' </summary>
    Public Function _allowable_activation(ByVal _u As UInt32) As Boolean

        Dim _downstream_groups = Me._downstream_groups_not_eligible_for_supply()
        Dim _left_sb = Me._get_active_previous
        Dim _right_sb = Me._get_active_next

        If _left_sb IsNot Nothing AndAlso _
           Me._previous_switch_closed Then _
            Me._downstream_groups_from_left_closed(_downstream_groups, True)

        If _right_sb IsNot Nothing AndAlso Me._next_switch_closed Then _
            Me._downstream_groups_from_right_closed(_downstream_groups, True)

        If _u < Me._supplies.Length AndAlso Me._supplies(_u) IsNot Nothing Then Return Me._allowable_activation_internal(_downstream_groups, Me._supplies(_u))
        Return False
    End Function

    ''' <summary>
    ''' Same atom offset as Open. With 2 atoms, u = 4 checks supply 2.
    ''' </summary>
    Public Function _allowable_activation_adjusted(ByVal _u As UInt32) As Boolean
        Return Me._allowable_activation(_u - Me.Atoms.Length)
    End Function

#End Region


End Class
End Namespace
