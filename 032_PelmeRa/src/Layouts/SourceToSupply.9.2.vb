Imports System.Security
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports System.Runtime.Serialization
Imports MiviTro.Serialize
Imports ElectricalOM
Imports ElectricalOMCommon
Imports PelmeRa.Connections
Imports PelmeRa.Layouts
Imports MiviTro.Generics
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections

Namespace Layouts
    ''' <summary>
    ''' A switchboard layout whose coupler and source switches open and close between coupled
    ''' switchboards when supplies run in parallel.
    ''' </summary>
    <Serializable()> _
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        ''' <summary>
        ''' Returns each supply that feeds a board of the coupled switchboards, other than this one.
        ''' Boards whose side B is hidden are skipped, and each board and each supply is taken once.
        ''' </summary>
        Public Function getAllSuppliesFromCouplersForParallelSelection() As List(Of supply)

            Dim allsw As New List(Of SwitchBoardOM)
            Dim complt = False
            _optain_all_coupled_switchboards(allsw, complt)
            Dim processedCircuits As New List(Of CircuitOM)
            Dim processedSupplies As New List(Of supply)

            Dim comment As String = ""

            For Each sw In allsw
                If sw Is Me Then Continue For
                ' Only boards whose side B is shown take part.
                If Not sw.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then Continue For
                For Each Sswitchboard As LayoutOM In sw.Switchboards
                    If Not processedCircuits.Contains(Sswitchboard) Then
                        processedCircuits.Add(Sswitchboard)
                        ' Supplies and Switchboards run in step, so the supply at a board's index
                        ' in Switchboards is the one that feeds that board.
                        Dim supplyElement = sw.Supplies.Item(sw.Switchboards.IndexOf(Sswitchboard))
                        'check to see if its a source connected to a switchboard
                        If TypeOf supplyElement.TreeNode Is supply AndAlso Not processedSupplies.Contains(supplyElement.TreeNode) Then
                            comment &= supplyElement.TreeNode.Text & vbCrLf
                            processedSupplies.Add(supplyElement.TreeNode)
                        End If
                    End If
                Next
            Next
            Return processedSupplies
        End Function

        ''' <summary>
        ''' Maps each db fed by one of parallelsources to its supply. This board's own boards come
        ''' first, then those of the coupled switchboards whose side B is visible.
        ''' </summary>
        Public Function getParallelDBsToCalc(parallelsources As List(Of supply)) As Dictionary(Of db, supply) Implements SwitchBoardOM.getParallelDBsToCalc


            If Not TypeOf Me Is SwitchBoardOM Then Return Nothing
            Dim Me_I As SwitchBoardOM = Me
            Dim parallelsfed As New Dictionary(Of db, supply)
            Dim processedcircuits As New List(Of CircuitOM)
            For Each switchboard As SwitchBoardOM In Me_I.Switchboards
                If switchboard Is Me_I Then Continue For
                processedcircuits.Add(switchboard)
                'check to see if its a source connected to a switchboard
                If TypeOf Me_I.Supplies.Item(Me_I.Switchboards.IndexOf(switchboard)).TreeNode Is supply Then
                    If parallelsources.Contains(Me_I.Supplies.Item(Me_I.Switchboards.IndexOf(switchboard)).TreeNode) Then
                        parallelsfed.Add(switchboard.TreeNode, switchboard.Supplies.Item(Me_I.Switchboards.IndexOf(switchboard)).TreeNode)
                    End If
                End If
            Next
            'next we will also have to get all other switchboard along thsi subwell that are getting a parallel from one of the sources 
            Dim allsw As New List(Of SwitchBoardOM)
            Dim complt = False
            _optain_all_coupled_switchboards(allsw, complt)
            Dim Allsupplies As New List(Of supply)
            Dim comments As String = ""

            For Each sw In allsw
                If sw Is Me Then Continue For
                If Not sw.Internal._side_b_visible = vdFigure.VisibilityEnum.Visible Then Continue For
                For Each switchboard As LayoutOM In sw.Switchboards
                    If TypeOf switchboard Is SwitchBoardOM Then
                        Dim cswitchboard As SwitchBoardOM = switchboard
                        ' This also skips boards already added from this board's own list in the
                        ' first loop, since Dictionary.Add throws on a key that is already there.
                        If processedcircuits.Contains(switchboard) Then Continue For
                        processedcircuits.Add(switchboard)
                        Dim supplyElement = sw.Supplies.Item(sw.Switchboards.IndexOf(switchboard))
                        'check to see if its a source connected to a switchboard
                        If TypeOf supplyElement.TreeNode Is supply AndAlso Not Allsupplies.Contains(supplyElement.TreeNode) Then

                            If parallelsources.Contains(supplyElement.TreeNode) Then
                                parallelsfed.Add(cswitchboard.TreeNode, supplyElement.TreeNode)
                            End If

                        End If
                    End If
                Next
            Next

            Return parallelsfed
        End Function

        ''' <summary>
        ''' With Nothing, every coupler switch on the coupled switchboards is opened. With a list,
        ''' switches fed by a listed supply are closed and all the others are opened. _closed is
        ''' kept in step with each switch.
        ''' </summary>
        Public Sub MakeCloseOpenSwitchForParrallelCouplingSections(parallelList As List(Of supply)) Implements SwitchBoardOM.MakeCloseOpenSwitchForParrallelCouplingSections
            Dim allsw As New List(Of SwitchBoardOM)
            Dim complt = False
            _optain_all_coupled_switchboards(allsw, complt)
            Dim processedCircuits As New List(Of CircuitOM)
            Dim processedSupplies As New List(Of ElectricalOMCommon.Tree.TreeNode)
            Dim comment As String = ""
            For Each sw In allsw
                If sw Is Me Then Continue For

                For Each Sswitchboard As LayoutOM In sw.Switchboards
                    If Not processedCircuits.Contains(Sswitchboard) Then
                        processedCircuits.Add(Sswitchboard)
                        Dim supplyElement = sw.Supplies.Item(sw.Switchboards.IndexOf(Sswitchboard))
                        comment &= supplyElement.TreeNode.Text & vbCrLf
                        processedSupplies.Add(supplyElement.TreeNode)
                        If TypeOf Sswitchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                            Dim tswitchboard As SourceToSupply(Of SourceType, ContainerType) = Sswitchboard

                            If parallelList Is Nothing Then
                                tswitchboard.Internal._make_open_replace(sw.Switchboards.IndexOf(Sswitchboard))
                                tswitchboard._closed._val = False
                            Else
                                If TypeOf supplyElement.TreeNode Is supply AndAlso parallelList.Contains(supplyElement.TreeNode) Then

                                    ' If there is no active switchboard, or its tree node is not
                                    ' in a tree view, the switch is left as it is rather than
                                    ' opened.
                                    If tswitchboard.ActiveSwitchboard IsNot Nothing AndAlso tswitchboard.ActiveSwitchboard.TreeNode.TreeView IsNot Nothing Then
                                        tswitchboard.Internal._force_make_closed(sw.Switchboards.IndexOf(Sswitchboard))
                                        tswitchboard._closed._val = True
                                    End If

                                Else
                                    tswitchboard.Internal._make_open_replace(sw.Switchboards.IndexOf(Sswitchboard))
                                    tswitchboard._closed._val = False

                                End If

                            End If


                        End If
                    End If
                Next
                If TypeOf sw Is SourceToSupply(Of SourceType, ContainerType) Then
                    Dim ssw As SourceToSupply(Of SourceType, ContainerType) = sw
                End If
            Next

        End Sub


        Public Sub _MakeCloseSwitchForParallelSuppliesNonIdentical(list As List(Of supply))
            ' Every non-identical parallel switch here and on the neighbouring boards is opened
            ' first, so that only the ones fed from the list end up closed.
            _MakeOpenSwitchForParallelSuppliesNonIdentical()

            'next active the circuit that is supply by the parallel supply
            For Each switchboard As SwitchBoardOM In Switchboards
                If switchboard Is Me Then Continue For
                If TypeOf switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                    Dim ssource As SourceToSupply(Of SourceType, ContainerType) = switchboard
                    Dim supply = switchboard.Supplies.Item(switchboard.Switchboards.IndexOf(switchboard))
                    If list.Contains(supply.TreeNode) Then
                        ssource._internal_make_closed(switchboard.Switchboards.IndexOf(switchboard))
                    End If
                End If
            Next

            'next we will also have to get all other switchboard along thsi subwell that are getting a parallel from one of the sources 
            Dim allsw As New List(Of SwitchBoardOM)
            Dim complt = False
            _optain_all_coupled_switchboards(allsw, complt)

            For Each sw In allsw
                If sw Is Me Then Continue For
                For Each Sswitchboard As CircuitOM In sw.Supplies
                    For Each item In list
                        ' A listed supply matches a board's supply when the tree node's Tag is
                        ' that circuit.
                        If CType(item, ElectricalOMCommon.Tree.TreeNode).Tag Is Sswitchboard Then
                            If TypeOf sw Is SourceToSupply(Of SourceType, ContainerType) Then
                                Dim tswitchboard As SourceToSupply(Of SourceType, ContainerType) = sw
                                ' Each match runs post-close, regrow and layout straight away, so
                                ' a board that matches several items goes through them more than
                                ' once.
                                tswitchboard._internal_make_closed(sw.Supplies.IndexOf(Sswitchboard))
                                tswitchboard._post_make_closed_other_op()
                                tswitchboard.Regrow()
                                tswitchboard.RaiseNeedLayout()
                                tswitchboard._RunLayout(True)
                            End If
                        End If
                    Next
                Next
            Next

        End Sub
        ''' <summary>
        ''' Opens the source switches on this board and on the next and previous boards.
        ''' </summary>
        Public Sub _MakeOpenSwitchForParallelSuppliesNonIdentical()
            'make all switch open that are parallel sources not identical
            'we done here in the next switchboard order to avoid the orphane lines here
            For Each switchboard As SwitchBoardOM In Switchboards
                If switchboard Is Me Then Continue For

                If TypeOf switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                    Dim ssource As SourceToSupply(Of SourceType, ContainerType) = switchboard
                    ssource._internal_make_open(switchboard.Switchboards.IndexOf(switchboard), False)
                End If
            Next
            If SwitchboardNext IsNot Nothing Then
                For Each switchboard As SwitchBoardOM In CType(SwitchboardNext, SwitchBoardOM).Switchboards
                    If switchboard Is Me Then Continue For

                    If TypeOf switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                        Dim ssource As SourceToSupply(Of SourceType, ContainerType) = switchboard
                        ssource._internal_make_open(switchboard.Switchboards.IndexOf(switchboard), False)
                    End If
                Next
            End If

            If SwitchboardPrevious IsNot Nothing Then
                For Each switchboard As SwitchBoardOM In CType(SwitchboardPrevious, SwitchBoardOM).Switchboards
                    If switchboard Is Me Then Continue For

                    If TypeOf switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                        Dim ssource As SourceToSupply(Of SourceType, ContainerType) = switchboard
                        ssource._internal_make_open(switchboard.Switchboards.IndexOf(switchboard), False)
                    End If
                Next
            End If

        End Sub
        ''' <summary>
        ''' Closes the switches for sources listed in the parent supply's ParallelSources or
        ''' ParallelNonIndenticalSources. Other sources are opened only when forceOpen is set.
        ''' TreeNode.Parent must be a supply, or the cast throws.
        ''' </summary>
        Public Sub _MakeCloseOpenSwitchForParallelSupplies(Optional forceOpen As Boolean = False)

            'first active the swith that has to close for the parallel sources in our loop
            For Each source In CType(TreeNode.Parent, supply).getSuppliesForParallel
                If source Is TreeNode.Parent Then Continue For
                ' The first board from ListAllSwitchboards is taken as the one holding this
                ' source, and the source's index in its Supplies picks the switch.
                Dim switchboardissupply As SwitchBoardOM = source.ExtendedTag.ListAllSwitchboards(0)
                If switchboardissupply IsNot Nothing Then
                    Dim iii = switchboardissupply.Supplies.IndexOf(source.ExtendedTag)
                    If CType(TreeNode.Parent, supply).ParallelSources.Contains(source) OrElse CType(TreeNode.Parent, supply).ParallelNonIndenticalSources.Contains(source) Then
                        If TypeOf switchboardissupply Is SourceToSupply(Of SourceType, ContainerType) Then
                            Dim tswitchboardissupply As SourceToSupply(Of SourceType, ContainerType) = switchboardissupply
                            tswitchboardissupply._internal_make_closed(iii)
                        End If
                    Else
                        If forceOpen Then
                            If TypeOf switchboardissupply Is SourceToSupply(Of SourceType, ContainerType) Then
                                Dim tswitchboardissupply As SourceToSupply(Of SourceType, ContainerType) = switchboardissupply
                                tswitchboardissupply._internal_make_open(iii, False)
                            End If
                        End If
                    End If
                End If
            Next
            Dim list As New List(Of supply)
            list.AddRange(CType(TreeNode.Parent, supply).ParallelSources.ToArray())
            list.AddRange(CType(TreeNode.Parent, supply).ParallelNonIndenticalSources.ToArray())
            ' Both lists are combined so that coupling sections fed by either kind of parallel
            ' source are closed.
            MakeCloseOpenSwitchForParrallelCouplingSections(list)

        End Sub

        ''' <summary>
        ''' Closes the switches named in this db's ParallelSwitches and opens the rest, then opens
        ''' every coupler section switch. TreeNode must be a db.
        ''' </summary>
        Public Sub _MakeCloseOpenSwitchForParallelSwitches() Implements SwitchBoardOM.MakeCloseOpenSwitchForParallelSwitches

            'first active the swith that has to close for the parallel sources in our loop
            For Each source In CType(Me.TreeNode, db).getSwitchesForParallel
                If source Is Me.TreeNode Then Continue For
                Dim switchboardissupply As SwitchBoardOM = CType(source.ExtendedTag, SwitchBoardOM)
                If switchboardissupply IsNot Nothing Then
                    Dim iii = Switchboards.IndexOf(source.ExtendedTag)
                    If TypeOf switchboardissupply Is SourceToSupply(Of SourceType, ContainerType) Then
                        Dim tswitchboardissupply As SourceToSupply(Of SourceType, ContainerType) = switchboardissupply
                        If CType(Me.TreeNode, db).ParallelSwitches.Contains(source) Then
                            tswitchboardissupply._internal_make_closed(iii)
                        Else
                            tswitchboardissupply._internal_make_open(iii, False)
                        End If
                    End If
                End If
            Next
            MakeCloseOpenSwitchForParrallelCouplingSections(Nothing)

        End Sub

        ''' <summary>
        ''' Side A of the next board is set not reversed and side B of this board reversed, before
        ''' the passage is activated.
        ''' </summary>
        Protected Sub _coupled_devices_orientation_for_next()
            _get_active_next()._coupler_devices_reversed_a(False)
            _coupler_devices_reversed_b(True)
        End Sub

        Protected Sub _coupled_devices_orientation_for_previous()
            _get_active_previous()._coupler_devices_reversed_b(False)
            _coupler_devices_reversed_a(True)
        End Sub

        ''' <summary>
        ''' Orientation must be set before _activate_passage, and the pre and post steps must
        ''' surround both.
        ''' </summary>
        Public Overridable Sub MakeClosedForNextSwitchboard()
            _check_undo()
            _pre_make_closed_other_op()
            _coupled_devices_orientation_for_next()
            _activate_passage(_get_active_next())
            _post_make_closed_other_op()
        End Sub

        Public Overridable Sub MakeClosedForPreviousSwitchboard()
            _check_undo()
            _pre_make_closed_other_op()
            _coupled_devices_orientation_for_previous()
            _activate_passage(_get_active_previous())
            _post_make_closed_other_op()
        End Sub

        ''' <summary>
        ''' Removes the padding keyed by the layout manager and the supply index, both for the given
        ''' board and for this board. A board that is not in _switchboards is skipped.
        ''' </summary>
        Protected Sub _clear_conductor_paddings_for_change_of_supply(_switchboard As SwitchBoardOM)
            _check_undo()

            Dim index_in_switchboards = _switchboards.IndexOf(_switchboard)
            Dim me_index_in_switchboards = _switchboards.IndexOf(Me)
            If index_in_switchboards <> -1 Then
                _conductor_padding.Remove(_retrieve_key(_layout_manager._val, _supplies_indices.Item(index_in_switchboards)))
            End If

            If me_index_in_switchboards <> -1 Then
                _conductor_padding.Remove(_retrieve_key(_layout_manager._val, _supplies_indices.Item(me_index_in_switchboards)))
            End If
        End Sub


        Protected Sub _clear_conductor_paddings(_switchboard As SourceToSupply(Of SourceType, ContainerType))

        End Sub
        Protected Overrides Sub _add_group_coord_post_op()
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next Is Nothing Then Exit Sub
            CType(_next, GroupOM)._add_group_coord_below()
        End Sub


        ''' <summary>
        ''' Activation is refused when the supply is already downstream, which would feed a loop,
        ''' when it has no supply of its own, or when its supply's first element is orphaned. An
        ''' empty list does not count as orphaned.
        ''' </summary>
        Public Function _allowable_activation_internal(ByVal _downstream_groups As OrderedSet(Of GroupOM), ByVal _supply As GroupOM) As Boolean

            If _downstream_groups.Contains(_supply) Then Return False
            If _supply.Supply Is Nothing Then Return False
            If CType(_supply.Supply, GroupOM).List.Count() > 0 AndAlso CType(CType(_supply.Supply, GroupOM).List.Item(0), LayoutOM).Orphaned Then Return False

            Return True

        End Function

        ''' <summary>
        ''' The switch counts as closed if either board is the other's active supply. Or evaluates
        ''' both sides, so _previous must not be Nothing, and callers check this first.
        ''' </summary>
        Protected Function _previous_switch_closed() As Boolean
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Return _previous.ActiveSupply Is Me Or ActiveSupply Is _previous

        End Function

        Protected Function _next_switch_closed() As Object
            Dim _next As SwitchBoardOM = _get_active_next()
            Return _next.ActiveSupply Is Me Or ActiveSupply Is _next

        End Function

        ''' <summary>
        ''' Walks to the previous board while the switch between them is closed and adds each
        ''' board's ineligible groups to the shared set passed ByRef.
        ''' </summary>
        Public Function _downstream_groups_from_left_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), _
                                                            Optional ByVal _inclusive As Boolean = True) As OrderedSet(Of GroupOM)
            Dim _ret As OrderedSet(Of GroupOM)
            Dim _previous As SwitchBoardOM = _get_active_previous()

            If _inclusive Then _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply())
            If _previous IsNot Nothing AndAlso _previous_switch_closed() Then _previous._downstream_groups_from_left_closed(_downstream_groups, True)


            Return _ret
        End Function

        ''' <summary>
        ''' Same walk as the left side, going towards the next boards.
        ''' </summary>
        Public Function _downstream_groups_from_right_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), _
                                                             Optional ByVal _inclusive As Boolean = True) As OrderedSet(Of GroupOM)
            Dim _ret As OrderedSet(Of GroupOM)
            Dim _next As SwitchBoardOM = _get_active_next()

            If _inclusive Then _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply())

            If _next IsNot Nothing AndAlso _next_switch_closed() Then _next._downstream_groups_from_right_closed(_downstream_groups, True)

            Return _ret
        End Function


        ''' <summary>
        ''' Combines this board's ineligible groups with those reached through closed switches on
        ''' either side. A _u outside _supplies or an empty slot gives False.
        ''' </summary>
        Public Function _allowable_activation(_u As UInteger) As Boolean
            Dim _downstream_groups As OrderedSet(Of GroupOM) = _downstream_groups_not_eligible_for_supply()
            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _next As SwitchBoardOM = _get_active_next()
            If _previous IsNot Nothing AndAlso _previous_switch_closed() Then _downstream_groups_from_left_closed(_downstream_groups, True)
            If _next IsNot Nothing AndAlso _next_switch_closed() Then _downstream_groups_from_right_closed(_downstream_groups, True)
            If _u < _supplies.Length AndAlso _supplies.Item(_u) IsNot Nothing Then
                Return _allowable_activation_internal(_downstream_groups, _supplies.Item(_u))
            End If

            Return False

        End Function

        ''' <summary>
        ''' _u counts atoms first and supplies after, so with 3 atoms a _u of 5 checks supply 2, and
        ''' any _u below 3 returns False. The signed test keeps the result from going negative
        ''' before it becomes a UInteger again.
        ''' </summary>
        Public Function _allowable_activation_adjusted(ByVal _u As UInteger) As Boolean
            If CInt(_u) - Atoms.Length >= 0 Then
                Return _allowable_activation(_u - Atoms.Length)
            End If
            Return False
        End Function

        ''' <summary>
        ''' Finishes a change of supply started by _open_close_pre_op. Elements move and the figure
        ''' is added before layout is turned back on, and the changing-supply flags are cleared only
        ''' after that.
        ''' </summary>
        Public Sub _make_closed_post_op(_switchboard As SourceToSupply(Of SourceType, ContainerType), _supply As LayoutOM, _from_index As Integer, _root_container As RootContainer, _guid As Guid)
            _check_undo()
            MoveElements(_switchboard)

            _clear_conductor_paddings(_switchboard)
            _switchboard._fill_extensions_container()
            _switchboard.AddFigure()
            _root_container.EnableLayout(_guid)

            _changing_supply = False
            _switchboard.ChangingSupply = False
            _switchboard._add_group_coord_below()
            ' When the root container tracks this board, its layer item passes to the new board
            ' and the old supply container is collapsed. Otherwise the central switchboard is laid
            ' out again.
            If _root_container._contains_key(Me) Then
                _root_container._recreate_layers_item(Me, _switchboard)
                If _from_index <> -1 Then
                    _supply.CollapseContainer(_from_index)
                End If
            Else

                'Am using this to solve issues with sources connected through the couplers
                Dim central_switchboard = _switchboard._obtain_central_switchboard
                central_switchboard.Update()
                If central_switchboard.LayoutManager IsNot Nothing Then central_switchboard.LayoutManager._SendForLayout(central_switchboard)

            End If
        End Sub

        ''' <summary>
        ''' Sets the changing-supply flags and turns off layout before any figure is removed, so the
        ''' steps in between do not start a layout. The guid returned ByRef must be passed to
        ''' _make_closed_post_op, which turns layout back on.
        ''' </summary>
        Public Sub _open_close_pre_op(ByRef _guid As Guid, _
                                      _root_container As RootContainer, _
                             _switchboard As SourceToSupply(Of SourceType, ContainerType), Optional ByVal forParallel As Boolean = False, _
                            Optional ByVal following_path As Boolean = False)
            _check_undo()
            _changing_supply = True
            _switchboard._changing_supply = True
            _switchboard._Layer = Layer(False)
            ' Layout stays off until EnableLayout is called with this same guid.
            _guid = _root_container.DisableLayout()
            _replace_all_conductor_paddings(_switchboard)
            ' The new board takes this board's db and shared objects while this board's figure
            ' still exists, before RemoveFigure below.
            _switchboard._mirror_db(Me)
            _switchboard._point_to_same_objects(Me)
            _switchboard.__active_switchboard = False
            _switchboard.Floating = True
            _remove_to_layout_manager()
            _remove_figure_to_vdgroup()
            RemoveFigure()
            _make_open(_switchboard, following_path)
            _switchboard._move_nodes(TreeNode)

        End Sub


    End Class

End Namespace
