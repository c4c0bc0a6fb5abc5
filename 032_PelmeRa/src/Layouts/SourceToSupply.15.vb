Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Elements
Imports PowerCollections
Imports System.Runtime.Serialization

Namespace Layouts
    ''' <summary>
    ''' Layout where a switchboard is drawn from its sources to its supplies, with coupled
    ''' neighbouring boards chained through the previous and next links. Moves, orientation changes,
    ''' label rebuilds and bounding boxes are carried along that chain in both directions.
    ''' </summary>
    <Serializable> Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        Public Sub _displace_left(_ff As gPoint, Optional _go As Boolean = True)
            _check_undo()
            If _go Then MyBase.Displacement(False) = _ff
            Dim _previous = _get_active_previous()
            If _previous IsNot Nothing Then _previous._displace_left(_ff, True)
        End Sub
        Public Sub _displace_right(_ff As gPoint, Optional _go As Boolean = True)
            _check_undo()
            If _go Then MyBase.Displacement(False) = _ff
            Dim _next = _get_active_next()
            If _next IsNot Nothing Then _next._displace_right(_ff, True)
        End Sub

        ''' <summary>
        ''' Source circuits are shifted by the same delta before BaseOrigin, so they keep their
        ''' place relative to the board. Load circuits are not moved here.
        ''' </summary>
        Protected Sub _offset_internal(_ff As gPoint)
            _transfer_origin(_ff)
            BaseOrigin += _ff
        End Sub

        Public Sub _offset_left(_ff As gPoint, Optional _go As Boolean = True)
            _check_undo()
            If _go Then _offset_internal(_ff)
            Dim _previous = _get_active_previous()
            If _previous IsNot Nothing Then _previous._offset_left(_ff, True)
        End Sub
        Public Sub _offset_right(_ff As gPoint, Optional _go As Boolean = True)
            _check_undo()
            If _go Then _offset_internal(_ff)
            Dim _next = _get_active_next()
            If _next IsNot Nothing Then _next._offset_right(_ff, True)
        End Sub

        ''' <summary>
        ''' Applies the delta once to this board and to the left chain. The right walk passes False
        ''' so this board is not moved a second time.
        ''' </summary>
        Protected Sub _maintain_coupled_arrangement(_f As gPoint)
            _displace_left(_f)
            _displace_right(_f, False)
        End Sub
        Protected Sub _maintain_coupled_arrangement_origin(_f As gPoint)
            _offset_left(_f)
            _offset_right(_f, False)
        End Sub

        Protected Sub _transfer_origin(_f As gPoint)
            For Each circuit In From item In _supplies Where TypeOf item Is SingleSourceOM
                circuit(False) += _f
            Next
        End Sub
        Protected Sub _origin_internal(_f As gPoint) Implements SwitchBoardOM._origin_internal
            Dim _previous = _get_active_previous()
            If _previous IsNot Nothing Then
                If Not _previous._placing_switchboard Then
                    _maintain_coupled_arrangement_origin(_f)
                Else
                    _offset_right(_f)
                End If
            Else
                _maintain_coupled_arrangement_origin(_f)
            End If
        End Sub

        ''' <summary>
        ''' Reads and writes go to ActiveSwitchboard when this is not the active one. The setter
        ''' turns the absolute value into a delta from the current origin.
        ''' </summary>
        Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
            Get
                Dim _active = ActiveSwitchboard
                If _active IsNot Me Then Return _active.Origin(_cond) Else Return MyBase.Origin(_cond)
            End Get
            Set(ByVal value As gPoint)
                ' No work is done when the new origin equals the current one under PointsEqual
                ' with 6.
                If RootContainer.PointsEqual(value, Origin(False), 6) Then Exit Property
                Dim _active = ActiveSwitchboard
                If _active IsNot Me Then
                    _active.Origin(_cond) = value
                Else
                    If Not _origin Then
                        _check_undo_ecs_matrix()
                        _origin = True
                        Dim _ff As gPoint = value - MyBase.Origin(_cond)
                        _origin_internal(_ff)
                        _origin = False
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Overridden to do nothing, so the base behaviour does not run for this layout.
        ''' </summary>
        Public Overrides Sub _remove_to_upstream_group(_item As Object, ByRef visited As List(Of Object))

        End Sub
        Public Overrides Sub _add_to_upstream_group(_item As Object, Optional ByRef visited As List(Of Object) = Nothing)

        End Sub

        Protected Sub _couple_movement(_movement As Boolean)
            Dim _next = _get_active_previous()
            If _next IsNot Nothing Then _next.Movement = _movement
            _next = _get_active_next()
            If _next IsNot Nothing Then _next.Movement = _movement
        End Sub

        Dim _setting_movement As Boolean = False
        Dim _movement As Boolean = False
        ''' <summary>
        ''' Setting this sets the same value on both neighbours, and their setters pass it on along
        ''' the chain. _setting_movement makes the setter return at once on a board already being
        ''' set, which stops the back-and-forth between neighbours.
        ''' </summary>
        Public Property Movement As Boolean Implements SwitchBoardOM.Movement
            Get
                Return _movement
            End Get
            Set(ByVal _mmmov As Boolean)
                If Not _setting_movement Then
                    _setting_movement = True
                    _movement = _mmmov

                    _couple_movement(_mmmov)

                    _setting_movement = False
                    ' In manual mode, turning movement on queues the conductor padding preparation
                    ' to run before conductors are redrawn for the move.
                    If _movement And IsManualMode Then _raise_draw_conductor_for_movement_preop = AddressOf _prepare_conductor_paddings
                End If
            End Set
        End Property

        Public Property DisableConductorsRedrawingForDisplacement As Boolean Implements SwitchBoardOM.DisableConductorsRedrawingForDisplacement

        Private Shared _traced_displacement_of As Object
        Private Shared _traced_displacement_at As DateTime

        ''' <summary>
        ''' Calls are removed outside DEBUG builds. It runs at most once per second for the same
        ''' board, and any exception is swallowed.
        ''' </summary>
        <Diagnostics.Conditional("DEBUG")> Private Sub _trace_displacement()
            Try
                If _traced_displacement_of Is Me Then
                    If (DateTime.Now - _traced_displacement_at).TotalSeconds < 1 Then Exit Sub
                End If
                _traced_displacement_of = Me
                _traced_displacement_at = DateTime.Now
                With LayoutManager
                End With
                With LayoutManagerInternal
                End With
            Catch
            End Try
        End Sub


        ''' <summary>
        ''' The value is a delta, not a position. The _displacement flag stops re-entry while the
        ''' chain is being moved. If the previous board is being placed, only this board and its
        ''' right-hand neighbours move.
        ''' </summary>
        Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
            Set(ByVal value As Object)
                Dim _active = ActiveSwitchboard
                If _active IsNot Me Then
                    _active.Displacement(_cond) = value
                Else
                    If Not _displacement Then
                        _check_undo_ecs_matrix()
                        _displacement = True
                        Dim _ff As gPoint = value
                        Dim _previous = _get_active_previous()
                        If _previous IsNot Nothing Then
                            If Not _previous._placing_switchboard Then
                                _maintain_coupled_arrangement(_ff)
                            Else
                                _displace_right(_ff)
                            End If
                        Else
                            _maintain_coupled_arrangement(_ff)
                        End If
                        _RaiseDrawConductorRestricted()
                        _displacement = False
                    End If
                End If
            End Set
        End Property

        Public Overrides ReadOnly Property LayoutOrientation() As Type
            Get
                Return Orientation2.GetType
            End Get
        End Property

        Public Overrides Sub ResetConnectionsHandler(ByVal u As UInteger, ByVal obj As PelmeRa.Primitives.CircuitOM)
            ' Connection resets are skipped while copying.
            If Not Copying Then
                MyBase.ResetConnectionsHandler(u, obj)
            End If
        End Sub

        Protected Sub _install_supply_padding(supply As CircuitOM, _extent As Double)
            supply.Internal._install_supply_padding(_extent)
        End Sub

        ''' <summary>
        ''' No root, or an index past the end of _switchboards, counts as not a tie slot.
        ''' </summary>
        Private Function _is_tie_slot(_root As RootContainer, i As Integer) As Boolean
            Return _root IsNot Nothing AndAlso i < _switchboards.Length AndAlso Not _root.TieOfSlot(TryCast(_switchboards(i), SwitchBoardOM)) Is Nothing
        End Function

        Private Function _is_source_slot(i As Integer) As Boolean
            Return TypeOf _supplies(i) Is SingleSourceOM
        End Function

        ''' <summary>
        ''' Works out a padding for each supply slot so the slot ends line up. Unused cells get -1,
        ''' which callers skip. Tie slots get 0. The source target is the largest extent of any
        ''' slot, loads included, while loads pad only to the largest load. Example: a source at
        ''' 10+5=15 with loads at 12 and 8 gives source 0 and loads 0 and 4. Pads at or below
        ''' _alignment_threshold become 0.
        ''' </summary>
        Private Function _supply_paddings(Optional _board_fed_only As Boolean = False) As Double()
            Dim _length = _supplies.Length
            Dim _pads = New Double(_length - 1) {}
            Dim _pext = New Double(_length - 1) {}

            Dim _max_source_extent As Double
            Dim _max_load_extent As Double

            Dim _root = _obtain_root_container()
            With _Unused_cells
                For i = 0 To _length - 1
                    If Not .Contains(i) AndAlso Not _is_tie_slot(_root, i) Then
                        Dim ext As Double = Internal._devices_extent(i)
                        If _is_source_slot(i) Then
                            ext += _supplies(i).Internal._supply_extent
                        ElseIf ext > _max_load_extent Then
                            _max_load_extent = ext
                        End If
                        _pext(i) = ext
                        If ext > _max_source_extent Then _max_source_extent = ext
                    End If
                Next
            End With
            For i = 0 To _length - 1
                If _Unused_cells.Contains(i) Then
                    _pads(i) = -1
                ElseIf _is_tie_slot(_root, i) Then
                    _pads(i) = 0
                Else
                    Dim _pad = (If(_is_source_slot(i), _max_source_extent, _max_load_extent)) - _pext(i)
                    _pads(i) = If(_pad > _alignment_threshold, _pad, 0)
                End If
            Next
            Return _pads
        End Function

        ''' <summary>
        ''' Existing padding is removed before the new one is installed, so repeated runs do not
        ''' stack. The external connection is reset afterwards because the padding moves where the
        ''' slot ends.
        ''' </summary>
        Protected Sub _alignment()
            Dim _padings = _supply_paddings()
            Dim L As Integer = _supplies.Length - 1
            For I = 0 To L
                If _supplies(I) Is Nothing Then Continue For
                Internal._remove_supply_padding(I)
                If _padings(I) > 0 Then Internal._install_supply_padding(I, _padings(I))
                _reset_external_connection(Internal, I, 0, FeederSide.Two)
            Next
            Internal._do_update()
            _recreate_db_labels()
        End Sub

        ''' <summary>
        ''' Returns True only when it has called Regrow. Paddings only matter when the board has
        ''' both a source slot and a load slot. A slot triggers a regrow when its installed padding
        ''' differs from the computed one by more than the threshold.
        ''' </summary>
        Public Function _realign_old_supply_paddings() As Boolean Implements SwitchBoardOM._realign_old_supply_paddings
            Dim _root = _obtain_root_container()
            Dim _has_src, _has_load As Boolean
            For i = 0 To _supplies.Length - 1
                If _supplies(i) Is Nothing OrElse _is_tie_slot(_root, i) Then Continue For
                If _is_source_slot(i) Then _has_src = True Else _has_load = True
            Next
            If Not (_has_src AndAlso _has_load) Then Return False

            Dim _padings = _supply_paddings(True)

            Dim _realign As Boolean
            For i = 0 To _supplies.Length - 1
                ' The >= 0 test skips unused cells, which carry the -1 marker.
                If _padings(i) >= 0 AndAlso Not _is_tie_slot(_root, i) Then If Math.Abs(CDbl(Internal._supply_padding_extent(i)) - _padings(i)) > _alignment_threshold Then _realign = True : Exit For
            Next
            If Not _realign Then Return False
            Regrow()
            Return True
        End Function

        ''' <summary>
        ''' Runs only on the active board, unless allow_non_actve is set, and never while the root
        ''' is copying. Alignment comes first so placement sees the padded extents.
        ''' </summary>
        Protected Sub _replace_supplies(Optional _update As Boolean = True, Optional allow_non_actve As Boolean = False) Implements SwitchBoardOM._replace_supplies
            Dim _root = _obtain_root_container()
            If (_active_switchboard OrElse allow_non_actve) And _root IsNot Nothing AndAlso Not _root._copying_db Then
                _check_undo()
                _alignment()
                Dim circuit As CircuitOM
                For I = 0 To _supplies.Length - 1
                    circuit = _supplies(I)
                    If circuit IsNot Nothing Then _handle_placement(circuit, I)
                Next
                If _update Then Update()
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

        ''' <summary>
        ''' Inverter reference nodes are reset from Phase_B whatever the circuit's own phase is.
        ''' _replace_supplies is passed False because _RegrowInternal updates afterwards.
        ''' </summary>
        Public Overrides Sub _Regrow(length As UInteger)
            _check_undo()
            _standard_regrow(length)
            Internal._draw_ways(FeederSide.Two)
            _standard_regrow_post_op_one()
            _standard_regrow_post_op_two()
            Dim circuit As CircuitOM
            Dim _modules = _supplies.ActualModules
            For I = 0 To _supplies.Length - 1
                circuit = _modules(I)
                If circuit IsNot Nothing Then
                    If circuit.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ReferenceNode AndAlso DirectCast(circuit.TreeNode, ElectricalOMCommon.DistributionBoard).IsInverter Then
                        _reset_connections_from_phase(I, ElectricalOMCommon.Elements.Phase.Phase_B, FeederSide.Two)
                    Else
                        _reset_connections_from_phase(I, circuit.Phase, FeederSide.Two)
                    End If
                End If
            Next
            _replace_supplies(False)
            _have_placement()
        End Sub

        Protected Sub _finish_regrow_procedure()
            _after_modification(True)
        End Sub

        Protected Overrides Function _condition_no_raise_need_layout() As Boolean
            ' Also stays quiet while a document is being set.
            Return MyBase._condition_no_raise_need_layout() OrElse _setting_document
        End Function

        ''' <summary>
        ''' Update and layout are turned back on before placement and the layout run.
        ''' Raise-need-layout and the after-layout handler stay off until the end, so that run does
        ''' not start another layout.
        ''' </summary>
        Protected Overrides Sub _RegrowInternal()
            If _active_switchboard Then
                _check_undo()
                Dim _rl2 = DisableLayoutHandlerAfter()
                Dim _rrsl = DisableRaiseNeedLayout()
                Dim _ru = DisableUpdate()
                Dim _rl = DisableLayout()
                _obtain_root_container()
                _Regrow(Atoms.Length)
                EnableUpdate(_ru)
                EnableLayout(_rl)
                _have_placement()
                _RunLayout(True)
                EnableRaiseNeedLayout(_rrsl)
                EnableLayoutHandlerAfter(_rl2)
            End If
        End Sub

        ''' <summary>
        ''' items doubles as the visited list. This board is added before recursing, which stops the
        ''' walk from coming back into it. Source supply figures are added so they are not processed
        ''' again.
        ''' </summary>
        Public Sub _reorientation_right(M As Matrix, items As List(Of vdFigure))
            If Not items.Contains(Internal) Then
                items.Add(Internal)
                _reorientation(M, items)
                For Each circuit In Supplies
                    If TypeOf circuit Is SingleSourceOM AndAlso Not items.Contains(circuit.Internal) Then items.Add(circuit.Internal)
                Next
            End If
        End Sub

        Public Sub _reorientation_left(M As Matrix, items As List(Of vdFigure))
            If Not items.Contains(Internal) Then
                items.Add(Internal)
                _reorientation(M, items)
                For Each circuit In Supplies
                    If TypeOf circuit Is SingleSourceOM AndAlso Not items.Contains(circuit.Internal) Then items.Add(circuit.Internal)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Source supply boxes follow the matrix here. Neighbours are reoriented only if their
        ''' figure is not already in items.
        ''' </summary>
        Public Overrides Sub _reorientation(M As Matrix, ByRef items As System.Collections.Generic.List(Of vdFigure))
            MyBase._reorientation(M, items)
            Dim circuit As GroupOM
            For I = 0 To _supplies.Length - 1
                circuit = _supplies(I)
                If TypeOf circuit Is SingleSourceOM Then circuit._transform_boxes(M)
            Next
            If _next_switchboard._val IsNot Nothing AndAlso Not items.Contains(_next_switchboard._val.Internal) Then _get_active_next()._reorientation_right(M, items)
            If _previous_switchboard._val IsNot Nothing AndAlso Not items.Contains(_previous_switchboard._val.Internal) Then _get_active_previous()._reorientation_left(M, items)
        End Sub

        Public Overrides Sub ReapplyReceiver()

        End Sub

        Public Sub _update_boxes(M As Matrix)
            _check_undo_groupboxes()
            Dim circuit As GroupOM
            For I = 0 To _supplies.Length - 1
                circuit = TryCast(_supplies(I), SingleSourceOM)
                If circuit IsNot Nothing Then circuit._transform_boxes(M)
            Next
        End Sub

        Public Overrides Sub _post_reorientation(M As Matrix)
            MyBase._post_reorientation(M)
        End Sub

        Public Sub _recreate_db_labels_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._recreate_db_labels_from_left
            If _inclusive Then _recreate_db_labels()
            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._recreate_db_labels_from_left(True)
            End If
        End Sub

        Public Sub _recreate_db_labels_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._recreate_db_labels_from_right
            If _inclusive Then _recreate_db_labels()
            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._recreate_db_labels_from_right(True)
            End If
        End Sub

        ''' <summary>
        ''' Neighbour labels are rebuilt with _inclusive False so this board's labels, already
        ''' rebuilt, are not done twice.
        ''' </summary>
        Public Overrides Sub ReorientateFigures(M As Matrix, reappply_receiver As Boolean)
            MyBase.ReorientateFigures(M, reappply_receiver)
            _recreate_db_labels()
            _recreate_db_labels_from_left(False)
            _recreate_db_labels_from_right(False)
        End Sub

        Protected Sub _box_with_final_circuits_left(_box As Box) Implements SwitchBoardOM._box_with_final_circuits_left
            _box.AddBox(Internal._BigBox)
            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._box_with_final_circuits_left(_box)
            End If
        End Sub
        Protected Sub _box_with_final_circuits_right(_box As Box) Implements SwitchBoardOM._box_with_final_circuits_right
            _box.AddBox(Internal._BigBox)
            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._box_with_final_circuits_right(_box)
            End If
        End Sub
        ''' <summary>
        ''' In presentation mode only the boards' big boxes count and circuit atoms are left out.
        ''' This board's box is added by both walks, which does not change the union.
        ''' </summary>
        Protected Function _retrieve_box_with_final_circuits() As Box
            Dim _pre_box, _post_box As New Box
            If Not _presentation_mode Then
                For Each circuit In _obtain_atoms_extended()
                    If TypeOf (circuit) IsNot GroupOM AndAlso Not _circuit_not_shown(circuit, circuit.Group.CompactedMode) Then
                        _pre_box.AddBox(circuit.BoundingBox)
                    End If
                Next
            End If
            _box_with_final_circuits_right(_post_box)
            _box_with_final_circuits_left(_pre_box)
            _pre_box.AddBox(_post_box)
            Return _pre_box
        End Function

        ''' <summary>
        ''' Boards that are not central defer to the central board, so the whole coupled row shares
        ''' one box.
        ''' </summary>
        Protected Overrides Function _box_with_final_circuits() As Box
            If _is_central Then
                Return _retrieve_box_with_final_circuits()
            Else
                Return _obtain_central_switchboard._box_with_final_circuits()
            End If
        End Function

        Protected Sub _make_same_scale(_switchboard As LayoutOM)
            _check_undo()
            _switchboard.Internal._make_same_scale(Internal)
        End Sub
        Protected Sub _make_same_ecs(_switchboard As LayoutOM)
            _check_undo()
            _switchboard.Internal._make_same_transformation(Internal)
        End Sub
        ''' <summary>
        ''' _target is typed Object, so the MinDescription assignment is late-bound.
        ''' </summary>
        Protected Sub _make_same_labels(_switchboard As CircuitOM)
            Dim _target As Object
            With TreeNode
                _target = _switchboard.TreeNode
                _switchboard.Internal._mirror_labels(Internal)
                _target.MinDescription = .MinDescription
            End With
        End Sub

    End Class

End Namespace
