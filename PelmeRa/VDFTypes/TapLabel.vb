' TapLabel is a LabelRectangle that shows one label centred on its rectangle. When the orientation
' is set, the second label's insertion point is switched to a no-op and the first label gets a
' placement routine. Bottom and Top share one routine, and Left and Right share the other.
' Placement measures the label's bounding box and shifts the label so its midpoint meets the
' rectangle's midpoint. Exploding yields only the rectangle's outline, moved into outer
' coordinates.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Namespace VDFTypes
    <Serializable>
    Public Class TapLabel
        Inherits LabelRectangle
        Implements System.Runtime.Serialization.ISerializable


        ''' <summary>
        ''' Stores nothing beyond the base data; the info/context constructor below restores through
        ''' the base to match.
        ''' </summary>
        Public Overloads Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Sub New()
            MyBase.New()
        End Sub
        Sub New(_w As Decimal, _h As Decimal)
            MyBase.New(_w, _h)
        End Sub

        Public Sub New(cp As TapLabel)
            MyBase.New(cp)
        End Sub

        ''' <summary>
        ''' Uses the copy constructor so the clone keeps its TapLabel type.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New TapLabel(Me)
        End Function

        ''' <summary>
        ''' Centred on x, raised by half the label height; for example a box midpoint of (5,5) and a
        ''' label height of 2 give (5,6,0).
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_w_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.MidPoint.x, box.MidPoint.y + _label_box.Height / 2.0#, 0.0)
        End Function

        ''' <summary>
        ''' Centred on y, shifted left by half the label width; for example a box midpoint of (5,5)
        ''' and a label width of 4 give (3,5,0).
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_w_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.MidPoint.x - _label_box.Width / 2.0#, box.MidPoint.y, 0.0)
        End Function

        ''' <summary>
        ''' Does nothing while no orientation is set, and an orientation type not listed leaves the
        ''' first-label delegate as it was.
        ''' </summary>
        Public Overrides Sub _prepare_labels_for_orientation()
            If _absolute_orientation Is Nothing Then Exit Sub
            _plabel_two_insertion_point = AddressOf _no_op
            Select Case _absolute_orientation.GetType()
                Case GetType(PelmeRa.Layouts.Algo.Bottom)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_w_bottom
                Case GetType(PelmeRa.Layouts.Algo.Top)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_w_bottom
                Case GetType(PelmeRa.Layouts.Algo.Left)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_w_left
                Case GetType(PelmeRa.Layouts.Algo.Right)
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_w_left
            End Select
        End Sub

        ''' <summary>
        ''' The label is updated before its bounding box is read, so the size reflects the current
        ''' text. The shift is the rectangle midpoint minus the label midpoint: a rectangle midpoint
        ''' of (10,10) and a label midpoint of (8,11) move the label by (2,-1). The label is then
        ''' updated again, and the shape after it.
        ''' </summary>
        Public Overrides Sub _label_insertion_points()
            If _label_one Is Nothing OrElse rectangle Is Nothing Then Exit Sub
            _label_one.Update()
            Dim label_box As MiviTro.Geometry.Box = _label_one.BoundingBox
            Dim _translation As gPoint = rectangle.BoundingBox.MidPoint - label_box.MidPoint
            _label_one.InsertionPoint += _translation
            _label_one.Update()
            Update()
        End Sub

        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)


        End Sub

        Public Overrides Function Explode() As vdEntities
            Return MyBase.Explode()
        End Function
        Public Overrides Function ExplodeInternal() As vdEntities
            ' The outer ECS must be ready before the transform below reads it.
            _needs_outer_ecs()
            Dim _entities As New vdEntities
            Dim edge As vdRect

            ' The rectangle is cloned so that transforming the edge leaves the shape's own
            ' rectangle untouched; the label text is not part of the result.
            edge = rectangle.Clone(Nothing)
            edge.Transformby(ECSMatrix * _outer_ecs)
            _entities.Add(edge)
            Return _entities
        End Function

        Public Overrides Sub _mirror_labels(_other_shape As BaseShape)
            MyBase._mirror_labels(_other_shape)
        End Sub
    End Class


End Namespace
