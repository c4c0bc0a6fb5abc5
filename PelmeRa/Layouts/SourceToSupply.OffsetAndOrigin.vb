' Manages how a switchboard in a chain of coupled switchboards moves, changes origin, detaches
' neighbours and lines up its supplies. Setting Origin or Displacement on a board that is not the
' active one passes the value to the active board. The active board then spreads the same vector
' along the chain: the left-hand methods recurse through previous boards and the right-hand ones
' through next boards. The flags _origin, _displacement and _setting_movement stop these setters
' from running again while a change is still spreading. Adding and removing group items goes
' through the central board, and a visited list keeps each group from being handled twice.
Imports PelmeRa.Layouts


Imports MiviTro.Geometry
Imports MiviTro.Actions
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Namespace Layouts


    Partial Public Class SourceToSupply(Of SourceType As {Class, New, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM


        ''' <summary>
        ''' The manager is kept in a local before _remove_as_layout_manager runs, so Update is
        ''' called on that same object even if the removal changes _layout_manager._val.
        ''' </summary>
        Protected Sub _remove_layout_manager() Implements SwitchBoardOM._remove_layout_manager
            If Not Me._layout_manager._val Is Nothing Then
                Dim layout_manager As LayoutOM = Me._layout_manager._val
                _remove_as_layout_manager(Me._layout_manager._val, True)
                layout_manager.Update()
            End If
        End Sub

        Private Sub _remove_layout_manager2()
            Me._remove_layout_manager()
        End Sub

        ''' <summary>
        ''' While the removed circuit is a coupled neighbour, it is kept in
        ''' __removing_coupled_switchboard so other code can see it. The Finally block clears the
        ''' field even if removal throws. Unlinking the neighbour is skipped while the root
        ''' container is switching its active supply.
        ''' </summary>
        Protected Overrides Sub _remove_internal(where As CircuitOM, _dispose As Boolean, Optional _index As Object = Nothing)
            Try
                Dim root_container As RootContainer = _obtain_root_container()
                ' Or does not short-circuit, so both neighbour getters are called. The DirectCast
                ' succeeds because where is the very object one of those SwitchBoardOM getters
                ' returned.
                If where Is _get_active_next() Or where Is _get_active_previous() Then __removing_coupled_switchboard = DirectCast(where, SwitchBoardOM)
                If Not root_container._changing_active_supply Then
                    _check_undo()
                    ' The neighbours are fetched again after _check_undo and compared by identity,
                    ' so at most one unlink branch runs.
                    Dim previous As SwitchBoardOM = _get_active_previous()
                    Dim followingBoard As SwitchBoardOM = _get_active_next()
                    If where Is previous Then
                        _remove_previous_switchboard_internal()
                    ElseIf where Is followingBoard Then
                        _remove_next_switchboard_internal(False)
                    End If
                End If
                ' Base removal runs in every case, after any neighbour link has been undone.
                MyBase._remove_internal(where, _dispose, _index)
            Finally
                __removing_coupled_switchboard = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' The base cleanup runs first. Only a swapped board then takes apart its layout manager
        ''' and supply links.
        ''' </summary>
        Public Overrides Sub Cleanup(group As LayoutOM) Implements Primitives.BaseOM.Cleanup
            _check_undo()
            MyBase.Cleanup(group)
            Dim _sup_index As UInteger
            If Me.Swapped Then
                Me._dispose_of_layout_manager()
                ' This board's position in _switchboards selects the supply index that
                ' _remove_to_supply_sbs works on.
                _sup_index = _supplies_indices(_switchboards.IndexOf(Me))
                Me._remove_to_supply_sbs(group, _sup_index)
                Me._active_supply._val = Nothing
                Me._supplies.NoQ(Me._active_supply_index._val)
            End If
        End Sub

        ''' <summary>
        ''' Counts the non-Nothing atoms that come before _object; idx is not read. Example: Atoms
        ''' [a, Nothing, b, c] with _object c gives 2. With the default _object Nothing, the loop
        ''' stops at the first empty slot, so [a, Nothing, b] gives 1. If _object is not found, the
        ''' result is the count of all non-Nothing atoms.
        ''' </summary>
        Public Overrides Function _find_node_index_from_real_index(idx As UInteger, Optional _object As CircuitOM = Nothing) As UInteger Implements Primitives.GroupOM._find_node_index_from_real_index
            Dim i As Integer
            Dim _last As UInteger = Me.Atoms.Length
            Dim _cm As CircuitOM
            Dim _c As UInteger = 0
            For i = 0 To _last - 1
                _cm = Me.Atoms(i)
                If _cm Is _object Then Exit For
                If Not _cm Is Nothing Then _c += 1
            Next
            Return _c
        End Function

        ''' <summary>
        ''' Gives this board's position in the active board's Switchboards list, boxed as Object.
        ''' </summary>
        Protected Function _index_from_switchboard() As Object
            Return Me.ActiveSwitchboard.Switchboards.IndexOf(Me)
        End Function

        ''' <summary>
        ''' Returns the field's own array reference, so a write through it changes this board's
        ''' supply indices.
        ''' </summary>
        Public ReadOnly Property SuppliesIndexesArray() As Object() Implements SwitchBoardOM.SuppliesIndexesArray
            Get
                Return Me._supplies_indices
            End Get
        End Property


        ''' <summary>
        ''' A non-central board passes the padding adjustment to the central board, so the
        ''' adjustment always runs on the centre of the chain.
        ''' </summary>
        Public Overrides Sub _padding_adjustment_handler()
            If Me._is_central Then
                MyBase._padding_adjustment_handler()
            Else
                Me._obtain_central_switchboard()._padding_adjustment_handler()
            End If
        End Sub


        Public Function _get_previous_switchboard() As SwitchBoardOM Implements SwitchBoardOM._get_previous_switchboard
            Return Me._get_active_previous()
        End Function

        Public Function _get_next_switchboard() As SwitchBoardOM Implements SwitchBoardOM._get_next_switchboard
            Return Me._get_active_next()
        End Function

        ''' <summary>
        ''' If _go is set, writes this board's displacement through MyBase, which avoids this
        ''' class's Displacement override and its forwarding. It then recurses leftward with _go
        ''' True, so every board to the left gets the same vector. The walk ends at the first board
        ''' with no previous neighbour.
        ''' </summary>
        Public Sub _displace_left(_ff As MiviTro.Geometry.gPoint, Optional _go As Boolean = True) Implements Primitives.SwitchBoardOM._displace_left
            Me._check_undo()
            If _go Then
                MyBase.Displacement(False) = _ff
            End If
            Dim previousSwitchboard As SwitchBoardOM = Me._get_active_previous
            If Not previousSwitchboard Is Nothing Then
                previousSwitchboard._displace_left(_ff, True)
            End If
        End Sub

        ''' <summary>
        ''' Mirror of _displace_left that walks the next links.
        ''' </summary>
        Public Sub _displace_right(_ff As MiviTro.Geometry.gPoint, Optional _go As Boolean = True) Implements SwitchBoardOM._displace_right
            Me._check_undo()
            If _go Then
                MyBase.Displacement(False) = _ff
            End If
            Dim nextSwitchboard As SwitchBoardOM = Me._get_active_next()
            If Not nextSwitchboard Is Nothing Then
                nextSwitchboard._displace_right(_ff, True)
            End If
        End Sub

        ''' <summary>
        ''' Moves every supply's origin and then the board's own BaseOrigin by the same vector, so
        ''' supplies keep their position relative to the board.
        ''' </summary>
        Protected Sub _offset_internal(_ff As MiviTro.Geometry.gPoint)
            Me._transfer_origin(_ff)
            Me.BaseOrigin += _ff
        End Sub

        ''' <summary>
        ''' If _go is set, shifts this board, then recurses through previous boards with _go True
        ''' until a board has no previous neighbour.
        ''' </summary>
        Public Sub _offset_left(_ff As MiviTro.Geometry.gPoint, Optional _go As Boolean = True) Implements Primitives.SwitchBoardOM._offset_left
            Me._check_undo()
            If _go Then
                Me._offset_internal(_ff)
            End If
            Dim previousSwitchboard As SwitchBoardOM = Me._get_active_previous
            If Not previousSwitchboard Is Nothing Then
                previousSwitchboard._offset_left(_ff, True)
            End If
        End Sub

        ''' <summary>
        ''' Mirror of _offset_left that walks the next links.
        ''' </summary>
        Public Sub _offset_right(_ff As MiviTro.Geometry.gPoint, Optional _go As Boolean = True) Implements Primitives.SwitchBoardOM._offset_right
            Me._check_undo()
            If _go Then
                Me._offset_internal(_ff)
            End If
            Dim nextSwitchboard As SwitchBoardOM = Me._get_active_next()
            If Not nextSwitchboard Is Nothing Then
                nextSwitchboard._offset_right(_ff, True)
            End If
        End Sub

        ''' <summary>
        ''' The left call moves this board and all boards to its left. The right call passes _go
        ''' False so this board is not moved a second time, but the boards to its right still move.
        ''' Example: chain A-B-C called on B moves B and A, then C, each once.
        ''' </summary>
        Protected Sub _maintain_coupled_arrangement(_f As MiviTro.Geometry.gPoint)
            Me._displace_left(_f)
            Me._displace_right(_f, False)
        End Sub

        ''' <summary>
        ''' Same two-sided spread as _maintain_coupled_arrangement, but shifting origins instead of
        ''' displacements.
        ''' </summary>
        Protected Sub _maintain_coupled_arrangement_origin(_f As MiviTro.Geometry.gPoint)
            Me._offset_left(_f)
            Me._offset_right(_f, False)
        End Sub

        ''' <summary>
        ''' Empty supply slots are skipped. Each remaining supply's Origin(False) is shifted by _f.
        ''' </summary>
        Protected Sub _transfer_origin(_f As MiviTro.Geometry.gPoint)
            Dim supply As CircuitOM
            For Each supply In Me._supplies.Where(Function(s) Not s Is Nothing)
                supply.Origin(False) += _f
            Next
        End Sub

        ''' <summary>
        ''' If the previous board is placing a switchboard, only this board and the boards to its
        ''' right are shifted, so the board being placed stays put. Otherwise the whole chain on
        ''' both sides moves.
        ''' </summary>
        Protected Sub _origin_internal(_f As MiviTro.Geometry.gPoint) Implements SwitchBoardOM._origin_internal
            Dim previousSwitchboard As SwitchBoardOM = Me._get_active_previous
            If Not previousSwitchboard Is Nothing Then
                If Not previousSwitchboard._placing_switchboard Then
                    Me._maintain_coupled_arrangement_origin(_f)
                Else
                    Me._offset_right(_f)
                End If
            Else
                Me._maintain_coupled_arrangement_origin(_f)
            End If
        End Sub

        Private Sub _origin_internal2(_f As MiviTro.Geometry.gPoint)
            Me._origin_internal(_f)
        End Sub

        ''' <summary>
        ''' A non-active board reports the active board's origin, so every board in the chain reads
        ''' one shared origin.
        ''' </summary>
        Public Overrides Property Origin(Optional _cond As Boolean = False) As MiviTro.Geometry.gPoint
            Get
                If Me.ActiveSwitchboard Is Me Then
                    Return MyBase.Origin(_cond)
                Else
                    Return Me.ActiveSwitchboard.Origin(_cond)
                End If
            End Get
            Set(value As MiviTro.Geometry.gPoint)
                ' A value that PointsEqual, called with 6, treats as equal to the current origin
                ' causes no change and no undo entry.
                If Not RootContainer.PointsEqual(value, Me.Origin(False), 6) Then
                    Dim board As SwitchBoardOM = Me.ActiveSwitchboard
                    If board Is Me Then
                        ' The _origin flag stops this board from re-entering the setter while the
                        ' shift spreads.
                        If Not Me._origin Then
                            Me._check_undo_ecs_matrix()
                            Me._origin = True
                            ' The difference is taken from this board's own base origin. Example:
                            ' base (10,0) and value (15,2) give _f (5,2), which every board in the
                            ' chain receives.
                            Dim _f = value - MyBase.Origin(_cond)
                            Me._origin_internal(_f)
                            Me._origin = False
                        End If
                    Else
                        board.Origin(_cond) = value
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' A non-central board that is not in the middle of becoming non-central sends the removal
        ''' to the central board. The central board removes the item from its group only if that
        ''' group is not yet in visited. It then passes the removal to the layout manager only when
        ''' the manager is on the same layer.
        ''' </summary>
        Public Overrides Sub _remove_to_upstream_group(_item As Object, ByRef visited As Collections.Generic.List(Of Object)) Implements Primitives.GroupOM._remove_to_upstream_group
            If Not Me._is_central AndAlso Not Me._making_not_central Then
                Me._obtain_central_switchboard()._LRemoveItem(_item, visited)
            Else
                If Not visited.Contains(Me._group) Then
                    Me._group.RemoveItem(CType(_item, MiviTro.Professional.vdPrimaries.vdFigure))
                    visited.Add(Me._group)
                    Dim manager As LayoutOM = Me.LayoutManager
                    If Not manager Is Nothing AndAlso manager.Layer(False) Is Me.Layer(False) Then
                        manager._LRemoveItem(_item, visited)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' visited is ByRef, so a list created here goes back to the caller. Later calls then see
        ''' which groups already received the item.
        ''' </summary>
        Public Overrides Sub _add_to_upstream_group(_item As Object, Optional ByRef visited As Collections.Generic.List(Of Object) = Nothing) Implements Primitives.GroupOM._add_to_upstream_group
            If Not Me._is_central Then
                Me._obtain_central_switchboard()._RAddItem(_item, visited)
            Else
                If visited Is Nothing Then visited = New Collections.Generic.List(Of Object)
                If Not visited.Contains(Me._group) Then
                    Me._group.AddItem(CType(_item, MiviTro.Professional.vdPrimaries.vdFigure))
                    visited.Add(Me._group)
                    Dim manager As LayoutOM = Me.LayoutManager
                    If Not manager Is Nothing AndAlso manager.Layer(False) Is Me.Layer(False) Then manager._RAddItem(_item, visited)
                End If
            End If
        End Sub

        ''' <summary>
        ''' _setting_movement blocks a nested set while _couple_movement runs. In manual mode,
        ''' turning movement on also sets _prepare_conductor_paddings as the step to run before
        ''' drawing conductors for movement.
        ''' </summary>
        Public Property Movement() As Boolean Implements SwitchBoardOM.Movement
            Get
                Return Me._movement
            End Get
            Set(value As Boolean)
                If Not Me._setting_movement Then
                    Me._setting_movement = True
                    Me._movement = value
                    Me._couple_movement(value)
                    Me._setting_movement = False
                    If Me._movement And Me.IsManualMode Then Me._raise_draw_conductor_for_movement_preop = AddressOf Me._prepare_conductor_paddings
                End If
            End Set
        End Property

        ''' <summary>
        ''' Works like the Origin setter, but the value is a displacement passed through as given
        ''' rather than a difference. After the displacement has spread, only this board raises a
        ''' restricted conductor redraw.
        ''' </summary>
        Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
            Set(value As Object)
                Dim board As SwitchBoardOM = Me.ActiveSwitchboard
                If board Is Me Then
                    If Not Me._displacement Then
                        Me._check_undo_ecs_matrix()
                        Me._displacement = True
                        Dim previousSwitchboard As SwitchBoardOM = Me._get_active_previous()
                        If Not previousSwitchboard Is Nothing Then
                            If Not previousSwitchboard._placing_switchboard Then
                                Me._maintain_coupled_arrangement(value)
                            Else
                                Me._displace_right(value)
                            End If
                        Else
                            Me._maintain_coupled_arrangement(value)
                        End If
                        Me._RaiseDrawConductorRestricted()
                        Me._displacement = False
                    End If
                Else
                    board.Displacement(_cond) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reports the runtime type of T1, not a declared type.
        ''' </summary>
        Public Overrides ReadOnly Property LayoutOrientation As System.Type Implements Primitives.LayoutOM.LayoutOrientation
            Get
                Return Me.T1.GetType
            End Get
        End Property

        ''' <summary>
        ''' Passes the padding request to the supply's own Internal object.
        ''' </summary>
        Protected Sub _install_supply_padding(ByVal supply As CircuitOM, ByVal _extent As Double)
            supply.Internal._install_supply_padding(_extent)
        End Sub

        ''' <summary>
        ''' Makes all supplies reach the same total extent. The first pass adds the supply extent to
        ''' the device extent for SingleSourceOM supplies and records the largest value. The second
        ''' pass removes old padding and pads each supply by its shortfall from that largest value.
        ''' Example: extents 4, 7 and 6.5 with threshold 1 pad the first supply by 3. The third
        ''' supply's 0.5 shortfall is not over the threshold, so it gets no padding.
        ''' </summary>
        Protected Sub _alignment()
            Dim ext, extents(Me._supplies.Length - 1) As Double
            Dim supply As CircuitOM
            ' mx starts at zero, so extents of zero or less never raise it. Empty supply slots
            ' keep extent 0 and are skipped in the second pass.
            Dim mx As Double
            Dim orientation As Algo.Relative = Me.Orientation
            For i As Integer = 0 To Me._supplies.Length - 1
                supply = Me._supplies(i)
                If Not supply Is Nothing Then
                    ext = Me.Internal._devices_extent(i)
                    If TypeOf supply Is SingleSourceOM Then
                        ext += supply.Internal._supply_extent
                    End If
                    extents(i) = ext
                    If ext > mx Then mx = ext
                End If
            Next
            For j As Integer = 0 To Me._supplies.Length - 1
                supply = Me._supplies(j)
                If Not supply Is Nothing Then
                    Me.Internal._remove_supply_padding(j)
                    ext = mx - extents(j)
                    If ext > Me._alignment_threshold Then
                        Me.Internal._install_supply_padding(j, ext)
                    End If
                    ' The external connection on side Two is reset after each padding change,
                    ' because the padding moves where the supply ends.
                    Me._reset_external_connection(Me.Internal, j, 0, FeederSide.Two)
                End If
            Next
            ' The internal object updates once, after all paddings are set, and the labels are
            ' then rebuilt from the new extents.
            Me.Internal._do_update()
            Me._recreate_db_labels()
        End Sub

        ''' <summary>
        ''' Runs only on the active board, unless allow_non_actve is set. It needs a root container
        ''' and stops while that container is copying. AndAlso skips reading _copying_db when the
        ''' container is Nothing. Alignment comes first so placement sees the final paddings, and
        ''' _update False lets callers run Update later themselves.
        ''' </summary>
        Protected Sub _replace_supplies(Optional _update As Boolean = True, Optional allow_non_actve As Boolean = False) Implements SwitchBoardOM._replace_supplies
            Dim root_container As RootContainer = Me._obtain_root_container()
            If (Me._active_switchboard Or allow_non_actve) And Not root_container Is Nothing AndAlso Not root_container._copying_db Then
                Me._check_undo()
                Me._alignment()
                For i As Integer = 0 To Me._supplies.Length - 1
                    Dim supply As CircuitOM = Me._supplies(i)
                    If Not supply Is Nothing Then
                        Me._handle_placement(supply, i)
                    End If
                Next
                If _update Then Me.Update()
            End If
        End Sub

        Private Sub _replace_supplies2(Optional _update As Boolean = True, Optional allow_non_actve As Boolean = False)
            Me._replace_supplies(_update, allow_non_actve)
        End Sub

        ''' <summary>
        ''' Only in manual mode, the conductor paddings are prepared before conductors are redrawn,
        ''' so the drawing uses them.
        ''' </summary>
        Protected Overrides Sub _regrow_post_op_for_conductors()
            If Me.IsManualMode Then
                Me._prepare_conductor_paddings()
                Me.RaiseDrawConductor()
            End If
        End Sub

        Protected Sub _finish_regrow_procedure()
            Me._after_modification(True)
        End Sub

        ''' <summary>
        ''' Raising need-layout is also suppressed while the document is being set.
        ''' </summary>
        Protected Overrides Function _condition_no_raise_need_layout() As Boolean
            Return MyBase._condition_no_raise_need_layout() Or Me._setting_document
        End Function

        ''' <summary>
        ''' Runs only on the active board. Update and layout are enabled again before
        ''' _have_placement and _RunLayout, so those steps run with them on. The need-layout raise
        ''' and the after-layout handler stay off until the layout run has finished.
        ''' </summary>
        Protected Overrides Sub _RegrowInternal()
            If Me._active_switchboard Then
                Me._check_undo()
                Dim disableLayoutHandler As System.Guid = Me.DisableLayoutHandlerAfter()
                Dim disableRaiseNeedLayout As Guid = Me.DisableRaiseNeedLayout()
                Dim upID As System.Guid = Me.DisableUpdate
                Dim layoutID As Guid = Me.DisableLayout
                Dim root_container As RootContainer = Me._obtain_root_container
                Me._Regrow(Me.Atoms.Length)
                Me.EnableUpdate(upID)
                Me.EnableLayout(layoutID)
                Me._have_placement()
                Me._RunLayout(True)
                Me.EnableRaiseNeedLayout(disableRaiseNeedLayout)
                Me.EnableLayoutHandlerAfter(disableLayoutHandler)
            End If
        End Sub

        ''' <summary>
        ''' Reorients this board and adds its Internal figure and each SingleSourceOM supply's
        ''' Internal figure to items, skipping any already there. The next board is given the same
        ''' matrix and list through _reorientation, not this method, so the walk goes only one step
        ''' to the right.
        ''' </summary>
        Public Sub _reorientation_right(ByVal M As MiviTro.Geometry.Matrix, ByVal items As System.Collections.Generic.List(Of MiviTro.Professional.vdPrimaries.vdFigure)) Implements Primitives.SwitchBoardOM._reorientation_right
            Me._reorientation(M, items)
            If Not items.Contains(Me.Internal) Then
                items.Add(Me.Internal)
            End If
            Dim supply As CircuitOM
            For Each supply In Me.Supplies
                If TypeOf supply Is SingleSourceOM Then
                    If Not items.Contains(supply.Internal) Then
                        items.Add(supply.Internal)
                    End If
                End If
            Next
            If Not Me._next_switchboard._val Is Nothing Then
                Me._get_active_next()._reorientation(M, items)
            End If
        End Sub
    End Class

End Namespace
