Option Strict Off
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports Electrical_OM_Schematics
Imports ElectricalOMCommon
Imports Algo
Imports PelmeRa.Multilines
Imports Wintellect.PowerCollections

Namespace Layouts
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        ''' <summary>
        ''' Draws this board, then walks left through active previous boards, each drawing its own.
        ''' </summary>
        Protected Overridable Sub _draw_conductors_final_circuits_from_left()
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
            Dim _prev = _get_active_previous()
            If _prev IsNot Nothing Then _prev._draw_conductors_final_circuits_from_left()
        End Sub
        Private Sub SwitchBoardOM__draw_conductors_final_circuits_from_left() Implements SwitchBoardOM._draw_conductors_final_circuits_from_left
            _draw_conductors_final_circuits_from_left()
        End Sub
        ''' <summary>
        ''' With _downstream False this board is skipped and only boards to its right draw; each of
        ''' them is called with True.
        ''' </summary>
        Protected Overridable Sub _draw_conductors_final_circuits_from_right(Optional ByVal _downstream As Boolean = True)
            If _downstream Then _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
            Dim _next = _get_active_next()
            If _next IsNot Nothing Then _next._draw_conductors_final_circuits_from_right(True)
        End Sub
        Private Sub SwitchBoardOM__draw_conductors_final_circuits_from_right(ByVal _downstream As Boolean) Implements SwitchBoardOM._draw_conductors_final_circuits_from_right
            _draw_conductors_final_circuits_from_right(_downstream)
        End Sub
        ''' <summary>
        ''' The right walk passes False so this board, already drawn by the left walk, is not drawn
        ''' twice.
        ''' </summary>
        Protected Overridable Sub _draw_conductors_final_circuits()
            _draw_conductors_final_circuits_from_left()
            _draw_conductors_final_circuits_from_right(False)
        End Sub
        ''' <summary>
        ''' One _handled list is shared by both walks, so alignment sees circuits gathered on either
        ''' side. Conductors are drawn after alignment because they depend on final positions.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits()
            Dim _handled As New List(Of CircuitOM)
            _layout_final_circuits_from_left(_handled)
            _layout_final_circuits_from_right(_handled, False)
            _palign_final_circuits(_handled, Internal)
            _draw_conductors_final_circuits_from_left()
            _draw_conductors_final_circuits_from_right(False)
        End Sub
        ''' <summary>
        ''' Managed circuits are gathered before final circuits move. The box is taken afterwards so
        ''' distribution circuits are placed around them. Filtering comes after distribution layout
        ''' and before conductors are drawn.
        ''' </summary>
        Public Overrides Sub Layout(Optional ByVal _do_final_circuits As Boolean = True)
            Dim _triplets As List(Of Triplet) = Nothing
            Dim _managed_circuits As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(_triplets, FeederSide.One, False)
            If _do_final_circuits Then _layout_final_circuits()
            Dim _box As Box = _box_with_final_circuits()
            _playout_distribution_circuits_auto_mode_extension_board(_managed_circuits, Internal, _box, Me.pX, Me.pY)
            _filter_managed_dbs(_managed_circuits, _triplets)
            _pdraw_conductors_groups_auto_mode(Me, _managed_circuits, _triplets, pX, pY, switchboards_pX, switchboards_pY)
        End Sub
        Public ReadOnly Property LayoutManagerInternal As LayoutOM Implements SwitchBoardOM.LayoutManagerInternal
            Get
                If _layout_manager IsNot Nothing Then Return _layout_manager._val
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Non-central boards use the central board's manager, so all linked boards share one.
        ''' </summary>
        Public ReadOnly Property LayoutManager As LayoutOM Implements SwitchBoardOM.LayoutManager
            Get
                If _is_central Then Return LayoutManagerInternal
                Return _obtain_central_switchboard().LayoutManagerInternal
            End Get
        End Property
        Public Overrides Function Redo() As Boolean
            MyBase.Redo()
        End Function
        Public Overrides Function Undo() As Boolean
            MyBase.Undo()
        End Function
        Protected Overrides Sub _store_figure_for_undo()
            MyBase._store_figure_for_undo()
        End Sub

        ''' <summary>
        ''' Always T1, for every index.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation As Relative
            Get
                Return T1
            End Get
        End Property

        Public Overrides ReadOnly Property Orientation(ByVal index As UInteger) As Relative
            Get
                Return T1
            End Get
        End Property

        ''' <summary>
        ''' Every pointer is a fresh Ptr, so nothing is shared with another board until mirroring.
        ''' The central flag starts True.
        ''' </summary>
        Protected Shadows Sub _init_ptrs()
            _check_undo()
            _layout_manager = New Ptr(Of LayoutOM)()
            _layout_manager_index = New Ptr(Of Integer)()
            _layout_manager_supply_index = New Ptr(Of Integer)()
            _active_supply = New Ptr(Of LayoutOM)()
            _active_supply_index = New Ptr(Of Integer)()
            _closed = New Ptr(Of Boolean)()
            _switchboard_next = New Ptr(Of SwitchBoardOM)()
            _switchboard_previous = New Ptr(Of SwitchBoardOM)()
            _next_switchboard = New Ptr(Of SwitchBoardOM)()
            _previous_switchboard = New Ptr(Of SwitchBoardOM)()
            _formerly_active_left = New Ptr(Of Boolean)()
            _formerly_active_right = New Ptr(Of Boolean)()
            _central_switchboard = New Ptr(Of Boolean)(True)
            _former_active_switchboard = New Ptr(Of SwitchBoardOM)()
        End Sub
        ''' <summary>
        ''' The flag makes a re-entrant call return an empty set, which stops cycles where a
        ''' supply's upstream groups lead back here. The OrderedSet drops duplicates and keeps
        ''' first-seen order.
        ''' </summary>
        Public Overrides Function _upstream_groups() As OrderedSet(Of GroupOM)
            Dim _upper_groups As New OrderedSet(Of GroupOM)
            If Not _getting_upstream_groups Then
                _getting_upstream_groups = True
                Dim _groups As GroupOM
                For Each _groups In _supplies
                    _upper_groups.Add(_groups)
                    _upper_groups.AddMany(_groups._upstream_groups())
                Next
                _getting_upstream_groups = False
            End If
            Return _upper_groups
        End Function
        Protected Sub _RaiseNeedLayoutInternal()
            If Not _active_switchboard Then Return
            MyBase.RaiseNeedLayout()
        End Sub
        Private Sub SwitchBoardOM__RaiseNeedLayoutInternal() Implements SwitchBoardOM._RaiseNeedLayoutInternal
            _RaiseNeedLayoutInternal()
        End Sub
        ''' <summary>
        ''' Requests go through the central board, and nothing is raised unless that board is
        ''' active.
        ''' </summary>
        Public Overrides Sub RaiseNeedLayout()
            If Not _is_central Then
                _obtain_central_switchboard()._RaiseNeedLayoutInternal()
                Return
            End If
            _RaiseNeedLayoutInternal()
        End Sub
        Public Property ChangingSupply As Boolean Implements SwitchBoardOM.ChangingSupply
            Get
                Return _changing_supply
            End Get
            Set(value As Boolean)
                _changing_supply = value
            End Set
        End Property
        ''' <summary>
        ''' A non-central board forwards to the central one. The central board always runs the base
        ''' layout with True, whatever _final_circuits holds.
        ''' </summary>
        Public Overrides Sub _RunLayout(Optional ByVal _final_circuits As Boolean = True)
            If Not _active_switchboard Then Return
            If Not _is_central Then
                CType(_obtain_central_switchboard(), LayoutOM)._RunLayout(_final_circuits)
                Return
            End If
            _check_undo()
            MyBase._RunLayout(True)
        End Sub

        ''' <summary>
        ''' Other sides read the phase of supply idx; a Nothing supply gives Nothing.
        ''' </summary>
        Public Overrides Function _phase_of(idx As UInteger, ByVal side As FeederSide) As Object
            If side = FeederSide.One Then Return MyBase._phase_of(idx, side)
            Dim _circuit = _supplies(idx)
            If _circuit IsNot Nothing Then Return _circuit.Phase
            Return Nothing
        End Function

        ''' <summary>
        ''' Each active board from here leftwards adds one. With this board and two on its left, the
        ''' index rises by 3.
        ''' </summary>
        Public Sub _coord_from_left(ByRef _coupled_index As UInteger) Implements SwitchBoardOM._coord_from_left
            _coupled_index += 1
            If _previous_switchboard._val Is Nothing Then Return
            _get_active_previous()._coord_from_left(_coupled_index)
        End Sub
        ''' <summary>
        ''' Extends the manager's coord with the supply entry chosen by
        ''' _layout_manager_supply_index. A negative index or any exception yields Nothing, which
        ''' callers treat as no coordinate.
        ''' </summary>
        Protected Function _coord_from_layout_manager() As IntRef()
            Dim _layoutManager As LayoutOM = LayoutManager
            If _layoutManager IsNot Nothing Then
                Try
                    If _layout_manager_supply_index._val >= 0 Then
                        Return _extended_coord(_layoutManager.coord, _supplies_indices(_layout_manager_supply_index._val))
                    End If
                    Return Nothing
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            Return Nothing
        End Function
        Private Function SwitchBoardOM__coord_from_layout_manager() As IntRef() Implements SwitchBoardOM._coord_from_layout_manager
            Return _coord_from_layout_manager()
        End Function
        ''' <summary>
        ''' _coupled_index starts at 0 and the count begins at the previous board, so it counts only
        ''' the active boards to the left of this one. One active board on the left gives 1.
        ''' </summary>
        Protected Function _coupled_coord() As IntRef()
            If LayoutManager Is Nothing Then Return Nothing
            Dim _coord = _coord_from_layout_manager()
            Dim _coupled_index As UInteger
            If _previous_switchboard._val IsNot Nothing Then _get_active_previous._coord_from_left(_coupled_index)
            Return _extended_coord(_coord, _coupled_index)
        End Function
        Public Overrides Sub _add_coords_to_page(Optional ByRef visited As List(Of Object) = Nothing)
            MyBase._add_coords_to_page(visited)
            Dim _next = _get_active_next()
            If _next IsNot Nothing Then
                CType(_next, GroupOM)._add_coords_to_page(visited)
            End If
        End Sub
        ''' <summary>
        ''' visited ensures each board in the chain of next boards is handled once.
        ''' </summary>
        Public Overrides Sub _add_group_below_to_page(Optional ByRef visited As List(Of Object) = Nothing)
            MyBase._add_group_below_to_page()
            If visited Is Nothing Then
                visited = New List(Of Object)
            End If
            If Not visited.Contains(Me) Then
                visited.Add(Me)
                Dim _next = _get_active_next()
                If _next IsNot Nothing Then
                    CType(_next, GroupOM)._add_group_below_to_page(visited)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Inactive boards report the active board's coords, so all linked boards share one
        ''' position. With a layout manager, a set value is ignored and coords are recomputed from
        ''' the manager. The flag blocks re-entry while that runs.
        ''' </summary>
        Public Overrides Property coord As IntRef()
            Get
                Dim _switchboard = ActiveSwitchboard
                If _switchboard Is Me Then Return Me.Source.coord
                If _switchboard Is Nothing Then Return Nothing
                Return _switchboard.coord
            End Get
            Set(value As IntRef())
                If _setting_coords Then Return
                _setting_coords = True
                _check_undo()
                If LayoutManager Is Nothing Then
                    MyBase.coord = value
                Else
                    _reset_coords()
                End If
                _setting_coords = False
            End Set
        End Property
        Public Overrides Property coord_no_order As IntRef()
            Get
                Return coord
            End Get
            Set(value As IntRef())
                If _setting_coord_no_order Then Return
                _setting_coord_no_order = True
                _check_undo()
                If LayoutManager Is Nothing Then
                    MyBase.coord_no_order = value
                Else
                    _reset_coords_no_order()
                End If
                _setting_coord_no_order = False
            End Set
        End Property
        ''' <summary>
        ''' _set_coord False skips this board, which the left pass has already numbered, but the
        ''' walk still continues right. Each board set consumes the next index.
        ''' </summary>
        Public Sub _reset_coords_from_right(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger, Optional ByVal _set_coord As Boolean = True) Implements SwitchBoardOM._reset_coords_from_right
            If _set_coord Then
                MyBase.coord = _extended_coord(_coord, _coupled_index)
                _coupled_index += 1
            End If
            If _next_switchboard._val Is Nothing Then Return
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next Is Nothing Then Return
            _next._reset_coords_from_right(_coord, _coupled_index, True)
        End Sub
        ''' <summary>
        ''' Recurses left first, so the leftmost board takes the lowest index and this board takes
        ''' the one after all its left neighbours. With two boards on the left, they get 0 and 1 and
        ''' this board gets 2.
        ''' </summary>
        Public Sub _reset_coords_from_left(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger) Implements SwitchBoardOM._reset_coords_from_left
            If _previous_switchboard._val IsNot Nothing Then
                Dim _prev As SwitchBoardOM = _get_active_previous()
                If _prev IsNot Nothing Then
                    _prev._reset_coords_from_left(_coord, _coupled_index)
                End If
            End If
            MyBase.coord = _extended_coord(_coord, _coupled_index)
            _coupled_index += 1
        End Sub
        ''' <summary>
        ''' Only this board is set through coord_no_order; boards further right are reset through
        ''' _reset_coords_from_right.
        ''' </summary>
        Public Sub _reset_coords_no_order_from_right(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger, Optional ByVal _set_coord As Boolean = True)
            If _set_coord Then
                MyBase.coord_no_order = _extended_coord(_coord, _coupled_index)
                _coupled_index += 1
            End If
            If _next_switchboard._val Is Nothing Then Return
            _get_active_next()._reset_coords_from_right(_coord, _coupled_index, True)
        End Sub
        Public Sub _reset_coords_no_order_from_left(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger)
            If _previous_switchboard._val IsNot Nothing Then _get_active_previous()._reset_coords_from_left(_coord, _coupled_index)
            MyBase.coord_no_order = _extended_coord(_coord, _coupled_index)
            _coupled_index += 1
        End Sub
        ''' <summary>
        ''' Same scheme as _reset_coords, but this board and its left neighbours are set through
        ''' coord_no_order.
        ''' </summary>
        Public Sub _reset_coords_no_order() Implements SwitchBoardOM._reset_coords_no_order
            If _resetting_coords_no_order Then Return
            _resetting_coords_no_order = True
            Dim _central As SwitchBoardOM = _obtain_central_switchboard()
            If _central Is Me Then
                Dim _coord = _coord_from_layout_manager()
                If _coord IsNot Nothing Then
                    Dim _coupled_index As UInteger
                    If _coupled Or _coupled_previously Then
                        _reset_coords_no_order_from_left(_coord, _coupled_index)
                        _reset_coords_no_order_from_right(_coord, _coupled_index, False)
                    Else
                        MyBase.coord_no_order = _coord
                    End If
                End If
                _resetting_coords_no_order = False
                Return
            End If
            _central._reset_coords_no_order()
            _resetting_coords_no_order = False
        End Sub
        ''' <summary>
        ''' Only the central board computes coordinates; other boards forward here. The guard stops
        ''' re-entry while a reset is running. When coupled, the left pass numbers boards from the
        ''' leftmost up to this one. The right pass then continues from that index with False, so
        ''' this board is not set twice. For example, one board on the left, this board and one on
        ''' the right take indices 0, 1 and 2. When uncoupled, this board takes the manager's coord
        ''' unchanged. A Nothing coord leaves every board as it was.
        ''' </summary>
        Public Sub _reset_coords() Implements SwitchBoardOM._reset_coords
            If _resetting_coords Then Return
            _resetting_coords = True
            Dim _central As SwitchBoardOM = _obtain_central_switchboard()
            If _central Is Me Then
                Dim _coord = _coord_from_layout_manager()
                If _coord IsNot Nothing Then
                    Dim _coupled_index As UInteger
                    If _coupled Or _coupled_previously Then
                        _reset_coords_from_left(_coord, _coupled_index)
                        _reset_coords_from_right(_coord, _coupled_index, False)
                    Else
                        MyBase.coord = _coord
                    End If
                End If
                _resetting_coords = False
                Return
            End If
            _central._reset_coords()
            _resetting_coords = False
        End Sub
        ''' <summary>
        ''' Returns -1 when the active supply is a neighbouring board rather than one of this
        ''' board's own supplies.
        ''' </summary>
        Public ReadOnly Property ActiveSupplyIndex As Integer Implements SwitchBoardOM.ActiveSupplyIndex
            Get
                Dim _prev = _get_active_previous()
                Dim _next = _get_active_next()
                If (_prev IsNot Nothing AndAlso _active_supply._val Is _prev) Or (_next IsNot Nothing AndAlso _active_supply._val Is _next) Then Return -1
                Return _active_supply_index._val
            End Get
        End Property
        Public Property ActiveSupply As LayoutOM Implements SwitchBoardOM.ActiveSupply
            Get
                Return _active_supply._val
            End Get
            Set(value As LayoutOM)
                _active_supply._val = value
            End Set
        End Property
        Public ReadOnly Property Supplies As BasicContainer(Of CircuitOM) Implements SwitchBoardOM.Supplies
            Get
                Return _supplies
            End Get
        End Property
        Public ReadOnly Property Switchboards As BasicContainer(Of CircuitOM) Implements SwitchBoardOM.Switchboards
            Get
                Return _switchboards
            End Get
        End Property
        Public ReadOnly Property _is_active As Boolean Implements SwitchBoardOM._is_active
            Get
                Return _active_switchboard
            End Get
        End Property
        Protected Sub _mirror_other_switchboards_unconditional()
            For Each _switchboard As SourceToSupply(Of SourceType, ContainerType) In _switchboards
                If _switchboard Is Me Then Continue For
                _switchboard._point_to_same_objects(Me)
            Next
            Dim _prev = CType(_previous_board, SourceToSupply(Of SourceType, ContainerType))
            If _prev IsNot Nothing Then _prev._point_to_same_objects(Me)
            Dim _next = CType(_next_board, SourceToSupply(Of SourceType, ContainerType))
            If _next IsNot Nothing Then _next._point_to_same_objects(Me)
        End Sub
        ''' <summary>
        ''' The active board pushes its objects out. An inactive board pulls from the first active
        ''' board found in _switchboards, then next, then previous. If a next board exists but is
        ''' inactive, the previous board is not consulted.
        ''' </summary>
        Protected Sub _mirror_other_switchboards()
            If _active_switchboard Then
                _mirror_other_switchboards_unconditional()
                Return
            End If
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType)
            For Each _switchboard In _switchboards
                If _switchboard._active_switchboard Then
                    _point_to_same_objects(_switchboard)
                    Return
                End If
            Next
            If _next_board IsNot Nothing Then
                If _next_board._is_active Then
                    _point_to_same_objects(_next_board)
                    Return
                End If
                Return
            End If
            If _previous_board Is Nothing OrElse Not _previous_board._is_active Then Return
            _point_to_same_objects(_previous_board)
        End Sub
        ''' <summary>
        ''' Only the active board stays in the model.
        ''' </summary>
        Protected Sub _remove_other_switchboards_from_model()
            For Each _switchboard As SourceToSupply(Of SourceType, ContainerType) In Switchboards
                If Not _switchboard._active_switchboard Then _switchboard._RemoveFigure()
            Next
            If _switchboard_previous._val IsNot Nothing AndAlso Not _switchboard_previous._val._is_active Then _
                _switchboard_previous._val._RemoveFigure()
            If _switchboard_next._val IsNot Nothing AndAlso Not _switchboard_next._val._is_active Then _
                _switchboard_next._val._RemoveFigure()
        End Sub
        Public Overridable Sub _prepare_for_undo_redo()
            MyBase._prepare_for_undo_redo()
        End Sub
        ''' <summary>
        ''' Inactive boards must re-point at the active board's objects before their figures are
        ''' removed.
        ''' </summary>
        Public Overrides Sub _restore_old_state()
            MyBase._restore_old_state()
            _mirror_other_switchboards()
            _remove_other_switchboards_from_model()
        End Sub
        ''' <summary>
        ''' Counts as floating when no active board is found.
        ''' </summary>
        Protected Overrides Function _floating_for_undo() As Boolean
            Dim _active = _retrieve_active_switchboard()
            If _active Is Nothing OrElse _active.Floating Then Return True
            Return False
        End Function
        ''' <summary>
        ''' The first active board wins, searched in _switchboards, then next, then previous.
        ''' </summary>
        Protected Function _retrieve_active_switchboard() As SourceToSupply(Of SourceType, ContainerType)
            For Each _switchboard As SourceToSupply(Of SourceType, ContainerType) In _switchboards
                If _switchboard._active_switchboard Then Return _switchboard
            Next
            If _next_board IsNot Nothing AndAlso _next_board._is_active Then Return _next_board
            If _previous_board IsNot Nothing AndAlso _previous_board._is_active Then Return _previous_board
            Return Nothing
        End Function
        ''' <summary>
        ''' An inactive board forwards to the active one, and does nothing if none exists. Each
        ''' supply group's Supply figure is removed, or the group itself when it has no Supply.
        ''' </summary>
        Protected Overrides Sub _remove_figures()
            If Not _active_switchboard Then
                Dim _active = _retrieve_active_switchboard()
                If _active IsNot Nothing Then _active._remove_figures()
                Return
            End If
            _check_undo()
            MyBase._remove_figures()
            For Each _group As GroupOM In Supplies
                If _group.Supply Is Nothing Then
                    _remove_figure_internal(_group)
                    Continue For
                End If
                _remove_figure_internal(_group.Supply)
            Next
        End Sub
        ''' <summary>
        ''' Groups without a Supply are skipped here, unlike in _remove_figures.
        ''' </summary>
        Protected Overrides Sub _redocument_figures()
            If Not _active_switchboard Then
                Dim _active = _retrieve_active_switchboard()
                If _active IsNot Nothing Then _active._redocument_figures()
                Return
            End If
            _check_undo()
            MyBase._redocument_figures()
            For Each _group As GroupOM In Supplies
                If _group.Supply Is Nothing Then Continue For
                _restore_figure_internal(_group.Supply)
            Next
        End Sub
        ''' <summary>
        ''' Only SingleSourceOM supplies contribute a figure.
        ''' </summary>
        Protected Sub _add_supply_figure_to_group(ByVal supply As CircuitOM)
            If TypeOf supply Is SingleSourceOM Then _RAddItem(supply.Internal)
        End Sub
        Protected Sub _remove_supply_to_group(ByVal supply As CircuitOM)
            If TypeOf supply Is SingleSourceOM Then _LRemoveItem(supply.Internal, New List(Of Object))
        End Sub
        ''' <summary>
        ''' Rebuilt from empty: each single-source supply's vdGroup, then this board's Internal
        ''' last.
        ''' </summary>
        Protected Sub _initialize_vdgroup()
            _check_undo_vdgroup()
            _group.RemoveAll()
            For Each _singlesource As SingleSourceOM In _supplies.Where(Function(_item As CircuitOM) TypeOf _item Is SingleSourceOM)
                _group.AddRange(_singlesource.vdGroup)
            Next
            _group.Add(Internal)
        End Sub
        Private Sub SwitchBoardOM__initialize_vdgroup() Implements SwitchBoardOM._initialize_vdgroup
            _initialize_vdgroup()
        End Sub
        ''' <summary>
        ''' Nothing and already-registered supplies are skipped, so each supply gets one copy.
        ''' </summary>
        Protected Sub _prepare_supplies_for_presentation_mode()
            Dim _root = _obtain_root_container()
            For Each _item As CircuitOM In _supplies
                If _item Is Nothing OrElse _root._has_presentation_mode(_item) Then Continue For
                _root._add_presentation_mode(_item, _get_copy(_item))
            Next
        End Sub
        ''' <summary>
        ''' Copies linked boards and both neighbours, skipping Nothing, this board and boards
        ''' already registered.
        ''' </summary>
        Public Overrides Sub _prepare_for_presentation_mode()
            MyBase._prepare_for_presentation_mode()
            Dim _switchboard As Object
            Dim _root = _obtain_root_container()
            For i As Integer = 0 To _switchboards.Length - 1
                _switchboard = _switchboards(i)
                If _switchboard IsNot Nothing And _switchboard IsNot Me AndAlso Not _root._has_presentation_mode(_switchboard) Then
                    _root._add_presentation_mode(_switchboard, _get_copy(_switchboard))
                End If
            Next
            If _switchboard_next._val IsNot Nothing And _switchboard_next._val IsNot Me AndAlso Not _root._has_presentation_mode(_switchboard_next._val) Then
                _root._add_presentation_mode(_switchboard_next._val, _get_copy(_switchboard_next._val))
            End If
            If _switchboard_previous._val IsNot Nothing And _switchboard_previous._val IsNot Me AndAlso Not _root._has_presentation_mode(_switchboard_previous._val) Then
                _root._add_presentation_mode(_switchboard_previous._val, _get_copy(_switchboard_previous._val))
            End If
            _prepare_supplies_for_presentation_mode()
        End Sub
        ''' <summary>
        ''' Side One is sized to Atoms and side Two to the supply count.
        ''' </summary>
        Protected Sub Size()
            _check_undo()
            Internal._resize(Atoms.Length, FeederSide.One)
            Internal._resize(_supplies.Length, FeederSide.Two)
        End Sub
        ''' <summary>
        ''' Three entries for multi-phase, one for single-phase; _layout_manager_supply_index
        ''' selects among them.
        ''' </summary>
        Protected Sub _initialize_supplies_indices_array()
            _check_undo()
            If Not _single_ph() Then
                _supplies_indices = Array.CreateInstance(GetType([Object]), 3)
            Else
                _supplies_indices = Array.CreateInstance(GetType([Object]), 1)
            End If
        End Sub
        ''' <summary>
        ''' The default of -1 means no supply index.
        ''' </summary>
        Protected Sub _make_active_supply(ByVal supply As CircuitOM, Optional ByVal supply_index As Integer = -1)
            _check_undo()
            _active_supply._val = supply
            _active_supply_index._val = supply_index
        End Sub
        Protected Function _obtain_single_ph_supply_node(_supply As supply) As ElectricalOMCommon.Tree.TreeNode
            Dim _node As ElectricalOMCommon.Tree.TreeNode = Nothing
            _obtain_tree_view().NeedCopySupply(_supply, _node)
            Return _node
        End Function
        Protected Function _obtain_three_ph_supply_node(_supply As supply) As ElectricalOMCommon.Tree.TreeNode
            Dim _node As ElectricalOMCommon.Tree.TreeNode = Nothing
            _obtain_tree_view().NeedCopySupply(_supply, _node)
            Return _node
        End Function
        ''' <summary>
        ''' The node stays Nothing if the tree view supplies none.
        ''' </summary>
        Protected Function _obtain_supply_node(_supply As supply) As Object
            If _single_ph() Then Return _obtain_single_ph_supply_node(_supply)
            Return _obtain_three_ph_supply_node(_supply)
        End Function
    End Class
End Namespace
