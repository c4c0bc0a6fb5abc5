' LabelRectangleNeutral draws a LabelRectangle plus a three-point neutral polyline. The line
' leaves the rectangle's horizontal centre, runs past the bottom or top edge depending on _side,
' and then turns left. The polyline and side are serialized. The reading constructor walks the
' stored entries, so either may be absent; it falls back to a new polyline and FeederSide.One.
' Each FillShapeEntities call rebuilds the vertices from the current Width and Height, so the line
' follows resizes.
Imports System.Runtime.Serialization

Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry

Namespace VDFTypes
<Serializable()>
Public Class LabelRectangleNeutral
    Inherits VDFTypes.LabelRectangle
    Implements ISerializable

    Private _pl_newtral As vdPolyline
    Private _side As FeederSide = FeederSide.One

#Region "Serialization"
    Public Shadows Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)

        info.AddValue("_pl_newtral", _serialize(_pl_newtral))
        info.AddValue("_side", _side)

    End Sub

    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

        ' Enumerating the entries avoids GetValue throwing when a stream lacks one of these keys.
        Dim enu As SerializationInfoEnumerator = info.GetEnumerator()

        While enu.MoveNext()
            Dim entry As SerializationEntry = enu.Current
            If entry.Name = "_pl_newtral" Then
                _pl_newtral = _deserialize(Of vdPolyline)(info.GetValue("_pl_newtral", GetType(Byte())))
            ElseIf entry.Name = "_side" Then
                ' The side is stored as its integer value and converted back to FeederSide here.
                _side = info.GetValue("_side", GetType(Integer))
            End If
        End While


        ' Guarantees FillShapeEntities always has a polyline to work with after deserialization.
        If _pl_newtral Is Nothing Then _pl_newtral = New vdPolyline

    End Sub
#End Region

    Public Sub _init_line()
        _pl_newtral = New vdPolyline()
    End Sub

    Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
        ' The polyline is tied to the shape's document and given its defaults before the pen
        ' colour overrides them.
        _pl_newtral.SetUnRegisterDocument(Document)
        _pl_newtral.setDocumentDefaults()

        _pl_newtral.PenColor = _pen_vdcolor

        Dim _vertex = New Vertexes
        ' For example, with Width 4 and Height 2, side One gives (2, 0), (2, -3), (-9.495, -3).
        ' The other side gives (2, 2), (2, 5), (-9.495, 5).
        If _side = FeederSide.One Then
            _vertex.Add(New gPoint(Width / 2, 0))
            _vertex.Add(New gPoint(Width / 2, -1.5 * Height))
            _vertex.Add(New gPoint(-2 * Width - Width / 2 + 0.505, -1.5 * Height))

            _pl_newtral.VertexList = _vertex
        Else
            _vertex.Add(New gPoint(Width / 2, Height))
            _vertex.Add(New gPoint(Width / 2, 1.5 * Height + Height))
            _vertex.Add(New gPoint(-2 * Width - Width / 2 + 0.505, 1.5 * Height + Height))

            _pl_newtral.VertexList = _vertex
        End If
        _pl_newtral.Update()

        entities.Add(_pl_newtral)

        ' The neutral line is added before the base entities, so it comes earlier in the list.
        MyBase.FillShapeEntities(entities)

    End Sub

    Public Sub New(Optional side As FeederSide = FeederSide.One)
        _side = side

        _init_line()
    End Sub


    Public Sub New(_w As Decimal, _h As Decimal, Optional side As FeederSide = FeederSide.One)
        MyBase.New(_w, _h)

        _side = side
        _init_line()

    End Sub

    ''' <summary>
    ''' Only the side is copied; the polyline is new and empty, and its vertices are filled in on
    ''' the next FillShapeEntities call.
    ''' </summary>
    Public Sub New(cp As LabelRectangleNeutral)
        MyBase.New(cp)

        _side = cp._side
        _init_line()
    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New LabelRectangleNeutral(Me)

    End Function


End Class
End Namespace
