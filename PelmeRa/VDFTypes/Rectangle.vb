' Builds a rectangle shape around a vdRect whose size is mirrored in the Decimal fields r_width
' and r_height. The vdRect is not serialized; only the size and its visibility are stored, and the
' deserialization constructor rebuilds the vdRect from them at the origin. Width and Height
' setters keep the vdRect, the mirrored fields and _label_pen_scale in step. Drawing, explosion
' and bounding boxes all place the vdRect through the shape's ECS, with ExplodeInternal also
' applying _outer_ecs.
Imports ElectricalOMCommon
Imports System.Runtime.Serialization

Imports MiviTro.Professional
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.Primitives


Namespace VDFTypes
    <Serializable()> Public Class Rectangle
        Inherits BaseShape
        Implements ISerializable

        ''' <summary>
        ''' Rebuilt from r_w, r_h and _rectangle_visibility on deserialization, since it is never
        ''' written itself.
        ''' </summary>
        <NonSerialized()> Public rectangle As vdRect
        Public _r_rectangle As _reduced_rectangle
        Protected r_width, r_height As Decimal

        Public _rectangle_visibility As vdPrimaries.vdFigure.VisibilityEnum

        ''' <summary>
        ''' Falls back to the base bounding box when no vdRect exists. Otherwise it copies the
        ''' updated vdRect box and transforms the copy by ECSMatrix, so the vdRect's own box stays
        ''' in local coordinates.
        ''' </summary>
        Public ReadOnly Property _BoxQ As Box
            Get
                If rectangle Is Nothing Then
                    Return MyBase.BoundingBox
                End If
                rectangle.Update()
                Dim t As Box = New Box(rectangle.BoundingBox)
                t.TransformBy(ECSMatrix)
                Return t
            End Get
        End Property
        Public ReadOnly Property WorldBox As Box
            Get
                Return _BoxQ
            End Get
        End Property
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            r_width = info.GetDecimal("r_w")
            r_height = info.GetDecimal("r_h")
            _rectangle_visibility = CInt(info.GetValue("_rectangle_visibility", GetType(Integer)))

            'serialization
            rectangle = New vdRect(Nothing, New gPoint(), Convert.ToDouble(r_width), Convert.ToDouble(r_height), 0)
            rectangle.visibility = _rectangle_visibility
        End Sub
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("r_w", r_width)
            info.AddValue("r_h", r_height)
            info.AddValue("_rectangle_visibility", CInt(_rectangle_visibility))

        End Sub
        ''' <summary>
        ''' Starts as 0 wide and 1 high, which makes _label_pen_scale 0.
        ''' </summary>
        Public Sub New()
            _default_rectangle()
            _recreate()
        End Sub
        ''' <summary>
        ''' The vdRect is cloned, so the copy draws and resizes independently of the source.
        ''' </summary>
        Public Sub New(cp As Rectangle)
            MyBase.New(cp)
            r_width = cp.r_width
            r_height = cp.r_height
            If cp._r_rectangle IsNot Nothing Then
                _r_rectangle = cp._r_rectangle._clone()
            End If
            If cp.rectangle IsNot Nothing Then
                rectangle = CType(cp.rectangle.Clone(Nothing), vdRect)
            End If
            _rectangle_visibility = cp._rectangle_visibility
            'serialization
        End Sub
        Public Sub New(_w As Decimal, _h As Decimal)
            r_width = _w
            r_height = _h
            rectangle = New vdRect()
            _recreate()
        End Sub
        Private Sub _recreate()
            _rectangle()
        End Sub
        Public Overridable Sub _resize(u As UInteger)
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New Rectangle(Me)
        End Function

        Public Overrides Function DrawGrips(gp As gPoint) As Object()
            DrawGrips()
            Return {GripSelection.Element, Nothing}
        End Function
        Public Overrides Function _extent() As Double

            Return Height
        End Function
        Protected Sub _default_rectangle()
            rectangle = New vdRect
            r_width = 0
            r_height = 1

        End Sub
        ''' <summary>
        ''' Pushes the stored size into the vdRect and resets _label_pen_scale to the smaller side,
        ''' e.g. 10 by 4 gives 4.
        ''' </summary>
        Protected Sub _rectangle()
            rectangle.Width = Convert.ToDouble(r_width)
            rectangle.Height = Convert.ToDouble(r_height)
            _label_pen_scale = Convert.ToDouble(Math.Min(r_width, r_height))
        End Sub
        ''' <summary>
        ''' Setting either side recomputes _label_pen_scale from the smaller side, discarding any
        ''' factor that _scale_label multiplied in.
        ''' </summary>
        Public Property Width As Double
            Get
                Return rectangle.Width
            End Get
            Set(value As Double)
                rectangle.Width = value
                r_width = value
                _label_pen_scale = Convert.ToDouble(Math.Min(r_width, r_height))
            End Set
        End Property
        Public Property Height As Double
            Get
                Return rectangle.Height
            End Get
            Set(value As Double)
                rectangle.Height = value
                r_height = value
                _label_pen_scale = Convert.ToDouble(Math.Min(r_width, r_height))

            End Set
        End Property
        ''' <summary>
        ''' A quarter of the width, e.g. 8 gives 2.
        ''' </summary>
        Public Overrides Function _collapse_size() As Double
            Return Width / 4
        End Function
        ''' <summary>
        ''' Visibility and pen color are assigned after setDocumentDefaults, so the shape's own
        ''' values are the ones that remain. The rectangle is added before the base's entities.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
            rectangle.SetUnRegisterDocument(Document)
            rectangle.setDocumentDefaults()
            rectangle.visibility = _rectangle_visibility
            rectangle.PenColor = _pen_vdcolor
            entities.Add(rectangle)
            MyBase.FillShapeEntities(entities)
        End Sub

        ''' <summary>
        ''' The transformed rectangle comes first, followed by every entity the base Explode
        ''' returns.
        ''' </summary>
        Public Overrides Function Explode() As vdCollections.vdEntities

            Dim entities As New vdCollections.vdEntities()
            Dim r As vdRect
            r = CType(rectangle.Clone(Nothing), vdRect)
            r.Transformby(ECSMatrix)
            entities.Add(r)
            Dim lbls As vdCollections.vdEntities = MyBase.Explode()
            For Each it As vdPrimaries.vdFigure In lbls
                entities.Add(it)
            Next

            Return entities


        End Function

        ''' <summary>
        ''' _needs_outer_ecs runs first so _outer_ecs is ready for the combined transform. Only the
        ''' rectangle is returned, without labels.
        ''' </summary>
        Public Overrides Function ExplodeInternal() As vdCollections.vdEntities
            _needs_outer_ecs()

            Dim entities As New vdCollections.vdEntities()
            Dim r As vdRect
            r = CType(rectangle.Clone(Nothing), vdRect)
            r.Transformby(ECSMatrix * _outer_ecs)
            entities.Add(r)


            Return entities
        End Function

        Public Class _reduced_rectangle
            Public WidthValue As Double
            Public HeightValue As Double
            Public Position As gPoint
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Position is cloned, so the source must have a Position set.
            ''' </summary>
            Public Sub New(_r As _reduced_rectangle)
                WidthValue = _r.WidthValue
                HeightValue = _r.HeightValue
                Position = CType(_r.Position.Clone, gPoint)
            End Sub
            Public Function _clone() As _reduced_rectangle
                Return New _reduced_rectangle(Me)
            End Function
        End Class


    End Class
End Namespace
