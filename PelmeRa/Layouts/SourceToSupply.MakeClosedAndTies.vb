' Closes a switchboard's supply switch at a given index, then carries the effect on to coupled
' switchboards, parallel sources and tie ends. MakeClosed takes one of two paths. A board already
' shown in a tree view closes through _internal_make_closed and Regrow. Otherwise it runs device
' care, pre-activation, the pre-op, the close on the other board and the post-op, in that order.
' It then gathers the coupled switchboards, closes or opens their switches to match
' parallel-source or parallel-switch membership, and regrows the boards recorded in tie_exc. The
' tie helpers strip, exchange or mirror incomer devices between the two ends of a tie.
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports DevExpress.Utils.StructuredStorage.Internal.Paths
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports Wintellect.PowerCollections


Namespace Layouts

    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

#Region "Change of supply"

        Protected Sub _clear_conductor_paddings(_switchboard As SourceToSupply(Of SourceType, ContainerType))

        End Sub
#End Region

        ''' <summary>
        ''' After this board's group coordinates are added, the active next switchboard receives the
        ''' same visited list and places its group below this one, so the list carries through the
        ''' whole chain.
        ''' </summary>
        Protected Overrides Sub _add_group_coord_post_op(visited As List(Of Object))
            Dim previous = _get_active_next()
            If previous IsNot Nothing Then
                previous._add_group_coord_below(visited)
            End If
        End Sub

        ''' <summary>
        ''' True only when an active previous board exists, its left switch is not open, and one of
        ''' the two boards is the other's active supply. With no previous board the result is False.
        ''' </summary>
        Protected Function _previous_switch_closed() As Boolean
            Dim _switchboard = _get_active_previous()
            If _switchboard IsNot Nothing AndAlso Not _switchboard._left_switch_open AndAlso (_switchboard.ActiveSupply Is Me OrElse ActiveSupply Is _switchboard) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Same test as _previous_switch_closed, but against the active next board and its right
        ''' switch.
        ''' </summary>
        Protected Function _next_switch_closed()
            Dim _switchboard = _get_active_next()
            If _switchboard IsNot Nothing AndAlso Not _switchboard._right_switch_open AndAlso (_switchboard.ActiveSupply Is Me OrElse ActiveSupply Is _switchboard) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Turns an index that counts the Atoms first into an index for _allowable_activation. With
        ''' three atoms, u = 5 checks activation 2, while u = 2 lies inside the atom range and
        ''' returns False.
        ''' </summary>
        Public Function _allowable_activation_adjusted(_u As UInteger) As Boolean Implements SwitchBoardOM._allowable_activation_adjusted
            If CInt(_u) - Atoms.Length >= 0 Then
                Return _allowable_activation(_u - Atoms.Length)
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' The index u addresses _switchboards, _supplies and _supplies_indices together.
        ''' for_parallel skips copying tree-node properties and following the current.
        ''' for_make_orphand suppresses conductor drawing during the close and skips the
        ''' parallel-source description step. When no switchboard sits at u, only the global flag,
        ''' the undo check and the root-container lookup take effect.
        ''' </summary>
        Public Overridable Sub MakeClosed(u As UInteger, for_parallel As Boolean, Optional for_make_orphand As Boolean = False) Implements SwitchBoardOM.MakeClosed
            GlobalData.UnderOpenCloseSwitch = True
            _check_undo()
            Dim _root_container = _obtain_root_container()
            Dim _guid As Guid
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType)
            _switchboard = _switchboards(u)
            If _switchboard IsNot Nothing Then


                ' For a single-source supply, each supply from getSuppliesForParallel whose
                ' parallel list contains p gets a new empty list. Then every member of p's lists
                ' is given p's own list instance, so those members share one list object with p.
                If TypeOf _supplies(u) Is SingleSourceOM Then

                    Dim p As supply = _supplies(u).TreeNode
                    For Each i In p.getSuppliesForParallel
                        If i.ParallelSources.Contains(p) Then

                            i.ParallelSources = New List(Of supply)
                        End If
                        If i.ParallelNonIndenticalSources.Contains(p) Then

                            i.ParallelNonIndenticalSources = New List(Of supply)
                        End If
                    Next
                    For Each i In p.ParallelSources
                        i.ParallelSources = p.ParallelSources
                    Next
                    For Each i In p.ParallelNonIndenticalSources
                        i.ParallelNonIndenticalSources = p.ParallelNonIndenticalSources
                    Next
                End If
                ' A switchboard already attached to a tree view takes the short path, unless the
                ' close is for a parallel source; every other case runs the full sequence below in
                ' its fixed order.
                If _switchboard.TreeNode IsNot Nothing AndAlso DirectCast(_switchboard.TreeNode, TreeNode).TreeView IsNot Nothing AndAlso Not for_parallel Then


                    _internal_make_closed(u)
                    Regrow()
                Else

                    _btsection_care(_switchboard)
                    _coupling_swb_care(_switchboard)
                    _pre_activation()
                    If Not for_parallel Then

                        copy_treenode_properties()
                    End If
                    ' Keeps the current suppression flag so it can be put back after
                    ' for_make_orphand forces conductor drawing off for the close.
                    Dim _hide_conductor As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                    If for_make_orphand Then
                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                    End If

                    ' Auto spare nodes on a switchboard supply are cleared before the close so the
                    ' post-op starts without them.
                    If TypeOf _supplies(u) Is SwitchBoardOM Then
                        CType(_supplies(u), SwitchBoardOM).ClearAutoSpareNodes()
                    End If
                    _open_close_pre_op(_guid, _root_container, _switchboard)
                    _switchboard.MakeClosedOtherSwitchboard(u)
                    _make_closed_post_op(_switchboard, _supplies(u), _supplies_indices(u), _root_container, _guid)
                    If for_make_orphand Then
                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = _hide_conductor
                    End If

                    If Not for_parallel Then
                        _switchboard._follow_passage_of_current()
                    End If


                    ' Applies when this board's distribution board allows parallel sources, is not
                    ' coupled, and its active switchboard is also a distribution board. In that
                    ' case the general description is rebuilt and spare auto-nodes are reset on
                    ' the active supply; any exception there is caught, so MakeClosed carries on.
                    If TypeOf TreeNode Is DistributionBoard AndAlso CType(TreeNode, DistributionBoard).AllowParallelSources AndAlso Not IsCoupled AndAlso ActiveSwitchboard IsNot Nothing AndAlso TypeOf ActiveSwitchboard.TreeNode Is DistributionBoard AndAlso Not for_make_orphand Then
                        Try
                            ActiveSwitchboard.GeneralDescription()
                            If TypeOf ActiveSwitchboard.ActiveSupply Is SwitchBoardOM Then
                                CType(ActiveSwitchboard.ActiveSupply, SwitchBoardOM).SetSpareAutonodes()
                            End If
                        Catch ex As Exception

                        End Try

                    End If

                End If
                ' Gathers every coupled switchboard for the propagation below. tie_exc records
                ' each coupled board that gets closed as a parallel partner, and only those boards
                ' are regrown at the end.
                Dim allCoupled As New List(Of SwitchBoardOM)
                Dim dummy As Boolean = False
                _optain_all_coupled_switchboards(allCoupled, dummy)
                Dim tie_exc As New Dictionary(Of Object, Boolean)


                ' Runs when the active switchboard is fed by a single source with more than one
                ' identical or non-identical parallel partner. Every other coupled board whose
                ' supply at a matching index is a single source listing p among its parallel
                ' sources is then closed as well. Conductor drawing is suppressed during each of
                ' those closes.
                If ActiveSwitchboard IsNot Nothing AndAlso TypeOf ActiveSwitchboard.Parent Is SingleSourceOM Then
                    Dim p As supply = ActiveSwitchboard.Parent.TreeNode
                    If p IsNot Nothing AndAlso (p.ParallelSourcesCount > 1 OrElse p.ParallelNonIndenticalSourcesCount > 1) Then
                        For Each item In allCoupled
                            If item IsNot ActiveSwitchboard Then

                                For Each Switchboard As SwitchBoardOM In item.Switchboards
                                    If TypeOf Switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                                        Dim nswitchboard = DirectCast(Switchboard, SourceToSupply(Of SourceType, ContainerType))
                                        ' Switchboards and Supplies are read at the same position,
                                        ' so the index found here selects the supply that feeds
                                        ' this switchboard. A switchboard not found in the list is
                                        ' skipped.
                                        Dim index As Integer = item.Switchboards.IndexOf(Switchboard)

                                        If index >= 0 Then
                                            Dim _supply As CircuitOM = item.Supplies(item.Switchboards.IndexOf(Switchboard))

                                            If TypeOf _supply Is SingleSource Then
                                                Dim __supply As supply = _supply.TreeNode

                                                If __supply.ParallelSourcesCount > 1 AndAlso __supply.ParallelSources.Contains(p) Then
                                                    Dim hide_conductor As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True

                                                    Switchboard.Internal._make_closed(index, True)
                                                    ' The closed state is set straight after the
                                                    ' internal close so that the board reports closed
                                                    ' without going through MakeClosed again.
                                                    nswitchboard._closed._val = True
                                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = hide_conductor
                                                    If Not tie_exc.ContainsKey(item) Then
                                                        tie_exc.Add(item, True)
                                                    End If
                                                End If
                                                If __supply.ParallelNonIndenticalSourcesCount > 1 AndAlso __supply.ParallelNonIndenticalSources.Contains(p) Then
                                                    Dim hide_conductor As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                                    Switchboard.Internal._make_closed(index, True)
                                                    nswitchboard._closed._val = True
                                                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = hide_conductor
                                                    If Not tie_exc.ContainsKey(item) Then
                                                        tie_exc.Add(item, True)
                                                    End If
                                                End If
                                            End If

                                        End If
                                    End If
                                Next
                            End If
                        Next
                        ' Merges both parallel lists with identical sources first and no
                        ' duplicates. For example, [A, B] and [B, C] give [A, B, C].
                        Dim allParallel As New List(Of supply)
                        allParallel.AddRange(p.ParallelSources)
                        For Each item In p.ParallelNonIndenticalSources
                            If Not allParallel.Contains(item) Then allParallel.Add(item)
                        Next
                        _show_parallel_through_ties(allParallel)
                    End If

                ElseIf ActiveSwitchboard IsNot Nothing Then
                    Dim c = CType(ActiveSwitchboard.TreeNode, DistributionBoard)._ParallelSwitches
                    If c IsNot Nothing AndAlso c.Count > 1 Then
                        Dim _visited_boards As New List(Of CircuitOM)
                        For Each upper In allCoupled
                            If upper IsNot Me Then
                                For Each item As LayoutOM In upper.Switchboards
                                    If Not _visited_boards.Contains(item) Then
                                        _visited_boards.Add(item)
                                        Dim internal = item
                                        If TypeOf item Is SourceToSupply(Of SourceType, ContainerType) Then
                                            Dim i = CType(item, SourceToSupply(Of SourceType, ContainerType))
                                            If c.Contains(CType(CType(internal, CircuitOM).TreeNode, DistributionBoard)) Then
                                                If i.ActiveSwitchboard IsNot Nothing AndAlso DirectCast(i.ActiveSwitchboard.TreeNode, TreeNode).TreeView IsNot Nothing Then
                                                    Dim index = upper.Switchboards.IndexOf(item)
                                                    i.Internal._make_closed(index, True)
                                                    i._closed._val = True

                                                End If

                                            Else
                                                Dim index = upper.Switchboards.IndexOf(item)
                                                i.Internal._make_open_replace(index)
                                                i._closed._val = False
                                            End If
                                        End If
                                    End If

                                Next

                            End If
                        Next
                    End If
                End If
                ' Only coupled boards closed as parallel partners are regrown, and this board is
                ' skipped.
                For Each item In allCoupled
                    If item IsNot Me AndAlso tie_exc.ContainsKey(item) Then
                        item.Regrow()
                    End If
                Next
            End If

            ' Cleared once all propagation has finished, including when no switchboard was found
            ' at u.
            GlobalData.UnderOpenCloseSwitch = False

        End Sub
        ''' <summary>
        ''' Turns off all six incomer-device flags on this board's distribution board. Nothing
        ''' happens when the tree node is not a distribution board.
        ''' </summary>
        Public Sub _tie_strip_devices()
            Dim d = TryCast(TreeNode, DistributionBoard)
            If d IsNot Nothing Then
                d._use_rcd = False
                d._useCPD = False
                d._useIncomerEarth = False
                d._useIncomerSC = False
                d._use_isolating_switch = False
                d._useIncomerSPD = False
            End If
        End Sub
        ''' <summary>
        ''' Exchanges coupling devices between the previously fed board and this one. The exchange
        ''' only happens when both are distribution boards and are different objects.
        ''' </summary>
        Public Sub _tie_take_from(_previously_fed As SwitchBoardOM)
            Dim d = TryCast(_previously_fed.TreeNode, DistributionBoard)
            Dim o = TryCast(TreeNode, DistributionBoard)
            If d IsNot Nothing AndAlso o IsNot Nothing AndAlso d IsNot o Then
                _exchange_couple_switchboard_devices(d, o)
            End If
        End Sub
        ''' <summary>
        ''' Copies the supply-side devices from this board into the active switchboard and then
        ''' refreshes its incomer devices. ActiveSwitchboard must be set before this is called.
        ''' </summary>
        Public Sub _tie_redraw_devices()
            Dim d = ActiveSwitchboard
            d.CopySupplySideDevices(Me)
            d.refreshIncomerDevices()
        End Sub
        ''' <summary>
        ''' Mirrors a feeding device across a tie when the node belongs to the tie's fed end; the
        ''' fed end's device settings are copied into the incomer of the other end. _cpd selects the
        ''' short-circuit protection fields, otherwise the RCD and earth fields are used. Returns
        ''' False if there is no root container, no switchboard on the node, no tie, a node that is
        ''' not the fed end, or an end that is not a distribution board.
        ''' </summary>
        Protected Function _show_tie_feeding_device(node As element, _cpd As Boolean) As Boolean Implements SwitchBoardOM._show_tie_feeding_device
            Dim _root_container = _obtain_root_container()
            Dim _switchboard = TryCast(CType(node, ElectricalOMCommon.Tree.TreeNode)?.Tag, SwitchBoardOM)
            Dim _tie = If(_root_container Is Nothing OrElse _switchboard Is Nothing, Nothing, _root_container.TieOfSlot(_switchboard))
            If _tie Is Nothing OrElse _tie.FedEnd IsNot _switchboard Then Return False
            Dim _target_element = TryCast(node, DistributionBoard)
            Dim _other_end = _tie.OtherEnd(_switchboard)
            Dim _other_element = TryCast(_other_end.TreeNode, DistributionBoard)
            If _target_element Is Nothing OrElse _other_element Is Nothing Then Return False
            ' The other end is recorded for undo before any of its fields change, so the copy
            ' below can be reverted.
            _root_container._record_tie_end_for_undo(_other_element)
            If _cpd Then
                _other_element._useIncomerSC = _target_element.useCPD
                _other_element._PDSCIncomerId = _target_element._PDSCId
                _other_element._DeviceSettingsIncomer = DeviceIn.CopySettings(_target_element.DeviceInSC, _target_element._DeviceSettings, False)
            Else
                _other_element._useIncomerEarth = _target_element.use_rcd
                _other_element._RCDIncomerId = _target_element._RCDId
                _other_element._IncomerInn_RCD = _target_element.Inn_RCD
                _other_element._IncomerRCDAdjustableSec = _target_element.RCDAdjustableSec
            End If

            ' The other end's incomer devices are refreshed and its board regrown so that the
            ' copied settings show there.
            _other_end.ActiveSwitchboard.refreshIncomerDevices()
            _other_end.ActiveSwitchboard.Regrow()

            Return True
        End Function

    End Class
End Namespace
