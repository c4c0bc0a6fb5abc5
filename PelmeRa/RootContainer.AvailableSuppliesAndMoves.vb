' Works out which groups may feed a distribution board, and carries out the steps around
' installing a supply on a switchboard. _available_supplies starts from every group plus childless
' atoms, then strips out anything that would be wrong as a supply: the board itself, groups
' downstream of it or inside it, switchboards that clash by phase or position, coupled
' switchboards, and groups whose current or type doesn't match. The pre-op, post-op and template
' helpers prepare slot positions, redraw or untether the switchboard, and choose or build the node
' that a new supply's switchboard is created from. _shift_widened_board, with _outline_of,
' _shift_along and _move_board, moves a board that has grown so it keeps a 3-unit gap to its
' neighbours on the same layer, preferring outlines captured before the change.
Imports ElectricalOMCommon
Imports PelmeRa.Controls
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer

    ''' <summary>
    ''' Does nothing unless the group is a SwitchBoardOM. It drops the board's own single-source
    ''' supplies from _list straight away. Other rejects are only gathered in _for_removal, so the
    ''' set isn't changed while the loop enumerates it, and the caller removes them afterwards.
    ''' </summary>
    Protected Sub _available_supplies_treatment_for_switchboard(_group As GroupOM, _list As Wintellect.PowerCollections.Set(Of ComparableBaseOM), _for_removal As List(Of ComparableBaseOM))

        Dim _sb = TryCast(_group, SwitchBoardOM)
        If _sb Is Nothing Then
            Return
        End If

        Dim _single_ph = _group._single_ph()

        _list.RemoveMany(_sb.Supplies.where(Function(_circuit) TypeOf _circuit Is SingleSourceOM))
        For Each _st As GroupOM In _list
            ' A three-phase board can't take a single-phase candidate, while a single-phase board
            ' keeps both kinds. The And/Or here are not short-circuit, so both operands are always
            ' evaluated.
            If Not _single_ph And _st._single_ph() Then
                _for_removal.Add(_st)
            Else
                Dim _st_sb = TryCast(_st, SwitchBoardOM)
                ' Switchboards that _find_from_left or _find_from_right locates relative to this
                ' board are rejected too.
                If _st_sb IsNot Nothing AndAlso (_sb._find_from_left(_st_sb) Or _sb._find_from_right(_st_sb)) Then
                    _for_removal.Add(_st_sb)
                End If
            End If
        Next

    End Sub

    Public Function _available_supplies(_distribution_board As GroupOM) As ComparableBaseOM()

        'The idea here is to first assume that everything is available
        'then start removing thing which are not allowed --> either because of conductivity, double installation, ...

        _distribution_board._single_ph()

        ' The tree node is read now and used only at the end, for the DC and type filter.
        Dim _dd_tree_node = _distribution_board.TreeNode()

        Dim _list = _all_groups(Nothing)
        Dim _for_removal = New List(Of ComparableBaseOM)  'used to remove from the list switchboards that are ok for regular groups but possibly not for switchboards
        ' Atoms join the candidates only when they have no child groups and no switchboards. _list
        ' is a set, so adding one that is already present has no effect.
        _list.AddMany(Atoms.where(Function(_group As GroupOM) _group.List.Count() = 0 AndAlso _group.ListAllSwitchboards.Count() = 0))
        _list.Remove(_distribution_board)

        Dim _removal1 As New List(Of CircuitOM)
        ' Removes groups downstream of the board, so that the board can't end up supplied from its
        ' own output and form a loop.
        _list.RemoveMany(_distribution_board._downstream_groups_not_eligible_for_supply(_removal1)) 'craziness removal to avoid circle dependence
        ' Filters over a clone, so that the set isn't changed while it is being enumerated.
        _list.RemoveMany(_list.Clone.where(Function(_group) _group._contained_within(_distribution_board)))

        'here we deal with all those complicated rules for switchboards only
        _available_supplies_treatment_for_switchboard(_distribution_board, _list, _for_removal)
        _list.RemoveMany(_for_removal)

        'the idea here is that we should remove from the list any switchboard that use as a supply a circuit that is a prolongation of the switchboard that we try
        'to add supply for

        If TypeOf _distribution_board Is SwitchBoardOM Then
            Dim _coupled_switchboards = New List(Of SwitchBoardOM)
            ' Collects every switchboard coupled to this one; each one still in the candidates is
            ' removed.
            CType(_distribution_board, SwitchBoardOM)._optain_all_coupled_switchboards(_coupled_switchboards, False, False, False)
            For Each _sb In _coupled_switchboards
                If _list.Contains(_sb) Then _list.Remove(_sb)
            Next
        End If

        If TypeOf _dd_tree_node Is DistributionBoard Then
            Dim _db = CType(_dd_tree_node, DistributionBoard)
            Dim _DC = _db.DC
            Dim _type = _db.type
            ' Keeps only candidates of the board's current type (DC or AC), and switchboards
            ' whose type matches the board's type. Every entry is cast to GroupOM.
            _list.RemoveMany(_list.Clone.Where(Function(_group) CType(_group, GroupOM)._nominal_current <> _DC OrElse (TypeOf _group Is SwitchBoardOM AndAlso CType(_group, GroupOM)._element_type <> _type)))
        End If


        Return _list.ToArray()
    End Function

    ''' <summary>
    ''' Reorders the supplies first. It then untethers the switchboard when the supply is leveled
    ''' with at least one level, or when it is an extension board acting as an extension whose
    ''' upstream board has levels. Otherwise it only redraws the conductor.
    ''' </summary>
    Protected Sub _install_power_supply_to_switchboard_post_op(_switchboard As SwitchBoardOM, _supply As LayoutOM)

        _switchboard._perform_supplies_reordering()

        Dim _handle_untether As Boolean
        Dim _ext As ExtensionBoardOM = TryCast(_supply, ExtensionBoardOM)
        Dim _leveled As LeveledOM = TryCast(_supply, LeveledOM)
        Dim _supply_for_acting_extension As LayoutOM = _supply
        _handle_untether = _leveled IsNot Nothing AndAlso _leveled.NumberOfLevels > 0


        If _ext IsNot Nothing Then
            Dim _upstream As LeveledOM = TryCast(_ext._obtain_upstream_db(), LeveledOM)
            _handle_untether = _handle_untether Or (_supply_for_acting_extension._acting_extension AndAlso _upstream IsNot Nothing AndAlso _upstream.NumberOfLevels > 0)
        End If

        If Not _handle_untether Then
            _switchboard.RaiseDrawConductor()
            Return
        End If

        _switchboard.Untethered = True
        _switchboard._handle_untether_internal()


    End Sub

    ''' <summary>
    ''' Only switchboard and single-source supplies get a position made for the new switchboard.
    ''' _index is ByRef, so whatever _create_position_for_switchboard leaves in it goes back to the
    ''' caller.
    ''' </summary>
    Protected Sub _handle_special_supply_pre_op(_switchboard As SwitchBoardOM, _supply As LayoutOM, ByRef _index As Integer)
        If TypeOf _supply Is SwitchBoardOM OrElse TypeOf _supply Is SingleSourceOM Then
            _supply._create_position_for_switchboard(_index, _switchboard)
        End If
    End Sub
    ''' <summary>
    ''' Only a switchboard supply is regrown and has its connections reset, from _index onward.
    ''' </summary>
    Protected Sub _handle_special_supply_post_op(_switchboard As SwitchBoardOM, _supply As LayoutOM, _index As Integer)
        If TypeOf _supply Is SwitchBoardOM Then
            Dim _supply_switchboard As LayoutOM = _supply
            Call _supply_switchboard.Regrow()
            Call _supply_switchboard._reset_connections_from_index(_index)
        End If
    End Sub

    ''' <summary>
    ''' Gives the axis-aligned bounding box and layer of the circuit's figure. It returns Nothing
    ''' for a null circuit, a non-figure or deleted figure, an empty box, or any exception.
    ''' </summary>
    Private Shared Function _outline_of(_circuit As CircuitOM) As Outline
        If _circuit Is Nothing Then
            Return Nothing
        End If

        Try
            Dim _figure = TryCast(_circuit.Internal, vdFigure)
            If _figure Is Nothing OrElse _figure.Deleted Then
                Return Nothing
            End If

            Dim _box As Box = _figure.BoundingBox
            If _box Is Nothing OrElse _box.IsEmpty Then
                Return Nothing
            End If

            Return New Outline With {.MinX = _box.Min.x, .MaxX = _box.Max.x, .MinY = _box.Min.y, .MaxY = _box.Max.y, .Layer = _figure.Layer}
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub _shift_widened_board(_circuit As CircuitOM, _before As Outline, _befores As Dictionary(Of CircuitOM, Outline))
        Dim _after = _outline_of(_circuit)
        ' Goes on only if the new outline still covers the old one on every side, to within 0.001,
        ' meaning the board only grew. Anything that shrank or moved is left alone.
        If _after Is Nothing OrElse _after.MinX > _before.MinX + 0.001 OrElse _after.MaxX < _before.MaxX - 0.001 OrElse _after.MinY > _before.MinY + 0.001 OrElse _after.MaxY < _before.MaxY - 0.001 Then
            Return
        End If

        Dim _others As New List(Of Outline)
        ' Neighbours are other groups on the same layer, compared by reference. A switchboard
        ' stands in through its active switchboard, and a pre-change outline from _befores is used
        ' where one exists.
        For Each _item In _all_groups(Nothing)
            Dim _other As CircuitOM = TryCast(_item, CircuitOM)
            If TypeOf _other Is SwitchBoardOM Then
                _other = CType(_other, SwitchBoardOM).ActiveSwitchboard
            End If
            If _other IsNot Nothing AndAlso _other IsNot _circuit Then
                Dim _outline = If(_befores.ContainsKey(_other), _befores(_other), _outline_of(_other))
                If _outline IsNot Nothing AndAlso _outline.Layer Is _after.Layer Then
                    _others.Add(_outline)
                End If
            End If
        Next

        Dim _layout = TryCast(_circuit, LayoutOM)
        ' Boards laid out Right or Left are shifted along Y, and all others along X. Only
        ' neighbours that overlap the old outline on the other axis count as obstacles.
        Dim _sideways = _layout IsNot Nothing AndAlso (_layout.LayoutOrientation Is GetType(PelmeRa.Layouts.Algo.Right) OrElse _layout.LayoutOrientation Is GetType(PelmeRa.Layouts.Algo.Left))

        Dim _dx As Double = If(Not _sideways, _shift_along(_before.MinX, _before.MaxX, _after.MinX, _after.MaxX, _others.Where(Function(o) o.MinY < _before.MaxY AndAlso o.MaxY > _before.MinY).Select(Function(o) New Double() {o.MinX, o.MaxX})), 0.0)
        Dim _dy As Double = If(_sideways, _shift_along(_before.MinY, _before.MaxY, _after.MinY, _after.MaxY, _others.Where(Function(o) o.MinX < _before.MaxX AndAlso o.MaxX > _before.MinX).Select(Function(o) New Double() {o.MinY, o.MaxY})), 0.0)

        If Not (Math.Abs(_dx) < 0.000001) OrElse Not (Math.Abs(_dy) < 0.000001) Then
            _move_board(_circuit, New gPoint(_dx, _dy, 0))
        End If
    End Sub

    ''' <summary>
    ''' Movement stays set on a switchboard through the displacement and the first redraw.
    ''' Conductors are switched out of manual mode before the move.
    ''' </summary>
    Private Shared Sub _move_board(_circuit As CircuitOM, _move As gPoint)
        Dim _switchboard = TryCast(_circuit, SwitchBoardOM)
        If _switchboard IsNot Nothing Then
            _switchboard.Movement = True
        End If

        _make_conductors_non_manualmode(_circuit)

        _circuit(False) += _move
        _circuit.Displacement(False) = _move
        _circuit.RaiseDrawConductor()

        If _switchboard IsNot Nothing Then
            _switchboard.Movement = False
        End If

        _circuit.RaiseDrawConductor()
        _circuit.Group?.AfterModification()
    End Sub

    ''' <summary>
    ''' Finds the closest neighbour edge at or before old_min and at or after old_max. It shifts
    ''' only when growth on exactly one side leaves less than a 3-unit gap, and the shift is capped
    ''' by the room left on the other side. Example: old 10..20, new 10..26, a neighbour at 28..40
    ''' and none before. The growth is 6, the limit is 28, and 26 &gt; 25, so the result is -1,
    ''' giving 9..25. With another neighbour ending at 8, the room before is 10-11, clamped to 0, so
    ''' the result is 0.
    ''' </summary>
    Private Shared Function _shift_along(old_min As Double, old_max As Double, new_min As Double, new_max As Double, others As IEnumerable(Of Double())) As Double
        Dim _grown_before = old_min - new_min
        Dim _grown_after = new_max - old_max
        If _grown_before < 0.000001 AndAlso _grown_after < 0.000001 Then
            Return 0
        End If

        Dim _limit_before = Double.NegativeInfinity
        Dim _limit_after = Double.PositiveInfinity
        For Each _range In others
            If _range(1) <= old_min + 0.000001 Then
                _limit_before = Math.Max(_limit_before, _range(1))
            End If
            If _range(0) >= old_max - 0.000001 Then
                _limit_after = Math.Min(_limit_after, _range(0))
            End If
        Next

        Dim _hits_before = _grown_before > 0.000001 AndAlso new_min < _limit_before + 3 - 0.000001
        Dim _hits_after = _grown_after > 0.000001 AndAlso new_max > _limit_after - 3 + 0.000001

        ' If both sides or neither side hit, the result falls through to 0.
        If _hits_after AndAlso Not _hits_before Then
            Dim _overlap = new_max - (_limit_after - 3)
            Return -Math.Min(_overlap, Math.Max(0.0, new_min - (_limit_before + 3)))
        ElseIf _hits_before AndAlso Not _hits_after Then
            Return Math.Min(_limit_before + 3 - new_min, Math.Max(0.0, _limit_after - 3 - new_max))
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Returns False when there is no supply or it already has a node. It also needs an active
    ''' switchboard whose first slot holds a switchboard with a supply. A single-source supply is
    ''' refused when slot 0 is already single-source, and any other supply needs slot 0 to be tied.
    ''' </summary>
    Friend Function _give_template_for_new_supply(_switchboard As SwitchBoardOM, _supply As CircuitOM) As Boolean
        If _supply Is Nothing OrElse _supply.given_node_for_create_switchboard_for_supply IsNot Nothing Then
            Return False
        End If

        Dim _active = _switchboard?.ActiveSwitchboard
        If _active Is Nothing OrElse _active.Switchboards Is Nothing OrElse _active.Switchboards.Length = 0 Then
            Return False
        End If

        Dim _first = TryCast(_active.Switchboards.Item(0), SwitchBoardOM)
        If _first Is Nothing OrElse _active.Supplies.Item(0) Is Nothing Then
            Return False
        End If

        Dim _single_source = TypeOf _supply Is SingleSourceOM
        If _single_source Then
            If TypeOf _active.Supplies.Item(0) Is SingleSourceOM Then
                Return False
            End If
        ElseIf TieOfSlot(_first) Is Nothing Then
            Return False
        End If

        ' Reuses the node of the first untied slot that has a supply. For a single-source supply,
        ' that slot's supply must itself be single-source.
        For _slot As Integer = 0 To _active.Switchboards.Length - 1
            Dim _candidate = TryCast(_active.Switchboards.Item(_slot), SwitchBoardOM)
            If _candidate IsNot Nothing AndAlso _active.Supplies.Item(_slot) IsNot Nothing AndAlso TieOfSlot(_candidate) Is Nothing Then
                If Not _single_source OrElse TypeOf _active.Supplies.Item(_slot) Is SingleSourceOM Then
                    _supply.given_node_for_create_switchboard_for_supply = _candidate.TreeNode
                    Return True
                End If
            End If
        Next

        ' No slot fits, so the first board's node is copied as the template. A fresh board takes
        ' the template's DC and voltages, and the devices are mirrored onto it.
        Dim _template As DistributionBoard = _schematics_control._main.copy_db(_first.TreeNode, False)
        Dim _new_board As New DistributionBoard()
        _schematics_control._main.init_switchboard(_new_board)

        _new_board.DC = _template.DC
        _new_board.VoltsEarth = _template.VoltsEarth
        _new_board._VoltsPhase = _template._VoltsPhase
        _new_board._VoltsThreePhase = _template._VoltsThreePhase
        _template._mirror_devices(_new_board, True, True, True, True, False, True)

        ' The conductor is mirrored onto the supply switchboard's own feeder when there is one,
        ' and onto the fresh board otherwise.
        Dim _own_feeder As DistributionBoard = If(_single_source, Nothing, _own_feeder_of(TryCast(_supply, SwitchBoardOM)))
        _template._mirror_conductor(If(_own_feeder, _new_board), False, True, True)
        _template._use_isolating_switch = False

        _supply.given_node_for_create_switchboard_for_supply = _template
        Return True
    End Function

    ''' <summary>
    ''' Prefers the active board's own DistributionBoard node when the active board is untied.
    ''' Otherwise it takes the first untied slot that has a supply and a DistributionBoard node, and
    ''' returns Nothing if there is none.
    ''' </summary>
    Private Function _own_feeder_of(_board As SwitchBoardOM) As DistributionBoard
        Dim _active = _board?.ActiveSwitchboard
        If _active Is Nothing OrElse _active.Switchboards Is Nothing Then
            Return Nothing
        End If

        If TieOfSlot(_active) Is Nothing AndAlso TypeOf _active.TreeNode Is DistributionBoard Then
            Return CType(_active.TreeNode, DistributionBoard)
        End If

        For _slot As Integer = 0 To _active.Switchboards.Length - 1
            Dim _candidate = TryCast(_active.Switchboards.Item(_slot), SwitchBoardOM)
            If _candidate IsNot Nothing AndAlso _active.Supplies.Item(_slot) IsNot Nothing AndAlso TieOfSlot(_candidate) Is Nothing Then
                Dim _feeder = TryCast(_candidate.TreeNode, DistributionBoard)
                If _feeder IsNot Nothing Then
                    Return _feeder
                End If
            End If
        Next

        Return Nothing
    End Function

End Class
