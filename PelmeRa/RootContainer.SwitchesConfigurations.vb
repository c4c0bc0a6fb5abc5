' Keeps per-board schedule data and named switching snapshots of the electrical tree, plus small
' token locks and a version query. setBoardInfo fills a BoardInfo for one group: its incomers come
' from supplies or coupled switchboard modules, and its ways come from the group's stored circuit
' positions. _save_switches_configuration walks the tree from _active_supply, then every remaining
' group, and _add_configuration turns each multi-supply or coupled switchboard into a
' SwitchesConfigurationItem. _apply_switches_configuration replays a saved snapshot: it opens
' couplers first, then closes the recorded supplies, and handles the board fed by the snapshot's
' active supply last. Every public edit of the configuration list calls _copy_for_undo first, and
' save, remove and apply also sit between TreeView begin-undo and end-undo calls.
Imports Wintellect.PowerCollections
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry

Partial Public Class RootContainer

    ''' <summary>
    ''' Builds one BoardInfo for the group and appends it to boardInfos. It then classifies the
    ''' group: a supply node is its own incomer, while a board with a DB gets its incomers from its
    ''' parent and its coupled switchboard modules. When sources is given, it also collects each
    ''' visible SingleSourceOM once so the user can calibrate it.
    ''' </summary>
    Public Sub setBoardInfo(ByRef boardInfos As List(Of BoardInfo), ByVal group As GroupOM, Optional ByRef sources As List(Of SingleSourceOM) = Nothing)
        Dim bi As New BoardInfo()
        bi.root = Me
        boardInfos.Add(bi)
        bi.Group = group
        ' If the same group is passed again, another BoardInfo is still appended to the list, but
        ' the dictionary keeps pointing at the first one.
        If Not GroupBoardInfoDic.ContainsKey(group) Then
            GroupBoardInfoDic.Add(group, bi)
        End If
        ' A group whose tree node is a supply feeds the board itself, so it is both the only
        ' incomer recorded here and a node.
        If TypeOf CType(group, CircuitOM).TreeNode Is supply Then
            bi.Incomers.Add(group)
            bi.AllNodes.Add(group)

            ' Hidden supplies and sources already in the list are skipped, so each visible source
            ' appears once however many boards share it.
            If Not sources Is Nothing AndAlso TypeOf group Is SingleSourceOM AndAlso
                Not sources.Contains(group) AndAlso CType(group, SingleSourceOM).IsHiddenSupply() = False Then sources.Add(group)

        ElseIf Not bi.DB Is Nothing Then
            Dim db = bi.DB
            ' As with GroupBoardInfoDic, the first group seen for a DB is the one kept.
            If Not DBGroupDic.ContainsKey(db) Then
                DBGroupDic.Add(db, group)
            End If
            If Not group.Parent Is Nothing Then
                ' The parent's tree node serves both as the schedule parent and as the inactive
                ' parent of the DB.
                db._ParentForSchedules = group.Parent.TreeNode
                bi.DB.InactiveParent = group.Parent.TreeNode

                If TypeOf group.Parent Is SingleSourceOM Then
                    Dim singlesource = CType(group.Parent, SingleSourceOM)
                    If Not sources Is Nothing AndAlso Not sources.Contains(singlesource) AndAlso
                        singlesource.IsHiddenSupply() = False Then sources.Add(singlesource)
                End If
            End If

            ' For a switchboard, every other module of its Switchboards collection is a candidate
            ' incomer, fed through that module's own supply slot.
            Dim sb As SwitchBoardOM = TryCast(group, SwitchBoardOM)
            If sb IsNot Nothing Then
                For Each item In sb.Switchboards.Modules
                    If sb Is item Then Continue For

                    ' e stays Nothing when the module has no tree node, which is why the later
                    ' assignment checks it.
                    Dim e = CType(item.TreeNode, element)

                    If Not item.TreeNode Is Nothing AndAlso Not sb.TreeNode Is Nothing Then
                        ' Only when both nodes are placements are the multi-supply common
                        ' properties copied from sb's node to the module's node.
                        If item.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.placements AndAlso sb.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.placements Then
                            AssignMultiSuppliesCommonProperties(sb.TreeNode, item.TreeNode)
                        End If
                    End If

                    Dim ok As Boolean = True
                    ' The module's position in sb.Switchboards selects its slot in its own
                    ' Supplies array. For example, a module at position 2 is fed by
                    ' item.Supplies(2). A position of -1 or an empty slot means the module is not
                    ' counted as an incomer.
                    Dim x = sb.Switchboards.IndexOf(item)
                    If x < 0 OrElse CType(item, SwitchBoardOM).Supplies(x) Is Nothing Then 'If a supply is hidden !
                        ok = False
                    Else
                        If Not e Is Nothing Then e._ParentForSchedules = CType(item, SwitchBoardOM).Supplies(x).TreeNode
                        ' A module whose side b is drawn invisible is also excluded, even though
                        ' its supply slot is filled.
                        If CType(item, SwitchBoardOM).Internal._side_b_visible = vdFigure.VisibilityEnum.Invisible Then
                            ok = False
                        End If
                    End If

                    If ok Then
                        bi.Incomers.Add(item)
                        bi.AllNodes.Add(item)

                        'if item is a SingleSource it enlists it in a list of sources for the user
                        ' so that they can calibrate each source.

                        If TypeOf CType(item, SwitchBoardOM).Supplies(sb.Switchboards.IndexOf(item)) Is SingleSourceOM Then
                            ' This repeats the IndexOf lookup that produced x, so it reads the
                            ' same supply slot that passed the check above.
                            Dim singlesource = CType(CType(item, SwitchBoardOM).Supplies(sb.Switchboards.IndexOf(item)), SingleSourceOM)
                            If Not sources Is Nothing AndAlso Not sources.Contains(singlesource) AndAlso
                                singlesource.IsHiddenSupply() = False Then sources.Add(singlesource)

                        End If
                    End If


                Next

            End If
        End If

        'the Ways should follow the positions of the circuits as stored in the already calibrated groups, therefore their
        'position information is the reference!
        For Each p In group._position_information(True)
            ' Positions with no circuit are gaps: they take no way and don't shift the numbering
            ' of the others.
            If p._circuit Is Nothing Then Continue For
            Dim e = CType(p._circuit.TreeNode, element)
            ' _index is zero-based and way numbers are one-based, so position 0 becomes way 1.
            e.WayNoFromSchematicPossition = CInt(p._index + 1)
            ' The schedule parent is chosen in order: the circuit's group node, then, for a
            ' switchboard, the supply in its own slot, then its tree parent, and finally its own
            ' node.
            If Not p._circuit.Group Is Nothing Then
                e._ParentForSchedules = CType(p._circuit.Group, CircuitOM).TreeNode
            ElseIf TypeOf p._circuit Is SwitchBoardOM Then
                Dim sb = CType(p._circuit, SwitchBoardOM)
                ' This is the switchboard's own position within its Switchboards collection, which
                ' selects the supply slot that feeds it.
                Dim index = sb.Switchboards.IndexOf(sb)
                ' The bounds check keeps a -1 index or a short Supplies array from throwing; those
                ' cases fall back to the tree parent.
                If index >= 0 AndAlso sb.Supplies.Length > index Then
                    Dim sup = sb.Supplies(index)
                    If Not sup Is Nothing Then
                        e._ParentForSchedules = sup.TreeNode
                    ElseIf Not p._circuit.TreeNode.Parent Is Nothing Then
                        e._ParentForSchedules = p._circuit.TreeNode.Parent
                    Else
                        e._ParentForSchedules = p._circuit.TreeNode
                    End If
                ElseIf Not p._circuit.TreeNode.Parent Is Nothing Then
                    e._ParentForSchedules = p._circuit.TreeNode.Parent
                Else
                    e._ParentForSchedules = p._circuit.TreeNode
                End If
            End If
            ' Every position that holds a circuit becomes a way, whichever branch chose its
            ' schedule parent.
            bi.Ways.Add(p._circuit)
            bi.AllNodes.Add(p._circuit)
        Next
    End Sub

    ''' <summary>
    ''' Replaces, in every saved configuration, each item that _copy_of matches against the old item
    ''' by mirroring the new one into it. No undo snapshot is taken here.
    ''' </summary>
    Public Sub _update_switches_item(_old_switches_configuration_item As SwitchesConfigurationItem, _new_switches_configuration_item As SwitchesConfigurationItem)
        For Each _switches_configuration As SwitchesConfiguration In _switches_configurations._configurations
            For Each _configuration_item In _switches_configuration._switches_configuration_items
                If _configuration_item._copy_of(_old_switches_configuration_item) Then
                    _configuration_item._mirror(_new_switches_configuration_item)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Drops configurations left with no items; _remove_switches_item calls it so that removing a
    ''' board's last item removes the whole snapshot.
    ''' </summary>
    Protected Sub _remove_empty_configurations()
        _switches_configurations._configurations.RemoveAll(Function(_configuration)
                                                               Return _configuration._switches_configuration_items.Count <= 0
                                                           End Function)

    End Sub

    ''' <summary>
    ''' Removes the matching item from every configuration after taking an undo snapshot. Matches
    ''' are first gathered into a separate set, so the set being queried is not changed while the
    ''' query is still enumerating it.
    ''' </summary>
    Public Sub _remove_switches_item(_switches_configuration_item As SwitchesConfigurationItem)
        _copy_for_undo()
        For Each _switches_configuration As SwitchesConfiguration In _switches_configurations._configurations
            Dim _switches_configuration_items As Wintellect.PowerCollections.OrderedSet(Of SwitchesConfigurationItem) = _switches_configuration._switches_configuration_items
            Dim _switches_items_to_be_removed As Wintellect.PowerCollections.OrderedSet(Of SwitchesConfigurationItem) = New Wintellect.PowerCollections.OrderedSet(Of SwitchesConfigurationItem)
            _switches_items_to_be_removed.AddMany(From _configuration_item As SwitchesConfigurationItem In _switches_configuration_items
                                                      Where _configuration_item._copy_of(_switches_configuration_item))
            _switches_configuration_items.RemoveMany(_switches_items_to_be_removed)
        Next
        ' A configuration emptied by this removal is deleted here rather than kept with no items.
        _remove_empty_configurations()
    End Sub

    ''' <summary>
    ''' Deletes the configuration with this description between begin-undo and end-undo calls, after
    ''' taking an undo snapshot.
    ''' </summary>
    Public Sub _remove_switches_configuration(ByVal _description As String)
        Dim _currentid As Integer
        TreeView._RaiseNeedsBeginUndo("New switches configuration", False, _currentid)
        _copy_for_undo()
        _switches_configurations._remove(_description)
        TreeView._RaiseNeedsEndUndo(_currentid)
    End Sub

    ''' <summary>
    ''' Records the current switch states as a new configuration tied to the current _active_supply.
    ''' Boards reachable from the active supply are added first and marked active; every other group
    ''' follows as inactive.
    ''' </summary>
    Public Sub _save_switches_configuration(ByVal _description As String)
        Dim _currentid As Integer
        TreeView._RaiseNeedsBeginUndo("New switches configuration", False, _currentid)
        _copy_for_undo()
        Dim _new_switches_configuration As New SwitchesConfiguration(_description, _active_supply)
        ' visited is shared by both passes, so a switchboard already added from the tree walk
        ' isn't added again in the group pass.
        Dim visited As New List(Of Object)
        _add_configuration_from_tree(_active_supply, visited, _new_switches_configuration)
        Dim _supplies As [Set](Of ComparableBaseOM) = _all_groups(Nothing)

        For Each _supply In _supplies
            If visited.Contains(_supply) Then Continue For
            visited.Add(_supply)
            _add_configuration(_supply, _new_switches_configuration, False)
        Next
        ' The configuration is appended whatever its item count; only _remove_switches_item later
        ' prunes empty configurations.
        _switches_configurations._configurations.Add(_new_switches_configuration)

        TreeView._RaiseNeedsEndUndo(_currentid)
    End Sub

    ''' <summary>
    ''' Depth-first walk over t and its descendants. Only distribution boards that are switchboards
    ''' and carry a SwitchBoardOM tag are recorded as active items.
    ''' </summary>
    Public Sub _add_configuration_from_tree(ByVal t As ElectricalOMCommon.Tree.TreeNode, ByRef visited As List(Of Object), ByRef _new_configuration As SwitchesConfiguration)
        If TypeOf t Is DistributionBoard Then
            Dim db = CType(t, DistributionBoard)
            If db.isSwitchboard Then
                If TypeOf (CType(db, TreeNode)).ExtendedTag Is SwitchBoardOM Then
                    Dim _sw = CType((CType(db, TreeNode)).ExtendedTag, SwitchBoardOM)
                    visited.Add(_sw)
                    Me._add_configuration(_sw, _new_configuration, True)

                End If
            End If
        End If
        For Each childTreeNode As ElectricalOMCommon.Tree.TreeNode In t.Nodes
            _add_configuration_from_tree(childTreeNode, visited, _new_configuration)
        Next

    End Sub

    ''' <summary>
    ''' Adds one item describing how this switchboard is fed and the state of its couplers.
    ''' Non-switchboards are ignored, and so are boards with at most one supply module and no
    ''' coupler, because they have nothing to switch.
    ''' </summary>
    Public Sub _add_configuration(ByVal _group As Object, ByRef _new_configuration As SwitchesConfiguration, Optional _is_active As Boolean = False)
        Dim _switch_board As SwitchBoardOM = TryCast(_group, SwitchBoardOM)
        If _switch_board Is Nothing Then Exit Sub
        ' For example, a board with Supplies.Modules.Length = 1 and neither _coupled_previously
        ' nor _coupled_after set returns here without adding an item.
        If _switch_board.Supplies.Modules.Length <= 1 AndAlso _switch_board._coupled_previously = False AndAlso _switch_board._coupled_after = False Then Exit Sub
        Dim _configuration_item As New SwitchesConfigurationItem
        Dim _index As Integer = _switch_board.ActiveSupplyIndex

        ' The coord array is cloned, so replacing entries in the board's array later does not
        ' change what the item stores.
        _configuration_item._coord = CType(_switch_board.coord.Clone(), IntRef())
        _configuration_item._switchboard = _switch_board
        _configuration_item._is_active = _is_active
        ' The item's index is the count before it is added, so the first item gets 0 and a fourth
        ' item gets 3.
        _configuration_item._is_active_index = _new_configuration._switches_configuration_items.Count
        ' An ActiveSupplyIndex of -1 means the board is fed through a coupler. The item then
        ' records whether the next switchboard is the feeder; any other feeder is recorded as the
        ' previous one.
        If _index <> -1 Then
            _configuration_item._supply_index = _index
            _switch_board._add_configuration_item(_index, _configuration_item)

        Else
            If _switch_board.ActiveSupply Is _switch_board._get_next_switchboard() Then
                _configuration_item._supply_index = -1
                _configuration_item._next_supply = True
                _configuration_item._previous_supply = False
                _switch_board._add_configuration_item_next(_configuration_item)

            Else
                _configuration_item._supply_index = -1
                _configuration_item._next_supply = False
                _configuration_item._previous_supply = True
                _switch_board._add_configuration_item_previous(_configuration_item)
            End If
        End If
        If _switch_board._coupled_previously Then
            _configuration_item._has_previous_coupler = True
            ' The coupler to the previous board belongs to that board, so its open state is read
            ' from the previous board's switch. The next coupler is read from this board's own
            ' switch.
            _configuration_item._previous_coupler_open = _switch_board._get_previous_switchboard()._switch_open()
        End If
        If _switch_board._coupled_after Then
            _configuration_item._has_next_coupler = True
            _configuration_item._next_coupler_open = _switch_board._switch_open()
        End If
        _new_configuration._switches_configuration_items.Add(_configuration_item)
    End Sub

    ''' <summary>
    ''' Opens every coupler that the configuration recorded as open, for the items marked in
    ''' _switches_applied. This runs before any supply is closed. _switches_applied is indexed in
    ''' step with the ordered item set, so it needs at least as many entries as there are items.
    ''' </summary>
    Protected Sub _open_couplers(_configuration As SwitchesConfiguration, _switches_applied As List(Of Boolean))
        Dim _switches_configuration_items As Wintellect.PowerCollections.OrderedSet(Of SwitchesConfigurationItem) = _configuration._switches_configuration_items
        For _index1 = 0 To _switches_configuration_items.Count - 1
            If _switches_applied(_index1) = True Then
                Dim _swc As SwitchesConfigurationItem = _switches_configuration_items.Item(_index1)
                ' ActiveSwitchboard maps the stored board to its current instance; items without
                ' one are skipped.
                Dim _switch_board = _swc._switchboard.ActiveSwitchboard
                If _switch_board Is Nothing Then Continue For
                If _swc._has_previous_coupler Then
                    If _swc._previous_coupler_open Then
                        Dim _previous_switchboard As SwitchBoardOM = _switch_board._get_previous_switchboard()
                        ' A switch is opened only if it is currently closed, so couplers that are
                        ' already open are left untouched.
                        If _previous_switchboard._switch_open() = False Then
                            _previous_switchboard._open_next_switch()
                        End If
                    End If
                End If

                If _swc._has_next_coupler Then
                    If _swc._next_coupler_open Then
                        If _switch_board._switch_open() = False Then
                            _switch_board._open_next_switch()
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replays the named configuration for the items marked in _switches_applied. Redraw, layout
    ''' and tree updates are suspended and the whole replay is one undo step. Each abort path shows
    ''' a message, ends the undo step and releases the same locks as the normal exit. Changes made
    ''' before an abort stay in place.
    ''' </summary>
    Public Sub _apply_switches_configuration(ByVal _description As String, _switches_applied As List(Of Boolean))
        Dim _redraw_lock As Guid = Me.DisableRedraw()
        Dim _layout_lock As Guid = Me.DisableLayout()
        Me.TreeView.BeginUpdate()
        Dim _currentid As Integer
        TreeView._RaiseNeedsBeginUndo("Apply switches configuration", False, _currentid)
        ' The configuration is looked up by description and used without a Nothing check.
        Dim _configuration As SwitchesConfiguration = _switches_configurations._find(_description)
        Dim _configuration_active_supply As supply = _configuration._active_supply
        Dim _switches_configuration_items As Wintellect.PowerCollections.OrderedSet(Of SwitchesConfigurationItem) = _configuration._switches_configuration_items
        Dim _last_switch_board As SwitchBoardOM
        Dim _last_device As SwitchesConfigurationItem
        _open_couplers(_configuration, _switches_applied)
        For idx As Integer = 0 To _switches_configuration_items.Count - 1
            If _switches_applied(idx) = True Then
                Dim _swc As SwitchesConfigurationItem = _switches_configuration_items.Item(idx)
                Dim _switch_board As SwitchBoardOM = _swc._switchboard.ActiveSwitchboard
                If _switch_board Is Nothing Then Continue For
                Dim _index As Integer = _swc._supply_index
                If _index <> -1 Then
                    ' Indexing Supplies with the stored index can throw if the board has changed
                    ' since the snapshot. The whole apply is then abandoned.
                    Try
                        ' The board fed by the configuration's active supply is only remembered
                        ' here. It is switched again after the loop, so later items cannot leave
                        ' it in another state.
                        If _switch_board.Supplies(_swc._supply_index).TreeNode Is _configuration_active_supply Then
                            _last_switch_board = _switch_board
                            _last_device = _swc
                        End If
                    Catch ex As Exception
                        MessageBox.Show("Error applying the switches configuration", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        TreeView._RaiseNeedsEndUndo(_currentid)
                        Me.EnableRedraw(_redraw_lock, True)
                        Me.EnableLayout(_layout_lock)
                        Me.TreeView.EndUpdate()
                        Exit Sub
                    End Try
                    ' A board already on the recorded supply is left alone. Otherwise the switch
                    ' happens only if _allowable_activation permits that index.
                    If _switch_board.ActiveSupplyIndex <> _index Then
                        If Not _switch_board._allowable_activation(CUInt(_index)) Then
                            MessageBox.Show("[0] We are not able to fully apply the switches configuration.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            TreeView._RaiseNeedsEndUndo(_currentid)
                            Me.EnableRedraw(_redraw_lock, True)
                            Me.EnableLayout(_layout_lock)
                            Me.TreeView.EndUpdate()
                            Exit Sub
                        Else
                            ' The conductor-draw flag is raised only around MakeClosed and the
                            ' coupler regrowth and is reset straight after. Redraw then happens
                            ' once at the end.
                            ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                            _switch_board.MakeClosed(CUInt(_index), False, False)
                            If _switch_board.IsCoupled Then
                                _regrow_all_couplers(_switch_board)
                            End If
                            ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
                        End If
                    End If
                ElseIf _swc._previous_supply Then
                    ' For a board recorded as fed from its previous neighbour, the coupler closed
                    ' is the previous board's next switch. Nothing is done if that neighbour
                    ' already supplies it.
                    If Not _switch_board.ActiveSupply Is _switch_board._get_previous_switchboard() Then
                        If Not _switch_board._can_be_supplied_by_previous_switchboard() Then
                            MessageBox.Show("[1] We are not able to fully apply the switches configuration.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            TreeView._RaiseNeedsEndUndo(_currentid)
                            Me.EnableRedraw(_redraw_lock, True)
                            Me.EnableLayout(_layout_lock)
                            Me.TreeView.EndUpdate()
                            Exit Sub
                        Else
                            _switch_board._get_previous_switchboard()._close_next_switch(True)
                        End If
                    End If
                ElseIf Not _switch_board.ActiveSupply Is _switch_board._get_next_switchboard() Then
                    ' The remaining case is a board fed from its next neighbour. There the board's
                    ' own next switch is closed, and the couplers are regrown if it is coupled.
                    If Not _switch_board._can_be_supplied_by_next_switchboard() Then
                        MessageBox.Show("[2] We are not able to fully apply the switches configuration.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        TreeView._RaiseNeedsEndUndo(_currentid)
                        Me.EnableRedraw(_redraw_lock, True)
                        Me.EnableLayout(_layout_lock)
                        Me.TreeView.EndUpdate()
                        Exit Sub
                    Else
                        _switch_board._close_next_switch(False)
                        If _switch_board.IsCoupled Then
                            _regrow_all_couplers(_switch_board)
                        End If
                    End If
                End If
            End If
        Next
        ' The last pass re-applies the recorded supply on the remembered board, using the same
        ' permission check as in the loop.
        If Not _last_switch_board Is Nothing Then
            If _last_switch_board.ActiveSupplyIndex <> _last_device._supply_index Then

                If _last_switch_board._allowable_activation(CUInt(_last_device._supply_index)) = False Then
                    MessageBox.Show("[3] We are not able to fully apply the switches configuration.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    TreeView._RaiseNeedsEndUndo(_currentid)
                    Me.EnableRedraw(_redraw_lock, True)
                    Me.EnableLayout(_layout_lock)
                    Me.TreeView.EndUpdate()
                    Exit Sub
                Else
                    _last_switch_board.MakeClosed(CUInt(_last_device._supply_index), False, False)
                    If _last_switch_board.IsCoupled Then
                        _regrow_all_couplers(_last_switch_board)
                    End If
                End If

            End If
            ' The snapshot's active supply is reactivated only if it differs from the current one
            ' and the current one's circuit is still among Atoms.
            If Not _configuration_active_supply Is _active_supply AndAlso Atoms.Contains(CType(CType(_active_supply, TreeNode).ExtendedTag, CircuitOM)) Then
                _activate_supply(CType(CType(_configuration_active_supply, TreeNode).ExtendedTag, CircuitOM), False, False)
            End If
        End If
        TreeView._RaiseNeedsEndUndo(_currentid)
        Me.EnableRedraw(_redraw_lock, True)
        Me.EnableLayout(_layout_lock)
        Me.TreeView.EndUpdate()
        ' Recalculation is requested only when the whole configuration was applied; every early
        ' exit skips it.
        Me.TreeView._RaiseNeedsUpdateCalcs()
    End Sub

    ''' <summary>
    ''' Compares coordinates after rounding to `equality` decimal places. For example, x values
    ''' 1.0000004 and 1.0000001 both round to 1.0 at 6 places, so they are treated as equal. A
    ''' Nothing argument gives False, even when both are Nothing.
    ''' </summary>
    Public Shared Function PointsEqual(ByVal p1 As gPoint, ByVal p2 As gPoint, Optional ByVal equality As Integer = 6) As Boolean
        If p1 Is Nothing OrElse p2 Is Nothing Then Return False
        Return Math.Round(p1.x, equality) = Math.Round(p2.x, equality) AndAlso Math.Round(p1.y, equality) = Math.Round(p2.y, equality)
    End Function

    'Lock mechanism for _displaced_collection.

    Public Function _get_displaced_dbs() As Bag(Of CircuitOM)
        ' Returns the stored collection itself, with no lock check.
        Return _displaced_collection
    End Function

    ''' <summary>
    ''' The collection is replaced only while the lock is held and the caller passes the matching
    ''' token; any other token is silently ignored.
    ''' </summary>
    Public Sub _put_displaced_dbs(ByVal _displaced_dbs As Bag(Of CircuitOM), ByVal _lock As Guid)
        If Not _displaced_dbs_lock Is Nothing AndAlso _lock.Equals(_displaced_dbs_lock) Then
            _displaced_collection = _displaced_dbs
        End If
    End Sub

    ''' <summary>
    ''' Returns a new Guid token when the lock is free. When it is already held, it returns Nothing,
    ''' so callers must check the result before using it as a Guid.
    ''' </summary>
    Public Function _lock_dbs_collection() As Object
        If _displaced_dbs_lock Is Nothing Then
            Dim _new_guid As Guid = Guid.NewGuid
            _displaced_dbs_lock = _new_guid
            Return _new_guid
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Releasing with the matching token also starts a fresh empty Bag, so displaced boards from
    ''' one locked session don't carry into the next.
    ''' </summary>
    Public Sub _unlock_dbs_collection(ByVal _guid As Guid)
        If Not _displaced_dbs_lock Is Nothing AndAlso _guid.Equals(_displaced_dbs_lock) Then
            _displaced_dbs_lock = Nothing
            _displaced_collection = New Bag(Of CircuitOM)
        End If
    End Sub

    Public ReadOnly Property _disable_change_of_phase As Boolean
        Get
            ' True for as long as a disable token is outstanding.
            Return Not __disable_change_of_phase_lock Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Only a caller that finds the lock free receives the token that can release it; later callers
    ''' get no usable token while it is held.
    ''' </summary>
    Public Function DisableChangeOfPhaseHandler() As Guid

        If __disable_change_of_phase_lock Is Nothing Then
            Dim _new_guid As Guid = Guid.NewGuid
            __disable_change_of_phase_lock = _new_guid
            Return _new_guid
        End If

    End Function

    Public Sub EnableChangeOfPhaseHandler(ByVal _lock As Guid)
        ' Any token other than the stored one leaves the handler disabled.
        If Not __disable_change_of_phase_lock Is Nothing AndAlso _lock.Equals(__disable_change_of_phase_lock) Then
            __disable_change_of_phase_lock = Nothing
        End If
    End Sub
    '-----------------------------------------------------

    Public Function _get_version() As Integer
        ' The stored version is converted to Integer for lookups such as the orientation check
        ' below.
        Return CInt(version)
    End Function

    Public Function _needs_corrections_for_device_orientations() As Boolean
        ' The answer comes from indexing _versions_needing_treatment_for_device_orientations with
        ' the current version.
        Return _versions_needing_treatment_for_device_orientations(_get_version)
    End Function
End Class
