' Base device for placeholders that places labels around a box in drawing space. The sanitized
' functions move the target box and the label box out through the inner then outer matrices. They
' pick a placement function by orientation and call it. The result is mapped back through the
' inverted outer then inner matrices, giving a local insertion point. In this class both selectors
' set _plabel_two_insertion_point to _no_op. The second label is instead put at fixed positions by
' _preparations_label_two, which skips manual mode.
Imports System.Runtime.Serialization
Imports MiviTro

Namespace VDFTypes
<Serializable>
Public Class _PlaceHolder
    Inherits Device
    Implements ISerializable

    Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(cp As _PlaceHolder)
        MyBase.New(cp)
    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New _PlaceHolder(Me)
    End Function

    Public Overrides Sub DrawGrips()
        RootContainer._MouseOverFigure = Me
    End Sub

    Protected Overridable Function _label_one_insertion_point_sanitized(_b As Geometry.Box) As Geometry.gPoint
        Dim local_matrix = _inner_ecs() * _outer_ecs
        Dim _label_box As New Geometry.Box(_label_one.BoundingBox)

        Dim m1 As Geometry.Matrix = _inner_ecs.Clone
        Dim m2 As Geometry.Matrix = _outer_ecs.Clone
        ' Forward order is inner then outer; the inverse steps below undo them in reverse.
        _b.TransformBy(m1)
        _b.TransformBy(m2)
        _label_box.TransformBy(m1)
        _label_box.TransformBy(m2)

        ' The selector is refreshed just before use, so placement follows the current absolute
        ' orientation and reverse flag.
        _prepare_labels_for_orientation()

        ' _label_offset is passed through, but the placement functions in this class use only
        ' label_adjust.
        Dim _ref As Geometry.gPoint = _plabel_one_insertion_point(_label_box, _b, _label_offset, _label_adjust)

        m1 = m1.GetInvertion
        m2 = m2.GetInvertion

        Dim p1 As New Geometry.gPoint
        Dim p2 As New Geometry.gPoint

        ' Outer inverse first, then inner inverse, reversing the forward order.
        m2.TransformPt(_ref, p1)
        m1.TransformPt(p1, p2)

        Return p2
    End Function
    Protected Overrides Function _label_two_insertion_point_sanitized(_b As Geometry.Box) As Geometry.gPoint
        ' Without a second label the result is Nothing.
        If _label_two IsNot Nothing Then
            Dim local_matrix = _inner_ecs() * _outer_ecs

            Dim _label_box As New Geometry.Box(_label_two.BoundingBox)

            Dim m1 As Geometry.Matrix = _inner_ecs.Clone
            Dim m2 As Geometry.Matrix = _outer_ecs.Clone

            _b.TransformBy(m1)
            _b.TransformBy(m2)
            _label_box.TransformBy(m1)
            _label_box.TransformBy(m2)

            _prepare_labels_for_orientation()

            Dim _ref As Geometry.gPoint = _plabel_two_insertion_point(_label_box, _b, _label_offset, _label_adjust)

            m1 = m1.GetInvertion
            m2 = m2.GetInvertion

            Dim p1 As New Geometry.gPoint
            Dim p2 As New Geometry.gPoint

            m2.TransformPt(_ref, p1)
            m1.TransformPt(p1, p2)

            Return p2
        End If
        Return Nothing
    End Function

    Protected Shared Function _label_one_insertion_point_placeholder_bottom(_label_box As Geometry.Box, box As Geometry.Box, _label_offset As Double, label_adjust As Double) As Geometry.gPoint
        ' Centred horizontally, below the box by label height plus adjust. Example: box x 0..4
        ' with min y 0, label 2 wide and 1 tall, adjust 0.5 gives (1, -1.5).
        Return New Geometry.gPoint(-_label_box.Width / 2 + box.MidPoint.x, -(_label_box.Height + label_adjust) + box.Min.y, 0)
    End Function
    Protected Shared Function _label_one_insertion_point_placeholder_top(_label_box As Geometry.Box, box As Geometry.Box, _label_offset As Double, label_adjust As Double) As Geometry.gPoint
        ' Same x as bottom, y = Max.y + adjust. With box max y 3 the example gives (1, 3.5).
        Return New Geometry.gPoint(-_label_box.Width / 2 + box.MidPoint.x, +box.Max.y + label_adjust, 0)
    End Function
    Protected Shared Function _label_one_insertion_point_placeholder_left(_label_box As Geometry.Box, box As Geometry.Box, _label_offset As Double, label_adjust As Double) As Geometry.gPoint
        ' Left of the box by label width plus adjust, y half a label height above the middle.
        ' Example: box 0..4 by 0..2, label 2 by 1, adjust 0.5 gives (-2.5, 1.5).
        Return New Geometry.gPoint(-(_label_box.Width + label_adjust) + box.Min.x, box.MidPoint.y + _label_box.Height / 2, 0)
    End Function
    Protected Shared Function _label_one_insertion_point_placeholder_right(_label_box As Geometry.Box, box As Geometry.Box, _label_offset As Double, label_adjust As Double) As Geometry.gPoint
        Return New Geometry.gPoint(label_adjust + box.Max.x, box.MidPoint.y + _label_box.Height / 2, 0)
    End Function
    Protected Shared Function _label_one_insertion_point_placeholder_left_reverse(_label_box As Geometry.Box, box As Geometry.Box, _label_offset As Double, label_adjust As Double) As Geometry.gPoint
        ' The reverse variants subtract half the label height instead, one label height lower. The
        ' example gives (-2.5, 0.5).
        Return New Geometry.gPoint(-(_label_box.Width + label_adjust) + box.Min.x, box.MidPoint.y - _label_box.Height / 2, 0)
    End Function
    Protected Shared Function _label_one_insertion_point_placeholder_right_reverse(_label_box As Geometry.Box, box As Geometry.Box, _label_offset As Double, label_adjust As Double) As Geometry.gPoint
        Return New Geometry.gPoint(label_adjust + box.Max.x, box.MidPoint.y - _label_box.Height / 2, 0)
    End Function
    Public Overrides Sub _prepare_labels_for_orientation()
        _plabel_two_insertion_point = AddressOf _no_op
        ' Bottom and Top ignore _reverse_label_orientation. Any other type keeps the previous
        ' first-label delegate.
        Select Case _absolute_orientation.GetType
            Case GetType(Layouts.Algo.Bottom)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_bottom
            Case GetType(Layouts.Algo.Top)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_top
            Case GetType(Layouts.Algo.Left)
                If _reverse_label_orientation Then
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_left_reverse
                Else
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_left
                End If
            Case GetType(Layouts.Algo.Right)
                If _reverse_label_orientation Then
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_right_reverse
                Else
                    _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_right
                End If
        End Select
    End Sub

    Protected Overrides Sub _obtain_label_insertion_points_from_orientation(_r As Layouts.Algo.Relative)
        _plabel_two_insertion_point = AddressOf _no_op
        ' This relative selector never picks the reversed variants.
        Select Case _r.GetType
            Case GetType(Layouts.Algo.Bottom)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_bottom
            Case GetType(Layouts.Algo.Top)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_top
            Case GetType(Layouts.Algo.Left)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_left
            Case GetType(Layouts.Algo.Right)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_placeholder_right
        End Select
    End Sub

    Protected Overrides Function _label_two_follows_drawing() As Boolean
        Return False
    End Function

    Public Overrides Sub _preparations_label_two()
        ' In manual mode the second label keeps its insertion point.
        If _label_two IsNot Nothing AndAlso LabelTwoManualMode = False Then
            ' The point starts at the origin, so each case sets an absolute position, not a shift
            ' from the current one. Example: Top with label height 0.4 gives y = -0.5. An
            ' orientation type outside the four cases puts the label at the origin.
            Dim _new_insertion_point As New Geometry.gPoint
            Dim _lb As Geometry.Box = _label_two.BoundingBox
            Select Case _absolute_orientation.GetType
                Case GetType(Layouts.Algo.Bottom)
                    _new_insertion_point.x += _default_extension_padding
                    _new_insertion_point.y += 0.15
                Case GetType(Layouts.Algo.Top)
                    _new_insertion_point.x += _default_extension_padding
                    _new_insertion_point.y -= 0.1 + _lb.Height
                Case GetType(Layouts.Algo.Left)
                    _new_insertion_point.x += 1
                    _new_insertion_point.y -= 5.0#
                Case GetType(Layouts.Algo.Right)
                    _new_insertion_point.x += 1
                    _new_insertion_point.y -= 1.0#
            End Select

            _label_two.InsertionPoint = _new_insertion_point
            _label_two.Update()
        End If
    End Sub

    Public Delegate Sub _rescaler()
End Class
End Namespace
