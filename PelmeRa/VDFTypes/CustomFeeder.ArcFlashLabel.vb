Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
Partial Public Class CustomFeeder
    Inherits CustomSymbol
    Implements ISerializable, IEnumerable(Of gPoint), DeviceManager

    ''' <summary>
    ''' The label's local box is moved into drawing coordinates before the test. Returns False for a
    ''' null point, a hidden label or an empty box.
    ''' </summary>
    Public Function _arc_flash_label_at(_point As gPoint) As Boolean
        If _point Is Nothing Then Return False
        If Not ArcFlashLabelShown() Then Return False
        Dim _box As New Box(_arc_flash_label.BoundingBox)
        If _box.IsEmpty Then Return False
        _box.TransformBy(ECSMatrix)
        Return _box.PointInBox(_point)
    End Function
    Public Function _arc_flash_label_drawn_copy(_document As vdDocument) As vdMText
        If Not ArcFlashLabelShown() Then Return Nothing
        ' Only the clone is transformed, so the stored label stays in the feeder's local
        ' coordinates.
        Dim _copy As vdMText = DirectCast(DirectCast(_arc_flash_label, vdPrimary).Clone(_document), vdMText)
        _copy.Transformby(ECSMatrix)
        Return _copy
    End Function
    Public Function _arc_flash_label_location() As gPoint
        ' With no label, the point returned is a new default gPoint.
        Dim _point As New gPoint
        If _arc_flash_label IsNot Nothing Then
            ECSMatrix.TransformPt(_arc_flash_label.InsertionPoint, _point)
        End If
        Return _point
    End Function
    Public Sub _move_arc_flash_label(_point As gPoint)
        If _arc_flash_label Is Nothing Then Exit Sub
        If _point Is Nothing Then Exit Sub
        _check_undo()
        Dim _pointe As New gPoint
        ' The inverse ECS matrix turns the drawing point into local coordinates. The current Z is
        ' kept.
        ECSMatrix.GetInvertion.TransformPt(_point, _pointe)
        _arc_flash_label.InsertionPoint = New gPoint(_pointe.x, _pointe.y, _arc_flash_label.InsertionPoint.z)
        _arc_flash_label.Update()
    End Sub

    Public Function _reset_arc_flash_label() As Boolean
        ' Reports whether either flag was set before clearing, so the caller can tell whether
        ' anything was reset.
        Dim _active_moved As Boolean = _arc_flash_label_moved OrElse _arc_flash_label_turned
        ArcFlashLabelMoved = False
        ArcFlashLabelTurned = False
        Return _active_moved
    End Function

    Protected Sub _copy_arc_flash_label(cp As CustomFeeder)
        ' copy _arc_flash_label
        _arc_flash_label = Nothing
        ' The orientation array is not copied and stays Nothing on the copy.
        _arc_flash_label_oriented = Nothing
        _arc_flash_label_color = cp._arc_flash_label_color
        _arc_flash_label_text = cp._arc_flash_label_text
        _arc_flash_label_moved = cp._arc_flash_label_moved
        _arc_flash_label_turned = cp._arc_flash_label_turned
        _arc_flash_label_scaled_alone = cp._arc_flash_label_scaled_alone
        ' The copy gets its own Box rather than sharing the source's.
        _arc_flash_label_board_label_default = If(cp._arc_flash_label_board_label_default Is Nothing, Nothing, New Box(cp._arc_flash_label_board_label_default))
        If cp._arc_flash_label IsNot Nothing Then
            _arc_flash_label = DirectCast(DirectCast(cp._arc_flash_label, vdPrimary).Clone(CType(Nothing, vdDocument)), vdMText)
            _arc_flash_label.InsertionPoint = DirectCast(cp._arc_flash_label.InsertionPoint.Clone, gPoint)
        End If
    End Sub

    Protected Sub _save_arc_flash_label(info As SerializationInfo)
        ' Nothing is written without a label. Moved and turned are written only when True, so the
        ' loader leaves them False when their keys are absent.
        If _arc_flash_label IsNot Nothing Then
            info.AddValue("_afl", Serialization._serialize(Of vdMText)(_arc_flash_label))
            info.AddValue("_aflp", Serialization._serialize_gpoint(_arc_flash_label.InsertionPoint))
            info.AddValue("_aflc", _arc_flash_label_color.ToArgb)
            If _arc_flash_label_moved Then
                info.AddValue("_aflm", True)
            End If
            If _arc_flash_label_turned Then
                info.AddValue("_aflt", True)
            End If
        End If
    End Sub

    Protected Sub _load_arc_flash_label(info As SerializationInfo)
        Dim _afl As Byte() = Nothing
        Dim _aflp As String = Nothing
        ' Iterating the entries lets absent keys be skipped instead of being requested directly.
        For Each _entry As SerializationEntry In info
            Select Case _entry.Name
                Case "_afl"
                    _afl = DirectCast(info.GetValue("_afl", GetType(Byte())), Byte())
                Case "_aflp"
                    _aflp = info.GetString("_aflp")
                Case "_aflc"
                    _arc_flash_label_color = Color.FromArgb(info.GetInt32("_aflc"))
                Case "_aflm"
                    _arc_flash_label_moved = info.GetBoolean("_aflm")
                Case "_aflt"
                    _arc_flash_label_turned = info.GetBoolean("_aflt")
            End Select
        Next
        ' If the stored label fails to deserialize, the feeder loads without an arc-flash label.
        ' Any label that loads is flagged as scaled alone.
        If _afl IsNot Nothing Then
            Try
                _arc_flash_label = DirectCast(Serialization._deserialize(Of vdMText)(_afl), vdMText)
                If _aflp IsNot Nothing Then
                    _arc_flash_label.InsertionPoint = Serialization._deserialize_gpoint(_aflp)
                End If
                _arc_flash_label_scaled_alone = True
            Catch ex As Exception
                _arc_flash_label = Nothing
            End Try
        End If
    End Sub
    Public Overrides Function _menu_label(_two As Boolean) As vdMText
        ' The second label is returned directly. The first comes from the label rectangle and is
        ' Nothing when there is no rectangle.
        If _two Then Return _label_two
        Return If(_label_rectangle Is Nothing, Nothing, _label_rectangle._label_one)
    End Function

    Public Overrides Function _menu_label_world(_two As Boolean) As Matrix
        ' The second label uses the feeder matrix alone. The first composes the rectangle's matrix
        ' with the feeder's.
        If _two OrElse _label_rectangle Is Nothing Then
            Return DirectCast(ECSMatrix.Clone, Matrix)
        End If
        Return _label_rectangle.ECSMatrix * ECSMatrix
    End Function

    Public WithEvents _ways As Collection
    Protected Overrides Function _user_figures_board() As Matrix
        Return DirectCast(ECSMatrix.Clone, Matrix)
    End Function
    Public Function HasHiddenWays() As Boolean
        ' Ways count as hidden when the way height is below 0.1.
        Return _get_way_height() < 0.1
    End Function
    Public Overridable Sub _collection_from_existing(c As Collection, Optional side As FeederSide = FeederSide.One)
        ' Always yields exactly _number_ways rectangles, each with its own clone of the pen color.
        ' Custom text is carried over only from LabelRectangles at the same index in c. Extra
        ' entries are dropped and missing ones become blank ways.
        Dim _ways_shapes As New Collection
        If c Is Nothing Then
            For i As Integer = 1 To _number_ways
                Dim _figure As New LabelRectangle
                _figure._pen_vdcolor = DirectCast(_pen_vdcolor.Clone, vdColor)
                _ways_shapes.shapes.Add(_figure)
            Next
        Else
            For i As Integer = 0 To _number_ways - 1
                If i <= c.shapes.Count - 1 Then
                    Dim _figure As New LabelRectangle
                    _figure._pen_vdcolor = DirectCast(_pen_vdcolor.Clone, vdColor)
                    If TypeOf c.shapes(i) Is LabelRectangle Then
                        _figure._customText = DirectCast(c.shapes(i), LabelRectangle)._customText
                    End If
                    _ways_shapes.shapes.Add(_figure)
                Else
                    Dim _figure As New LabelRectangle
                    _figure._pen_vdcolor = DirectCast(_pen_vdcolor.Clone, vdColor)
                    _ways_shapes.shapes.Add(_figure)
                End If
            Next
        End If
        _ways = _ways_shapes
    End Sub
    Public Overridable Function _get_custom_way_label_from_index(i As Integer, Optional _side As FeederSide = FeederSide.One) As String
        Dim _label_rectangle As LabelRectangle = TryCast(WayShapes(CUInt(i), _side), LabelRectangle)
        If _label_rectangle IsNot Nothing AndAlso _label_rectangle._customText IsNot Nothing Then
            Return _label_rectangle._customText
        End If
        Return Nothing
    End Function
    Public Overrides Function ActiveFigureForLabelHeight() As BaseShape
        Return _label_rectangle
    End Function
    Public Property L1onTop As Boolean
        Set(value As Boolean)
            _L1onTop = value
        End Set
        Get
            Return _L1onTop
        End Get
    End Property


#Region " Label mechanism"
    Public Overridable Property HeightScale() As Double
        Get
            Return height_scale
        End Get
        Set(ByVal Value As Double)
            If Not Value = height_scale Then
                _check_undo()
                ' The stored value is held to 0.5..20, so 25 is stored as 20. Undo is recorded
                ' only when the requested value differs from the current one.
                If Value < 0.5 Then
                    height_scale = 0.5
                ElseIf Value > 20 Then
                    height_scale = 20
                Else
                    height_scale = Value
                End If
            End If
        End Set
    End Property
    Public Overridable Property WidthScale() As Double
        Get
            Return width_extra
        End Get
        Set(ByVal Value As Double)
            If Not Value = width_extra Then
                _check_undo()
                ' The stored value is held to -4..30, and the owning object regrows after every
                ' change.
                If Value < -4 Then
                    width_extra = -4
                ElseIf Value > 30 Then
                    width_extra = 30
                Else
                    width_extra = Value
                End If
                ref.Tag._Regrow()
            End If
        End Set
    End Property
    Public Overridable Sub ResetHeightWidth()
        ' Undo is recorded even when both values are already at their defaults.
        _check_undo()
        height_scale = 2.5
        width_extra = 0
    End Sub
#End Region

    Public Overridable ReadOnly Property StraightRunsAlongY As Boolean
        Get
            Dim _type As Type = _orientation.GetType
            ' Only Left and Right orientations run along X.
            Return _type IsNot GetType(Layouts.Algo.Left) AndAlso _type IsNot GetType(Layouts.Algo.Right)
        End Get
    End Property

    Public Overridable ReadOnly Property StraightSide As String
        Get
            Return _orientation.GetType.Name
        End Get
    End Property

    Public ReadOnly Property ConductorStraightened As Boolean
        Get
            Try
                ' Any failure while reading the conductor state is reported as not straightened.
                Dim _circuit As CircuitOM = TryCast(ref?.Tag, CircuitOM)
                Dim _polyline As PolyLine = If(_circuit Is Nothing, Nothing, TryCast(_circuit(0UI)?.Internal, PolyLine))
                Return _polyline IsNot Nothing AndAlso _polyline.ManualMode AndAlso _polyline.Straightened
            Catch
                Return False
            End Try
        End Get
    End Property

    Public Sub MakeStraightConductor(top As gPoint, Optional end_level As Object = Nothing)
        Dim _circuit As CircuitOM = TryCast(ref?.Tag, CircuitOM)
        Dim _polyline As PolyLine = If(_circuit Is Nothing, Nothing, TryCast(_circuit(0UI)?.Internal, PolyLine))
        ' With no conductor, or a source figure of at most one vertex, this falls back to plain
        ' alignment without AlighOnly.
        If _polyline Is Nothing OrElse _polyline._underlying_figure_from_source.VertexList.Count <= 1 Then
            MakeStraightAlingment(top, False)
            Return
        End If
        _circuit._check_undo()
        'remember the start point before the conductor is redrawn
        Dim _start_of_conductor_pre_layout As New gPoint(_circuit(False))
        ' Both flags are cleared before redrawing so the conductor is laid out automatically and
        ' its end points come from the layout, not from an earlier manual shape.
        _polyline.ManualMode = False
        _polyline.Straightened = False
        ' This flag applies only to this one redraw. The Finally block clears it even if drawing
        ' throws.
        RootContainer._drawing_conductors_as_laid_out = True
        Try
            _circuit.RaiseDrawConductor()
        Finally
            RootContainer._drawing_conductors_as_laid_out = False
        End Try
        ' The arrival direction comes from the last non-zero segment of the freshly laid-out
        ' conductor. If no such segment exists, the feeder orientation decides.
        Dim _verticals_runs_along_y As Boolean
        Dim _polyline_after_fist_update As PolyLine = TryCast(_circuit(0UI)?.Internal, PolyLine)
        If _polyline_after_fist_update Is Nothing OrElse
           Not _arrives_along_y(_polyline_after_fist_update, _verticals_runs_along_y) Then
            _verticals_runs_along_y = StraightRunsAlongY
        End If
        Dim top_point As gPoint = If(_polyline_after_fist_update Is Nothing,
                                     _polyline.StartOnDrawing(),
                                     _polyline_after_fist_update.StartOnDrawing())
        Dim bottom_point As gPoint = _last_point_on_drawing(If(_polyline_after_fist_update, _polyline))
        Dim displacement As gPoint
        If _verticals_runs_along_y Then
            ' Along Y, x lines the end up under the start. With start (5,10) and end (3,0), x
            ' shifts by 2. y follows the requested top, or moves the end to end_level: with
            ' end_level 4, y shifts by 4 - 0 = 4.
            displacement = New gPoint(top_point.x - bottom_point.x, If(top Is Nothing, 0, top.y - _start_of_conductor_pre_layout.y), 0)
            If end_level IsNot Nothing Then
                displacement.y = CDbl(end_level) - bottom_point.y
            End If
        Else
            displacement = New gPoint(If(top Is Nothing, 0, top.x - _start_of_conductor_pre_layout.x), top_point.y - bottom_point.y, 0)
            If end_level IsNot Nothing Then
                displacement.x = CDbl(end_level) - bottom_point.x
            End If
        End If
        ' The displacement is stored as well as the new start. Manual mode then keeps this
        ' position through the layout run that follows.
        _circuit(False) = _start_of_conductor_pre_layout + displacement
        _circuit.Displacement(False) = displacement
        _circuit.IsManualMode = True
        _circuit.Update()
        Dim _layout As LayoutOM = TryCast(_circuit, LayoutOM)
        If _layout IsNot Nothing Then
            _layout._RunLayout(True)
        End If
        _circuit.RaiseDrawConductor()
        Dim _polyline_after_update As PolyLine = TryCast(_circuit(0UI)?.Internal, PolyLine)
        If _polyline_after_update Is Nothing OrElse _polyline_after_update.Vertexes().Count < 2 Then
            Return
        End If
        Dim actual_drawing_top As gPoint = _polyline_after_update.StartOnDrawing()
        Dim actual_vertex As Vertex = _polyline_after_update.Vertexes()(_polyline_after_update.Vertexes().Count - 1)
        Dim actual_drawing_end As gPoint = _polyline_after_update.ECSMatrix.Transform(New gPoint(actual_vertex.x, actual_vertex.y, actual_vertex.z))
        ' Both offsets above 0.01 mean the laid-out conductor still has a bend. In that case the
        ' circuit start goes back to its pre-layout point and the straightened flags stay cleared.
        ' Otherwise the conductor is marked manual and straightened so later layouts keep it.
        If Math.Abs(actual_drawing_top.x - actual_drawing_end.x) > 0.01 AndAlso
           Math.Abs(actual_drawing_top.y - actual_drawing_end.y) > 0.01 Then
            Dim correction As gPoint = _start_of_conductor_pre_layout - _circuit(False)
            If correction.Distance2D(New gPoint(0, 0, 0)) > 0.000001 Then
                _circuit(False) = _start_of_conductor_pre_layout
                _circuit.Displacement(False) = correction
                _circuit.RaiseDrawConductor()
            End If
        Else
            _polyline_after_update.ManualMode = True
            _polyline_after_update.Straightened = True
            _polyline_after_update._note_reshaped_ends()
        End If
    End Sub

    ''' <summary>
    ''' Expects at least one vertex, because it indexes Count - 1.
    ''' </summary>
    Private Shared Function _last_point_on_drawing(_polyline As PolyLine) As gPoint
        Dim _vertex As Vertex = _polyline.Vertexes()(_polyline.Vertexes().Count - 1)
        Return _polyline.ECSMatrix.Transform(New gPoint(_vertex.x, _vertex.y, _vertex.z))
    End Function

    ''' <summary>
    ''' Segments are walked from the last vertex backwards. The first one longer than 0.01 on either
    ''' axis decides the direction, and equal dx and dy counts as along Y. Returns False, with
    ''' _along_y untouched, when every segment is shorter or an exception occurs.
    ''' </summary>
    Private Shared Function _arrives_along_y(_polyline As PolyLine, ByRef _along_y As Boolean) As Boolean
        Try
            Dim _polyline_matrix As Matrix = _polyline.ECSMatrix
            Dim _polyline_vertexes As Vertexes = _polyline.Vertexes()
            For i As Integer = _polyline_vertexes.Count - 1 To 1 Step -1
                Dim _line_start As gPoint = _polyline_matrix.Transform(
                    New gPoint(_polyline_vertexes(i).x, _polyline_vertexes(i).y, _polyline_vertexes(i).z))
                Dim _line_end As gPoint = _polyline_matrix.Transform(
                    New gPoint(_polyline_vertexes(i - 1).x, _polyline_vertexes(i - 1).y, _polyline_vertexes(i - 1).z))
                Dim _dx As Double = Math.Abs(_line_start.x - _line_end.x)
                Dim _dy As Double = Math.Abs(_line_start.y - _line_end.y)
                If _dx > 0.01 OrElse _dy > 0.01 Then
                    _along_y = _dy >= _dx
                    Return True
                End If
            Next
        Catch
        End Try
        Return False
    End Function
    Public Function ConductorArrivesAlongY() As Boolean

        Try
            Dim _circuit As CircuitOM = TryCast(ref?.Tag, CircuitOM)
            Dim _polyline As PolyLine = If(_circuit Is Nothing, Nothing, TryCast(_circuit(0UI)?.Internal, PolyLine))
            If _polyline IsNot Nothing Then
                Dim _along_y As Boolean
                If _arrives_along_y(_polyline, _along_y) Then
                    Return _along_y
                End If
            End If
        Catch
        End Try
        Return StraightRunsAlongY
    End Function

    <Conditional("DEBUG")>
    Private Shared Sub _trace_conductor_straightened(_circuit As CircuitOM, _polyline As PolyLine, Optional _straight As Boolean = True)
    End Sub

    Public Overridable Sub MakeStraightAlingment(top As gPoint, Optional AlighOnly As Boolean = False)
        Dim _circuit As CircuitOM = TryCast(ref?.Tag, CircuitOM)
        Dim _conductor As PolyLine = If(_circuit Is Nothing, Nothing, TryCast(_circuit(0UI)?.Internal, PolyLine))
        If _conductor IsNot Nothing AndAlso _conductor._underlying_figure_from_source.VertexList.Count > 1 Then
            _check_undo()
            Dim _start_point As New gPoint(CType(ref.Tag, CircuitOM)(False))
            Dim _end_point As gPoint = CType(CType(ref.Tag, CircuitOM)(0UI).Internal, PolyLine).StartOnDrawing
            Dim _x, _y As Double
            _x = _end_point.x
            ' AlighOnly keeps the circuit's current cross-axis coordinate instead of taking the
            ' conductor start.
            If AlighOnly Then
                _x = _start_point.x
            End If
            If top Is Nothing Then
                _y = _start_point.y
            Else
                _y = top.y
            End If
            Dim _dpos As New gPoint(_x, _y)
            ' Left and Right orientations swap the axes. With conductor start (2,7) and top (9,1),
            ' the default result is (2,1), while Left or Right gives (9,7): X from top, Y from the
            ' conductor start.
            Select Case _orientation.GetType
                Case GetType(Layouts.Algo.Left)
                    If AlighOnly Then
                        _x = _start_point.y
                    Else
                        _x = _end_point.y
                    End If
                    If top Is Nothing Then
                        _y = _start_point.x
                    Else
                        _y = top.x
                    End If
                    _dpos = New gPoint(_y, _x)
                Case GetType(Layouts.Algo.Right)
                    If AlighOnly Then
                        _x = _start_point.y
                    Else
                        _x = _end_point.y
                    End If
                    If top Is Nothing Then
                        _y = _start_point.x
                    Else
                        _y = top.x
                    End If
                    _dpos = New gPoint(_y, _x)
            End Select
            CType(ref.Tag, CircuitOM)(False) = _dpos
            CType(ref.Tag, CircuitOM).Displacement(False) = _dpos - _start_point
            CType(ref.Tag, CircuitOM).IsManualMode = True

            CType(ref.Tag, CircuitOM).Update()
            CType(ref.Tag, LayoutOM)._RunLayout(True)
            CType(ref.Tag, CircuitOM).RaiseDrawConductor()
        End If
    End Sub

    Public Sub SetLabelOnTopRight()
        ' Manual mode is turned off while the label is placed, then back on so the new position is
        ' kept.
        LabelManualMode = False
        ' Aligns the label's right edge with the insert's. With an insert 10 wide and a label 4
        ' wide, the x offset is 5 - 2 = 3, one insert height up.
        Dim _new_point As gPoint = _insert.BoundingBox.MidPoint + New gPoint((_insert.BoundingBox.Width / 2) - (_label_rectangle.BoundingBox.Width / 2), (_insert.BoundingBox.Height))
        _db_label_insertion_point(_label_rectangle._label_one, _new_point)
        LabelManualMode = True
    End Sub
    Public Sub SetLabelOnTopLeft()
        LabelManualMode = False
        Dim _new_point As gPoint = _insert.BoundingBox.MidPoint + New gPoint((-_insert.BoundingBox.Width / 2) + (_label_rectangle.BoundingBox.Width / 2), (_insert.BoundingBox.Height))
        _db_label_insertion_point(_label_rectangle._label_one, _new_point)
        LabelManualMode = True
    End Sub
    Public Sub SetLabelOnMidButtom()
        LabelManualMode = False
        ' Centres the label under the insert, with an extra gap of 0.5.
        Dim _new_point As gPoint = _insert.BoundingBox.MidPoint + New gPoint(-_label_rectangle._label_one.BoxWidth / 2, -_insert.BoundingBox.Height - 0.5)
        _db_label_insertion_point(_label_rectangle._label_one, _new_point)
        LabelManualMode = True
    End Sub
    Public Overrides Sub Undocument()
        MyBase.Undocument()
        For Each _way As BaseShape In _ways.shapes
            _way.Undocument()
        Next
    End Sub
    Public Overridable Function search_incomer_device(dev As BaseShape) As Boolean
        ' Only contact 0 is searched.
        Dim coll As LinkedList(Of BaseShape) = _contact(0)
        For Each _sh As BaseShape In coll
            If _sh Is dev Then Return True
        Next
        Return False
    End Function
    Public Overridable Function search_placeholder_device() As Boolean
        Dim coll As LinkedList(Of BaseShape) = _contact(0)
        For Each _sh As BaseShape In coll
            If TypeOf _sh Is Placeholder Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Compares the first two visible ways that have labels. If they share a Y rounded to 4
    ''' decimals, the result is -1 when the first lies right of the second. Otherwise it is -1 when
    ''' the first lies above. With fewer than two such ways the result is 1.
    ''' </summary>
    Public Function getWaysDirectionForRegrow() As Integer
        Dim _first_box As Box
        Dim _second_box As Box
        For Each _subshape As BaseShape In _ways.shapes
            If DirectCast(_subshape, vdFigure).visibility = vdFigure.VisibilityEnum.Visible AndAlso _subshape._label_one IsNot Nothing Then
                If _first_box Is Nothing Then
                    _first_box = _subshape.BoundingBox
                    _first_box.TransformBy(_subshape.ECSMatrix)
                    _first_box.TransformBy(ECSMatrix)
                Else
                    If _second_box IsNot Nothing Then Exit For
                    _second_box = _subshape.BoundingBox
                    _second_box.TransformBy(_subshape.ECSMatrix)
                    _second_box.TransformBy(ECSMatrix)
                    Exit For
                End If
            End If
        Next
        If _first_box IsNot Nothing AndAlso _second_box IsNot Nothing Then
            If Math.Round(_first_box.MidPoint.y, 4) = Math.Round(_second_box.MidPoint.y, 4) Then
                If _first_box.MidPoint.x - _second_box.MidPoint.x > 0 Then
                    Return -1
                Else
                    Return 1
                End If
            Else
                If _first_box.MidPoint.y - _second_box.MidPoint.y > 0 Then
                    Return -1
                Else
                    Return 1
                End If
            End If
        End If
        Return 1
    End Function
    Public Overridable Function get_way_of_device_at_side_a(dev As BaseShape) As Integer
        ' Each way is checked in the order devices, external devices, conductor extensions.
        ' Returns -1 when the device is in none of them.
        For j As Integer = 0 To _number_ways - 1
            Dim co As LinkedList(Of BaseShape) = _devices(j)
            For Each _sh As BaseShape In co
                If _sh Is dev Then Return j
            Next
            co = _external_devices(j)
            For Each _sh As BaseShape In co
                If _sh Is dev Then Return j
            Next
            co = _conductor_extensions(j)
            For Each _sh As BaseShape In co
                If _sh Is dev Then Return j
            Next
        Next
        Return -1
    End Function
End Class
End Namespace
