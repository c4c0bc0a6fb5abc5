' Models a polyline shape that holds two underlying vdPolyline figures: one appended to with
' AppendVertex and one with AppendVertexB. Both are drawn, exploded, deleted and flattened
' together, but only the first serves as the shape's vertex list and start point. It can also
' record reshaped ends, meaning the drawing-space start and end and the 2D path length, from its
' vertices or from given points. Serialization writes each figure, its vertex list and its line
' type as separate byte entries, while optional fields are written only when present. The loading
' constructor therefore reads those optional fields by enumerating the entries rather than looking
' them up.
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.BaseShapes

Namespace VDFTypes
    <Serializable> Public Class PolyLine
        Inherits BaseShape
        Implements ISerializable
        Implements PolyOM

        ''' <summary>
        ''' Receives vertices from AppendVertex. Vertexes(), StartOnDrawing and the parameterless
        ''' _note_reshaped_ends read from this figure.
        ''' </summary>
        <NonSerialized> Public _underlying_figure_from_source As vdPolyline
        ''' <summary>
        ''' Receives vertices from AppendVertexB. It is drawn and exploded alongside the source
        ''' figure but is never read for vertices.
        ''' </summary>
        <NonSerialized> Private _underlying_figure_at_circuit As vdPolyline

        <NonSerialized> Private _transformed_figure As Boolean

        Public LaidOutFacing As Integer

        ''' <summary>
        ''' Start and end points in drawing coordinates. They stay Nothing until _note_reshaped_ends
        ''' runs with at least two points or a load restores them.
        ''' </summary>
        Public ReshapedStart As gPoint
        Public ReshapedEnd As gPoint
        Public ReshapedLength As Double
        Public Const ReshapedTolerance As Double = 0.25

        Public Straightened As Boolean
        ''' <summary>
        ''' Not serialized and not set by the copy constructor, so restored and cloned polylines
        ''' start with Nothing here.
        ''' </summary>
        <NonSerialized> Public DrawnFrom As Object
        Private _ManualMode As Boolean

        <OnDeserializing> Public Sub _on_deserializing(context As StreamingContext)
            _transformed_figure = True
        End Sub
        ''' <summary>
        ''' Runs once the object has been rebuilt from stored data, after the serialization
        ''' constructor.
        ''' </summary>
        <OnDeserialized> Public Sub _deserialized_callback(context As StreamingContext)
            _special_callback()
        End Sub
        ''' <summary>
        ''' The label delegates are not stored: a restored polyline gets the ones new polylines and
        ''' copies have, so it places no labels.
        ''' </summary>
        Private Sub _special_callback()
            _plabel_one_insertion_point = AddressOf _no_op
            _plabel_two_insertion_point = AddressOf _no_op
        End Sub
        Public Sub _note_reshaped_ends()
            Dim _transformed_points As New List(Of gPoint)
            Dim _m As Matrix = ECSMatrix
            ' Vertices are mapped through ECSMatrix, so the recorded ends are in drawing space
            ' rather than in the shape's local coordinates.
            For Each _v As Vertex In Vertexes()
                _transformed_points.Add(_m.Transform(New gPoint(_v.x, _v.y, _v.z)))
            Next
            _note_reshaped_ends(_transformed_points)
        End Sub
        Public Sub _note_reshaped_ends(_points As List(Of gPoint))
            ' With fewer than two points nothing is changed, so earlier recorded values survive.
            ' For example, points (0,0), (3,4) and (3,10) give segments 5 and 6, so ReshapedLength
            ' is 11.
            If _points IsNot Nothing AndAlso _points.Count >= 2 Then
                ReshapedStart = New gPoint(_points(0))
                ReshapedEnd = New gPoint(_points(_points.Count - 1))
                ReshapedLength = 0.0
                For i As Integer = 0 To _points.Count - 2
                    ' Distance2D ignores z, so differences in height between vertices do not add
                    ' to the length.
                    ReshapedLength += _points(i).Distance2D(_points(i + 1))
                Next
            End If
        End Sub
        Public Property ManualMode As Boolean Implements PolyOM.ManualMode
            Get
                Return _ManualMode
            End Get
            Set(value As Boolean)
                _ManualMode = value
            End Set
        End Property

        Protected Overrides Sub OnOwnerChanged()
            MyBase.OnOwnerChanged()
        End Sub
        Protected Overrides Sub OnDocumentDefaults()
            MyBase.OnDocumentDefaults()
        End Sub
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)

            info.AddValue("_underlying_figure_from_source", Serialization._serialize(_underlying_figure_from_source))
            info.AddValue("_underlying_figure_at_circuit", Serialization._serialize(_underlying_figure_at_circuit))
            ' Vertex lists and line types are written as separate entries and assigned back onto
            ' the figures after they are rebuilt on load.
            info.AddValue("_underlying_figure_from_source_vertexes", Serialization._serialize(_underlying_figure_from_source.VertexList))
            info.AddValue("_underlying_figure_at_circuit_vertexes", Serialization._serialize(_underlying_figure_at_circuit.VertexList))
            info.AddValue("_underlying_figure_from_source_line_type", Serialization._serialize(_underlying_figure_from_source.LineType))
            info.AddValue("_underlying_figure_at_circuit_line_type", Serialization._serialize(_underlying_figure_at_circuit.LineType))

            info.AddValue("_manual_mode", _ManualMode)
            info.AddValue("_laid_out_facing", LaidOutFacing)
            If ReshapedStart IsNot Nothing AndAlso ReshapedEnd IsNot Nothing Then
                ' Only x and y are kept, so z is lost and comes back as 0. This entry is written
                ' only when both ends exist.
                info.AddValue("_reshaped_ends", New Double() {ReshapedStart.x, ReshapedStart.y, ReshapedEnd.x, ReshapedEnd.y, ReshapedLength})
            End If
            If Straightened = True Then
                info.AddValue("_straightened", True)
            End If
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            ' The figures must be rebuilt before their VertexList and LineType can be assigned on
            ' the following lines.
            _underlying_figure_from_source = Serialization._deserialize(Of vdPolyline)(info.GetValue("_underlying_figure_from_source", GetType(Byte())))
            _underlying_figure_at_circuit = Serialization._deserialize(Of vdPolyline)(info.GetValue("_underlying_figure_at_circuit", GetType(Byte())))
            _underlying_figure_from_source.VertexList = Serialization._deserialize(Of Vertexes)(info.GetValue("_underlying_figure_from_source_vertexes", GetType(Byte())))
            _underlying_figure_at_circuit.VertexList = Serialization._deserialize(Of Vertexes)(info.GetValue("_underlying_figure_at_circuit_vertexes", GetType(Byte())))
            ' When BetaVersionOldOpening is set, the stored line types are not read, and the
            ' figures keep whatever LineType their own restored bytes give them.
            If Functions.BetaVersionOldOpening = False Then
                _underlying_figure_from_source.LineType = Serialization._deserialize(Of vdLineType)(info.GetValue("_underlying_figure_from_source_line_type", GetType(Byte())))
                _underlying_figure_at_circuit.LineType = Serialization._deserialize(Of vdLineType)(info.GetValue("_underlying_figure_at_circuit_line_type", GetType(Byte())))
            End If
            ' The optional entries are found by walking all entries. A missing key is then simply
            ' skipped, whereas GetValue would throw for it.
            Dim _value_enum = info.GetEnumerator()
            While _value_enum.MoveNext()
                Dim entry As SerializationEntry = _value_enum.Current
                Select Case entry.Name
                    Case "_manual_mode"
                        _ManualMode = CType(entry.Value, Boolean)
                    Case "_laid_out_facing"
                        LaidOutFacing = CType(entry.Value, Integer)
                    Case "_reshaped_ends"
                        Dim _ends As Double() = TryCast(entry.Value, Double())
                        ' An array of any length other than 5 is ignored, which leaves the
                        ' reshaped ends as Nothing.
                        If _ends IsNot Nothing AndAlso _ends.Length = 5 Then
                            ReshapedStart = New gPoint(_ends(0), _ends(1), 0.0)
                            ReshapedEnd = New gPoint(_ends(2), _ends(3), 0.0)
                            ReshapedLength = _ends(4)
                        End If
                    Case "_straightened"
                        Straightened = CType(entry.Value, Boolean)
                End Select
            End While
        End Sub
        Public Sub New()
            Defaults()
        End Sub
        Public Sub New(cp As PolyLine)
            MyBase.New(cp)
            ' Clone(Nothing) builds each figure for the copy, so the two shapes hold separate
            ' figure objects.
            _underlying_figure_from_source = CType(cp._underlying_figure_from_source.Clone(Nothing), vdPolyline)
            _underlying_figure_at_circuit = CType(cp._underlying_figure_at_circuit.Clone(Nothing), vdPolyline)
            _plabel_one_insertion_point = AddressOf _no_op
            _plabel_two_insertion_point = AddressOf _no_op
            _ManualMode = cp.ManualMode
            LaidOutFacing = cp.LaidOutFacing
            ' New gPoint instances mean the copy and the source do not share point objects. Ends
            ' that are Nothing stay Nothing.
            If cp.ReshapedStart IsNot Nothing Then ReshapedStart = New gPoint(cp.ReshapedStart)
            If cp.ReshapedEnd IsNot Nothing Then ReshapedEnd = New gPoint(cp.ReshapedEnd)
            ReshapedLength = cp.ReshapedLength
            Straightened = cp.Straightened
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New PolyLine(Me)
        End Function
        ''' <summary>
        ''' Gives a new polyline two empty figures and no-op label delegates.
        ''' </summary>
        Public Sub Defaults()
            _underlying_figure_from_source = New vdPolyline()
            _underlying_figure_at_circuit = New vdPolyline()
            _plabel_one_insertion_point = AddressOf _no_op
            _plabel_two_insertion_point = AddressOf _no_op
        End Sub
        Public Sub ClearVertexes()
            _underlying_figure_from_source.VertexList.RemoveAll()
            _underlying_figure_at_circuit.VertexList.RemoveAll()
        End Sub
        Public Sub AppendVertex(ByVal point As Vertex)
            _underlying_figure_from_source.AppendVertex(point)
        End Sub
        Public Sub AppendVertexB(ByVal point As Vertex)
            _underlying_figure_at_circuit.AppendVertex(point)
        End Sub
        Public Function Vertexes() As Vertexes Implements PolyOM.Vertexes
            Return _underlying_figure_from_source.VertexList
        End Function
        Public Function StartOnDrawing() As gPoint
            ' Requires at least one vertex in the source figure, and returns that first vertex
            ' mapped into drawing space.
            Dim pt As Vertex = _underlying_figure_from_source.VertexList(0)
            Return ECSMatrix.Transform(New gPoint(pt.x, pt.y, pt.z))
        End Function
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
            Dim _f_s As vdPolyline = _underlying_figure_from_source
            _f_s.SetUnRegisterDocument(Document)
            _f_s.setDocumentDefaults()
            ' Both figures receive the shape's own colour object rather than a clone, unlike the
            ' per-figure clones made in Collection.Explode.
            _f_s.PenColor = _pen_vdcolor
            entities.Add(_f_s)
            Dim _f_c As vdPolyline = _underlying_figure_at_circuit
            _f_c.SetUnRegisterDocument(Document)
            _f_c.setDocumentDefaults()
            _f_c.PenColor = _pen_vdcolor
            entities.Add(_f_c)
        End Sub

        Private Sub _explode_internal(_entities As vdEntities, _figure As vdPolyline)
            ' A figure whose bounding box is no more than 0.001 in both width and height is
            ' skipped. For example, a single-vertex polyline with a 0 by 0 box is skipped, while a
            ' vertical line with a 0 by 5 box is kept.
            If _figure.BoundingBox.Width > 0.001 OrElse _figure.BoundingBox.Height > 0.001 Then
                ' The stored figure is cloned before transforming, so only the exploded copy moves
                ' into drawing space.
                Dim _e = CType(_figure.Clone(Nothing), vdPolyline)
                _e.Transformby(ECSMatrix)
                _entities.Add(_e)
            End If
        End Sub
        Public Overrides Function Explode() As vdEntities
            Dim _entities As New vdEntities()
            _explode_internal(_entities, _underlying_figure_from_source)
            _explode_internal(_entities, _underlying_figure_at_circuit)
            Return _entities
        End Function
        Protected Overrides Sub _deleted_internal(_deleted As Boolean)
            MyBase._deleted_internal(_deleted)
            _underlying_figure_from_source.Deleted = _deleted
            _underlying_figure_at_circuit.Deleted = _deleted
        End Sub

        Protected Overrides Sub _handle_change_of_origin_internal(_ff As gPoint, _translation As Matrix)
            MyBase._handle_change_of_origin_internal(_ff, _translation)
        End Sub

        Protected Sub _make_vertex_z_zero(_polyline As vdPolyline)
            ' Null guards let this run on a figure or vertex list that is not set. Vertices are
            ' changed in place.
            If _polyline IsNot Nothing AndAlso _polyline.VertexList IsNot Nothing Then
                For Each v As Vertex In _polyline.VertexList
                    v.z = 0.0
                Next
            End If
        End Sub
        Protected Overrides Sub _make_z_zero()
            MyBase._make_z_zero()
            ' Both figures are flattened so they stay in the same plane as the base shape.
            _make_vertex_z_zero(_underlying_figure_from_source)
            _make_vertex_z_zero(_underlying_figure_at_circuit)
        End Sub

    End Class
End Namespace
