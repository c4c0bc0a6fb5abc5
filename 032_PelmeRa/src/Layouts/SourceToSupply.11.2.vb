Imports VDrawEvent = ElectricalOMCommon.Tree.vdrawEventArg
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports vdFigures = MiviTro.Professional.vdFigures
Imports vdPrimaries = MiviTro.Professional.vdPrimaries
Imports PelmeRa.Utilities.cblDictionary
Imports PelmeRa.Utilities.vdFigureReaction
Imports ElectricalOMCommon.GlobalData
Imports ElectricalOMCommon

Namespace Layouts
<Serializable()> _
Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})

    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM

#Region "HANDLE MODIFICATION DATA RECEIVED FROM OVERHEADSIDE"

#Region "LAYOUT MANAGERS"

    ''' <summary>
    ''' The current layout manager's conductor paddings are cleared before it is removed, because
    ''' removal resets _layout_manager_supply_index to -1 and the slot could no longer be found
    ''' afterwards.
    ''' </summary>
    Protected Sub _change_layout_manager(_supply As GroupOM, _from_index As UInteger, _supply_index As UInteger) Implements SwitchBoardOM._change_layout_manager

        ''begin undo
        _check_undo()

        'clear the all conductor data of the current layout_manager
        _clear_conductor_paddings(_switchboards(_layout_manager_supply_index._val))

        'remove the previous layout_manager
        _remove_as_layout_manager(_layout_manager._val, True)

        '' new
        _make_layout_manager(_supply, _from_index, _supply_index)

        _repair_pages(Nothing)

        ''end undo

    End Sub

    Protected Sub _remove_as_layout_manager_internal(_supply As GroupOM, Optional _treat_orderings As Boolean = True)

        ''begin undo
        _check_undo()

        _supply._RemoveSwitchboard(_layout_manager_index._val, _treat_orderings)

        ' These are reset only after _RemoveSwitchboard, which still reads _layout_manager_index.
        ' Afterwards -1 means there is no layout manager.
        _layout_manager._val = Nothing
        _layout_manager_index._val = -1
        _layout_manager_supply_index._val = -1

        ''end undo

    End Sub

    Protected Sub _remove_as_layout_manager(_supply As GroupOM, Optional _treat_orderings As Boolean = True)

        ''begin undo
        _check_undo()

        If _supply Is Nothing Then Exit Sub

        Dim _sup As LayoutOM = _supply

        _remove_as_layout_manager_internal(_supply, _treat_orderings)

        ' The old manager's paddings are adjusted and it is updated so that it lays out without
        ' this board.
        _sup._padding_adjustment_handler()
        _sup.Update()

        ''end undo

    End Sub

#End Region

    ''' <summary>
    ''' The neighbours' paddings and supply information are redirected from the old supply to this
    ''' board.
    ''' </summary>
    Public Overloads Overrides Sub _reset_downstream_group(_old_supply As LayoutOM) Implements SwitchBoardOM._reset_downstream_group

        MyBase._reset_downstream_group(_old_supply)

        If _next_switchboard._val Is Nothing = False Then

            Dim _next As SwitchBoardOM = _get_active_next()
            DirectCast(_next, LayoutOM)._replace_conductor_padding(_old_supply, Me, -1, -1)
            _next._reset_supply_information(_old_supply, Me, -1, -1)

        End If

        If _previous_switchboard._val Is Nothing = False Then

            Dim _previous As SwitchBoardOM = _get_active_previous()
            DirectCast(_previous, LayoutOM)._replace_conductor_padding(_old_supply, Me, -1, -1)
            _previous._reset_supply_information(_old_supply, Me, -1, -1)

        End If

    End Sub

#Region "FEEDER PADDINGS"

    ''' <summary>
    ''' This returns Nothing when there is no layout manager.
    ''' </summary>
    Protected Overrides Function _retrieve_key_from_parent() As PaddingKey

        If LayoutManager Is Nothing = False Then

            Return _retrieve_key(LayoutManager, LayoutManagerFromIndex)

        End If

        Return Nothing


    End Function

#End Region

#Region "COUPLED OPERATIONS FOR THE SWITCHBOARDS"

    Protected Sub _remove_layout_manager() Implements SwitchBoardOM._remove_layout_manager

        'SB, SV
        If _layout_manager._val Is Nothing = False Then

            ' The manager is kept here because _remove_as_layout_manager sets _layout_manager._val
            ' to Nothing. The old manager still has to be updated afterwards.
            Dim _told_me As LayoutOM = _layout_manager._val

            _remove_as_layout_manager(_layout_manager._val, True)

            _told_me.Update()

        End If
    End Sub

    Protected Sub _remove_from_left_and_right()

#Region "LEFT AND RIGHT"

        'for the left and right delete also
        Dim _active_previous As SwitchBoardOM = _get_active_previous()
        Dim _active_next As SwitchBoardOM = _get_active_next()

        ' A neighbour is not unlinked when it is fed by this board or feeds it. Only plain side
        ' couplings are dropped here.
        If Not _active_previous Is Nothing AndAlso _active_previous.ActiveSupply IsNot Me Then
            If Not ActiveSupply Is _active_previous Then _active_previous._remove_next_switchboard(False)
        End If

        If Not _active_next Is Nothing AndAlso _active_next.ActiveSupply IsNot Me Then
            If Not ActiveSupply Is _active_next Then _active_next._remove_previous_switchboard()
        End If

#End Region

    End Sub

    Public ReadOnly Property _removing_coupled_switchboard As SwitchBoardOM
        Get
            Return _removing_coupled_switchboard
        End Get
    End Property

    Protected Overrides Sub _remove_internal(where As CircuitOM, _dispose As Boolean, Optional _index As Object = Nothing)

        ''begin undo

        Dim _root As RootContainer = _obtain_root_container()

        ' The coupled board being removed stays recorded while the base removal runs and is
        ' cleared right after it. Both comparisons are always evaluated because Or does not
        ' short-circuit.
        If where Is _get_active_next() Or where Is _get_active_previous() Then

            __removing_coupled_switchboard = where

        End If

        ' While the root is changing the active supply, the left and right couplings stay in
        ' place, because _activate_supply moves the board without breaking the suite. Only the
        ' base removal runs then.
        If Not _root._changing_active_supply Then

            _check_undo()

            Dim _previous As SwitchBoardOM = _get_active_previous()
            Dim _next As SwitchBoardOM = _get_active_next()

#Region "HANDLE LEFT"

            If where Is _previous Then

                _remove_previous_switchboard_internal()

            ElseIf where Is _next Then

                _remove_next_switchboard_internal(False)

            End If

#End Region


        End If

        Call MyBase._remove_internal(where, _dispose, _index)

        __removing_coupled_switchboard = Nothing

        ''end undo

    End Sub

#End Region

    Public Overrides Sub Cleanup(group As LayoutOM)

        ''begin undo
        _check_undo()

        MyBase.Cleanup(group)

        ' A swapped board's layout manager is not removed automatically, so it is disposed of
        ' here. The slot index is looked up before the active supply and its slot are cleared.
        If Me.Swapped Then

            '' layout manager is not removing automatically, in order to retain the padding of 
            'the upstream conductors. i tried to remove it also in PreceedingReset() but it bug
            'so do it here,
            Me._dispose_of_layout_manager()

            _remove_to_supply_sbs(group, _supplies_indices(_switchboards.IndexOf(Me)))

            _active_supply._val = Nothing

            _supplies.NoQ(_active_supply_index._val)

        End If

        ''end undo

    End Sub

    ''' <summary>
    ''' Sources, switchboards and trunkings have no occupancy marks. Any other supply in slot u must
    ''' be a GroupOM that is not Nothing.
    ''' </summary>
    Protected Sub _make_supply_nodes_occupied(u As UInteger)

        Dim _supply As CircuitOM = _supplies(u)

        If TypeOf _supply Is SingleSourceOM Then Exit Sub
        If TypeOf _supply Is SwitchBoardOM Then Exit Sub
        If TypeOf _supply Is TrunkingOM Then Exit Sub

        Dim _tree_view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
        Dim _node As ElectricalOMCommon.Tree.TreeNode = _switchboards(u).TreeNode
        Dim _real_index As Object = _supplies_indices(u)
        Dim _to_index As UInteger = DirectCast(_supply, GroupOM)._find_node_index_from_real_index(_real_index, Nothing)

        _tree_view.RaiseNeedsMakeOccupied(_to_index, Phase, _supply.TreeNode, _node)

    End Sub

    Protected Sub _make_supply_nodes_unoccupied(u As UInteger)

        Dim _supply As CircuitOM = _supplies(u)

        If _supply Is Nothing = False Then

            If TypeOf _supply Is SingleSourceOM Then Exit Sub
            If TypeOf _supply Is SwitchBoardOM Then Exit Sub
            If TypeOf _supply Is TrunkingOM Then Exit Sub

            Dim _tree_view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
            Dim _node As ElectricalOMCommon.Tree.TreeNode = _switchboards(u).TreeNode
            Dim _real_index As Object = _supplies_indices(u)
            Dim _to_index As UInteger = DirectCast(_supply, GroupOM)._find_node_index_from_real_index(_real_index, Nothing)

            _tree_view.RaiseNeedsMakeUnoccupied(_to_index, Phase, _supply.TreeNode, _node)

        End If

    End Sub

    Protected Sub _make_all_supply_nodes_unoccupied()

        For u As Integer = 0 To _supplies.Length - 1

            ' The active supply's nodes stay occupied.
            If u <> _active_supply_index._val Then _make_supply_nodes_unoccupied(u)

        Next

    End Sub

    Protected Sub _activate_supply(_supply As LayoutOM, Optional ByRef _from_index As Object = Nothing,
                                   Optional _supply_index As Object = Nothing, Optional root_container As RootContainer = Nothing)

        ''begin undo

        _check_undo()

        If root_container Is Nothing Then root_container = _obtain_root_container()

        Dim _exstr As Boolean = _supply.Copying

        Dim _supply_2 As CircuitOM = _supply

        ' The flag stays set for the whole activation, so _remove_internal keeps couplings while
        ' the board moves to a new supply. While copying, it is not set and the tree-view work is
        ' skipped.
        If _exstr = False AndAlso root_container IsNot Nothing Then

            root_container._changing_active_supply = True

        End If

        If _changing_supply Then NoLayoutDependents = True

        'if the supply is a feedermanager then we need to change the active supply of the treeview
        Dim _node As ElectricalOMCommon.Tree.TreeNode
        If Not _exstr AndAlso _supply.Supply IsNot Nothing Then

            'ok node
            _node = _supply.Supply.TreeNode

            If root_container.List.IndexOf(_supply.Supply) = -1 Then root_container._AddSingleSourceNoLayout(_supply.Supply)

            If root_container.TreeView.Nodes.IndexOf(_node) = -1 Then
                ' Unless AllowMultiTreeSources is set, the tree shows only one source, so the
                ' existing roots are cleared first.
                If Not AllowMultiTreeSources Then root_container.TreeView.Nodes.Clear()
                root_container.TreeView.Nodes.AddWithCircuit(_node)
            End If

            'give focus
            root_container.TreeView._RaiseMakeActiveSupply(_node)

        End If

        ' Device installation is turned off while the board is added and turned back on with the
        ' same token.
        Dim _new As Guid = _supply.DisableInstallDevices()

        Dim _idx_27 As Integer

        ' When no index is given, a new position is created and returned through the ByRef
        ' _from_index.
        If _from_index Is Nothing Then
            'create the from index
            _supply._create_position_for_switchboard(_idx_27, Me)
            _supply._AddNoLayout(Me, _idx_27)
            _from_index = _idx_27
        Else
            _supply._AddNoLayout(Me, _from_index)
        End If

        _supply.EnableInstallDevices(_new)

        ' The tree node is inserted only when it is not already a child, so activating the board
        ' again does not duplicate the node.
        If _supply_2.TreeNode.Nodes.IndexOf(TreeNode) = -1 Then

            _node = _supply_2.TreeNode

            'handle tree node insertion
            Dim _index As UInteger
            If _from_index IsNot Nothing Then
                _index = DirectCast(_supply, GroupOM)._find_node_index_from_real_index(_from_index, Me)
            Else
                _index = DirectCast(_supply, GroupOM)._find_node_index_from_real_index(_supply.List.IndexOf(Me), Me)
            End If

            root_container.TreeView.RaiseNeedsInsertion(_index, Phase, _node, TreeNode)

            'expand
            DirectCast(_node, System.Windows.Forms.TreeNode).Expand()

        End If

        If _exstr = False AndAlso _supply.Supply IsNot Nothing Then
            'set the active supply in treeview for feedermanagers
            root_container._active_supply = _supply.Supply.TreeNode

        End If

        If root_container IsNot Nothing Then root_container._changing_active_supply = False

        ''end undo

    End Sub

    ''' <summary>
    ''' This counts the non-empty atoms that come before _object, because tree nodes exist only for
    ''' filled slots. For example, Atoms {A, Nothing, B, C} with _object C gives 2. If _object is
    ''' Nothing, counting stops at the first empty slot. If _object is not found, the result is the
    ''' count of all non-empty atoms.
    ''' </summary>
    Public Overrides Function _find_node_index_from_real_index(idx As UInteger, Optional _object As CircuitOM = Nothing) As UInteger

        Dim res As UInteger = 0

        Dim _atom As CircuitOM

        For u As Integer = 0 To Atoms.Length - 1

            _atom = Atoms(u)

            If _atom Is _object Then Exit For

            If _atom IsNot Nothing Then res += 1

        Next

        Return res

    End Function

    ''' <summary>
    ''' This override does nothing, so the base class does not rebuild the tree node collection.
    ''' </summary>
    Protected Overrides Sub _recreate_tree_node_collection()

    End Sub

    Public Overrides Function Reterminal(Optional _source As LayoutOM = Nothing, Optional ByRef index As UInteger = Nothing) As gPoint

        Return Terminal(_source, index)

    End Function

    Protected Function _index_from_switchboard() As Object

        Return ActiveSwitchboard.Switchboards.IndexOf(Me)

    End Function

    ''' <summary>
    ''' With no source, the result is a new default gPoint and index is left unchanged.
    ''' </summary>
    Public Overrides Function Terminal(Optional _source As LayoutOM = Nothing, Optional ByRef index As UInteger = Nothing) As gPoint

        If _source IsNot Nothing Then

            'the index from switchboard
            index = _index_from_switchboard()

            Return ActiveSwitchboard.Internal.Way(index, FeederSide.Two)

        End If

        Return New gPoint

    End Function


    ''' <summary>
    ''' Every slot fed by _supply loses its conductor, so a supply that fills several slots is
    ''' cleared in each of them.
    ''' </summary>
    Public Sub RemoveConductorsForSupply(_supply As CircuitOM)

        For u As Int32 = 0 To _supplies.Length - 1

            ''begin undo
            _check_undo()
            If _supplies(u) Is _supply Then Source.DeleteConductor(u)
            ''end undo
        Next

    End Sub

    ''' <summary>
    ''' -1 is returned when this board is not in _switchboards or its position is past the end of
    ''' _supplies_indices.
    ''' </summary>
    Function FromIndex() As Int32

        Dim _idx As Integer = _switchboards.IndexOf(Me)

        If _idx >= 0 AndAlso _idx < _supplies_indices.Length Then

            Return _supplies_indices(_idx)

        End If

        Return -1

    End Function

    ReadOnly Property SuppliesIndexes(_u As UInteger) As Int32
        Get
            Return _supplies_indices(_u)
        End Get
    End Property

    ReadOnly Property SuppliesIndexesArray As Object()
        Get
            Return _supplies_indices
        End Get
    End Property

#End Region

    ''' <summary>
    ''' All boards of a central suite share one layout manager, so a board that is not central hands
    ''' the adjustment on to the central one.
    ''' </summary>
    Public Overrides Sub _padding_adjustment_handler()

        'all the switchboards in the central are listening from the same layout manager.
        'if this is the layout manager call its extended.

        If _is_central Then

            MyBase._padding_adjustment_handler()

        Else

            _obtain_central_switchboard._padding_adjustment_handler()

        End If


    End Sub

    Function _get_previous_switchboard() As SwitchBoardOM Implements SwitchBoardOM._get_previous_switchboard

        Return _get_active_previous()

    End Function

    Function _get_next_switchboard() As SwitchBoardOM Implements SwitchBoardOM._get_next_switchboard

        Return _get_active_next()

    End Function

    Sub _displace_left(_ff As gPoint, Optional _go As Boolean = True) Implements SwitchBoardOM._displace_left

        ''begin undo
        _check_undo()

        If _go Then MyBase.Displacement(False) = _ff

        Dim _previous As SwitchBoardOM = _get_active_previous()

        If _previous Is Nothing = False Then

            _previous._displace_left(_ff, True)

        End If
        ''end undo
    End Sub

    Sub _displace_right(_ff As gPoint, Optional _go As Boolean = True) Implements SwitchBoardOM._displace_right

        ''begin undo
        _check_undo()

        If _go Then MyBase.Displacement(False) = _ff

        Dim _next As SwitchBoardOM = _get_active_next()

        If _next Is Nothing = False Then

            _next._displace_right(_ff, True)

        End If
        ''end undo

    End Sub

    'offsets
    Protected Sub _offset_internal(_ff As gPoint)

        ' The supplies are moved by the same vector as the board, so their connections stay
        ' aligned with it.
        _transfer_origin(_ff)


        BaseOrigin += _ff

    End Sub

    Sub _offset_left(_ff As gPoint, Optional _go As Boolean = True) Implements SwitchBoardOM._offset_left

        _check_undo()

        If _go Then _offset_internal(_ff)

        Dim _previous As SwitchBoardOM = _get_active_previous()

        If _previous Is Nothing = False Then

            _previous._offset_left(_ff, True)

        End If
    End Sub

    Sub _offset_right(_ff As gPoint, Optional _go As Boolean = True) Implements SwitchBoardOM._offset_right

        _check_undo()

        If _go Then _offset_internal(_ff)

        Dim _next As SwitchBoardOM = _get_active_next()

        If _next Is Nothing = False Then

            _next._offset_right(_ff, True)

        End If

    End Sub

    Protected Sub _transfer_origin(_f As gPoint)


        For Each al As CircuitOM In _supplies.Where(Function(uu) uu IsNot Nothing)

            al.Origin += _f

        Next

    End Sub

    ''' <summary>
    ''' The previous chain is moved together with this board. The next chain is started with _go
    ''' False, so this board is not moved twice.
    ''' </summary>
    Protected Sub _maintain_coupled_arrangement(_f As gPoint)

        'call layout properties of the coupled switchboards
        _displace_left(_f)

        _displace_right(_f, False)

    End Sub

    ''' <summary>
    ''' This follows the same rule as for displacement: this board and the left chain are offset
    ''' once, then only the right chain is offset.
    ''' </summary>
    Protected Sub _maintain_coupled_arrangement_origin(_f As gPoint)
        'form using the displacement vector make any translations the boards
        'need according to the point of the board's insertion regarding
        'the other boards ine suite
        'call layout properties of the coupled switchboards
        _offset_left(_f)

        _offset_right(_f, False)


    End Sub

    ''' <summary>
    ''' While the previous board is still being placed, only this board and the boards to its right
    ''' move, so the board being placed keeps its position.
    ''' </summary>
    Protected Sub _origin_internal(_f As gPoint) Implements SwitchBoardOM._origin_internal

        Dim _active_previous As SwitchBoardOM = _get_active_previous()

        If _active_previous Is Nothing Then

            _maintain_coupled_arrangement_origin(_f)

        ElseIf _active_previous._placing_switchboard = False Then

            _maintain_coupled_arrangement_origin(_f)


        Else

            _offset_right(_f, True)


        End If


    End Sub

    ''' <summary>
    ''' Every board in a suite reports and sets the active switchboard's origin, so a coupled suite
    ''' has only one origin.
    ''' </summary>
    Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
        Get

            Dim _active As SwitchBoardOM = ActiveSwitchboard

            If _active Is Me Then
                Return MyBase.Origin(_cond)
            Else
                Return DirectCast(_active, BaseOM).Origin(_cond)
            End If

        End Get

        Set(value As gPoint)

            If RootContainer.PointsEqual(value, Origin(False), 6) = False Then

                Dim _active As SwitchBoardOM = ActiveSwitchboard

                If _active Is Me Then

                    ' _origin guards against re-entry, because moving the coupled boards can come
                    ' back into this setter. For example, a base origin of (10,0) set to (15,2)
                    ' moves the whole suite by (5,2).
                    If _origin = False Then

                        _check_undo_ecs_matrix()

                        _origin = True

                        _origin_internal(value - MyBase.Origin(_cond))

                        _origin = False

                    End If

                Else
                    DirectCast(_active, BaseOM).Origin(_cond) = value
                End If

            End If

        End Set
    End Property

    Public Overrides Sub _remove_to_upstream_group(_item As Object, ByRef visited As List(Of Object))

        ' A board that is not central forwards the removal to the central board, so the group is
        ' changed only once. The visited list keeps the recursion through the layout manager from
        ' removing the item twice.
        If _is_central = False AndAlso _making_not_central = False Then

            _obtain_central_switchboard()._LRemoveItem(_item, visited)

        Else

            If visited.Contains(_group) = False Then
                Me._group.RemoveItem(_item)

                visited.Add(_group)

                Dim _layout_manager As LayoutOM = LayoutManager

                ' The layout manager receives the item only when it is on this board's layer.
                If _layout_manager Is Nothing = False AndAlso DirectCast(_layout_manager, BaseOM).Layer(False) Is Layer(False) Then
                    _layout_manager._LRemoveItem(_item, visited)

                End If

            End If


        End If

    End Sub


    Public Overrides Sub _add_to_upstream_group(_item As Object, Optional ByRef visited As List(Of Object) = Nothing)


        If _is_central = False Then


            _obtain_central_switchboard._RAddItem(_item, visited)

        Else


            ' The visited list is created on the first call and then shared through the recursion.
            If visited Is Nothing Then visited = New List(Of Object)

            If visited.Contains(_group) = False Then

                Me._group.AddItem(_item)

                visited.Add(_group)

                Dim _layout_manager As LayoutOM = LayoutManager

                If _layout_manager Is Nothing = False AndAlso DirectCast(_layout_manager, BaseOM).Layer(False) Is Layer(False) Then
                    _layout_manager._RAddItem(_item, visited)
                End If

            End If

        End If

    End Sub

    Protected Sub _couple_movement(_movement As Boolean)

        Dim _previous As SwitchBoardOM = _get_active_previous()

        If _previous Is Nothing = False Then

            _previous.Movement = _movement

        End If

        Dim _next As SwitchBoardOM = _get_active_next()

        If _next Is Nothing = False Then

            _next.Movement = _movement

        End If

    End Sub

    Public Shadows Property Movement As Boolean Implements SwitchBoardOM.Movement
        Get
            Return _movement
        End Get
        Set(value As Boolean)
            ' _setting_movement stops the loop in which the neighbours set Movement back on this
            ' board.
            If Not _setting_movement Then
                _setting_movement = True
                _movement = value

                _couple_movement(value)

                _setting_movement = False

                ' In manual mode, starting a movement hooks in conductor padding preparation,
                ' which runs before the conductors are redrawn.
                If _movement And IsManualMode Then
                    _raise_draw_conductor_for_movement_preop = AddressOf _prepare_conductor_paddings
                End If

            End If

        End Set
    End Property

    Public Shadows Property DisableConductorsRedrawingForDisplacement As Boolean

    Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
        Set(value As Object)

            Dim _active As SwitchBoardOM = ActiveSwitchboard

            If _active Is Me Then


                If _displacement = False Then


                    _check_undo_ecs_matrix()


                    _displacement = True

                    ' This uses the same rule as the origin setter. A previous board that is being
                    ' placed is left where it is.
                    Dim _previous As SwitchBoardOM = _get_active_previous()

                    If _previous Is Nothing Then

                        _maintain_coupled_arrangement(value)

                    ElseIf _previous._placing_switchboard = False Then

                        _maintain_coupled_arrangement(value)


                    Else

                        _displace_right(value, True)


                    End If


                    _RaiseDrawConductorRestricted()


                    _displacement = False

                End If

            Else

                DirectCast(_active, CircuitOM).Displacement(_cond) = value

            End If
        End Set
    End Property

    Public Overrides ReadOnly Property LayoutOrientation() As Type
        Get
            Return T1.GetType()
        End Get
    End Property

    ''' <summary>
    ''' Connections are not reset while copying.
    ''' </summary>
    Public Overrides Sub ResetConnectionsHandler(u As UInteger, obj As CircuitOM)
        If Copying Then Exit Sub
        MyBase.ResetConnectionsHandler(u, obj)
    End Sub

    Protected Sub _install_supply_padding(supply As CircuitOM, _extent As Double)
        'prenent kapoio adeio idx stin lista panta na elegxete to alignment
        supply.Internal._install_supply_padding(_extent)
    End Sub

    ''' <summary>
    ''' There are two passes. The first finds each slot's extent and the largest one. The second
    ''' pads every slot up to that largest extent. Empty slots are neither measured nor padded.
    ''' </summary>
    Protected Sub _alignment()

        Dim _s(_supplies.Length - 1) As Double
        Dim _extent As Double
        Dim _supply As CircuitOM
        Dim _extent_so_far As Double = 0.0#

        Dim _d As Algo.Relative = Orientation

        For u As Int32 = 0 To _supplies.Length - 1

            _supply = _supplies(u)

            If _supply Is Nothing = False Then

                _extent = Internal._devices_extent(u)

                ' A single source's own extent counts as well, so a board fed straight from a
                ' source lines up with boards fed by devices.
                If TypeOf _supply Is SingleSourceOM Then _extent += _supply.Internal._supply_extent

                _s(u) = _extent

                'the maximum extent scanned so far
                If _extent > _extent_so_far Then _extent_so_far = _extent

            End If

        Next

        For u As Int32 = 0 To _supplies.Length - 1

            _supply = _supplies(u)

            If _supply Is Nothing = False Then

                ' The old padding is removed before a new one is installed, so repeated alignment
                ' never stacks paddings.
                Internal._remove_supply_padding(u)

                ' For example, extents of 4, 7 and 5 give a largest extent of 7 and paddings of 3,
                ' 0 and 2. A padding is installed only if it is above _alignment_threshold.
                _extent = _extent_so_far - _s(u)

                If _extent > _alignment_threshold Then Internal._install_supply_padding(u, _extent)

                Call _reset_external_connection(Internal, u, 0, FeederSide.Two)


            End If

        Next

        Internal._do_update()

        _recreate_db_labels()

    End Sub

    'called from internal sub -> remove supplies, add supplies etc...
    'rename make
    Protected Sub _replace_supplies(Optional _update As Boolean = True, Optional allow_non_actve As Boolean = False) Implements SwitchBoardOM._replace_supplies

        Dim _root As RootContainer = _obtain_root_container()

        ' Only the active switchboard places its supplies, unless allow_non_actve is given.
        ' Nothing is done while the root is copying the database.
        If (_active_switchboard Or allow_non_actve) And _root IsNot Nothing Then

            If _root._copying_db = False Then

                ''begin undo
                _check_undo()

                _alignment()

                Dim _supply As CircuitOM

                For u As Int32 = 0 To _supplies.Length - 1

                    _supply = _supplies(u)

                    If _supply Is Nothing = False Then

                        _handle_placement(_supply, u)

                    End If

                Next

                If _update Then Update()

                ''end undo

            End If

        End If

    End Sub


    Protected Overrides Sub _resize_graphic(u As UInteger)

        MyBase._resize_graphic(u)

    End Sub

    Protected Overrides Sub _regrow_post_op_for_conductors()

        If IsManualMode Then

            _prepare_conductor_paddings()

            RaiseDrawConductor()

        End If

    End Sub

    Public Overrides Sub _Regrow(length As UInteger)
        ''begin undo
        _check_undo()
        'first call

        _standard_regrow(length)

        'second call
        Internal._draw_ways(FeederSide.Two)

        'third call
        _standard_regrow_post_op_one()

        'fourth call
        _standard_regrow_post_op_two()

        'fifth call
        Dim _supply As CircuitOM
        ' Phases are read from ActualModules by the same slot numbers as _supplies.
        Dim _modules As CircuitOM() = _supplies.ActualModules
        For u As Int32 = 0 To _supplies.Length - 1

            _supply = _modules(u)

            If _supply IsNot Nothing Then
                _reset_connections_from_phase(u, _supply.Phase, FeederSide.Two)
            End If
        Next

        ' No update is done here, because _RegrowInternal updates and lays out once at the end.
        _replace_supplies(False, False)

        _have_placement()

        ''end undo

    End Sub

    Protected Sub _finish_regrow_procedure()

        _after_modification(True)

    End Sub

    Protected Overrides Function _condition_no_raise_need_layout() As Boolean

        ' Raising need-layout is also suppressed while the document is being set.
        Return MyBase._condition_no_raise_need_layout() Or _setting_document

    End Function

    ''' <summary>
    ''' The handlers are disabled with Guid tokens. Update and layout are enabled again before
    ''' _RunLayout so that layout can run. Raising need-layout and the after-layout handler stay off
    ''' until layout has finished.
    ''' </summary>
    Protected Overrides Sub _RegrowInternal()
        If _active_switchboard Then
            'begin undo
            _check_undo()

            'disable 
            Dim _new_1 As Guid = DisableLayoutHandlerAfter()
            Dim _new_2 As Guid = DisableRaiseNeedLayout()
            Dim _new_3 As Guid = DisableUpdate()
            Dim _new_4 As Guid = DisableLayout()

            Dim _root As RootContainer = _obtain_root_container()

            'call insert to supply
            _Regrow(Atoms.Length)

            'enable
            EnableUpdate(_new_3)
            EnableLayout(_new_4)

            _have_placement()
            'when main is not resides, all child classes must run pre and post
            'operation of the 6-step procedure. otherwise each class can run the 
            'pre and post operation for itself.

            'call 5,6 of regrow
            _RunLayout(True)

            'enable 
            EnableRaiseNeedLayout(_new_2)
            EnableLayoutHandlerAfter(_new_1)

            ''end undo

        End If

    End Sub

End Class
End Namespace
