' Surge protective device, "surge" by default: a Spare whose _initial_scale stretches the block
' non-uniformly to standard_width by standard_height. Unlike Spare, it answers clicks: it draws
' grips and raises a click carrying its grip selection flags.
Imports System.Runtime.Serialization

Namespace VDFTypes
<Serializable>
Public Class SPD
    Inherits Spare
    Implements ISerializable

    Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    Private Const standard_height As Integer = 3
    Private Const standard_width As Integer = 1
    Public Sub New(kind As String)
        MyBase.New(kind)
    End Sub
    Public Sub New(cp As SPD)
        MyBase.New(cp)
    End Sub
    Public Overrides Function Clone() As BaseShape
        Return New SPD(Me)
    End Function

    Public Sub New()
        Me.New("surge")
    End Sub
    Protected Overrides Sub _initial_scale()
        Dim _height As Double = standard_height
        Dim _width As Double = standard_width

        If Not BoundingBox.IsEmpty Then
            Dim _block_height As Double = _insert.Block.BoundingBox.Height
            Dim _block_width As Double = _insert.Block.BoundingBox.Width

            ' Separate factors per axis. Example: a 2 by 2 block gets x1 0.5 and y1 1.5, so the
            ' aspect ratio is not kept.
            Dim y1 = _height / _block_height
            Dim x1 = _width / _block_width
            Dim m1 As New MiviTro.Geometry.Matrix
            m1.ScaleMatrix(x1, y1, 1)
            _insert.Transformby(m1)
            m1.Dispose()

            ' Once scaled, later nm calls from the inherited FillShapeEntities do nothing.
            nm = AddressOf _do_nothing

            _scaled = True
        End If
    End Sub
    Public Overrides Function _extent_q() As Double
        Return standard_height
    End Function

    Public Overrides Sub RaiseClicked(gp As MiviTro.Geometry.gPoint, _click As Primitives.Click)
        ' Replaces Spare's empty handler. gp is not used.
        DrawGrips()
        _RaiseClicked(_click, {_grip_selection_type()}, Nothing)
    End Sub

    Public Overrides Function _grip_selection_type() As Primitives.GripSelection
        ' Reports the CPD flag together with the base flags.
        Return Primitives.GripSelection.CPD Or MyBase._grip_selection_type
    End Function
End Class
End Namespace
