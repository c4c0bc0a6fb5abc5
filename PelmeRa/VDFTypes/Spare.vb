' Spare device, "conductorext" by default, shrunk to standard_height. Receiver layout, contact
' repositioning, clicks, hover and phase change are empty overrides, so it mostly shows labels.
' When the bounding box is not empty, _initial_scale scales the block and sets nm to _do_nothing.
' FillShapeEntities calls nm after each base fill. The first label is placed with FinalCircuit's
' insertion functions. SetCalcLabel shows, hides or recolours the second label after an undo
' check.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions

Namespace VDFTypes
<Serializable>
Public Class Spare
    Inherits Device
    Implements ISerializable

    Private Const standard_height As Double = 0.0001

    Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(kind As String)
        MyBase.New(kind)
    End Sub

    Public Sub New(cp As Spare)
        MyBase.New(cp)
    End Sub

    Public Overrides Function Clone() As BaseShape
        Return New Spare(Me)
    End Function

    Public Sub New()
        Me.New("conductorext")
    End Sub

    Public Overrides Sub _layout_dependents_receiver(_r As Layouts.Algo.Relative)
        'NoSet
    End Sub

    Public Overrides Sub _reposition_contact_devices()
    End Sub
    Protected Overrides Sub _initial_scale()
        Dim _height As Double = standard_height

        If Not BoundingBox.IsEmpty Then
            Dim _block_height As Double = _insert.Block.BoundingBox.Height
            Dim _block_width As Double = _insert.Block.BoundingBox.Width

            ' Uniform factor from height. Example: a block 2 tall gets 0.00005 on both axes,
            ' keeping the aspect ratio.
            Dim y1 = _height / _block_height
            Dim m1 As New MiviTro.Geometry.Matrix
            m1.ScaleMatrix(y1, y1, 1)
            _insert.Transformby(m1)
            m1.Dispose()

            nm = AddressOf _do_nothing

            _scaled = True
        End If
    End Sub
    Public Overrides Function _extent_q() As Double
        Return standard_height
    End Function

    Public Overrides Function ActiveFigureForLabelHeight() As BaseShape
        Return Nothing
    End Function

    Public Overrides Sub _prepare_labels_for_orientation()
        _plabel_two_insertion_point = AddressOf _no_op
        ' Uses the absolute orientation, with the matching FinalCircuit function for each side.
        Select Case _absolute_orientation.GetType
            Case GetType(Layouts.Algo.Bottom)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_bottom
            Case GetType(Layouts.Algo.Top)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_top
            Case GetType(Layouts.Algo.Left)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_left
            Case GetType(Layouts.Algo.Right)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_right
        End Select
    End Sub
    Protected Overrides Sub _obtain_label_insertion_points_from_orientation(_r As Layouts.Algo.Relative)
        _plabel_two_insertion_point = AddressOf _no_op
        ' For a relative orientation, Left reuses the bottom function and Right the top function,
        ' unlike _prepare_labels_for_orientation.
        Select Case _r.GetType
            Case GetType(Layouts.Algo.Bottom)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_bottom
            Case GetType(Layouts.Algo.Top)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_top
            Case GetType(Layouts.Algo.Left)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_bottom
            Case GetType(Layouts.Algo.Right)
                _plabel_one_insertion_point = AddressOf FinalCircuit._label_one_insertion_point_fc_top
        End Select
    End Sub
    Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
        MyBase.FillShapeEntities(entities)
        nm()
    End Sub

    Public Overrides Sub RaiseClicked(gp As MiviTro.Geometry.gPoint, _click As Primitives.Click)
    End Sub

    Public Overrides Sub RaiseHovered(gp As MiviTro.Geometry.gPoint)
    End Sub
    Public Overridable Sub _change_phase(_node As element)
    End Sub
    Public Sub SetCalcLabel(label As String, visibility As MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum, color As Color)
        ' _check_undo runs before any change to the label.
        _check_undo()
        ' Hiding only changes the visibility of an existing second label; its text and colour
        ' stay.
        If visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then
            If _label_two IsNot Nothing Then
                _label_two.visibility = visibility
            End If
        Else
            ' A transparent colour is still stored here, but it is not applied to the pen below.
            _label_two_pen_color = color
            ' The orientation flag and the label text are set before visibility and pen colour.
            LabelTwoOrientationReversed = True
            _apply_label_two(label, True)
            _label_two.visibility = visibility
            If Not color = Color.Transparent Then _label_two.PenColor.SystemColor = color
        End If
    End Sub

End Class
End Namespace
