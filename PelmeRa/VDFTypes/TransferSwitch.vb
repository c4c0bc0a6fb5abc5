' Extends MultiPowerSource with a transfer-switch symbol: one small circle per supply, one
' distribution circle, and a line from each supply circle to the distribution circle. _draw_ways
' rebuilds this symbol through _draw_transfer_switch, but only when it is called for
' FeederSide.Two. A supply circle holds one way in single-phase and three ways otherwise. Clicks
' on supply circles are forwarded through _RaiseClicked with grip indexes placed after the ways.
' Click handlers are not set up by the deserializing constructor; they are reconnected when the
' supply-circle list signals Deserialized, and after each copy or redraw. Nested
' TransferSwitchLine and TransferSwitchCircle wrap a polyline and a circle and store them as byte
' arrays.
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Namespace VDFTypes

    <Serializable()> _
    Public Class TransferSwitch
        Inherits MultiPowerSource
        Implements Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Holds TransferSwitchCircle items in supply order; a circle's position here becomes its
        ''' grip index in click events.
        ''' </summary>
        Protected _supply_circles As PelmeRa.Groups.ExtendedList
        Protected _distribution_circle As TransferSwitchCircle
        ''' <summary>
        ''' Holds TransferSwitchLine items, added in the same order as _supply_circles when drawing.
        ''' </summary>
        Protected _supply_lines As PelmeRa.Groups.ExtendedList

        ''' <summary>
        ''' The deserializing constructor only subscribes to the list's Deserialized signal, so
        ''' click handlers are attached here instead.
        ''' </summary>
        Protected Sub _deserialized_callback_supply_circles()
            _connect_handlers_supply_circles()
        End Sub

        ''' <summary>
        ''' Empty because lines carry no click handlers.
        ''' </summary>
        Protected Sub _deserialized_callback_supply_lines()
        End Sub

        ''' <summary>
        ''' The three keys written here must match those read by the deserializing constructor.
        ''' </summary>
        Public Overloads Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_supply_circles", _supply_circles)
            info.AddValue("_distribution_circle", _distribution_circle)
            info.AddValue("_supply_lines", _supply_lines)
        End Sub


        Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me._supply_circles = info.GetValue("_supply_circles", GetType(Groups.ExtendedList))
            Me._distribution_circle = info.GetValue("_distribution_circle", GetType(TransferSwitchCircle))
            Me._supply_lines = info.GetValue("_supply_lines", GetType(Groups.ExtendedList))
            AddHandler Me._supply_circles.Deserialized, AddressOf _deserialized_callback_supply_circles
            AddHandler Me._supply_lines.Deserialized, AddressOf _deserialized_callback_supply_lines
        End Sub

        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub

        ''' <summary>
        ''' Replaces all three members with new, empty objects; handlers on any previous circles are
        ''' not removed here.
        ''' </summary>
        Protected Sub _initialize_lines()
            _supply_circles = New Groups.ExtendedList
            _distribution_circle = New TransferSwitchCircle
            _supply_lines = New Groups.ExtendedList
        End Sub

        ''' <summary>
        ''' The lists must exist before _init connects handlers over them; on fresh lists that loop
        ''' connects nothing.
        ''' </summary>
        Public Overloads Sub _Defaults()
            _initialize_lines()
            _init()
        End Sub

        ''' <summary>
        ''' Builds a four-slot grip array. Slot 0 copies the circle's own first grip, and slot 1 is
        ''' the circle's list index offset by number_ways. For example, with number_ways 6 the
        ''' second circle reports 7. Slots 2 and 3 stay Nothing.
        ''' </summary>
        Protected Sub _ClickHandlerSupplyCircle(ByVal _click As Primitives.Click, ByVal grip_selection() As Object, ByVal _device As BaseShape)
            Dim _grips(3) As Object
            _grips(1) = _supply_circles.IndexOf(_device) + number_ways
            _grips(0) = grip_selection(0)
            _RaiseClicked(_click, _grips, _device)
        End Sub

        ''' <summary>
        ''' AddHandler does not check for duplicates, so connecting the same circle twice makes each
        ''' click raise twice.
        ''' </summary>
        Public Sub _connect_handler_supply_circle(ByVal _circle As TransferSwitchCircle)
            AddHandler _circle._Clicked, AddressOf _ClickHandlerSupplyCircle
        End Sub

        Public Sub _disconnect_handler_supply_circle(ByVal _circle As TransferSwitchCircle)
            RemoveHandler _circle._Clicked, AddressOf _ClickHandlerSupplyCircle
        End Sub

        Public Sub _connect_handlers_supply_circles()
            For Each obj As TransferSwitchCircle In _supply_circles
                _connect_handler_supply_circle(obj)
            Next
        End Sub

        ''' <summary>
        ''' Called before the list is cleared so discarded circles stop forwarding clicks to this
        ''' switch.
        ''' </summary>
        Public Sub _disconnect_handlers_supply_circles()
            For Each obj As TransferSwitchCircle In _supply_circles
                _disconnect_handler_supply_circle(obj)
            Next
        End Sub

        Public Sub _connect_handlers()
            _connect_handlers_supply_circles()
        End Sub

        Private Sub _init()
            _connect_handlers()
        End Sub

        ''' <summary>
        ''' Clones cp's circles, lines and distribution circle into this instance. Handlers are
        ''' moved from the old circles to the clones, so clicks index into this switch's own list.
        ''' </summary>
        Protected Sub _copy_transfer_switch_items(ByVal cp As TransferSwitch)
            _disconnect_handlers_supply_circles()
            _supply_circles.Clear()
            For Each obj As TransferSwitchCircle In cp._supply_circles
                _supply_circles.Add(obj.Clone)
            Next

            For Each obj As TransferSwitchLine In cp._supply_lines
                _supply_lines.Add(obj.Clone)
            Next

            _distribution_circle = cp._distribution_circle.Clone(Nothing)

            _connect_handlers_supply_circles()
        End Sub

        ''' <summary>
        ''' _Defaults runs first so the lists exist before _copy_transfer_switch_items fills them.
        ''' </summary>
        Public Sub New(ByVal cp As TransferSwitch, ByVal _placeholder As Object)
            MyBase.New(cp, _placeholder)
            _Defaults()
            _copy_transfer_switch_items(cp)
        End Sub

        Public Sub New(ByVal cp As TransferSwitch)
            MyBase.New(cp)
            _Defaults()
            _copy_transfer_switch_items(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New TransferSwitch(Me)
        End Function


        ''' <summary>
        ''' Averages the bottom midpoints of the bounding boxes of _step consecutive items starting
        ''' at _index. For example, _index 3 with _step 3 sums the points of items 3, 4 and 5 and
        ''' divides by 3.
        ''' </summary>
        Protected Function _mid(ByVal _list As Groups.ExtendedList, ByVal _index As UInteger, ByVal _step As UInteger)
            Dim _res As New gPoint
            For i As UInteger = _index To _index + _step - 1
                _res += Layouts.Algo._bottom.MidPoint(_list(i).BoundingBox)
            Next
            _res /= _step
            Return _res
        End Function


        ''' <summary>
        ''' Makes the line dashed when its supply index differs from the switchboard's active supply
        ''' index. The exception is when the active switchboard's parent supply lists that supply in
        ''' ParallelSources. Any exception during the check leaves the line dashed. Nothing is
        ''' changed when ref or its Group is Nothing.
        ''' </summary>
        Protected Function _check_line_type(ByVal _index As UInteger, ByVal _line As TransferSwitchLine)
            If ref?.Group IsNot Nothing Then
                Dim _sb As Primitives.SwitchBoardOM = ref.Group
                Dim _sp_index = _sb.ActiveSupplyIndex
                If _index <> _sp_index Then
                    Dim _make_dashed As Boolean = True
                    Try
                        If TypeOf _sb.Supplies(_index).TreeNode Is ElectricalOMCommon.supply AndAlso _
                                _sb.ActiveSwitchboard IsNot Nothing AndAlso _
                                TypeOf _sb.ActiveSwitchboard.TreeNode.Parent Is ElectricalOMCommon.supply Then
                            Dim _supp As ElectricalOMCommon.supply = _sb.ActiveSwitchboard.TreeNode.Parent
                            If _supp.ParallelSources?.Contains(_sb.Supplies(_index).TreeNode) Then
                                _make_dashed = False
                            End If
                        End If
                    Catch ex As Exception
                        'just pass
                    End Try
                    If _make_dashed Then
                        _line._make_dashed()
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Rebuilds the whole symbol from the current ways. Without a group it only calls Update.
        ''' </summary>
        Public Sub _draw_transfer_switch()
            If ref?.Group IsNot Nothing Then
                _disconnect_handlers_supply_circles()
                _supply_circles.Clear()
                _supply_lines.Clear()
                Dim _single_ph = ref.Group._single_ph
                ' Groups ways per supply: one per circle in single-phase, three otherwise. So six
                ' three-phase ways give i = 0 and 3, which is two circles.
                Dim _step As Integer = 1
                Dim _ways = _ways_b.shapes
                If Not _single_ph Then _step = 3
                Dim _bb = BoundingBox
                _distribution_circle = New TransferSwitchCircle
                ' The distribution circle sits 0.1 above the bottom midpoint of the bounding box.
                _distribution_circle.Origin = Algo._bottom.MidPoint(_bounding_box) + New gPoint(0, 0.1)
                For i = 0 To _ways.Count - 1 Step _step
                    Dim _circle = New TransferSwitchCircle
                    _circle.Origin = _mid(_ways, i, _step)
                    ' Each supply circle is shifted 0.1 down from the mean bottom midpoint of its
                    ' ways.
                    _circle.Origin.y -= 0.1
                    _supply_circles.Add(_circle)
                    _connect_handler_supply_circle(_circle)
                    Dim _line_ As New TransferSwitchLine
                    ' _p1 is the point on the supply circle nearest the distribution centre. _p2
                    ' is the point on the distribution circle's arc from 0 to π nearest _p1, so
                    ' the line runs between the two circles' edges.
                    Dim _p1 = Globals.ArcNearestTo(_circle.Origin, TransferSwitchCircle._radius, 0, Math.PI * 2, _distribution_circle.Origin)
                    Dim _p2 = Globals.ArcNearestTo(_distribution_circle.Origin, TransferSwitchCircle._radius, 0, Math.PI, _p1)
                    _line_._append_vertex(_p1)
                    _line_._append_vertex(_p2)
                    ' Integer division converts the way index into a supply index; for example, i
                    ' = 3 with _step 3 gives supply 1.
                    _check_line_type(i \ _step, _line_)
                    _supply_lines.Add(_line_)
                Next
            End If
            Update()
        End Sub

        Public Overrides Sub _draw_ways(Optional side As FeederSide = FeederSide.One)
            MyBase._draw_ways(side)
            ' Drawing the transfer switch is tied to the second side only, after the base has
            ' drawn that side's ways.
            If side = FeederSide.Two Then _draw_transfer_switch()
        End Sub

        ''' <summary>
        ''' Adds the base entities first, then the supply circles, the lines and finally the
        ''' distribution circle.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
            For Each obj As BaseShape In _supply_circles
                _add_to_entities_internal(obj, entities)
            Next
            For Each obj As BaseShape In _supply_lines
                _add_to_entities_internal(obj, entities)
            Next
            _add_to_entities_internal(_distribution_circle, entities)
        End Sub

        <Serializable()> _
        Public Class TransferSwitchLine : Inherits BaseShape : Implements Runtime.Serialization.ISerializable

            ''' <summary>
            ''' Excluded from default serialization; it is written and read by hand as byte arrays
            ''' instead.
            ''' </summary>
            <NonSerialized()> _
            Protected _line As vdFigures.vdPolyline

            ''' <summary>
            ''' Unregisters the polyline from its document and gives it a new layer with no
            ''' document.
            ''' </summary>
            Public Overrides Sub Undocument()
                MyBase.Undocument()
                _line.SetUnRegisterDocument(Nothing)
                _line.Layer = New vdLayer(Nothing)
            End Sub

            Public Sub New()
                MyBase.New()
                _line = New vdFigures.vdPolyline
                _line.LineType = New vdLineType
            End Sub

            Public Sub New(ByVal cp As TransferSwitchLine)
                MyBase.New(cp)
                _line = cp._line.Clone(Nothing)
            End Sub

            Public Overloads Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
                MyBase.GetObjectData(info, context)
                info.AddValue("_line", Serialization._serialize(_line))
                ' The vertex list is stored under its own key and assigned back after the polyline
                ' itself is restored.
                info.AddValue("_line_vertexes", Serialization._serialize(Of Vertexes)(_line.VertexList))
            End Sub

            Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
                MyBase.New(info, context)
                Me._line = Serialization._deserialize(Of vdFigures.vdPolyline)(info.GetValue("_line", GetType(Byte())))
                Me._line.VertexList = Serialization._deserialize(Of Vertexes)(info.GetValue("_line_vertexes", GetType(Byte())))
            End Sub


            Public Overrides Function Clone() As BaseShape
                Return New TransferSwitchLine(Me)
            End Function

            Public Sub _append_vertex(ByVal _gp As gPoint)
                _line.AppendVertex(New Vertex(_gp))
            End Sub

            ''' <summary>
            ''' Replaces the line type with a two-segment pattern built from segment strings, and
            ''' sets the pen to blue.
            ''' </summary>
            Public Sub _make_dashed()
                Dim _lt As New vdLineType
                Dim _seg As New LineTypeSegment
                _lt.Segments = New LineTypeSegments
                _seg.FromString("Dot,0.5,0,0,0,0,0,,")
                _lt.Segments.Add(_seg)
                _seg = New LineTypeSegment
                _seg.FromString("Dot,-0.25,0,0,0,0,0,,")
                _lt.Segments.Add(_seg)
                _line.LineType = _lt
                _line.PenColor.FromSystemColor(Drawing.Color.Blue)
            End Sub

            ''' <summary>
            ''' Keeps a clone of the line type and restores it after adding, so any change made to
            ''' LineType while adding does not persist on _line.
            ''' </summary>
            Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
                MyBase.FillShapeEntities(entities)
                Dim _ltp = _line.LineType.Clone(Nothing)
                _add_to_entities_internal(_line, entities)
                _line.LineType = _ltp
            End Sub
        End Class

        <Serializable()> _
        Public Class TransferSwitchCircle : Inherits BaseShape : Implements Runtime.Serialization.ISerializable

            ''' <summary>
            ''' Serialized by hand as bytes under the key "_line", which the deserializing
            ''' constructor must read back.
            ''' </summary>
            Protected _circle As vdFigures.vdCircle
            ''' <summary>
            ''' Also used by TransferSwitch when computing line endpoints, so changing it moves both
            ''' the circles and the line ends.
            ''' </summary>
            Public Const _radius As Double = 0.1

            Public Sub New()
                MyBase.New()
                _circle = New vdFigures.vdCircle
                _circle.Radius = _radius
            End Sub

            Public Sub New(ByVal _cp As TransferSwitchCircle)
                MyBase.New(_cp)
                _circle = _cp._circle.Clone(Nothing)
            End Sub

            Public Overloads Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
                MyBase.GetObjectData(info, context)
                info.AddValue("_line", Serialization._serialize(_circle))
            End Sub

            Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
                MyBase.New(info, context)
                Me._circle = Serialization._deserialize(Of vdFigures.vdCircle)(info.GetValue("_line", GetType(Byte())))
            End Sub


            Public Overrides Function Clone() As BaseShape
                Return New TransferSwitchCircle(Me)
            End Function

            Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
                MyBase.FillShapeEntities(entities)
                _add_to_entities_internal(_circle, entities)
            End Sub
        End Class
    End Class

End Namespace
