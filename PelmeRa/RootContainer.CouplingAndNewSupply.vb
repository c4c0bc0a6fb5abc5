' Couples switchboards into sections and creates new supplies for the schematic tree. Conductor
' helpers read the incoming conductor's polyline vertices in world coordinates through the
' figure's ECS matrix and write them back through its inverse, so a circuit can be moved and its
' conductor re-laid with the old shape. The installation routines build a supply node and a single
' source whose corner follows the switchboard's layout orientation, add it with undo recording
' paused, then install it and hide side-B power sources. A background right-click offers "Create
' new supply", which runs inside a begin/end undo bracket and maps the new supply's circuit to the
' active layer.
Imports CustomVDFObjects
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Actions
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.UndoReceivers
Imports PelmeRa.UI
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Elements

Partial Public Class RootContainer
  Implements Runtime.Serialization.ISerializable
  Implements IUndoRedo
  Implements IUndoHistoryOwner


#Region "Coupling of switchboards"

  ''' <summary>
  ''' Matches by reference identity only, so an equal but distinct object does not count; a Nothing
  ''' collection gives False.
  ''' </summary>
  Private Shared Function _is_one_of(_switchboards As IEnumerable, _switchboard As Object) As Boolean
    If _switchboards Is Nothing Then
      Return False
    End If
    For Each sb As Object In _switchboards
      If sb Is _switchboard Then
        Return True
      End If
    Next
    Return False
  End Function



  ''' <summary>
  ''' Returns Nothing when there is no incoming conductor, its geometry is not a PolyOM, or it has
  ''' no vertexes; otherwise each vertex is mapped through the ECS matrix, or kept as is when there
  ''' is none.
  ''' </summary>
  Shared Function _incoming_conductor_points(_circuit As CircuitOM, _supply As CircuitOM) As List(Of gPoint)
    Dim _cd = _incoming_conductor_of(_circuit, _supply)
    If _cd Is Nothing Then Return Nothing

    Dim _poly = TryCast(_cd.Internal, PolyOM)
    If _poly Is Nothing OrElse _poly.Vertexes Is Nothing OrElse _poly.Vertexes.Count = 0 Then Return Nothing

    Dim _matrix = _conductor_ecs(_cd)
    Dim _res As New List(Of gPoint)
    For Each _v As Vertex In _poly.Vertexes
      Dim _pt As New gPoint(_v.x, _v.y, _v.z)
      _res.Add(If(_matrix Is Nothing, _pt, _matrix.Transform(_pt)))
    Next
    Return _res
  End Function

  ''' <summary>
  ''' Nothing means the geometry is not a vdFigure or reading the matrix threw; callers then treat
  ''' coordinates as already in world space.
  ''' </summary>
  Private Shared Function _conductor_ecs(_conductor As ConductorOM) As Matrix
    Try
      Dim _fig = TryCast(_conductor.Internal, vdFigure)
      If _fig Is Nothing Then Return Nothing
      Return _fig.ECSMatrix
    Catch
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Reverses _incoming_conductor_points: the offset is added in world space, then the point is
  ''' mapped back through the inverse ECS, so a zero offset reproduces the read points. The existing
  ''' vertexes are dropped first, and Internal must be a PolyOM or the DirectCast throws.
  ''' </summary>
  Private Shared Sub _set_conductor_points(_conductor As ConductorOM, _points As IEnumerable(Of gPoint), _offset As gPoint)
    Dim _matrix = _conductor_ecs(_conductor)
    Dim _inv = If(_matrix Is Nothing, Nothing, _matrix.GetInvertion())
    Dim _vrtxs = DirectCast(_conductor.Internal, PolyOM).Vertexes
    _vrtxs.RemoveAll()

    For Each _p As gPoint In _points
      Dim _world = _p + _offset
      _vrtxs.Add(New Vertex(If(_inv Is Nothing, _world, _inv.Transform(_world))))
    Next
  End Sub

  ''' <summary>
  ''' Moves the circuit origin onto _to, e.g. origin (10,5) and _to (12,5) give displacement (2,0),
  ''' and returns that vector. Switchboards get Movement set only around the move, and a
  ''' displacement equal to zero at precision 6 skips the move altogether.
  ''' </summary>
  Shared Function _shift_circuit_with_its_conductor(_circuit As CircuitOM, _supply As CircuitOM, _to As gPoint,
                                                    _old_points As List(Of gPoint), _offset As gPoint) As gPoint
    Dim _displacement As gPoint = _to - _circuit(False)
    If PointsEqual(_displacement, New gPoint, 6) = False Then
      Dim _switchboard = TryCast(_circuit, SwitchBoardOM)
      _circuit.IsManualMode = True
      If _switchboard IsNot Nothing Then _switchboard.Movement = True
      _circuit(False) += _displacement
      _circuit.Displacement(False) = _displacement
      If _switchboard IsNot Nothing Then _switchboard.Movement = False
    End If

    ' The conductor is re-laid only when old points were captured and it is still a polyline; the
    ' replace undo action is recorded before the vertexes change.
    If _old_points IsNot Nothing AndAlso _old_points.Count > 0 Then
      Dim _cd = _incoming_conductor_of(_circuit, _supply)
      If _cd IsNot Nothing AndAlso TypeOf _cd.Internal Is PolyOM Then
        _circuit._add_conductor_replace_undo_action(_cd)
        _set_conductor_points(_cd, _old_points, _offset)
        ' A failure while aligning the conductor's layer with the circuit's layer is ignored so
        ' the geometry update still happens.
        Try
          Dim _layer = _circuit.Layer(False)
          If _layer IsNot Nothing AndAlso _cd.Layer(False) IsNot _layer Then _cd.Layer(False) = _layer
        Catch
        End Try
        _cd.Internal.Update()
      End If
    End If
    Return _displacement
  End Function


  ''' <summary>
  ''' Delta is how far the conductor's first vertex has moved, e.g. old first (0,0) and new first
  ''' (3,1) give (3,1). A plain circuit is moved so its terminal from Reterminal lands on the old
  ''' last vertex plus delta; a switchboard is moved so its origin lands on _old_origin plus delta.
  ''' Missing or empty point lists return a zero gPoint without changes.
  ''' </summary>
  Shared Function _restore_circuit_on_way(_circuit As CircuitOM, _supply As CircuitOM, _old_points As List(Of gPoint), _old_origin As gPoint) As gPoint
    Dim _cd = _incoming_conductor_of(_circuit, _supply)
    Dim _new_points = _incoming_conductor_points(_circuit, _supply)
    If _new_points Is Nothing OrElse _new_points.Count = 0 OrElse _old_points Is Nothing OrElse _old_points.Count = 0 Then Return New gPoint
    Dim _delta = _new_points(0) - _old_points(0)

    _circuit.IsManualMode = True
    Dim _switchboard = TryCast(_circuit, SwitchBoardOM)
    Dim _displacement As gPoint
    If _switchboard Is Nothing Then
      _displacement = (_old_points(_old_points.Count - 1) + _delta) - _circuit.Reterminal(Nothing, 0)
    Else
      _displacement = (_old_origin + _delta) - _circuit(False)
    End If

    If PointsEqual(_displacement, New gPoint, 6) = False Then
      If _switchboard IsNot Nothing Then _switchboard.Movement = True
      _circuit(False) += _displacement
      _circuit.Displacement(False) = _displacement
      If _switchboard IsNot Nothing Then _switchboard.Movement = False
    End If

    ' _cd is present here because _new_points came from the same conductor lookup and was
    ' non-empty; the conductor takes back its old shape shifted by delta.
    _circuit._add_conductor_replace_undo_action(_cd)
    _set_conductor_points(_cd, _old_points, _delta)
    _cd.Internal.Update()

    Return _displacement
  End Function


  ''' <summary>
  ''' Either argument being Nothing makes this a no-op.
  ''' </summary>
  Public Sub _finish_power_supply_installation(_switchboard As SwitchBoardOM, _supply As LayoutOM)
    If _switchboard Is Nothing OrElse _supply Is Nothing Then
      Return
    End If
    Call _install_power_supply_to_switchboard_post_op(_switchboard, _supply)
  End Sub


  ''' <summary>
  ''' Undo recording on the new source stays off from creation until installation and hiding are
  ''' done, so these steps are not recorded one by one.
  ''' </summary>
  Public Sub _install_hidden_source_supply(_switchboard As SwitchBoardOM, _way As Integer)
    If _switchboard Is Nothing OrElse _switchboard.TreeNode Is Nothing Then
      Return
    End If

    Dim _supp As supply = _schematics_control._main.CreateSupplyNode(CType(_switchboard.TreeNode, DistributionBoard).type)
    ElectricalOMCommon.Functions._apply_unique_id(_supp)

    ' Any orientation other than Top, Right or Left keeps the bottom corner.
    Dim _3_corners As Layouts.Algo.Relative = Layouts.Algo._bottom
    If _switchboard.LayoutOrientation Is GetType(Layouts.Algo.Top) Then
      _3_corners = Layouts.Algo._top
    ElseIf _switchboard.LayoutOrientation Is GetType(Layouts.Algo.Right) Then
      _3_corners = Layouts.Algo._right
    ElseIf _switchboard.LayoutOrientation Is GetType(Layouts.Algo.Left) Then
      _3_corners = Layouts.Algo._left
    End If

    Dim _source = _create_single_source_for_node(_supp, _3_corners)
    _source._undo_active = False
    _source.Layer(False) = _switchboard.Layer(False)
    Add(_source, False)
    _source.GeneralDescription(False)

    _install_power_supply_to_switchboard(_switchboard, Nothing, True, _source, _way, False)
    _switchboard.Internal._hide_powersources_side_b()
    _source._undo_active = True
  End Sub


  ''' <summary>
  ''' Takes an undo snapshot, pauses redraw and tree-select events, and restores them at the end.
  ''' Without a given node, it copies the first coupled switchboard of the active one, or the active
  ''' switchboard itself, and names it "Section N" with N one more than the coupled count; two
  ''' coupled boards give "Section 3". If counting throws, N stays 1.
  ''' </summary>
  Public Sub _install_coupling_switboard_standalone(parent_switchboad As SwitchBoardOM, install_right As Boolean, Optional given_node As DistributionBoard = Nothing)
    _copy_for_undo()
    Dim _redraw_guid = DisableRedraw()
    TreeView.SkipTreeSelectEvent = True
    Dim _supp As supply = _schematics_control._main.CreateSupplyNode(CType(parent_switchboad.TreeNode, DistributionBoard).type)
    ElectricalOMCommon.Functions._apply_unique_id(_supp)

    Dim _3_corners As Layouts.Algo.Relative = Layouts.Algo._bottom
    If parent_switchboad.LayoutOrientation Is GetType(Layouts.Algo.Top) Then
      _3_corners = Layouts.Algo._top
    ElseIf parent_switchboad.LayoutOrientation Is GetType(Layouts.Algo.Right) Then
      _3_corners = Layouts.Algo._right
    ElseIf parent_switchboad.LayoutOrientation Is GetType(Layouts.Algo.Left) Then
      _3_corners = Layouts.Algo._left
    End If

    Dim _source = _create_single_source_for_node(_supp, _3_corners)
    _source._undo_active = False
    _source.Layer(False) = parent_switchboad.Layer(False)
    Add(_source, False)
    _source.GeneralDescription(False)

    Dim _current_node As DistributionBoard
    If given_node IsNot Nothing Then
      _current_node = given_node
    Else
      If parent_switchboad.ActiveSwitchboard.Switchboards(0) IsNot Nothing Then
        _current_node = _schematics_control._main.copy_db(parent_switchboad.ActiveSwitchboard.Switchboards(0).TreeNode, False)
      Else
        _current_node = _schematics_control._main.copy_db(parent_switchboad.ActiveSwitchboard.TreeNode, False)
      End If

      _current_node.ExtendedTag._undo_active = False

      ' Ensures at least one protection option is on when the copy had neither CPD nor incomer
      ' short circuit enabled.
      If _current_node.useCPD = False AndAlso _current_node.useIncomerSC = False Then
        _current_node._useCPD = True
      End If
      _current_node._HideConductor = False

      Dim _all_coupled As New List(Of SwitchBoardOM)
      Dim _next_number As Integer = 1
      Try
        parent_switchboad._optain_all_coupled_switchboards(_all_coupled, False, False, False)
        If _all_coupled IsNot Nothing Then
          _next_number = _all_coupled.Count + 1
        End If
      Catch ex As Exception
      End Try
      _current_node._Description = "Section " & _next_number
    End If
    _supp.Nodes.Add(_current_node)
    _current_node.Text = _current_node.Description
    _current_node.RefreshNote(False)

    CType(_current_node.ExtendedTag, CircuitOM).GeneralDescription(False)
    ' To the right, the new board follows the parent; otherwise it takes a clone of the parent's
    ' origin, so the point is not shared, and the parent follows it.
    If install_right Then
      parent_switchboad._install_next_switchboard(CType(_current_node.ExtendedTag, SwitchBoardOM))
      parent_switchboad._close_next_switch(True)
    Else
      Dim _orig = CType(parent_switchboad(False).Clone(), gPoint)
      CType(_current_node.ExtendedTag, SwitchBoardOM)(False) = _orig
      CType(_current_node.ExtendedTag, SwitchBoardOM)._install_next_switchboard(parent_switchboad)
      CType(_current_node.ExtendedTag, SwitchBoardOM)._close_next_switch(False)
    End If
    _current_node.ExtendedTag.Internal._hide_powersources_side_b()

    ' Both boards are regrown before the description is refreshed, so it reflects the final
    ' layout.
    parent_switchboad.Regrow()
    CType(_current_node.ExtendedTag, SwitchBoardOM).Regrow()
    CType(_current_node.ExtendedTag, CircuitOM).GeneralDescription(False)
    TreeView.SkipTreeSelectEvent = False
    TreeView.SelectedNode = parent_switchboad.TreeNode
    EnableRedraw(_redraw_guid, True)
    _source._undo_active = True
    _current_node.ExtendedTag._undo_active = True
  End Sub


#End Region

#Region "New supply"

  ''' <summary>
  ''' When _copyfrom is given, type is ignored and the copy path is taken.
  ''' </summary>
  Private Function _create_new_supply_internal(type As Integer, Optional _copyfrom As supply = Nothing, Optional with_names As Boolean = False) As supply
    _copy_for_undo()
    Dim _new_supply As supply
    If _copyfrom IsNot Nothing Then
      _new_supply = _create_new_supply_from_existing(_copyfrom, with_names)
    Else
      _new_supply = _create_new_supply_from_scratch(type)
    End If
    Return _new_supply
  End Function


  ''' <summary>
  ''' Only caption index 0 creates a supply, typed from the late-bound sender tag or from the copied
  ''' supply. If none was made, the first tree node, when it is a supply, gets the same SourceKind
  ''' refresh and is returned instead.
  ''' </summary>
  Function _create_new_supply(sender As Object, e As Actions.ActionEventArg, Optional _copyfrom As supply = Nothing, Optional with_names As Boolean = False) As supply
    Dim res As Integer
    TreeView._RaiseNeedsBeginUndo("New supply", True, res)
    _copy_for_undo()
    Dim _new_supply As supply = Nothing
    If e.caption_index = 0 Then
      If sender IsNot Nothing Then
        _new_supply = _create_new_supply_internal(sender.tag, _copyfrom, with_names)
      ElseIf _copyfrom IsNot Nothing Then
        _new_supply = _create_new_supply_internal(_copyfrom.type, _copyfrom, with_names)
      End If
    End If

    Dim _supply_tag As Object = Nothing
    If _new_supply IsNot Nothing Then
      Dim _new_supply1 As supply = _new_supply
      With _new_supply1
        ' Undo is paused so setting SourceKind is not recorded as a separate step inside the
        ' bracket.
        .ExtendedTag._undo_active = False
        .ExtendedTag.SourceKind = .SupplySymbolName
        .ExtendedTag._undo_active = True
        _supply_tag = .Tag

        If _copyfrom IsNot Nothing Then
          _schematics_control._main.ReinstallCopiedCouplings(_new_supply1)
        End If
      End With
    ElseIf TreeView.Nodes.Count > 0 AndAlso TypeOf TreeView.Nodes(0) Is supply Then
      Dim _new_supply2 As supply = TreeView.Nodes(0)
      With _new_supply2
        .ExtendedTag._undo_active = False
        .ExtendedTag.SourceKind = .SupplySymbolName
        .ExtendedTag._undo_active = True
        _supply_tag = .Tag
      End With
    End If
    TreeView._RaiseNeedsEndUndo(res)

    ' The supply's circuit is mapped to the active layer only if the layer is not a drafting page,
    ' no circuit already uses that layer and the circuit has no entry, keeping the mapping one to
    ' one.
    If _supply_tag IsNot Nothing AndAlso _active_layer IsNot Nothing AndAlso _layers_dictionary IsNot Nothing AndAlso
       _is_drafting_page(_active_layer) = False AndAlso
       _layers_dictionary.ContainsValue(_active_layer) = False AndAlso
       _layers_dictionary.ContainsKey(CType(_supply_tag, CircuitOM)) = False Then
      _schematics_control._ptr_root._layers_dictionary.Add(CType(_supply_tag, CircuitOM), _active_layer)
    End If

    If _new_supply IsNot Nothing Then
      Return _new_supply
    ElseIf TreeView.Nodes.Count > 0 AndAlso TypeOf TreeView.Nodes(0) Is supply Then
      Return TreeView.Nodes(0)
    End If
    Return Nothing
  End Function


  ''' <summary>
  ''' The menu is offered only once at least one circuit is mapped to a layer; choosing it raises
  ''' Finished, which calls _create_new_supply with the menu's event arguments.
  ''' </summary>
  Protected Sub _handle_right_click_to_background()
    If _layers_dictionary.Count > 0 Then
      Dim _lst_action As New List(Of Array)
      _lst_action.Add(New Object() {"Create new supply", True})
      Dim cntx1 As New ContextMenuAction(_control, _most_recent_location,
                                         _selection, _lst_action,
                                         TreeView.ContextMenuStrip)
      AddHandler cntx1.Finished, AddressOf _create_new_supply
      _doc.ActionRemoveAll(True)
    End If
  End Sub
#End Region

  ''' <summary>
  ''' No return type is declared, so the Boolean result comes back as an Object.
  ''' </summary>
  Function _contains_key(_circuit As CircuitOM)
    Return _layers_dictionary.ContainsKey(_circuit)
  End Function

End Class
