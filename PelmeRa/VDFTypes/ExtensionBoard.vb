' Extension feeder variant that changes only label placement and label height scaling.
' Serialization and copying defer entirely to ExtensionFeeder, and Clone keeps the concrete type
' by calling the copy constructor.
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports PelmeRa.Layouts
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace VDFTypes
    <Serializable>
    Public Class ExtensionBoard
        Inherits ExtensionFeeder
        Implements ISerializable

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(
                       ByVal info As SerializationInfo,
                       ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(cp As ExtensionBoard)
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As ExtensionBoard, placeholder As Object)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New ExtensionBoard(Me)
        End Function

        ''' <summary>
        ''' Returns the offset that moves the label box just outside the insert box and centres it
        ''' on the other axis. For Bottom, an insert Max.y of 10, label height 2 and label Min.y 0
        ''' give y = 11. That puts the label's lower edge one half-height above the box.
        ''' </summary>
        Protected Overrides Function _label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint
            Dim r As New gPoint
            Select Case _orientation.GetType()
                Case GetType(Layouts.Algo.Bottom)
                    r.y = _insert_box.Max.y + _label_box.Height / 2 - _label_box.Min.y
                    r.x = _insert_box.MidPoint.x - _label_box.MidPoint.x
                Case GetType(Layouts.Algo.Top)
                    r.y = _insert_box.Min.y - _label_box.Height / 2 - _label_box.Max.y
                    r.x = _insert_box.MidPoint.x - _label_box.MidPoint.x
                Case GetType(Layouts.Algo.Right)
                    r.x = _insert_box.Min.x - _label_box.Width / 2 - _label_box.Max.x
                    r.y = _insert_box.MidPoint.y - _label_box.MidPoint.y
                Case GetType(Layouts.Algo.Left)
                    r.x = _insert_box.Max.x + _label_box.Width / 2 - _label_box.Min.x
                    r.y = _insert_box.MidPoint.y - _label_box.MidPoint.y
            End Select
            Return r
        End Function

        ''' <summary>
        ''' Uses the base's alternate insertion-point routine instead of its default one.
        ''' </summary>
        Protected Overrides Sub _label_rectangle_insertion_point()
            MyBase._label_rectangle_insertion_point_alt_internal()
        End Sub

        ''' <summary>
        ''' Always returns 1, whatever the box height.
        ''' </summary>
        Protected Overrides Function _height_scale_factor(_height_of_box As Double) As Double
            Return 1
        End Function

    End Class
End Namespace
