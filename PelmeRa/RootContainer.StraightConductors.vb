' Manages follow-up work for straight conductors in a circuit schematic, along with manual-mode
' switching and mouse-drag handling. Callers first fill three shared queues: boards that must move
' by an offset with a straightened conductor, circuits joining a straight layout, and circuits to
' straighten again after turning. Separate drain functions then empty those queues. Each drain
' takes a snapshot and clears its queue before working, so entries added during the work wait for
' the next call. _forget_boards_following_straight_conductors empties all three queues together.
' Dragging a circuit past a small distance switches it and related board circuits to manual mode,
' and mouse handlers move frame figures or resize bus bar trunking sections in 2-unit steps.
Imports ElectricalOMCommon
Imports Electricalomcommon.Undo
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.Utilities
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Control
Imports Electricalomcommon.Tree
Imports System.Math
Imports MiviTro.Serialize
Imports System.Linq
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

Partial Public Class RootContainer
    Implements Runtime.Serialization.ISerializable, IUndoRedo, IUndoHistoryOwner




#Region "members"

    '"_selection_for_replacement" is a reference to the selected object before a database item is dropped.



#End Region

    ''' <summary>
    ''' Acts only while both a selection origin and a replacement selection exist. When the current
    ''' origin has moved more than 1 drawing unit from the start, it marks the circuit manual, along
    ''' with its parent and any DistributionBoard siblings. If the parent is a coupled switchboard,
    ''' the circuits of the neighbouring switchboards are marked manual too. Afterwards it syncs the
    ''' auto-layout toolbar button.
    ''' </summary>
    Private Sub _check_manual_mode(_current_origin As gPoint, Optional overwrite_selection_for_replacement As Object = Nothing)
        If _selectionOrigin IsNot Nothing AndAlso _selection_for_replacement IsNot Nothing Then
            ' Planar distance only: a drag from (0,0) to (0.6,0.6) is about 0.85 and changes
            ' nothing, while one to (1,1) is about 1.41 and switches to manual mode.
            If _current_origin.Distance2D(_selectionOrigin) > 1 Then
                Dim circuit As CircuitOM = _selection_for_replacement
                ' An explicit circuit passed by the caller takes the place of the replacement
                ' selection as the one made manual.
                If overwrite_selection_for_replacement IsNot Nothing Then
                    circuit = CType(overwrite_selection_for_replacement, CircuitOM)
                End If
                circuit.IsManualMode = True
                If circuit.TreeNode.Parent IsNot Nothing Then
                    circuit.TreeNode.Parent.ExtendedTag.IsManualMode = True
                    For Each node As TreeNode In circuit.TreeNode.Parent.Nodes
                        If TypeOf node Is DistributionBoard Then
                            node.ExtendedTag.IsManualMode = True
                        End If
                    Next
                    ' Errors while walking the coupled switchboards are swallowed, so the manual
                    ' flags already set above stay in place.
                    Try
                        Dim switchboard As SwitchBoardOM = TryCast(circuit.TreeNode.Parent.ExtendedTag, SwitchBoardOM)
                        If switchboard IsNot Nothing AndAlso switchboard.IsCoupled Then
                            If switchboard._get_next_switchboard() IsNot Nothing Then
                                _make_coupled_switchboard_nodes_manual_mode(switchboard._get_next_switchboard())
                            End If
                            If switchboard._get_previous_switchboard() IsNot Nothing Then
                                _make_coupled_switchboard_nodes_manual_mode(switchboard._get_previous_switchboard())
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
            ' The button shows checked when the selection is not manual. AutoLayoutModeBypass is
            ' raised only around this programmatic change and lowered right after it.
            If TreeView.SelectedNode IsNot Nothing AndAlso TreeView.SelectedNode.ExtendedTag Is _selection_for_replacement Then
                _schematics_control._main.AutoLayoutModeBypass = True
                _schematics_control._main.ToolStripButtonAutoLayoutMode.checked = Not _selection_for_replacement.IsManualMode
                _schematics_control._main.AutoLayoutModeBypass = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True at the first conductor whose PolyLine is in manual mode. A null circuit or
    ''' conductor array gives False, and conductors whose Internal is not a PolyLine are skipped.
    ''' </summary>
    Private Shared Function _has_reshaped_conductor(c As CircuitOM) As Boolean
        If c Is Nothing OrElse c.ConductorArray Is Nothing Then
            Return False
        End If
        For Each conductor As ConductorOM In c.ConductorArray
            Dim line As PolyLine = TryCast(conductor?.Internal, PolyLine)
            If line IsNot Nothing AndAlso line.ManualMode Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The Finally block clears _drawing_conductors_as_laid_out even if drawing throws, so the flag
    ''' covers only this one redraw.
    ''' </summary>
    Private Sub _reset_conductor_shapes(c As CircuitOM)
        _drawing_conductors_as_laid_out = True
        Try
            c.RaiseDrawConductor()
        Finally
            _drawing_conductors_as_laid_out = False
        End Try
    End Sub

    ''' <summary>
    ''' Because of the Conditional attribute, calls to this method take effect only when DEBUG is
    ''' defined. Any error from reading ManualMode is swallowed.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Shared Sub _trace_reshaping_cleared(c As CircuitOM, p As PolyLine)
        Try
            Dim manualMode As Boolean = p.ManualMode
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Queues an offset for the board, stored as a new gPoint built from the one passed in. A later
    ''' call for the same board replaces the earlier offset. Nothing is queued while
    ''' _chain_edits_running is above zero.
    ''' </summary>
    Public Shared Sub _board_to_follow_straight_conductor(board As CircuitOM, offset As gPoint)
        If board IsNot Nothing AndAlso offset IsNot Nothing AndAlso _chain_edits_running <= 0 Then
            _boards_following_straight_conductors(board) = New gPoint(offset)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the pending offset without removing it. Returns Nothing for a null board or one
    ''' with nothing queued.
    ''' </summary>
    Public Shared Function _straight_conductor_follow_pending(board As CircuitOM) As gPoint
        If board Is Nothing Then
            Return Nothing
        End If
        Dim offset As gPoint = Nothing
        If _boards_following_straight_conductors.TryGetValue(board, offset) Then
            Return offset
        End If
        Return Nothing
    End Function

    Public Shared Sub _board_not_to_follow_straight_conductor(board As CircuitOM)
        If board IsNot Nothing Then
            _boards_following_straight_conductors.Remove(board)
        End If
    End Sub

    ''' <summary>
    ''' Empties the board-offset queue together with both circuit queues.
    ''' </summary>
    Public Shared Sub _forget_boards_following_straight_conductors()
        _boards_following_straight_conductors.Clear()
        _circuits_to_straighten_again.Clear()
        _circuits_joining_straight_layouts.Clear()
    End Sub

    ''' <summary>
    ''' Queues a circuit at most once; null is ignored.
    ''' </summary>
    Public Shared Sub _circuit_joining_straight_layout(c As CircuitOM)
        If c IsNot Nothing AndAlso Not _circuits_joining_straight_layouts.Contains(c) Then
            _circuits_joining_straight_layouts.Add(c)
        End If
    End Sub

    ''' <summary>
    ''' Drains the joining queue. Each circuit is replaced by the circuit tagged on its tree node,
    ''' and owners are deduplicated. Circuits detached from any TreeView are skipped. Returns True
    ''' if at least one circuit was straightened.
    ''' </summary>
    Public Shared Function _straighten_circuits_joining_straight_layouts() As Boolean
        If _circuits_joining_straight_layouts.Count = 0 Then
            Return False
        End If
        Dim circuits As New List(Of CircuitOM)
        For Each joining As CircuitOM In _circuits_joining_straight_layouts
            Dim owner As CircuitOM = Nothing
            Try
                If joining.TreeNode Is Nothing OrElse CType(joining.TreeNode, System.Windows.Forms.TreeNode).TreeView Is Nothing Then
                    Continue For
                End If
                owner = TryCast(joining.TreeNode.ExtendedTag, CircuitOM)
            Catch ex As Exception
            End Try
            If owner Is Nothing Then
                owner = joining
            End If
            If Not circuits.Contains(owner) Then
                circuits.Add(owner)
            End If
        Next
        ' The queue is cleared before straightening, so circuits queued as a side effect of
        ' straightening stay queued for the next call.
        _circuits_joining_straight_layouts.Clear()
        Dim straightened As Boolean = False
        ' Shallower tree nodes go first, so a board is handled before the circuits under it.
        ' _tree_depth counts the node itself, so a root node gives 1 and its child gives 2.
        For Each c As CircuitOM In circuits.OrderBy(Function(circuit) _tree_depth(circuit.TreeNode))
            Try
                Dim layout As LayoutOM = c.Group
                If layout Is Nothing OrElse Not layout.StraightLayout Then
                    Continue For
                End If
                If Not _can_be_straightened(c) Then
                    Continue For
                End If
                ' If Internal or the first conductor is not of the cast type, CType throws and the
                ' Catch skips only that circuit.
                If CType(c.Internal, CustomFeeder).ConductorStraightened Then
                    Continue For
                End If
                If CType(c(0UI).Internal, PolyLine).ManualMode Then
                    Continue For
                End If
                _straighten_by_its_board(c)
                straightened = True
            Catch ex As Exception
            End Try
        Next
        Return straightened
    End Function

    ''' <summary>
    ''' A GroupOM always comes in at a fixed level. Any other circuit does so only when its tree
    ''' node is an element marked Floating; null gives False.
    ''' </summary>
    Public Shared Function _comes_in_at_fixed_level(c As CircuitOM) As Boolean
        If c Is Nothing Then
            Return False
        ElseIf TypeOf c Is GroupOM Then
            Return True
        End If
        Dim el As element = TryCast(c.TreeNode, element)
        Return el IsNot Nothing AndAlso el.Floating
    End Function

    ''' <summary>
    ''' Scans the board's children that come in at a fixed level on the same StraightSide as c,
    ''' keeping only c itself or siblings already straightened. For each, it measures the first
    ''' conductor's span between its start and its last vertex along the arrival axis, and takes the
    ''' end coordinate of the shortest span as the level. Example along Y: spans 0→40 and 10→25 give
    ''' distances 40 and 15, so level becomes 25.
    ''' </summary>
    Public Shared Function _straight_insertion_level(c As CircuitOM, ByRef level As Double) As Boolean
        Try
            Dim feeder As CustomFeeder = TryCast(c.Internal, CustomFeeder)
            Dim board As CircuitOM = TryCast(c.Group, CircuitOM)
            If feeder Is Nothing OrElse board Is Nothing OrElse board.TreeNode Is Nothing Then
                Return False
            End If
            Dim alongY As Boolean = feeder.ConductorArrivesAlongY()
            Dim side As String = feeder.StraightSide
            Dim nearest As Double = Double.MaxValue
            For Each node As TreeNode In board.TreeNode.Nodes
                Dim sibling As CircuitOM = Nothing
                Try
                    sibling = TryCast(node.ExtendedTag, CircuitOM)
                Catch ex As Exception
                End Try
                If sibling IsNot Nothing AndAlso _comes_in_at_fixed_level(sibling) Then
                    Dim siblingFeeder As CustomFeeder = TryCast(sibling.Internal, CustomFeeder)
                    If siblingFeeder IsNot Nothing AndAlso siblingFeeder.StraightSide = side Then
                        If sibling Is c OrElse siblingFeeder.ConductorStraightened Then
                            If sibling.ConductorArray IsNot Nothing AndAlso sibling.ConductorArray.Length <> 0 Then
                                Dim line As PolyLine = TryCast(sibling(0UI)?.Internal, PolyLine)
                                If line IsNot Nothing AndAlso line.Vertexes().Count >= 2 Then
                                    Dim start As gPoint = line.StartOnDrawing()
                                    Dim lastVertex As Vertex = line.Vertexes()(line.Vertexes().Count - 1)
                                    ' The last vertex is moved through ECSMatrix so it is in the
                                    ' same drawing coordinates as StartOnDrawing.
                                    Dim finish As gPoint = line.ECSMatrix.Transform(New gPoint(lastVertex.x, lastVertex.y, lastVertex.z))
                                    Dim distance As Double = If(alongY, Abs(finish.y - start.y), Abs(finish.x - start.x))
                                    If distance < nearest Then
                                        nearest = distance
                                        level = If(alongY, finish.y, finish.x)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' False when no sibling qualified; level is then left as the caller passed it. Any
            ' exception also yields False.
            Return nearest < Double.MaxValue
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the level shared by siblings when the board has a straight layout and c comes in at a
    ''' fixed level. Otherwise it passes Nothing for both arguments of MakeStraightConductor.
    ''' </summary>
    Public Shared Sub _straighten_by_its_board(c As CircuitOM)
        Dim feeder As CustomFeeder = TryCast(c.Internal, CustomFeeder)
        Dim level As Double
        If feeder IsNot Nothing Then
            If c.Group IsNot Nothing AndAlso c.Group.StraightLayout AndAlso _comes_in_at_fixed_level(c) AndAlso _straight_insertion_level(c, level) Then
                feeder.MakeStraightConductor(Nothing, level)
                Return
            End If
            feeder.MakeStraightConductor(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Counts the node and its ancestors, stopping at 100, so a null node gives 0.
    ''' </summary>
    Private Shared Function _tree_depth(node As System.Windows.Forms.TreeNode) As Integer
        Dim depth As Integer = 0
        While node IsNot Nothing AndAlso depth < 100
            node = node.Parent
            depth += 1
        End While
        Return depth
    End Function

    ''' <summary>
    ''' Queues a circuit at most once; null is ignored.
    ''' </summary>
    Public Shared Sub _circuit_to_straighten_again(c As CircuitOM)
        If c IsNot Nothing AndAlso Not _circuits_to_straighten_again.Contains(c) Then
            _circuits_to_straighten_again.Add(c)
        End If
    End Sub

    ''' <summary>
    ''' Re-straightens the owner of each queued circuit only when its first conductor now runs
    ''' farther along the arrival axis than across it. Example along Y: start (0,0) and end (30,10)
    ''' give along 10 and across 30, so it is skipped. An end of (5,40) gives 40 against 5, so it is
    ''' straightened.
    ''' </summary>
    Public Shared Function _straighten_again_after_turning() As Boolean
        If _circuits_to_straighten_again.Count = 0 Then
            Return False
        End If
        ' Works on a snapshot and clears the queue first, so circuits queued during straightening
        ' wait for the next call.
        Dim circuits As List(Of CircuitOM) = _circuits_to_straighten_again.ToList()
        _circuits_to_straighten_again.Clear()
        Dim straightened As Boolean = False
        For Each c As CircuitOM In circuits
            Try
                If c.TreeNode Is Nothing OrElse CType(c.TreeNode, System.Windows.Forms.TreeNode).TreeView Is Nothing Then
                    Continue For
                End If
                Dim owner As CircuitOM = TryCast(c.TreeNode.ExtendedTag, CircuitOM)
                If owner Is Nothing Then
                    owner = c
                End If
                Dim feeder As CustomFeeder = TryCast(owner.Internal, CustomFeeder)
                If feeder Is Nothing OrElse owner.ConductorArray Is Nothing OrElse owner.ConductorArray.Length = 0 Then
                    Continue For
                End If
                Dim line As PolyLine = TryCast(owner(0UI)?.Internal, PolyLine)
                If line Is Nothing OrElse line.Vertexes().Count < 2 Then
                    Continue For
                End If
                Dim start As gPoint = line.StartOnDrawing()
                Dim lastVertex As Vertex = line.Vertexes()(line.Vertexes().Count - 1)
                Dim finish As gPoint = line.ECSMatrix.Transform(New gPoint(lastVertex.x, lastVertex.y, lastVertex.z))
                Dim alongY As Boolean = feeder.ConductorArrivesAlongY()
                Dim across As Double = If(alongY, Abs(start.x - finish.x), Abs(start.y - finish.y))
                If If(alongY, Abs(start.y - finish.y), Abs(start.x - finish.x)) <= across Then
                    Continue For
                End If
                feeder.MakeStraightConductor(Nothing, Nothing)
                straightened = True
            Catch ex As Exception
            End Try
        Next
        Return straightened
    End Function

    ''' <summary>
    ''' Moves each queued board's owner by its offset. The guard flag stops a nested call from
    ''' starting another pass while one is running. Returns True whenever a pass ran, even if no
    ''' board moved.
    ''' </summary>
    Public Shared Function _move_boards_following_straight_conductors() As Boolean
        If _moving_boards_following_straight_conductors OrElse _boards_following_straight_conductors.Count = 0 Then
            Return False
        End If
        _moving_boards_following_straight_conductors = True
        Try
            Dim moved As New HashSet(Of CircuitOM)
            Dim rounds As Integer = 0
            ' Moving and redrawing can queue further boards, so up to 8 rounds are run. The moved
            ' set keeps each board to one move per call.
            While _boards_following_straight_conductors.Count > 0 AndAlso rounds < 8
                rounds += 1
                Dim pending As List(Of KeyValuePair(Of CircuitOM, gPoint)) = _boards_following_straight_conductors.ToList()
                _boards_following_straight_conductors.Clear()
                For Each entry As KeyValuePair(Of CircuitOM, gPoint) In pending
                    Dim board As CircuitOM = entry.Key
                    Dim offset As gPoint = entry.Value
                    Try
                        ' Boards detached from a TreeView, or groups that have begun disposing,
                        ' are left out.
                        If board Is Nothing OrElse moved.Contains(board) OrElse board.TreeNode Is Nothing OrElse CType(board.TreeNode, System.Windows.Forms.TreeNode).TreeView Is Nothing Then
                            Continue For
                        End If
                        Dim boardGroup As GroupOM = TryCast(board, GroupOM)
                        If boardGroup IsNot Nothing AndAlso boardGroup.BegunDispose Then
                            Continue For
                        End If
                        moved.Add(board)
                        Dim owner As CircuitOM = TryCast(board.TreeNode.ExtendedTag, CircuitOM)
                        If owner Is Nothing Then
                            owner = board
                        End If
                        ' The undo check runs before the origin changes, so the move can be
                        ' undone.
                        owner._check_undo()
                        ' The origin is shifted by the offset and the same offset is recorded as
                        ' the displacement. A LayoutOM also reruns its layout before its
                        ' conductors are redrawn.
                        CType(owner, BaseOM)(False) = CType(owner, BaseOM)(False) + offset
                        owner.Displacement(False) = offset
                        owner.Update()
                        Dim layout As LayoutOM = TryCast(owner, LayoutOM)
                        If layout IsNot Nothing Then
                            layout._RunLayout(True)
                        End If
                        owner.RaiseDrawConductor()
                    Catch ex As Exception
                    End Try
                Next
            End While
            ' Whatever is still queued after the last round is dropped, so the queue is always
            ' empty on return.
            _boards_following_straight_conductors.Clear()
        Finally
            _moving_boards_following_straight_conductors = False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Builds a debug text of each child circuit's node text and origin, rounded to three decimals
    ''' and marked "manual" where it applies, for example "A (1.5,2) B (3,0.25) manual". Returns "?"
    ''' for a missing board or any error, and "nothing" when no child has a circuit tag.
    ''' </summary>
    Private Shared Function _trace_held_origins(board As CircuitOM) As String
        Dim held As String = ""
        Try
            If board Is Nothing OrElse board.TreeNode Is Nothing Then
                Return "?"
            End If
            For Each node As TreeNode In board.TreeNode.Nodes
                Dim child As CircuitOM = TryCast(node.ExtendedTag, CircuitOM)
                If child IsNot Nothing Then
                    held = held & " " & CType(node, System.Windows.Forms.TreeNode).Text & " (" & CType(child, BaseOM)(False).x.ToString("0.###") & "," & CType(child, BaseOM)(False).y.ToString("0.###") & ")" & If(child.IsManualMode, " manual", "")
                End If
            Next
        Catch ex As Exception
            Return "?"
        End Try
        Return If(held.Length = 0, "nothing", held.Trim())
    End Function

    ''' <summary>
    ''' True while a redraw lock object is held.
    ''' </summary>
    Public ReadOnly Property RedrawHeld As Boolean
        Get
            Return _lock_redraw IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Clears both ManualMode and Straightened on every PolyLine conductor. Null conductors and
    ''' other Internal types are skipped.
    ''' </summary>
    Public Shared Sub _make_conductors_non_manualmode(c As CircuitOM)
        If c IsNot Nothing AndAlso c.ConductorArray IsNot Nothing Then
            For Each conductor As ConductorOM In c.ConductorArray
                If conductor IsNot Nothing AndAlso TypeOf conductor.Internal Is PolyLine Then
                    CType(conductor.Internal, PolyLine).ManualMode = False
                    CType(conductor.Internal, PolyLine).Straightened = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Marks every non-folder child with a tag as manual. A tag that is not a CircuitOM makes CType
    ''' throw, which the caller's Try absorbs.
    ''' </summary>
    Private Sub _make_coupled_switchboard_nodes_manual_mode(swb As CircuitOM)
        For Each node As TreeNode In swb.TreeNode.Nodes
            If node.TreeNodeType <> TreeNode.EnumTreeNodeType.Folder AndAlso node.ExtendedTag IsNot Nothing Then
                CType(node.ExtendedTag, CircuitOM).IsManualMode = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The sentinel -99999 in both fields means no previous position and counts as moved. Otherwise
    ''' a move is any change of 0.5 drawing units or more on either axis.
    ''' </summary>
    Private Function IsMouseMoved(location As Object) As Boolean
        If _mouseX = -99999 And _mouseY = -99999 Then
            Return True
        End If
        Dim x As Double = _doc.CursorPos(CType(location, Drawing.Point)).x
        Dim y As Double = _doc.CursorPos(CType(location, Drawing.Point)).y
        If Abs(_mouseX - x) < 0.5 AndAlso Abs(_mouseY - y) < 0.5 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Drags a selected frame figure. The delta is the cursor position minus the last point _olp.
    ''' Example: _olp (10,5) and cursor (12,4) give delta (2,-1), so an origin of (100,50) becomes
    ''' (102,49). _olp then takes the cursor position for the next delta.
    ''' </summary>
    Private Sub _MouseMoveFrame(sender As Object, e As MouseEventArgs)
        If TypeOf _selection Is FrameFigure AndAlso Not _under_multi_select() AndAlso IsMouseMoved(e.Location) Then
            ' Resetting the sentinel makes the next IsMouseMoved check report movement.
            _mouseX = -99999
            _mouseY = -99999
            Dim delta As New gPoint
            Dim position As gPoint = _doc.CursorPos(e.Location)
            Dim origin As New gPoint(CType(_selection, BaseOM)(False).x, CType(_selection, BaseOM)(False).y, 0)
            delta.x = position.x - _olp.x
            delta.y = position.y - _olp.y
            delta.z = 0
            origin.x += delta.x
            origin.y += delta.y
            origin.z = 0
            CType(_selection, BaseOM)(False) = origin
            _selection.Displacement(False) = delta
            _olp.x = position.x
            _olp.y = position.y
            _olp.z = 0
            _doc.Redraw(True)
        End If
    End Sub

    Public Function _under_multi_select() As Boolean
        Return _multi_select OrElse _shift_for_multi_press
    End Function

    ''' <summary>
    ''' Resizes a bus bar trunking section while dragging. Each step is capped at 2 drawing units in
    ''' the direction of the move, so a dy of 5.3 becomes 2 and -3 becomes -2.
    ''' </summary>
    Protected Sub _MouseMoveSectionBT(sender As Object, e As MouseEventArgs)
        Dim mouse As Drawing.Point
        Dim dy As Double
        Dim extended As Boolean
        If _selection_for_replacement IsNot Nothing AndAlso Not _under_multi_select() AndAlso TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
            _schematics_control.BaseControl.Cursor = Cursors.SizeNS
            mouse = _schematics_control.PointToClient(Control.MousePosition)
            dy = _doc.CursorPos(mouse).y - _mouseY
            If Abs(dy) > 2 Or (dy < 0 AndAlso Abs(dy) > 2) Then
                dy = 2 * Sign(dy)
                Dim section As BusBarTrunkingSectionOM = CType(_selection_for_replacement, BusBarTrunkingSectionOM)
                section._extend_self_bt(dy, extended)
                If extended Then
                    ' After a successful extension the trunking layout places the section again
                    ' and the drawing is redrawn.
                    CType(_selection_for_replacement.Group, TrunkingLayout)._place_trunk(CType(_selection_for_replacement, BusBarTrunkingSectionOM))
                    _doc.Redraw(True)
                End If
                Dim placement As Drawing.Point = section._cursor_placement_bt()
                ' The cursor is warped to the section's placement row while keeping its X. _mouseX
                ' and _mouseY take that point's drawing coordinates, rounded by CInt, so the next
                ' dy is measured from there.
                Dim target As New Drawing.Point(mouse.X, placement.Y)
                Dim targetOnDrawing As gPoint = Document.CursorPos(target)
                _mouseX = CInt(targetOnDrawing.x)
                _mouseY = CInt(targetOnDrawing.y)
                Cursor.Position = _schematics_control.PointToScreen(target)
                ' When the section could not extend, the drag ends through _MouseUp.
                If Not extended Then
                    _MouseUp(sender, e)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors _MouseMoveSectionBT for the other edge. The sign of the capped step is flipped
    ''' before it is passed to _extend_self_tb, and the cursor follows _cursor_placement_tb.
    ''' </summary>
    Protected Sub _MouseMoveSectionTB(sender As Object, e As MouseEventArgs)
        Dim mouse As Drawing.Point
        Dim dy As Double
        Dim extended As Boolean
        If _selection_for_replacement IsNot Nothing AndAlso Not _under_multi_select() AndAlso TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
            _schematics_control.BaseControl.Cursor = Cursors.SizeNS
            mouse = _schematics_control.PointToClient(Control.MousePosition)
            dy = _doc.CursorPos(mouse).y - _mouseY
            If Abs(dy) > 2 Or (dy > 0 AndAlso Abs(dy) > 2) Then
                dy = 2 * Sign(dy)
                Dim section As BusBarTrunkingSectionOM = CType(_selection_for_replacement, BusBarTrunkingSectionOM)
                section._extend_self_tb(-dy, extended)
                If extended Then
                    CType(_selection_for_replacement.Group, TrunkingLayout)._place_trunk(CType(_selection_for_replacement, BusBarTrunkingSectionOM))
                    _doc.Redraw(True)
                End If
                Dim placement As Drawing.Point = section._cursor_placement_tb()
                Dim target As New Drawing.Point(mouse.X, placement.Y)
                Dim targetOnDrawing As gPoint = Document.CursorPos(target)
                _mouseX = CInt(targetOnDrawing.x)
                _mouseY = CInt(targetOnDrawing.y)
                Cursor.Position = _schematics_control.PointToScreen(target)
                If Not extended Then
                    _MouseUp(sender, e)
                End If
            End If
        End If
    End Sub

End Class
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
