Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner

    'A board copied from a template and pasted but not drawn anywhere yet - put on its page after the paste

    'The tree is pasting the schematics of a template - the pasted boards are no drawings the user made

    'The pasted circuits whose source had no conductor drawn

    ''' <summary>
    ''' Walks at most 20 levels below the copy. A copy with no source, or no copy node, records
    ''' nothing.
    ''' </summary>
    Private Sub _record_sources_below(ByVal copy_node As TreeNode, ByVal source_node As TreeNode,
                                      ByVal sources As Dictionary(Of CircuitOM, CircuitOM),
                                      ByVal depth As Integer, Optional ByVal via_copy As Boolean = False)
        'Links the circuits below the copy to the circuits below the source they were copied from
        If copy_node IsNot Nothing AndAlso source_node IsNot Nothing AndAlso depth <= 20 Then
            Dim _copy_nodes = _positioned_circuit_nodes(copy_node)
            Dim _source_nodes = _positioned_circuit_nodes(source_node)
            ' Copy and source children are paired by their order. The extra children of the longer
            ' list are left out.
            For i As Integer = 0 To Math.Min(_copy_nodes.Count, _source_nodes.Count) - 1
                Dim _copy_circuit = TryCast(_copy_nodes(i).ExtendedTag, CircuitOM)
                Dim _source_circuit = TryCast(_source_nodes(i).ExtendedTag, CircuitOM)
                ' The first source recorded for a copy is kept. Together with the depth limit of
                ' 20, this bounds the walk.
                If _copy_circuit IsNot Nothing AndAlso _source_circuit IsNot Nothing AndAlso Not sources.ContainsKey(_copy_circuit) Then
                    ' When copying from a paste, the circuit the source was itself copied from is
                    ' used, when one was noted.
                    If via_copy Then _source_circuit = _drawn_circuit_of(_source_nodes(i), _source_circuit)
                    sources(_copy_circuit) = _source_circuit
                    ' The walk continues under the live node of the source, not a stale one.
                    _record_sources_below(_copy_nodes(i), _live_node_of(_source_nodes(i)), sources, depth + 1, via_copy)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A node is never carried onto itself. Failures leave nothing recorded for the node.
    ''' </summary>
    Private Sub _carry_straightened(ByVal to_node As TreeNode, ByVal from_node As TreeNode)
        '   Carries the straightening of the copied node to the pasted one, so that it gets straightened after the paste
        Try
            If to_node Is Nothing OrElse from_node Is Nothing OrElse to_node Is from_node Then Exit Sub
            Dim _length_of_straightened As Object = Nothing
            Dim _length As Double = -1
            ' Lengths are stored boxed. A node that was a paste target already passes on its
            ' recorded length, so a paste of a paste keeps the first length.
            If _copied_straightened.TryGetValue(from_node, _length_of_straightened) Then
                _length = _length_of_straightened
            Else
                Dim _from_circuit = TryCast(from_node.ExtendedTag, CircuitOM)
                Dim _from_polyline = If(_from_circuit Is Nothing OrElse _from_circuit.ConductorArray Is Nothing OrElse _from_circuit.ConductorArray.Length = 0, Nothing,
                                        TryCast(CType(_from_circuit.Conductor(0), BaseOM)?.Internal, PolyLine))
                ' Only a source conductor in manual mode and straightened is carried. Anything
                ' else records nothing.
                If _from_polyline Is Nothing OrElse Not _from_polyline.ManualMode OrElse Not _from_polyline.Straightened Then Exit Sub
                _length = _straight_length(_from_polyline)
            End If
            ' Recorded on the pasted node too, so pasting it again carries the same length.
            _copied_straightened.Remove(to_node) : _copied_straightened.Add(to_node, _length)
            _to_straighten_after_the_paste.Add(New KeyValuePair(Of TreeNode, Double)(to_node, _length))
        Catch
        End Try
    End Sub

    Private Shared Function _straight_length(ByVal polyline As PolyLine) As Double
        'The distance between the ends of the polyline
        ' -1 when it can't be read
        Try
            Dim vs As Vertexes = polyline.Vertexes
            ' Fewer than two vertices give -1. Later straightening sets no length back for that.
            If vs Is Nothing OrElse vs.Count < 2 Then Return -1
            Dim _matrix As Matrix = polyline.ecsMatrix
            ' Ends are taken through the ECS matrix so the distance is in drawing coordinates.
            ' Distance2D leaves z out.
            Dim _first As gPoint = _matrix.Transform(New gPoint(vs(0).x, vs(0).y, vs(0).z))
            Dim _last As Vertex = vs(vs.Count - 1)
            Dim _end As gPoint = _matrix.Transform(New gPoint(_last.x, _last.y, _last.z))
            Return _first.Distance2D(_end)
        Catch
            Return -1
        End Try
    End Function

    Private Sub _straighten_pasted_conductors()
        'Straightens again the pasted conductors that were straight where they were copied from, once the paste is shown
        Dim _entries As New List(Of KeyValuePair(Of TreeNode, Double))
        For Each _entry As KeyValuePair(Of TreeNode, Double) In _to_straighten_after_the_paste
            Try
                ' Only nodes still in a tree view are kept for straightening.
                Dim _live As TreeNode = _live_node_of(_entry.Key)
                If _live IsNot Nothing AndAlso _live.TreeView IsNot Nothing Then _entries.Add(_entry)
            Catch
            End Try
        Next
        ' The pending list is emptied before straightening, so each entry is handled once even if
        ' the straightening throws.
        _to_straighten_after_the_paste.Clear()
        If _entries.Count = 0 Then Exit Sub
        Dim _undo_started As Integer = -1
        ' An undo group is opened only when none is open already. -1 means none was opened here,
        ' so EndUndo closes only the group this method began.
        If Not Me.underUndoInner Then _undo_started = Me.BeginUndo("Paste: straight cables", False, False)
        Try
            _straighten_pasted_entries(_entries)
        Finally
            If _undo_started <> -1 Then Me.EndUndo(_undo_started)
        End Try
    End Sub

    Private Sub _straighten_pasted_entries(ByVal _entries As List(Of KeyValuePair(Of TreeNode, Double)))
        For Each _entry As KeyValuePair(Of TreeNode, Double) In _entries
            Try
                ' Checked again because straightening an earlier entry can take this node out of
                ' the tree.
                Dim _live As TreeNode = _live_node_of(_entry.Key)
                If _live Is Nothing OrElse _live.TreeView Is Nothing Then Continue For
                Dim _circuit = TryCast(_live.ExtendedTag, CircuitOM)
                Dim _feeder = TryCast(If(_circuit Is Nothing, Nothing, _circuit.Internal), CustomFeeder)
                If _feeder Is Nothing Then Continue For
                _feeder.MakeStraightConductor(Nothing, Nothing)
                ' The length is read from the first conductor of the circuit after
                ' MakeStraightConductor.
                Dim _polyline = TryCast(CType(_circuit.Conductor(0), BaseOM)?.Internal, PolyLine)
                Dim _length As Double = _entry.Value
                ' A recorded length of -1 (not readable at the source) leaves only the
                ' straightening by MakeStraightConductor, with no length set back.
                If _polyline IsNot Nothing AndAlso _polyline.Straightened AndAlso _length > 0 Then
                    Dim vs As Vertexes = _polyline.Vertexes
                    Dim _matrix As Matrix = _polyline.ecsMatrix
                    Dim _first As gPoint = _matrix.Transform(New gPoint(vs(0).x, vs(0).y, vs(0).z))
                    Dim _last As Vertex = vs(vs.Count - 1)
                    Dim _end As gPoint = _matrix.Transform(New gPoint(_last.x, _last.y, _last.z))
                    Dim _distance As Double = _first.Distance2D(_end)
                    ' The length is set back only for a conductor left vertical or horizontal
                    ' within 0.01, longer than 0.000001 and off the recorded length by more than
                    ' 0.01. E.g. ends (0,0) and (0,5) with a recorded 8 give factor 1.6 and delta
                    ' (0,3), which moves the circuit so the conductor is 8 long again.
                    If (Math.Abs(_first.x - _end.x) <= 0.01 OrElse Math.Abs(_first.y - _end.y) <= 0.01) AndAlso _distance > 0.000001 AndAlso Math.Abs(_distance - _length) > 0.01 Then
                        Dim _factor As Double = _length / _distance
                        Dim _delta As New gPoint(_first.x + (_end.x - _first.x) * _factor - _end.x, _first.y + (_end.y - _first.y) * _factor - _end.y, 0)
                        _circuit.Origin += _delta
                        _circuit.Displacement = _delta
                        _circuit.RaiseDrawConductor()
                    End If
                End If
            Catch ex As Exception
                'the rest of the pasted conductors straighten as well
            End Try
        Next
    End Sub

    ''' <summary>
    ''' A node is never noted as copied from itself. An existing note for the node is replaced.
    ''' </summary>
    Private Sub _note_copied_from(ByVal to_node As TreeNode, ByVal from_node As TreeNode)
        'Keeps what a node was copied from - for the ones under the copied one drawn with it, not copied themselves
        Try
            If to_node Is Nothing OrElse from_node Is Nothing OrElse to_node Is from_node Then Exit Sub
            _copied_from_nodes.Remove(to_node) : _copied_from_nodes.Add(to_node, from_node)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Any failure falls back to the given circuit.
    ''' </summary>
    Private Function _drawn_circuit_of(ByVal node As TreeNode, ByVal fallback As CircuitOM) As CircuitOM
        'The circuit of the node the given node was copied from, when one was noted - else the fallback
        Try
            Dim _copied_from As TreeNode = Nothing
            If node IsNot Nothing AndAlso _copied_from_nodes.TryGetValue(node, _copied_from) AndAlso _copied_from IsNot Nothing Then
                Dim _circuit = TryCast(_copied_from.ExtendedTag, CircuitOM)
                If _circuit IsNot Nothing Then Return _circuit
            End If
        Catch
        End Try
        Return fallback
    End Function

    ''' <summary>
    ''' Walks at most 20 levels. A copy child already in positions is skipped with its subtree, so
    ''' each copy is recorded once.
    ''' </summary>
    Private Sub _record_downstream(ByVal copy_node As TreeNode, ByVal source_node As TreeNode,
                                   ByVal positions As Dictionary(Of CircuitOM, gPoint),
                                   ByVal conductors As Dictionary(Of CircuitOM, List(Of gPoint)),
                                   ByVal downstream As Dictionary(Of CircuitOM, CircuitOM),
                                   ByVal depth As Integer, Optional ByVal via_copy As Boolean = False)
        'Walks the circuits below a copy and records, for each copied circuit, the position of the circuit it was copied from,
        '   the copy it hangs from and the conductor points that lead to it
        If copy_node IsNot Nothing AndAlso source_node IsNot Nothing AndAlso depth <= 20 Then
            Dim _copy_circuit = TryCast(copy_node.ExtendedTag, CircuitOM)
            Dim _source_circuit = TryCast(source_node.ExtendedTag, CircuitOM)
            If _copy_circuit IsNot Nothing AndAlso _source_circuit IsNot Nothing Then
                If via_copy Then _source_circuit = _drawn_circuit_of(source_node, _source_circuit)
                Try
                    Dim _copy_nodes = _positioned_circuit_nodes(copy_node)
                    Dim _source_nodes = _positioned_circuit_nodes(source_node)
                    For i As Integer = 0 To Math.Min(_copy_nodes.Count, _source_nodes.Count) - 1
                        Dim _copy_child = TryCast(_copy_nodes(i).ExtendedTag, CircuitOM)
                        Dim _source_child = TryCast(_source_nodes(i).ExtendedTag, CircuitOM)
                        If _copy_child IsNot Nothing AndAlso _source_child IsNot Nothing AndAlso Not positions.ContainsKey(_copy_child) Then
                            If via_copy Then _source_child = _drawn_circuit_of(_source_nodes(i), _source_child)
                            ' A new point, so the recorded position stays as it was when the copy
                            ' moves later.
                            positions(_copy_child) = New gPoint(_source_child.Origin(False))
                            downstream(_copy_child) = _copy_circuit
                            'On the layer of the source above it, the conductor points leading to the source are kept when they reach it
                            If _source_child.Layer Is _source_circuit.Layer Then
                                Dim _conductor_points = RootContainer._incoming_conductor_points(_source_child, _source_circuit)
                                If _conductor_points IsNot Nothing AndAlso _conductor_reaches(_conductor_points, _source_child) Then
                                    conductors(_copy_child) = _conductor_points
                                End If
                                'A copy whose source has no conductor at all is noted, unless a template is pasted
                                If Not (_source_child Is _copy_child) AndAlso _conductor_points Is Nothing _
                                   AndAlso Not _pasting_a_template AndAlso Not _has_any_conductor_points(_source_child) Then
                                    If _no_conductor_as_copied Is Nothing Then _no_conductor_as_copied = New HashSet(Of CircuitOM)
                                    _no_conductor_as_copied.Add(_copy_child)
                                End If
                            End If
                            _record_downstream(_copy_nodes(i), _live_node_of(_source_nodes(i)), positions, conductors, downstream, depth + 1, via_copy)
                        End If
                    Next
                Catch ex As Exception
                    'what was recorded so far stays
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops at 20 levels or when nothing downstream was recorded. Only copies both in downstream
    ''' and in positions are moved.
    ''' </summary>
    Private Sub _realign_downstream_conductors(ByVal node As TreeNode, ByVal parent_delta As gPoint,
                                               ByVal positions As Dictionary(Of CircuitOM, gPoint),
                                               ByVal conductors As Dictionary(Of CircuitOM, List(Of gPoint)),
                                               ByVal downstream As Dictionary(Of CircuitOM, CircuitOM),
                                               ByVal depth As Integer)
        'When a copy was moved by the straightening or the display of a conductor those below it follow -
        '   walks the actual tree so the shown node is the live one referencing it
        If node Is Nothing OrElse depth > 20 OrElse downstream Is Nothing OrElse downstream.Count = 0 Then Exit Sub
        Dim _live As TreeNode = _live_node_of(node)
        Dim _circuit = TryCast(_live.ExtendedTag, CircuitOM)
        If _circuit Is Nothing Then Exit Sub
        For Each _copy_node As TreeNode In _live.Nodes
            If _is_positioned_circuit(_copy_node) Then
                Dim _copy_circuit = TryCast(_copy_node.ExtendedTag, CircuitOM)
                If _copy_circuit IsNot Nothing AndAlso downstream.ContainsKey(_copy_circuit) AndAlso positions.ContainsKey(_copy_circuit) Then
                    ' How far the copy now stands from where its source stood when recorded.
                    Dim _delta As gPoint = _copy_circuit.Origin(False) - positions(_copy_circuit)
                    ' Noted as drawn after a paste before its conductor is shifted or drawn anew.
                    _schematics_control._ptr_root._note_drawn_after_a_paste(_copy_circuit)
                    Try
                        If conductors.ContainsKey(_copy_circuit) AndAlso _copy_circuit.Layer Is _circuit.Layer Then
                            'Moved by the same delta as its parent - the recorded conductor is shifted with it,
                            '   otherwise the conductor is drawn anew
                            If parent_delta IsNot Nothing AndAlso Math.Abs(_delta.x - parent_delta.x) < 0.01 AndAlso Math.Abs(_delta.y - parent_delta.y) < 0.01 Then
                                RootContainer._shift_circuit_with_its_conductor(_copy_circuit, _circuit, New gPoint(_copy_circuit.Origin(False)), conductors(_copy_circuit), _delta)
                            Else
                                _copy_circuit.RaiseDrawConductor()
                            End If
                        End If
                    Catch ex As Exception
                        'the rest of the ones under keep following
                    End Try
                    ' The delta of this copy becomes the parent delta that the circuits below it
                    ' are compared to.
                    _realign_downstream_conductors(_copy_node, _delta, positions, conductors, downstream, depth + 1)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Walks at most 20 levels and goes only through positioned circuit nodes.
    ''' </summary>
    Private Sub _draw_conductors_anew_below(ByVal node As TreeNode, ByVal depth As Integer)
        'Draws anew the conductors of the positioned circuits in a tree, except those of circuits that stand away
        '   from the board they hang from
        If node Is Nothing OrElse depth > 20 Then Exit Sub
        Dim _live As TreeNode = _live_node_of(node)
        If _live Is Nothing Then Exit Sub
        Dim _circuit = TryCast(_live.ExtendedTag, CircuitOM)
        If _circuit IsNot Nothing AndAlso _is_positioned_circuit(_live) Then
            Try
                ' A circuit standing away from its board keeps its conductor as pasted.
                If Not _stands_away_from_the_board_it_hangs_from(_circuit) Then
                    ' Noted as drawn after a paste before its conductor is drawn again.
                    _schematics_control._ptr_root._note_drawn_after_a_paste(_circuit)
                    _circuit.RaiseDrawConductor()
                End If
            Catch ex As Exception
                'the rest of the ones below keep drawing
            End Try
        End If
        For Each _copy_node As TreeNode In _live.Nodes
            If _is_positioned_circuit(_copy_node) Then _draw_conductors_anew_below(_copy_node, depth + 1)
        Next
    End Sub

    Private Sub _lay_the_pasted_board_out_by_its_supply(ByVal pasted As TreeNode)
        'Board pasted from a template - taken out of the manual mode and its conductor drawn anew
        Try
            Dim _parent = TryCast(_live_node_of(pasted).ExtendedTag, CircuitOM)
            If _parent Is Nothing Then Exit Sub
            Dim _was_manual_mode As Boolean = _parent.IsManualMode
            ' Manual mode is turned off before the redraw, so the conductor follows the supply
            ' instead of the kept manual points.
            _parent.IsManualMode = False
            _parent.RaiseDrawConductor()
        Catch ex As Exception
            'the board stays as it is
        End Try
    End Sub

    Private Sub _trace_what_can_be_picked(ByVal node As TreeNode, ByVal depth As Integer)
        'Reads, for each conductor entity of the pasted circuits, whether the drawing holds it, the state of its layer,
        '   the layer group holding it and the state of the entity
        If node Is Nothing OrElse depth > 6 Then Exit Sub
        Try
            Dim _circuit = TryCast(_live_node_of(node).ExtendedTag, CircuitOM)
            If _circuit IsNot Nothing AndAlso _circuit.ConductorArray IsNot Nothing Then
                For Each _conductor As ConductorOM In _circuit.ConductorArray
                    If _conductor Is Nothing OrElse _conductor.Internal Is Nothing Then Continue For
                    Dim _entity = TryCast(_conductor.Internal, vdFigure)
                    If _entity Is Nothing Then Continue For
                    Dim in_database As String = "?"
                    Try
                        ' An entity counts as held when either the model or the active layout
                        ' holds it.
                        in_database = CBool(_circuit.Document IsNot Nothing AndAlso (_circuit.Document.Model.Entities.FindItem(_entity) OrElse _circuit.Document.ActiveLayOut.Entities.FindItem(_entity)))
                    Catch ex As Exception
                        ' not read
                    End Try
                    Try
                        Dim _layer_state = If(_entity.Layer Is Nothing, "?", ("'" & _entity.Layer.Label & "' locked=" & _entity.Layer.Lock & " frozen=" & _entity.Layer.Frozen))
                    Catch ex As Exception
                        ' not read
                    End Try
                    Dim _group_result As String = "?"
                    Try
                        For Each _entry As KeyValuePair(Of vdLayer, vdGroup) In _schematics_control._ptr_root._layers_vdgroups_dictionary
                            If _entry.Value IsNot Nothing AndAlso _entry.Value.FindItem(_entity) Then
                                _group_result = "yes, the group of '" & If(_entry.Key Is Nothing OrElse _entry.Key.Label Is Nothing, "?", _entry.Key.Label) & "' (selectable=" & _entry.Value.Selectable & ")"
                                Exit For
                            End If
                        Next
                    Catch ex2 As Exception
                        _group_result = "not read: " & ex2.Message
                    End Try
                    Dim _entity_state As String = "?"
                    Try
                        _entity_state = "deleted=" & _entity.Deleted & " visible=" & _entity.visibility.ToString
                    Catch ex As Exception
                        _entity_state = "not read: " & ex.Message
                    End Try
                Next
            End If
        Catch ex As Exception
            'the rest of the tree is read
        End Try
        For Each _copy_node As TreeNode In _live_node_of(node).Nodes
            _trace_what_can_be_picked(_copy_node, depth + 1)
        Next
    End Sub

    Private Sub _put_the_template_on_its_page_after_the_paste()
        'Puts a board just pasted from a template on the page of its board
        Dim pasted As TreeNode = _template_pasted_to_put_on_its_page
        _template_pasted_to_put_on_its_page = Nothing
        If pasted Is Nothing Then Exit Sub
        Try
            ' Layers are set first, then the conductor of the board is laid out by its supply,
            ' then what can be picked is read.
            _put_what_a_template_holds_on_the_page_of_its_board(pasted, 0)
            _lay_the_pasted_board_out_by_its_supply(pasted)
            _trace_what_can_be_picked(pasted, 0)
        Catch ex As Exception
            'the paste stays as it is
        End Try
    End Sub

    Private Sub _put_what_a_template_holds_on_the_page_of_its_board(ByVal node As TreeNode, ByVal depth As Integer)
        'Puts the circuits a pasted template holds, the switchboards branched off them and their conductors
        '   on the layer of the board they belong to
        If node Is Nothing OrElse depth > 30 Then Exit Sub
        Dim _live As TreeNode = _live_node_of(node)
        If _live Is Nothing Then Exit Sub
        Try
            Dim _circuit = TryCast(_live.ExtendedTag, CircuitOM)
            Dim _board = If(_circuit Is Nothing, Nothing, _circuit.Group)
            If _circuit IsNot Nothing AndAlso _board IsNot Nothing AndAlso _board.Layer IsNot Nothing Then
                'A circuit off the layer of its board goes on it
                If _circuit.Layer IsNot _board.Layer Then
                    ' A circuit moved to another layer has its conductor drawn again there.
                    _circuit.Layer = _board.Layer
                    _circuit.RaiseDrawConductor()
                End If
                'The switchboards branched off a switchboard go on the layer of their supply, or else on the one of the board
                Dim _switchboard = TryCast(_circuit, SwitchBoardOM)
                If _switchboard IsNot Nothing AndAlso _switchboard.Switchboards IsNot Nothing Then
                    For i As Integer = 0 To _switchboard.Switchboards.Length - 1
                        Dim _branched_switchboard As CircuitOM = _switchboard.Switchboards(i)
                        If _branched_switchboard IsNot Nothing AndAlso _branched_switchboard IsNot _circuit Then
                            ' Supplies is read at the same index as Switchboards. A missing or
                            ' shorter Supplies falls back to the layer of the board.
                            Dim _supply = TryCast(If(_switchboard.Supplies Is Nothing OrElse i >= _switchboard.Supplies.Length, Nothing, _switchboard.Supplies(i)), LayoutOM)
                            Dim _layer = If(_supply Is Nothing OrElse _supply.Layer Is Nothing, _board.Layer, _supply.Layer)
                            If _layer IsNot Nothing AndAlso Not (_branched_switchboard.Layer Is _layer) Then
                                _branched_switchboard.Layer = _layer
                                _branched_switchboard.RaiseDrawConductor()
                            End If
                        End If
                    Next
                End If
            End If
            'The conductors go on the layer of their circuit
            If _circuit IsNot Nothing AndAlso _circuit.Layer IsNot Nothing AndAlso _circuit.ConductorArray IsNot Nothing Then
                For Each _conductor As ConductorOM In _circuit.ConductorArray
                    Try
                        If _conductor Is Nothing OrElse _conductor.Internal Is Nothing Then Continue For
                        ' Conductors already on the layer of their circuit are left as they are.
                        If _conductor.Layer Is _circuit.Layer Then Continue For
                        _conductor.Layer = _circuit.Layer
                    Catch ex As Exception
                        'the rest of the conductors
                    End Try
                Next
            End If
            'The labels are built anew
            If _circuit IsNot Nothing Then _circuit._recreate_db_labels()
        Catch ex As Exception
            'the rest of the circuits
        End Try
        For Each _copy_node As TreeNode In _live.Nodes
            _put_what_a_template_holds_on_the_page_of_its_board(_copy_node, depth + 1)
        Next
    End Sub

    ''' <summary>
    ''' Calls to this method are left out unless DEBUG is defined. Failures to write the log are
    ''' ignored.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _coupling_trace(ByVal message As String)
        Try
            System.IO.File.AppendAllText(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "coupling_copy_trace.log"), Date.Now.ToString("HH:mm:ss.fff") & " " & message & Environment.NewLine)
        Catch
        End Try
    End Sub

End Class
