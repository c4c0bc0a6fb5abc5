' DBLabel is a LabelRectangle that centres its first label on the shape's box and disables the
' second label. For Bottom and Top orientations, the label point is raised half a label height
' above the box midpoint. For Left and Right, it is moved half a label width left of the midpoint.
' Serialization and copying add no state of their own and forward to LabelRectangle.
Imports System.Runtime.Serialization

Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry

Namespace VDFTypes
<Serializable()>
Public Class DBLabel
    Inherits VDFTypes.LabelRectangle
    Implements ISerializable

#Region "Serialization"
    Public Shadows Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)

    End Sub

    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

    End Sub
#End Region


    Public Sub New()
        MyBase.New()

        _Defaults()

    End Sub

    ''' <summary>
    ''' Copying does not call _Defaults, so every setting comes from the copied label through the
    ''' base constructor.
    ''' </summary>
    Public Sub New(cp As DBLabel)
        MyBase.New(cp)

    End Sub

    Public Sub New(_w As Decimal, _h As Decimal)
        MyBase.New(_w, _h)

    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New DBLabel(Me)

    End Function

    ''' <summary>
    ''' Only the two boxes are used; the offset and adjust arguments are there to match the delegate
    ''' signature. For example, a box midpoint of (10, 5) and a label height of 2 give (10, 6, 0).
    ''' </summary>
    Protected Shared Shadows Function _label_one_insertion_point_w_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
        Return New gPoint(box.MidPoint.x, box.MidPoint.y + _label_box.Height / 2, 0)

    End Function

    ''' <summary>
    ''' For example, a box midpoint of (10, 5) and a label width of 4 give (8, 5, 0).
    ''' </summary>
    Protected Shared Shadows Function _label_one_insertion_point_w_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
        Return New gPoint(box.MidPoint.x - _label_box.Width / 2, box.MidPoint.y, 0)

    End Function

    ''' <summary>
    ''' Nothing changes when no absolute orientation is set, so the delegates keep whatever the base
    ''' assigned.
    ''' </summary>
    Public Overrides Sub _prepare_labels_for_orientation()
        If _absolute_orientation IsNot Nothing Then
            ' The second label point goes to _no_op for every orientation, not just the four
            ' matched below.
            _plabel_two_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _no_op)

            Dim _type = _absolute_orientation.GetType()
            ' Matching is on the exact runtime type, so a subclass of these orientation types
            ' falls through and leaves the first label delegate unchanged.
            Select Case _type

                Case GetType(Layouts.Algo.Bottom)
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_bottom)
                Case GetType(Layouts.Algo.Top)
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_bottom)
                Case GetType(Layouts.Algo.Left)
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_left)
                Case GetType(Layouts.Algo.Right)
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_left)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Forwards both ways to the base Origin without adding behaviour.
    ''' </summary>
    Public Overrides Property Origin As gPoint
        Get
            Return MyBase.Origin
        End Get
        Set(value As gPoint)
            MyBase.Origin = value

        End Set
    End Property
End Class
End Namespace
