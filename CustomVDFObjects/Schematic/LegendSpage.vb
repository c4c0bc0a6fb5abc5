' Displays one vdInsert as a legend shape on a schematic page. The constructor binds both the
' shape and the insert to the document and applies the document defaults. FillShapeEntities then
' supplies the insert as part of the shape's drawn entities. Serialize and DeSerialize store the
' insert under the field name "_insert". Each time a document is selected, the shape's type is
' registered with that document's activator.
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace Schematic
Public Class LegendSpage
    Inherits vdShape

    Private _insert As vdInsert

    ' For the document's reader.
    Private Sub New()
    End Sub

    Public Sub New(ByVal doc As vdDocument, ByVal i As vdInsert)
        SetUnRegisterDocument(doc)
        setDocumentDefaults()
        i.SetUnRegisterDocument(doc)
        i.setDocumentDefaults()
        _insert = i
        ' The origin is placed at the middle of the insert's top edge. For example, a bounding box
        ' from (0,0) to (10,4) gives an origin of (5,4).
        Origin = New gPoint(_insert.BoundingBox.MidPoint.x, _insert.BoundingBox.Max.y)
    End Sub

    Public Overrides Property Origin As gPoint
        Get
            Return MyBase.Origin
        End Get
        Set(ByVal value As gPoint)
            MyBase.Origin = value
        End Set
    End Property

    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        MyBase.FillShapeEntities(entities)

        entities.Add(_insert)
    End Sub

    Public Overrides Sub Serialize(ByVal serializer As MiviTro.Serialize.Serializer)
        MyBase.Serialize(serializer)
        serializer.Serialize(_insert, "_insert")
    End Sub

    Public Overrides Function DeSerialize(ByVal deserializer As MiviTro.Serialize.DeSerializer, ByVal fieldname As String, ByVal value As Object) As Boolean
        ' The base class handles its own fields first. Only names it does not claim reach the
        ' "_insert" check, and any other name returns False.
        If MyBase.DeSerialize(deserializer, fieldname, value) Then Return True
        If fieldname <> "_insert" Then Return False
        _insert = value
        Return True
    End Function

    Protected Overrides Sub OnDocumentSelected(document As vdDocument)
        MyBase.OnDocumentSelected(document)
        ' A Nothing document is skipped, so nothing is registered in that case.
        If document IsNot Nothing Then document.Activator.AddType(Me.GetType())
    End Sub
End Class
End Namespace
