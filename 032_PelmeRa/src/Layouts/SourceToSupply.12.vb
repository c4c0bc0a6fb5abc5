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

    <Serializable>
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable
        ''' <summary>
        ''' The orientation of coupled devices must be set before the passage is activated toward
        ''' the active previous board.
        ''' </summary>
        Public Overridable Sub MakeClosedForPreviousSwitchboard()
            _check_undo()
            _pre_make_closed_other_op()
            _coupled_devices_orientation_for_previous()
            _activate_passage(_get_active_previous)
            _post_make_closed_other_op()
        End Sub

#Region "Change of supply"
        ''' <summary>
        ''' Padding entries are removed for both the given board and this one. A board that is not
        ''' in _switchboards has index -1 and is skipped.
        ''' </summary>
        Protected Sub _clear_conductor_paddings_for_change_of_supply(_switchboard As SwitchBoardOM)
            _check_undo()
            Dim i = _switchboards.IndexOf(_switchboard)
            Dim i2 = _switchboards.IndexOf(Me)
            If i <> -1 Then
                _conductor_padding.Remove(_retrieve_key(_layout_manager._val, _supplies_indices(i)))
            End If
            If i2 <> -1 Then
                _conductor_padding.Remove(_retrieve_key(_layout_manager._val, _supplies_indices(i2)))
            End If

        End Sub

        Protected Sub _clear_conductor_paddings(_switchboard As SourceToSupply(Of SourceType, ContainerType))

        End Sub
#End Region

        ''' <summary>
        ''' The variable holds the active next board, and group coordinates continue below it.
        ''' </summary>
        Protected Overrides Sub _add_group_coord_post_op(visited As List(Of Object))
            Dim previous = _get_active_next()
            If previous IsNot Nothing Then
                previous._add_group_coord_below(visited)
            End If
        End Sub
        ''' <summary>
        ''' A supply is refused when it already lies downstream of this board or has no Supply. It
        ''' is also refused when the first layout of its supply is orphaned, and an empty list
        ''' passes that test.
        ''' </summary>
        Public Function _allowable_activation_internal(_downstream_groups As OrderedSet(Of GroupOM), _supply As GroupOM) As Boolean

            If _downstream_groups.Contains(_supply) Then
                Return False
            ElseIf _supply.Supply Is Nothing Then
                ' DirectCast throws InvalidCastException if Supply is not a GroupOM.
                Return False
            ElseIf DirectCast(_supply.Supply, GroupOM).List.Count() > 0 AndAlso DirectCast(DirectCast(_supply.Supply, GroupOM).List(0), LayoutOM).Orphaned Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' This counts as closed only if the previous board's left switch is not open and one of
        ''' the two boards is the other's active supply.
        ''' </summary>
        Protected Function _previous_switch_closed() As Boolean
            Dim _switchboard = _get_active_previous()
            If _switchboard IsNot Nothing AndAlso Not _switchboard._left_switch_open AndAlso (_switchboard.ActiveSupply Is Me OrElse ActiveSupply Is _switchboard) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' This mirrors _previous_switch_closed, using the next board and its right switch.
        ''' </summary>
        Protected Function _next_switch_closed()
            Dim _switchboard = _get_active_next()
            If _switchboard IsNot Nothing AndAlso Not _switchboard._right_switch_open AndAlso (_switchboard.ActiveSupply Is Me OrElse ActiveSupply Is _switchboard) Then Return True
            Return False
        End Function
        ''' <summary>
        ''' The result is collected in the set passed in, and callers do not read the return value.
        ''' Recursive calls use the default _inclusive True, so every board along a chain of closed
        ''' switches adds its own groups.
        ''' </summary>
        Public Function _downstream_groups_from_left_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), Optional _inclusive As Boolean = True) As OrderedSet(Of GroupOM)
            Dim _previous = _get_active_previous()
            If _inclusive Then
                Dim dummy = New List(Of CircuitOM)
                _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply(dummy))
            End If
            If _previous IsNot Nothing AndAlso _previous_switch_closed() Then
                _previous._downstream_groups_from_left_closed(_downstream_groups)
            End If
        End Function

        Public Function _downstream_groups_from_right_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), Optional _inclusive As Boolean = True) As OrderedSet(Of GroupOM)

            Dim _next = _get_active_next()
            If _inclusive Then
                Dim dummy = New List(Of CircuitOM)
                _downstream_groups.AddMany(_downstream_groups_not_eligible_for_supply(dummy))
            End If
            If _next IsNot Nothing AndAlso _next_switch_closed() Then
                _next._downstream_groups_from_right_closed(_downstream_groups)
            End If
        End Function

        ''' <summary>
        ''' The downstream set is widened through every closed neighbour in both directions before
        ''' the supply at _u is tested. An index out of range, or a Nothing entry, gives False.
        ''' </summary>
        Public Function _allowable_activation(_u As UInteger) As Boolean Implements LayoutOM._allowable_activation
            Dim _ungroup_supply_list As New List(Of CircuitOM)
            Dim _downstream_groups = _downstream_groups_not_eligible_for_supply(_ungroup_supply_list)
            Dim _previous = _get_active_previous()
            Dim _next = _get_active_next()
            If _previous IsNot Nothing AndAlso _previous_switch_closed() Then
                _downstream_groups_from_left_closed(_downstream_groups)
            End If
            If _next IsNot Nothing AndAlso _next_switch_closed() Then
                _downstream_groups_from_right_closed(_downstream_groups)
            End If
            If _u < _supplies.Length AndAlso _supplies(_u) IsNot Nothing Then
                Return _allowable_activation_internal(_downstream_groups, _supplies(_u))
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Indices below Atoms.Length are not supplies. For example, with Atoms.Length 3, _u 5
        ''' tests supply 2. CInt throws for values above Integer.MaxValue.
        ''' </summary>
        Public Function _allowable_activation_adjusted(_u As UInteger) As Boolean Implements SwitchBoardOM._allowable_activation_adjusted
            If CInt(_u) - Atoms.Length >= 0 Then
                Return _allowable_activation(_u - Atoms.Length)
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' This must follow _open_close_pre_op with the same _guid, because layout is re-enabled
        ''' here and the changing-supply flags on both boards are cleared. A _from_index of -1 skips
        ''' collapsing the previously fed container.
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
            _switchboard._add_group_coord_below(Nothing)
            If _root_container._contains_key(Me) Then
                _root_container._recreate_layers_item(Me, _switchboard)
                If _from_index <> -1 Then
                    _supply.CollapseContainer(_from_index)

                End If
            Else
                Dim central = _switchboard._obtain_central_switchboard()
                central.Update()
                If central.LayoutManager IsNot Nothing Then
                    central.LayoutManager._SendForLayout(central)
                End If
            End If


        End Sub

        ''' <summary>
        ''' The changing-supply flags are set before anything is moved. _guid receives the token
        ''' from DisableLayout, which _make_closed_post_op must hand back to EnableLayout. State is
        ''' copied to the new board before this board is removed from the layout manager and the
        ''' drawing, and only then opened.
        ''' </summary>
        Public Sub _open_close_pre_op(ByRef _guid As Guid, _root_container As RootContainer, _switchboard As SourceToSupply(Of SourceType, ContainerType), Optional forParallel As Boolean = False, Optional following_path As Boolean = False)
            _check_undo()
            _changing_supply = True
            _switchboard._changing_supply = True
            _switchboard._Layer = Layer
            _guid = _root_container.DisableLayout()
            _replace_all_conductor_paddings(_switchboard)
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
        Public Overridable Sub MakeClosed(u As UInteger, for_parallel As Boolean, Optional for_make_orphand As Boolean = False) Implements SwitchBoardOM.MakeClosed
            GlobalData.UnderOpenCloseSwitch = True
            _check_undo()
            Dim _root_container = _obtain_root_container()
            Dim _guid As Guid
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType)
            _switchboard = _switchboards(u)
            If _switchboard IsNot Nothing Then


                ' A single source is detached from its parallel group before the board is
                ' switched.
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
                    ' Each member of p's group is given p's own list instance rather than a copy,
                    ' so later edits to one member's list are seen by every member. The loop above
                    ' first empties the lists of other supplies that named p.
                    For Each i In p.ParallelSources
                        i.ParallelSources = p.ParallelSources
                    Next
                    For Each i In p.ParallelNonIndenticalSources
                        i.ParallelNonIndenticalSources = p.ParallelNonIndenticalSources
                    Next
                End If
                ' If the board is already shown in a tree view and this is not a parallel close,
                ' the internal close and a regrow are enough. Otherwise the full replacement
                ' sequence runs.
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
                    ' The earlier value is saved so that the orphan case can restore it rather
                    ' than resetting it to False.
                    Dim _hide_conductor As Boolean = Functions.SkipRaiseDrawConductor
                    If for_make_orphand Then
                        Functions.SkipRaiseDrawConductor = True
                    End If

                    If TypeOf _supplies(u) Is SwitchBoardOM Then
                        CType(_supplies(u), SwitchBoardOM).ClearAutoSpareNodes()
                    End If
                    ' The order matters: the pre-op disables layout and opens this board, then the
                    ' new board closes onto u, and the post-op re-enables layout.
                    _open_close_pre_op(_guid, _root_container, _switchboard)
                    _switchboard.MakeClosedOtherSwitchboard(u)
                    _make_closed_post_op(_switchboard, _supplies(u), _supplies_indices(u), _root_container, _guid)
                    If for_make_orphand Then
                        Functions.SkipRaiseDrawConductor = _hide_conductor
                    End If

                    If Not for_parallel Then
                        _switchboard._follow_passage_of_current()
                    End If


                    ' Any exception while refreshing the description or spare nodes is ignored,
                    ' and the close still finishes.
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
                Dim allCoupled As New List(Of SwitchBoardOM)
                Dim dummy As Boolean = False
                _optain_all_coupled_switchboards(allCoupled, dummy)
                Dim tie_exc As New Dictionary(Of Object, Boolean)


                ' When the active board's single source has parallel partners, every other coupled
                ' board whose supply lists p is closed onto it as well. Conductor drawing is
                ' suppressed during that close and _closed is forced to True.
                If TypeOf ActiveSwitchboard.Parent Is SingleSourceOM Then
                    Dim p As supply = ActiveSwitchboard.Parent.TreeNode
                    If p IsNot Nothing AndAlso (p.ParallelSourcesCount > 1 OrElse p.ParallelNonIndenticalSourcesCount > 1) Then
                        For Each item In allCoupled
                            If item IsNot ActiveSwitchboard Then

                                For Each Switchboard As SwitchBoardOM In item.Switchboards
                                    If TypeOf Switchboard Is SourceToSupply(Of SourceType, ContainerType) Then
                                        Dim nswitchboard = DirectCast(Switchboard, SourceToSupply(Of SourceType, ContainerType))
                                        Dim index As Integer = item.Switchboards.IndexOf(Switchboard)

                                        If index >= 0 Then
                                            Dim _supply As CircuitOM = item.Supplies(item.Switchboards.IndexOf(Switchboard))

                                            If TypeOf _supply Is SingleSource Then
                                                Dim __supply As supply = _supply.TreeNode

                                                If __supply.ParallelSourcesCount > 1 AndAlso __supply.ParallelSources.Contains(p) Then
                                                    Dim hide_conductor As Boolean = Functions.SkipRaiseDrawConductor
                                                    Functions.SkipRaiseDrawConductor = True

                                                    Switchboard.Internal._make_closed(index, True)
                                                    nswitchboard._closed._val = True
                                                    Functions.SkipRaiseDrawConductor = hide_conductor
                                                    ' A board can match both the identical and the
                                                    ' non-identical test. Dictionary.Add throws on a
                                                    ' duplicate key, so the key is checked first.
                                                    If Not tie_exc.ContainsKey(item) Then
                                                        tie_exc.Add(item, True)
                                                    End If
                                                End If
                                                If __supply.ParallelNonIndenticalSourcesCount > 1 AndAlso __supply.ParallelNonIndenticalSources.Contains(p) Then
                                                    Dim hide_conductor As Boolean = Functions.SkipRaiseDrawConductor
                                                    Functions.SkipRaiseDrawConductor = True
                                                    Switchboard.Internal._make_closed(index, True)
                                                    nswitchboard._closed._val = True
                                                    Functions.SkipRaiseDrawConductor = hide_conductor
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
                        ' This is the union of both parallel lists without duplicates, with
                        ' identical sources listed first.
                        Dim array As New List(Of supply)
                        array.AddRange(p.ParallelSources)
                        For Each item In p.ParallelNonIndenticalSources
                            If Not array.Contains(item) Then array.Add(item)
                        Next
                        _show_parallel_through_ties(array)
                    End If

                ElseIf ActiveSwitchboard IsNot Nothing Then
                    ' CType throws if the active board's node is not a DistributionBoard.
                    Dim c = CType(ActiveSwitchboard.TreeNode, DistributionBoard)._ParallelSwitches
                    If c IsNot Nothing AndAlso c.Count > 1 Then
                        Dim _dummy As New List(Of CircuitOM)
                        For Each upper In allCoupled
                            If upper IsNot Me Then
                                For Each item As LayoutOM In upper.Switchboards
                                    If Not _dummy.Contains(item) Then
                                        _dummy.Add(item)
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
                ' Only boards recorded in tie_exc are regrown here, and those come from the
                ' single-source branch alone.
                For Each item In allCoupled
                    If item IsNot Me AndAlso tie_exc.ContainsKey(item) Then
                        item.Regrow()
                    End If
                Next
            End If

            GlobalData.UnderOpenCloseSwitch = False

        End Sub


        ''' <summary>
        ''' The occupied flag is only ever set here, never cleared.
        ''' </summary>
        Public Sub _btsection_care(switchboard As SourceToSupply(Of SourceType, ContainerType))
            For Each item As SwitchBoardOM In switchboard.Switchboards
                For Each [object] In item.Supplies
                    If TypeOf [object] Is BusBarTrunkingSectionOM Then
                        CType([object], BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = True
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' Node properties are copied only when this board is coupled and both nodes are
        ''' DistributionBoards.
        ''' </summary>
        Public Sub _coupling_swb_care(switchboard As SourceToSupply(Of SourceType, ContainerType))
            If IsCoupled AndAlso TypeOf switchboard.TreeNode Is DistributionBoard AndAlso TypeOf ActiveSwitchboard.TreeNode Is DistributionBoard Then
                _copy_node_properties_internal(ActiveSwitchboard.TreeNode, switchboard.TreeNode)
            End If
        End Sub
        ''' <summary>
        ''' All six device-usage flags are turned off. Nodes that are not DistributionBoards are
        ''' left alone.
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
        ''' Nothing is copied when either node is not a DistributionBoard, or when both are the same
        ''' node.
        ''' </summary>
        Public Sub _tie_take_from(_previously_fed As SwitchBoardOM)
            Dim d = TryCast(_previously_fed.TreeNode, DistributionBoard)
            Dim o = TryCast(TreeNode, DistributionBoard)
            If d IsNot Nothing AndAlso o IsNot Nothing AndAlso d IsNot o Then
                _exchange_couple_switchboard_devices(d, o)
            End If
        End Sub
        ''' <summary>
        ''' ActiveSwitchboard must not be Nothing here.
        ''' </summary>
        Public Sub _tie_redraw_devices()
            Dim d = ActiveSwitchboard
            d.CopySupplySideDevices(Me)
            d.refreshIncomerDevices()
        End Sub
        ''' <summary>
        ''' This returns True only when the tie's fed end is the node's board. Either the CPD or the
        ''' RCD settings are then copied to the other end's incomer. The other end is recorded for
        ''' undo before any change is made.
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

            _other_end.ActiveSwitchboard.refreshIncomerDevices()
            _other_end.ActiveSwitchboard.Regrow()

            Return True
        End Function
        ''' <summary>
        ''' This copies across a tie with incomer and outgoing roles crossed: the source's incomer
        ''' settings become the target's outgoing settings, and the reverse. For example, a source
        ''' with an incomer RCD and no outgoing RCD gives the target _use_rcd True and
        ''' _useIncomerEarth False. CPD poles are copied straight across.
        ''' </summary>
        Protected Sub _exchange_couple_switchboard_devices(_from_node As DistributionBoard, _to_node As DistributionBoard)
            _to_node._use_rcd = _from_node._useIncomerEarth
            _to_node._useCPD = _from_node._useIncomerSC
            _to_node._useIncomerEarth = _from_node.use_rcd
            _to_node._useIncomerSC = _from_node.useCPD
            _to_node._DeviceSettingsIncomer = DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node._DeviceSettings, False)
            _to_node._PDSCIncomerId = _from_node._PDSCId
            _to_node._DeviceSettings = DeviceIn.CopySettings(_from_node.DeviceInIncomerSC, _from_node._DeviceSettingsIncomer, False)
            _to_node._PDSCId = _from_node._PDSCIncomerId
            _to_node._CPDPoles = _from_node.CPDPoles
            _to_node._RCDId = _from_node._RCDIncomerId
            _to_node._Inn_RCD = _from_node.IncomerInn_RCD
            _to_node._RCDAdjustableSec = _from_node.IncomerRCDAdjustableSec

            _to_node._RCDIncomerId = _from_node._RCDId
            _to_node._IncomerInn_RCD = _from_node.Inn_RCD
            _to_node._IncomerRCDAdjustableSec = _from_node.RCDAdjustableSec

            _to_node._mirror_conductor(_from_node, False, True, True)


            ' Setting the backing field to True first means the property assignment always goes
            ' from True to False. When the source hides its conductor, the target keeps its
            ' current setting.
            If Not _from_node.HideConductor Then
                _to_node._HideConductor = True
                _to_node.HideConductor = False
            End If

        End Sub
        ''' <summary>
        ''' This is the uncrossed counterpart of _exchange_couple_switchboard_devices. The usage
        ''' flags and the isolating switch rating are copied as they are, and device settings and
        ''' ids are left untouched.
        ''' </summary>
        Protected Sub _copy_node_protective_devices_usage_internal(_from_node As DistributionBoard, _to_node As DistributionBoard)
            _to_node._use_rcd = _from_node.use_rcd
            _to_node._useCPD = _from_node.useCPD
            _to_node._useIncomerEarth = _from_node.useIncomerEarth
            _to_node._useIncomerSC = _from_node.useIncomerSC
            _to_node._use_isolating_switch = _from_node.use_isolating_switch
            _to_node._isolating_switch_ampare = _from_node._isolating_switch_ampare
        End Sub

    End Class
End Namespace
