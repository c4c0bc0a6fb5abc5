' A shape carrying two independent polylines, one built through AppendVertex and the other through
' AppendVertexB. For serialization each polyline, its vertex list and its line type are stored as
' separate byte arrays. On load they are reassembled by deserializing the figures first and then
' assigning the vertices and line types onto them. Drawing hands the stored figures to the
' document directly, while Explode returns transformed copies.
Imports System
Imports System.Drawing.Drawing2D
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.VDFTypes
Imports SchematicsVDF
Imports MiviTro.Actions
Imports MiviTro.Actions.EventArguments
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Constants.ApplicationConstants
Imports MiviTro.Professional.EventArguments
Imports MiviTro.Professional.ObjectRestoration
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdDimensions
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdLights
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdText
Imports MiviTro.Serialize

<Serializable> Public Class PolyLine
    Inherits Shape

    Implements ISerializable

    Private _underlying_figure_from_source As vdPolyline

    Private _underlying_figure_at_circuit As vdPolyline



    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("_underlying_figure_from_source", Serialization._serialize(_underlying_figure_from_source))

        info.AddValue("_underlying_figure_at_circuit", Serialization._serialize(_underlying_figure_at_circuit))
        ' These reads dereference both figures, so the two polylines must exist; the parameterless
        ' constructor ensures this through Defaults.
        info.AddValue("_underlying_figure_from_source_vertexes", Serialization._serialize(_underlying_figure_from_source.VertexList))
        info.AddValue("_underlying_figure_at_circuit_vertexes", Serialization._serialize(_underlying_figure_at_circuit.VertexList))

        info.AddValue("_underlying_figure_from_source_line_type", Serialization._serialize(_underlying_figure_from_source.LineType))
        info.AddValue("_underlying_figure_at_circuit_line_type", Serialization._serialize(_underlying_figure_at_circuit.LineType))


    End Sub

    Public Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
        _underlying_figure_from_source = Serialization._deserialize(Of vdPolyline)(info.GetValue("_underlying_figure_from_source", GetType(Byte())))
        _underlying_figure_at_circuit = Serialization._deserialize(Of vdPolyline)(info.GetValue("_underlying_figure_at_circuit", GetType(Byte())))

        ' Must follow the two figure deserializations above, since the vertex lists and line types
        ' are assigned onto those restored objects.
        _underlying_figure_from_source.VertexList = Serialization._deserialize(Of Vertexes)(info.GetValue("_underlying_figure_from_source_vertexes", GetType(Byte())))
        _underlying_figure_at_circuit.VertexList = Serialization._deserialize(Of Vertexes)(info.GetValue("_underlying_figure_at_circuit_vertexes", GetType(Byte())))
        _underlying_figure_from_source.LineType = Serialization._deserialize(Of vdLineType)(info.GetValue("_underlying_figure_from_source_line_type", GetType(Byte())))
        _underlying_figure_at_circuit.LineType = Serialization._deserialize(Of vdLineType)(info.GetValue("_underlying_figure_at_circuit_line_type", GetType(Byte())))


    End Sub

    Public Sub New()
        Defaults()
    End Sub

    Public Sub New(cp As PolyLine)
        MyBase.New(cp)
        ' Both figures are cloned with no document, so the copy owns separate polylines and later
        ' vertex changes do not reach the source.
        _underlying_figure_from_source = DirectCast(cp._underlying_figure_from_source.Clone(Nothing), vdPolyline)

        _underlying_figure_at_circuit = DirectCast(cp._underlying_figure_at_circuit.Clone(Nothing), vdPolyline)
    End Sub

    Public Overrides Function _clone() As Object
        Return New PolyLine(Me)
    End Function

    Public Sub Defaults()

        _underlying_figure_from_source = New vdPolyline

        _underlying_figure_at_circuit = New vdPolyline
    End Sub

    ''' <summary>
    ''' Empties both vertex lists but keeps the figure objects, so appending can continue
    ''' afterwards.
    ''' </summary>
    Public Sub ClearVertexes()
        _underlying_figure_from_source.VertexList.RemoveAll()

        _underlying_figure_at_circuit.VertexList.RemoveAll()
    End Sub

    Public Sub AppendVertex(point As Vertex)
        _underlying_figure_from_source.AppendVertex(point)
    End Sub

    Public Sub AppendVertexB(point As Vertex)
        _underlying_figure_at_circuit.AppendVertex(point)
    End Sub

    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        MyBase.FillShapeEntities(entities)
        ' Each figure is attached to the shape's Document without registering and given the
        ' document defaults before being added. The same two instances are added on every call.
        _underlying_figure_from_source.SetUnRegisterDocument(Document)

        _underlying_figure_from_source.setDocumentDefaults()

        entities.Add(_underlying_figure_from_source)

        _underlying_figure_at_circuit.SetUnRegisterDocument(Document)

        _underlying_figure_at_circuit.setDocumentDefaults()

        entities.Add(_underlying_figure_at_circuit)


    End Sub

    Private Sub _explode_internal(_entities As vdEntities, _figure As vdPolyline)
        ' The clone is made into the shape's document and transformed by ECSMatrix, so the
        ' exploded entities carry the shape's placement while the stored figures stay unchanged.
        Dim _copy As vdPolyline = DirectCast(_figure.Clone(Document), vdPolyline)
        _copy.Transformby(ECSMatrix)
        _entities.Add(_copy)
    End Sub

    ''' <summary>
    ''' The result holds exactly two polylines, the source-side figure first and then the
    ''' circuit-side one.
    ''' </summary>
    Public Overrides Function Explode() As vdEntities
        Dim e As New vdEntities
        e.SetUnRegisterDocument(Document)
        _explode_internal(e, _underlying_figure_from_source)
        _explode_internal(e, _underlying_figure_at_circuit)

        Return e
    End Function


End Class
