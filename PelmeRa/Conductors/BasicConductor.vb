' Models a conductor as an element whose graphic is a polyline-like shape tied to an owning
' circuit, with its undo records and click handling forwarded to that circuit. Assigning a new
' graphic through Internal records an undo action and tries to carry a manually reshaped path over
' from the old graphic. It then trims a back-and-forth loop at the tail and copies visibility and
' pen colour from the circuit's own graphic. Carrying the path over is tried in order: follow a
' board move by shifting the whole old shape, keep a straightened conductor leveled, or move only
' the ends and their adjoining corners. All geometry is compared in world coordinates obtained
' through each polyline's ECS matrix, and results are written back through the inverted matrix.
' Circuit has to be assigned before Internal, because the setter reads the circuit's graphic
' without a null check.
#Region "Imports"

Imports System.Runtime.InteropServices
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports System.Runtime.CompilerServices
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Primitives
Imports MiviTro.Serialize


#End Region ' Imports

Namespace Conductors

    ''' <summary>
    ''' A conductor bound to one circuit through _circuit; TypeGraphic must be creatable with New
    ''' and be both a BaseShape and a PolyOM, so NewGraphic and the Internal setter can build and
    ''' cast it.
    ''' </summary>
    <Serializable()> Friend Class BasicConductor(Of TypeGraphic As {New, BaseShape, PolyOM})
        Inherits BasicElement(Of TypeGraphic)
        Implements ConductorOM

#Region "Properties"

        ''' <summary>
        ''' Kept as Short, but exposed through Phase as UShort, which converts it in both
        ''' directions.
        ''' </summary>
        Protected _phase As Short = 0
        Protected _width As Decimal = 0.1D
        ''' <summary>
        ''' Public field behind Circuit; most methods here do nothing or return early while it is
        ''' Nothing, but the Internal setter dereferences it unconditionally.
        ''' </summary>
        Public _circuit As CircuitOM

#End Region ' Properties


#Region "Constructor"

        'Constructor
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal cp As BasicConductor(Of TypeGraphic))
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As BasicConductor(Of TypeGraphic), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)

            MyBase.New(cp, _initialization_method)
        End Sub

#End Region ' Constructor


#Region "Root"

        ''' <summary>
        ''' Write-only route for the interface to hand over a document; it only stores it in Doc.
        ''' </summary>
        Public WriteOnly Property _Document() As vdDocument Implements ConductorOM._Document
            Set(ByVal value As vdDocument)
                Me.Doc = value
            End Set
        End Property

#Region "Width"

        Public Property Width() As Decimal
            Get
                Return _width
            End Get
            Set(ByVal value As Decimal)
                _width = value
            End Set
        End Property

#End Region ' Width

        ''' <summary>
        ''' Pass-through override; _post_op is accepted for the interface but not used by either
        ''' accessor.
        ''' </summary>
        Public Overloads Overrides Property Layer(Optional _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer Implements Primitives.BaseOM.Layer
            Get
                Return MyBase.Layer
            End Get
            Set(ByVal value As MiviTro.Professional.vdPrimaries.vdLayer)
                MyBase.Layer = value
            End Set
        End Property
        Public Overrides Property Document() As MiviTro.Professional.vdObjects.vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(ByVal doc As vdDocument)
                MyBase.Document = doc
            End Set
        End Property

        ''' <summary>
        ''' Lets the circuit record a replace-undo action for this conductor; it is called before
        ''' the graphic is swapped, so the circuit still sees the old one.
        ''' </summary>
        Protected Sub _notify_circuit()

            If _circuit IsNot Nothing Then
                _circuit._add_conductor_replace_undo_action(Me)
            End If
        End Sub

        Public Property Circuit() As CircuitOM Implements ConductorOM.Circuit
            Get
                Return _circuit
            End Get
            Set(ByVal value As CircuitOM)
                _circuit = value
            End Set
        End Property

        ''' <summary>
        ''' Collapses a tail where the path runs out, steps sideways less than 5 units, and runs
        ''' back; it checks the last four vertexes, then the four before the final one. Example:
        ''' (0,0),(20,0),(20,3),(0,3) gives dx1=-20 and dx2=20, so the signs differ and both exceed
        ''' 15; the middle step has |dy|=3&lt;5, so both middle vertexes get x=0. Nothing happens
        ''' while the element has no graphic yet.
        ''' </summary>
        Protected Sub _remove_trailing_loop(ByVal _conductor As TypeGraphic)
            ' Internal returns the current Graphic, so the first graphic ever assigned is left
            ' untouched.
            If Internal Is Nothing Then Return

            Dim _shape As MiviTro.Geometry.Vertexes = _conductor.Vertexes
            Dim _n As Integer
            Dim dx1, dy1, dx2, dy2 As Double
            Dim _abs_dx1, _abs_dy1, _abs_dx2, _abs_dy2 As Double
            Dim _last As Vertex
            Dim _last_1 As Vertex
            Dim _last_2 As Vertex
            Dim _last_3 As Vertex

            If _shape Is Nothing Then Return

            'determine if polyline ends with a loop
            _n = _shape.Count
            ' Needs four vertexes: _last_1 and _last_2 form the leg before the step, _last_3 and
            ' _last the leg after it.
            If _n >= 4 Then

                _last = _shape(_n - 1)
                _last_1 = _shape(_n - 4)
                _last_2 = _shape(_n - 3)
                _last_3 = _shape(_n - 2)

                dx1 = _last_1.x - _last_2.x
                _abs_dx1 = Math.Abs(dx1)
                dy1 = _last_1.y - _last_2.y
                _abs_dy1 = Math.Abs(dy1)
                dx2 = _last_3.x - _last.x
                _abs_dx2 = Math.Abs(dx2)
                dy2 = _last_3.y - _last.y
                _abs_dy2 = Math.Abs(_last.y - _last_3.y)

                ' Opposite signs mean the two legs run in opposite x directions; the 15-unit
                ' threshold ignores short jogs.
                If Math.Sign(dx1) <> Math.Sign(dx2) AndAlso _abs_dx1 > _threshold_for_defect_a AndAlso _abs_dx2 > _threshold_for_defect_a Then ' end of polyline makes a loop

                    'storno defect - if last segment is parallel to the perpedicular
                    If Math.Abs(_last_2.y - _last_3.y) < 5 Then

                        _last_2.x = _last.x
                        _last_3.x = _last.x

                        Return
                    End If

                ElseIf Math.Sign(dy1) <> Math.Sign(dy2) AndAlso _abs_dy1 > _threshold_for_defect_a AndAlso _abs_dy2 > _threshold_for_defect_a AndAlso Math.Abs(_last_2.x - _last_3.x) < 5 Then

                    _last_2.y = _last.y
                    _last_3.y = _last.y

                    Return
                End If
            End If

            'we will check for: figure -1, -4 at same X, -5, -2 at same Y
            If _n >= 5 Then

                _last = _shape(_n - 2)
                _last_1 = _shape(_n - 5)
                _last_2 = _shape(_n - 4)
                _last_3 = _shape(_n - 3)

                dx1 = _last_1.x - _last_2.x
                _abs_dx1 = Math.Abs(dx1)
                dy1 = _last_1.y - _last_2.y
                _abs_dy1 = Math.Abs(dy1)
                dx2 = _last_3.x - _last.x
                _abs_dx2 = Math.Abs(dx2)
                dy2 = _last_3.y - _last.y
                _abs_dy2 = Math.Abs(_last.y - _last_3.y)

                If Math.Sign(dx1) <> Math.Sign(dx2) AndAlso _abs_dx1 > _threshold_for_defect_a AndAlso _abs_dx2 > _threshold_for_defect_a Then ' end of polyline makes a loop

                    'storno defect - if last segment is parallel to the perpedicular
                    If Math.Abs(_last_2.y - _last_3.y) < 5 Then

                        _last_2.x = _last.x
                        _last_3.x = _last.x

                        Return
                    End If

                ElseIf Math.Sign(dy1) <> Math.Sign(dy2) AndAlso _abs_dy1 > _threshold_for_defect_a AndAlso _abs_dy2 > _threshold_for_defect_a AndAlso Math.Abs(_last_2.x - _last_3.x) < 5 Then

                    _last_2.y = _last.y
                    _last_3.y = _last.y

                End If
            End If
        End Sub

        ''' <summary>
        ''' Getting returns the graphic itself; setting replaces it.
        ''' </summary>
        Public Overrides Property Internal() As Object
            Get
                Return Graphic
            End Get
            Set(_new As Object)
                ' Runs first so the undo action captures the old graphic before anything changes.
                _notify_circuit()

                'keep reshaped shapes from being overwritten at sync-redraw
                _keep_reshaped(TryCast(_new, VDFTypes.PolyLine))
                ' Throws if the value is not a TypeGraphic.
                _remove_trailing_loop(CType(_new, TypeGraphic))

                ' Undo recording is switched off while the new graphic is set up, so the property
                ' copies below don't each add an undo step; the earlier state is restored at the
                ' end.
                Dim prev As Boolean = _undo_active
                _undo_active = False

                ' Reads the layer of the outgoing graphic so it can be reapplied to the incoming
                ' one after the base assignment.
                Dim l As vdLayer = Layer()

                ' The conductor always takes the visibility of its circuit's graphic and a cloned
                ' copy of its pen colour, so later colour changes on either side stay independent.
                _new.visibility = _circuit.Internal.visibility
                _new._pen_vdcolor = _circuit.Internal._pen_vdcolor.Clone

                ' Back-reference from the graphic to its owning conductor.
                _new.ref = Me

                MyBase.Internal = _new

                Me.Layer() = l

                _undo_active = prev
            End Set
        End Property

        ''' <summary>
        ''' Tries to give the incoming polyline the shape the user gave the outgoing one; on any
        ''' early exit the new polyline keeps the shape it was drawn with. A polyline already in
        ''' manual mode is taken as is.
        ''' </summary>
        Private Sub _keep_reshaped(ByVal _new As PolyLine)
            If _new Is Nothing OrElse _new.ManualMode Then Exit Sub

            Dim _drawn As List(Of gPoint)
            Try
                ' World-coordinate points of the freshly drawn shape; if they can't be read,
                ' nothing is kept.
                _drawn = _points_of(_new)
            Catch
                Exit Sub
            End Try

            ' Stamped on every new polyline, even when the rest is skipped, so the next
            ' replacement can compare facings.
            _new.LaidOutFacing = _circuit_facing()

            'drawing the circuit as laid out: no reshape write-back
            If RootContainer._drawing_conductors_as_laid_out Then Exit Sub
            ' Stamped before the comparison, so _follow_way can tell whether old and new come from
            ' the same source.
            _new.DrawnFrom = _drawn_from()

            Dim _old As PolyLine = TryCast(Me.Graphic, PolyLine)
            If _old Is Nothing OrElse _old Is _new Then Exit Sub

            ' A whole-shape shift that follows a moved board takes precedence over any other kind
            ' of reshape keeping.
            If _follow_way(_old, _new, _drawn) Then Exit Sub

            If _old IsNot _new AndAlso _old.ManualMode Then
                Try

                    Dim _shape As List(Of gPoint) = _points_of(_old)
                    If _shape.Count < 2 OrElse _drawn.Count < 2 Then Exit Sub

                    Dim _shape_start As gPoint = _drawn(0)
                    Dim _shape_end As gPoint = _drawn(_drawn.Count - 1)

                    'reshaping is conserved only if the ends did not swap
                    If _shape_start.Distance2D(_shape(0)) + _shape_end.Distance2D(_shape(_shape.Count - 1)) > _shape_start.Distance2D(_shape(_shape.Count - 1)) + _shape_end.Distance2D(_shape(0)) + _near Then
                        Exit Sub
                    End If

                    'orientation conservation: both in the same facing list
                    If _old.LaidOutFacing > 0 AndAlso _new.LaidOutFacing > 0 AndAlso _old.LaidOutFacing <> _new.LaidOutFacing Then
                        If _old.Straightened Then
                            RootContainer._circuit_to_straighten_again(_circuit)
                        End If

                        Exit Sub
                    End If

                    'a straight conductor
                    If _old.Straightened Then
                        _keep_straight(_old, _new, _shape, _shape_start, _shape_end)
                        Exit Sub
                    End If

                    ' Old polylines without recorded reshape ends get them from their current
                    ' shape, so the tolerance test below has a reference.
                    If _old.ReshapedStart Is Nothing OrElse _old.ReshapedEnd Is Nothing OrElse _old.ReshapedLength <= 0 Then
                        _old._note_reshaped_ends(_shape) 'remember the way it was drawn before
                    End If

                    'keep the way the conductor was reshaped, unless the ends moved too differently
                    If (_drawn(_drawn.Count - 1) - _old.ReshapedEnd - (_drawn(0) - _old.ReshapedStart)).Distance2D(New gPoint(0, 0, 0)) > 0.25 * _old.ReshapedLength Then Exit Sub

                    Dim _why As String = Nothing
                    Dim _resampled As List(Of gPoint) = _reshaped_between(_shape, _drawn, _shape_start, _shape_end, _why)
                    If _resampled Is Nothing Then
                        Exit Sub
                    End If

                    ' Points are in world coordinates, so they go back through the inverted ECS
                    ' matrix to become vertexes of the new polyline.
                    Dim _ecs_matrix As Matrix = _new.ECSMatrix.GetInvertion()
                    _new.ClearVertexes()
                    For Each p As gPoint In _resampled
                        _new.AppendVertex(New Vertex(_ecs_matrix.Transform(p)))
                    Next

                    ' Marks the result as manual and carries the original reshape reference, not
                    ' the resampled ends, so the quarter-length tolerance keeps measuring from the
                    ' same base.
                    _new.ManualMode = True
                    _new.ReshapedStart = New gPoint(_old.ReshapedStart)
                    _new.ReshapedEnd = New gPoint(_old.ReshapedEnd)
                    _new.ReshapedLength = _old.ReshapedLength

                Catch

                End Try
            End If
        End Sub

        'the source of the conductor: the supply of its board, otherwise the group of the circuit
        Private Function _drawn_from() As Object
            ' Identity is what matters: _follow_way compares the returned objects with IsNot, so
            ' the same board supply or group object must come back for the same source.
            Try
                If _circuit Is Nothing Then Return Nothing

                Dim b As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
                If b IsNot Nothing Then
                    Dim _conductors As ConductorOM() = _circuit.ConductorArray
                    If _conductors Is Nothing OrElse b.Supplies Is Nothing Then Return Nothing
                    ' Slot i of the conductor array pairs with supply i, and only indexes present
                    ' in both arrays are checked.
                    For _slot As Integer = 0 To Math.Min(_conductors.Length, b.Supplies.Length) - 1
                        If _conductors(_slot) Is Me Then Return b.Supplies(_slot)
                    Next

                    Return Nothing 'not an element of this board yet: no source yet

                Else
                    Return _circuit.Group
                End If


            Catch
                Return Nothing
            End Try
        End Function

        'a switchboard that is coupled, a section of a coupled arrangement, or not the active board of its switchboard
        Private Shared Function _in_coupled_arrangement(ByVal _board As SwitchBoardOM, ByRef _why As String) As Boolean

            ' Each branch sets _why to a readable reason; it is reported only through the ByRef
            ' argument.
            If _board.IsCoupled Then
                _why = "coupled (a coupler closed)"
                Return True
            End If

            Try
                Dim _sections As New List(Of SwitchBoardOM)
                Dim assembly_completed As Boolean = False

                ' Collects every switchboard coupled to this one; failures while collecting are
                ' ignored and the check moves on.
                _board._optain_all_coupled_switchboards(_sections, assembly_completed, False, False)

                If _sections.Count > 1 Then
                    _why = "a section of a coupled arrangement, its couplers open (" & _sections.Count & " sections)"
                    Return True
                End If
            Catch
            End Try

            'another switchboard is the active one
            Dim _active As SwitchBoardOM = Nothing
            Try
                _active = _board.ActiveSwitchboard
            Catch
            End Try

            If _active IsNot Nothing AndAlso _active IsNot _board Then
                _why = "not the active board of its switchboard (another supply's)"
                Return True
            End If

            Return False
        End Function

        'a switchboard laid out by a different supply than the one of this conductor
        Private Function _of_another_supply(ByVal _board As SwitchBoardOM, ByRef _why As String) As Boolean

            ' True only when both indexes are known, i.e. not negative, and they differ; a
            ' conductor missing from the array counts as not of another supply.
            Try
                Dim _conductors As ConductorOM() = _circuit.ConductorArray
                If _conductors Is Nothing Then Return False

                ' Array.IndexOf compares references, so the slot is this conductor's position in
                ' its circuit's array, or -1.
                Dim _slot As Integer = Array.IndexOf(_conductors, Me)
                Dim _supply As Integer = _board.LayoutManagerSupplyIndex
                If _slot < 0 OrElse _supply < 0 OrElse _slot = _supply Then Return False

                _why = "the conductor of supply " & _slot & ", the switchboard is laid out by supply " & _supply
                Return True
            Catch
                Return False
            End Try
        End Function

        'the line of a tie between two supplies
        Private Function _of_a_tie(ByVal _board As SwitchBoardOM, ByRef _why As String) As Boolean

            ' The conductor's slot picks a switchboard of the board, and the container decides
            ' whether a tie exists for that slot.
            Try
                Dim _conductors As ConductorOM() = _circuit.ConductorArray
                If _conductors Is Nothing Then Return False

                Dim _slot As Integer = Array.IndexOf(_conductors, Me)
                If _slot < 0 OrElse _slot >= _board.Switchboards.Length Then Return False

                Dim _container As RootContainer = _board._obtain_root_container()
                If _container Is Nothing OrElse _container.TieOfSlot(TryCast(_board.Switchboards(_slot), SwitchBoardOM)) Is Nothing Then Return False

                _why = "the line of a tie, at supply " & _slot
                Return True
            Catch
                Return False
            End Try
        End Function

        'conserve a move of the conductor as the board moved (switchboard move), returns True if conserved.
        Private Function _follow_way(ByVal _old As PolyLine, ByVal _new As PolyLine, ByVal _drawn As List(Of gPoint)) As Boolean

            ' Succeeds only when the start moved and the far end stayed put, i.e. the board at the
            ' start moved and the conductor should slide with it rather than be stretched.
            Try
                If _circuit Is Nothing OrElse Not _circuit.IsManualMode Then Return False
                ' While boards are being built from the sync, no board move is followed.
                If RootContainer._revit_sync_building_boards Then Return False

                'RULE: a board not laid out under its own supply - in a coupled arrangement (sections or couplers open), laid under another supply, or a line of a tie - regular reshape keep continues
                Dim _board As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
                ' A feeder is checked against the switchboard it hangs from.
                If _board Is Nothing AndAlso TypeOf _circuit Is FeederOM Then _board = TryCast(_circuit.Group, SwitchBoardOM)
                Dim _why As String = Nothing
                If _board IsNot Nothing Then
                    If _in_coupled_arrangement(_board, _why) OrElse _of_another_supply(_board, _why) OrElse _of_a_tie(_board, _why) Then
                        Return False
                    End If
                End If

                'only a conductor drawn from the same source, in the same facing list
                If _old.DrawnFrom Is Nothing OrElse _old.DrawnFrom IsNot _new.DrawnFrom Then Return False
                If _old.LaidOutFacing > 0 AndAlso _new.LaidOutFacing > 0 AndAlso _old.LaidOutFacing <> _new.LaidOutFacing Then Return False

                Dim _shape As List(Of gPoint) = _points_of(_old)
                If _shape.Count < 2 OrElse _drawn.Count < 2 Then Return False

                ' A shift already requested for the board but not yet applied; the old end is
                ' compared net of it. Example: old (0,0)→(10,0)→(10,5), no pending, drawn from
                ' (3,0) to (10,5): the start moved (3,0), the end moved 0, so the old shape is
                ' shifted to (3,0),(13,0),(13,5) and the board is asked to follow by (3,0).
                Dim _pending As gPoint = RootContainer._straight_conductor_follow_pending(_circuit)
                Dim _zero As New gPoint(0, 0, 0)
                If _pending Is Nothing Then _pending = _zero

                Dim _conductor_end As gPoint = _shape(_shape.Count - 1) - _pending
                Dim _drawn_end As gPoint = _drawn(_drawn.Count - 1) - _conductor_end
                Dim _conductor_start As gPoint = _drawn(0) - _shape(0)

                Dim _final As gPoint = _pending + _conductor_start
                ' If the far end moved more than _point_length, this is not a pure board move: the
                ' follow request is cancelled and normal reshape keeping takes over.
                If _drawn_end.Distance2D(_zero) > _point_length Then
                    RootContainer._board_not_to_follow_straight_conductor(_circuit)
                    Return False
                End If
                ' A total shift within _point_length means nothing really moved, so nothing is
                ' followed.
                If _final.Distance2D(_zero) <= _point_length Then
                    Return False
                End If

                Dim _shifted As New List(Of gPoint)
                Dim _matrix As Matrix
                For Each p As gPoint In _shape
                    _shifted.Add(p + _conductor_start)
                Next

                _matrix = _new.ECSMatrix.GetInvertion()
                _new.ClearVertexes()
                For Each p As gPoint In _shifted
                    _new.AppendVertex(New Vertex(_matrix.Transform(p)))
                Next

                _new.ManualMode = _old.ManualMode
                _new.Straightened = _old.Straightened
                ' The reshape reference moves by the same offset, so later tolerance checks stay
                ' consistent with the shifted shape.
                If _old.ReshapedStart IsNot Nothing AndAlso _old.ReshapedEnd IsNot Nothing Then
                    _new.ReshapedStart = _old.ReshapedStart + _conductor_start
                    _new.ReshapedEnd = _old.ReshapedEnd + _conductor_start
                    _new.ReshapedLength = _old.ReshapedLength
                End If
                RootContainer._board_to_follow_straight_conductor(_circuit, _final)

                Return True
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds a straightened conductor as two points leveled along the direction of the old
        ''' one, or leaves the drawn shape when neither case applies.
        ''' </summary>
        Private Sub _keep_straight(ByVal _old As PolyLine, ByVal _new As PolyLine, ByVal _shape As List(Of gPoint), ByVal _start As gPoint, ByVal _end As gPoint)
            Dim _abd As Integer = _run_of(_shape(0), _shape(_shape.Count - 1))
            ' Only a horizontal (1) or vertical (2) old run is kept straight; no run or a slanting
            ' run is left alone.
            If _abd = 1 OrElse _abd = 2 Then

                ' Picks the coordinate across the run: y for a horizontal run, x for a vertical
                ' one.
                Dim _que = Function(p As gPoint) If(_abd = 1, p.y, p.x)

                Dim _keep As gPoint = Nothing
                Dim _move As gPoint = Nothing
                Dim _last As New gPoint(_shape(_shape.Count - 1))
                Dim _pending As gPoint = RootContainer._straight_conductor_follow_pending(_circuit)
                ' The old end is taken net of any pending board shift, as in _follow_way.
                If _pending IsNot Nothing Then _last -= _pending

                ' The new ends already line up crosswise, so the end is kept as drawn and any
                ' pending board follow is cancelled.
                If Math.Abs(_que(_start) - _que(_end)) <= _point_length Then
                    'both ends leveled
                    _keep = New gPoint(_end)
                    RootContainer._board_not_to_follow_straight_conductor(_circuit)
                ElseIf Math.Abs(_que(_end) - _que(_last)) <= _point_length AndAlso Not RootContainer._revit_sync_building_boards Then
                    _keep = If(_abd = 1, New gPoint(_end.x, _start.y, _end.z), New gPoint(_start.x, _end.y, _end.z))
                    _move = _keep - _end
                End If

                If _keep IsNot Nothing Then
                    Dim _target As New List(Of gPoint) From {New gPoint(_start), _keep}
                    Dim _matrix As Matrix = _new.ECSMatrix.GetInvertion()
                    _new.ClearVertexes()
                    For Each p As gPoint In _target
                        _new.AppendVertex(New Vertex(_matrix.Transform(p)))
                    Next

                    _new.ManualMode = True
                    _new.Straightened = True
                    ' Records the two kept points as the reshape reference for the next
                    ' replacement.
                    _new._note_reshaped_ends(_target)
                    If _move IsNot Nothing Then RootContainer._board_to_follow_straight_conductor(_circuit, _move)
                End If
            End If
        End Sub

        'the orientation of the circuit's figure: 1..8 by quarter turn and mirroring
        Private Function _circuit_facing() As Integer
            ' Example: a figure turned a quarter turn counter-clockwise, unmirrored, gives
            ' Atan2=π/2, quadrant 1 and facing 3; a quarter turn clockwise gives -1, normalized to
            ' 3, so facing 7.
            Try
                Dim fig As vdFigure = TryCast(_circuit?.Internal, vdFigure)
                If fig Is Nothing Then Return 0

                Dim m As Matrix = fig.ECSMatrix
                Dim _origin As gPoint = m.Transform(New gPoint(0, 0, 0))
                Dim _x As gPoint = m.Transform(New gPoint(1, 0, 0)) - _origin
                Dim _y As gPoint = m.Transform(New gPoint(0, 1, 0)) - _origin

                ' CInt rounds to the nearest quarter turn; VB Mod keeps the sign of a negative
                ' angle, so adding 4 and taking Mod 4 again brings the result into 0..3.
                Dim _quadrant As Integer = (CInt(Math.Atan2(_x.y, _x.x) / (Math.PI / 2)) Mod 4 + 4) Mod 4
                ' A negative z of the cross product of the transformed axes means the figure is
                ' mirrored.
                Dim _mirrored As Boolean = (_x.x * _y.y - _x.y * _y.x) < 0 'mirrored

                Return 1 + 2 * _quadrant + If(_mirrored, 1, 0)
            Catch
                Return 0
            End Try
        End Function

        'the vertexes of the polyline in world coordinates, each point run by its ECS matrix
        Private Shared Function _points_of(ByVal _polyline As PolyLine) As List(Of gPoint)
            Dim _return As New List(Of gPoint)

            ' The matrix is read once, and every vertex goes through it, including its z.
            Dim m As Matrix = _polyline.ECSMatrix
            For Each p As Vertex In _polyline.Vertexes()
                _return.Add(m.Transform(New gPoint(p.x, p.y, p.z)))
            Next

            Return _return
        End Function

        'the runs of the way, whichever direction
        Private Shared ReadOnly _slant As Double = Math.Tan(0.05235987755982988)
        Private Const _point_length As Double = 0.01
        ''' <summary>
        ''' Classifies the segment from a to b: 0 when both offsets are within _point_length, 1 when
        ''' y changes by at most _slant times the x change, 2 likewise with x, otherwise -1.
        ''' Example: (0,0)-(10,0) gives 1; (0,0)-(0.005,0.005) gives 0.
        ''' </summary>
        Private Shared Function _run_of(ByVal a As gPoint, ByVal b As gPoint) As Integer
            Dim dx As Double = Math.Abs(a.x - b.x)
            Dim dy As Double = Math.Abs(a.y - b.y)
            If dx <= _point_length AndAlso dy <= _point_length Then Return 0 'no run
            If dy <= dx * _slant Then Return 1 'horizontally leveled
            If dx <= dy * _slant Then Return 2 'vertically leveled
            Return -1 'an slanting run

        End Function

        <Conditional("DEBUG")>
        Private Sub _trace_other_slot_reshaped(ByVal _old As PolyLine)
            Try
                If _circuit Is Nothing OrElse _circuit.ConductorArray Is Nothing Then Exit Sub

                Dim _other_slots As New List(Of Integer)
                For _slot As Integer = 0 To _circuit.ConductorArray.Length - 1
                    Dim c As ConductorOM = _circuit.ConductorArray(_slot)
                    Dim p As PolyLine = If(c Is Nothing, Nothing, TryCast(c.Internal, PolyLine))
                    If p IsNot Nothing AndAlso p.ManualMode AndAlso c IsNot Me Then
                        _other_slots.Add(_slot)
                    End If
                Next

                Dim _n As Integer = _other_slots.Count
            Catch
            End Try
        End Sub

        <Conditional("DEBUG")>
        Private Sub _trace_follow_slot(ByVal _board As SwitchBoardOM)
            Try
                If _board Is Nothing Then Exit Sub
                Dim _my_slot As Integer = Array.IndexOf(_circuit.ConductorArray, Me)
                Dim _container As RootContainer = _board._obtain_root_container()
                Dim _how As Func(Of Integer, String) = Function(i As Integer) If(i < 0 OrElse i >= _board.Switchboards.Length OrElse _container Is Nothing, "-", If(_container.TieOfSlot(TryCast(_board.Switchboards(i), SwitchBoardOM)) Is Nothing, "no tie", "tie"))
            Catch ex As Exception
            End Try
        End Sub

        <Conditional("DEBUG")>
        Private Sub _trace_reshaped(ByVal why As String, ByVal _shape As List(Of gPoint), ByVal _drawn As List(Of gPoint))
            Try
                Dim _who As String = "?"
                If _circuit IsNot Nothing AndAlso _circuit.TreeNode IsNot Nothing Then _who = CType(_circuit.TreeNode, System.Windows.Forms.TreeNode).Text()
                If _circuit IsNot Nothing Then
                    _who &= " [" & _circuit.GetType.Name & If(TypeOf _circuit Is SwitchBoardOM, ", a switchboard", "") & If(_circuit.Group IsNot Nothing, ", hangs from " & _circuit.Group.GetType.Name & " " & If(TryCast(_circuit.Group, CircuitOM)?.TreeNode?.Text(), "?"), "") & "]"
                End If
                Dim _to_string = Function(l As List(Of gPoint)) String.Join(" ", l.Select(Function(p As gPoint) "(" & p.x.ToString("0.###") & "," & p.y.ToString("0.###") & ")"))
                Dim _kept As Boolean = why.StartsWith("KEPT")
            Catch
            End Try
        End Sub

        'the reshaped way moved to the new ends, or Nothing with the reason why
        Private Shared Function _reshaped_between(ByVal _shape As List(Of gPoint), ByVal _drawn As List(Of gPoint), ByVal _start As gPoint, ByVal _end As gPoint, ByRef why As String) As List(Of gPoint)
            ' How far each end of the old shape has to travel to reach the new ends.
            Dim _d_start As gPoint = _start - _shape(0)
            Dim _d_end As gPoint = _end - _shape(_shape.Count - 1)

            Dim _return As New List(Of gPoint)

            ' Ends moved by the same vector within _near, so the whole shape is translated and
            ' keeps every corner.
            If _d_start.Distance2D(_d_end) <= _near Then
                'both ends moved alike: shift the whole shape

                For Each p As gPoint In _shape
                    _return.Add(p + _d_start)
                Next
                Return _return
            End If

            ' A two-point shape has no corner to absorb ends that moved differently.
            If _shape.Count < 3 Then
                why = "a straight conductor whose ends moved apart"
                Return Nothing
            End If

            Dim _shape_span As gPoint = _shape(_shape.Count - 1) - _shape(0)
            Dim _drawn_span As gPoint = _end - _start
            ' Rejects the move when, on either axis, both spans exceed 2 units and point in
            ' opposite directions, meaning one end crossed past the other.
            If (Math.Abs(_shape_span.x) > 2 AndAlso Math.Abs(_drawn_span.x) > 2 AndAlso (Math.Sign(_shape_span.x) <> Math.Sign(_drawn_span.x))) OrElse
                (Math.Abs(_shape_span.y) > 2 AndAlso Math.Abs(_drawn_span.y) > 2 AndAlso (Math.Sign(_shape_span.y) <> Math.Sign(_drawn_span.y))) Then

                why = "an end is now on the other side of the other"
                Return Nothing
            End If

            'move only the end points and their adjoining corners
            For Each p As gPoint In _shape
                _return.Add(New gPoint(p))
            Next
            Dim _last As Integer = _return.Count - 1
            If _d_start.Distance2D(New gPoint(0, 0, 0)) > _near Then
                Dim _run As Integer = _run_of(_return(0), _return(1))
                _return(0) = New gPoint(_start)
                ' The neighbour follows the moved end along the fixed axis, keeping the first
                ' segment leveled. Example: old (0,0),(0,10),(20,10) with the start moved to (5,0)
                ' gives (5,0),(5,10),(20,10).
                If _run = 2 Then _return(1).x = _start.x 'vertically leveled
                If _run = 1 Then _return(1).y = _start.y 'horizontally leveled
            End If
            If _d_end.Distance2D(New gPoint(0, 0, 0)) > _near Then
                Dim _run As Integer = _run_of(_return(_last - 1), _return(_last))
                _return(_last) = New gPoint(_end)
                If _run = 2 Then _return(_last - 1).x = _end.x
                If _run = 1 Then _return(_last - 1).y = _end.y
            End If

            'no segment may become slanting
            For _side As Integer = 0 To _return.Count - 2
                If _run_of(_shape(_side), _shape(_side + 1)) >= 0 AndAlso _run_of(_return(_side), _return(_side + 1)) < 0 Then
                    why = "segment " & _side & " would slant"
                    Return Nothing
                End If
            Next

            Return _return
        End Function

        ''' <summary>
        ''' Used by _remove_trailing_loop as the minimum leg length for a loop.
        ''' </summary>
        Protected Const _threshold_for_defect_a As Double = 15
        Protected Const _threshold_for_defect_b As Double = 5
        ''' <summary>
        ''' Displacements within this distance count as equal, or as no move.
        ''' </summary>
        Private Const _near As Double = 0.000001
        Private Const _clearly_aside As Double = 2.0

        ''' <summary>
        ''' Keeps p's own first and last vertexes but gives it the inner vertexes of the current
        ''' graphic. This happens only while both the current graphic and the circuit are in manual
        ''' mode and both polylines have more than two vertexes. Example: p with 4 vertexes and a
        ''' current graphic with 5 gives p's first, current 1..3, then p's last.
        ''' </summary>
        Public Sub ManualModeFix(ByVal p As PolyLine)
            If Internal Is Nothing OrElse Not TypeOf Internal Is PolyLine OrElse CType(Internal, PolyLine).ManualMode = False OrElse _circuit Is Nothing OrElse _circuit.IsManualMode = False Then Exit Sub

            Dim new_pl As PolyLine = CType(Internal, PolyLine)

            If p.Vertexes.Count > 2 AndAlso new_pl.Vertexes.Count > 2 Then
                ' Despite its name, _last holds p's first vertex; _current_last holds its last.
                Dim _last As New gPoint(CType(p.Vertexes()(0), gPoint))
                Dim _current_last As New gPoint(CType(p.Vertexes()(p.Vertexes.Count - 1), gPoint))

                p.ClearVertexes()
                p.AppendVertex(New Vertex(_last))
                For _i As Integer = 1 To new_pl.Vertexes.Count - 2
                    p.AppendVertex(New Vertex(new_pl.Vertexes()(_i)))
                Next
                p.AppendVertex(New Vertex(_current_last))
                p.ManualMode = True
            End If
        End Sub

        ''' <summary>
        ''' Clicks on the conductor are handled by its circuit; without a circuit they are dropped.
        ''' </summary>
        Public Sub HandleClick(ByVal _click As Click, ByVal _grip_selection As GripSelection)
            If _circuit Is Nothing Then Exit Sub
            _circuit.HandleClickFromConductor(_click, _grip_selection, Me)
        End Sub

        Public Overrides Function clone() As ExposedOM
            ' Builds the copy through the copy constructor, which passes this conductor to the
            ' base.
            Return New BasicConductor(Of TypeGraphic)(Me)
        End Function

        Public Property Phase() As UShort
            Get
                Return CUShort(_phase)
            End Get
            Set(ByVal value As UShort)
                ' Values above 32767 don't fit the Short field, and the conversion raises an
                ' overflow when overflow checks are on.
                _phase = CType(value, Short)
            End Set
        End Property

        Public Function NewGraphic() As Object Implements ConductorOM.NewGraphic
            ' The current figure is removed before the fresh graphic is made, so callers get a
            ' graphic to fill while the old one is no longer shown.
            RemoveFigure()
            Try
                Return New TypeGraphic
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' The undo hooks all forward to the circuit, which records the action against this
        ''' conductor; with no circuit nothing is recorded.
        ''' </summary>
        Public Overrides Sub _check_undo()
            If _circuit IsNot Nothing Then _circuit._add_conductor_replace_undo_action(Me)
        End Sub
        Public Overrides Sub _check_undo_ecs_matrix()
            If _circuit IsNot Nothing Then _circuit._add_conductor_ecs_undo_action(Me)
        End Sub
        Public Overrides Sub _check_undo_layer()
            If _circuit IsNot Nothing Then _circuit._add_conductor_layer_undo_action(Me)
        End Sub

#End Region ' Root

        ''' <summary>
        ''' The figure is taken out before undo or redo swaps state and added back afterwards, so
        ''' the two calls must come in pairs.
        ''' </summary>
        Public Overrides Sub _prepare_for_undo_redo()
            RemoveFigure()
        End Sub
        Public Overrides Sub _finish_undo_redo()
            AddFigure()
        End Sub

    End Class

End Namespace ' PelmeRa.Conductors
