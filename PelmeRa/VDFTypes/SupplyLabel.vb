' SupplyLabel is a LabelRectangle whose surrounding rectangle is made invisible by its
' parameterless, copy and size constructors, so only the label shows. For all four absolute
' orientations, the first label uses the bottom placement: centred horizontally and raised half a
' label height above the box midpoint. The second label is disabled. Serialization adds nothing
' beyond the base.
Imports System.Runtime.Serialization

Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry

Namespace VDFTypes
<Serializable()>
Public Class SupplyLabel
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

        ' Visibility is set before _Defaults runs.
        _rectangle_visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
        _Defaults()

    End Sub

    Public Sub New(cp As SupplyLabel)
        MyBase.New(cp)

        ' The rectangle is hidden again whatever the copied label's visibility was.
        _rectangle_visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible

    End Sub

    Public Sub New(_w As Decimal, _h As Decimal)
        MyBase.New(_w, _h)

        _rectangle_visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible

    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New SupplyLabel(Me)

    End Function

    ''' <summary>
    ''' The offset and adjust arguments are ignored. For example, a box midpoint of (3, 4) and a
    ''' label height of 1 give (3, 4.5, 0).
    ''' </summary>
    Protected Shared Shadows Function _label_one_insertion_point_w_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
        Return New gPoint(box.MidPoint.x, box.MidPoint.y + _label_box.Height / 2, 0)

    End Function

    Protected Shared Shadows Function _label_one_insertion_point_w_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
        Return New gPoint(box.MidPoint.x - _label_box.Width / 2, box.MidPoint.y, 0)

    End Function

    ''' <summary>
    ''' Without an absolute orientation, the delegates stay as the base set them.
    ''' </summary>
    Public Overrides Sub _prepare_labels_for_orientation()
        If _absolute_orientation IsNot Nothing Then
            _plabel_two_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _no_op)

            Dim _type = _absolute_orientation.GetType()
            ' Matching is on the exact runtime type, so any other orientation type leaves the
            ' first label delegate unchanged.
            Select Case _type

                Case GetType(Layouts.Algo.Bottom)
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_bottom)
                Case GetType(Layouts.Algo.Top)
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_bottom)
                Case GetType(Layouts.Algo.Left)
                    ' Left and Right also take the bottom placement, so the label sits above the
                    ' midpoint rather than beside it.
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_bottom)
                Case GetType(Layouts.Algo.Right)
                    _plabel_one_insertion_point = New Func(Of Box, Box, Double, Double, MiviTro.Geometry.gPoint)(AddressOf _label_one_insertion_point_w_bottom)
            End Select
        End If
    End Sub

End Class
End Namespace
