' Builds a placeholder device from a named block in the active document. It is scaled once,
' uniformly, so the block width becomes standard_width divided by _default_extension_padding. When
' that scaling succeeds, _initial_scale swaps the nm delegate to _do_nothing. FillShapeEntities
' copies the shape's layer onto the insert and the first label, then calls nm, so further fills
' add no scaling. _calc_label_location and _move_calclabel map the second label's insertion point
' between local and drawing coordinates, using the inner-times-outer matrix and its inverse.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports MiviTro

Namespace VDFTypes
<Serializable>
Public Class Placeholder
    Inherits _PlaceHolder
    Implements ISerializable

    Private Const standard_width As Integer = 2

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Sub New(kind As String, label As String)
        _kind = kind
        _apply_label_one(label, True)
        ' The block is looked up by kind, not by label. The insert gets whatever FindName returns.
        _block = Functions._ActiveDoc.Blocks.FindName(_kind)
        _insert.Block = _block
    End Sub
    Public Sub New(cp As Placeholder)
        MyBase.New(cp)
    End Sub
    Public Overrides Function Clone() As BaseShape
        Return New Placeholder(Me)
    End Function

    Public Overrides Function _extent_q() As Double
        ' Example: a block 4 wide and 3 tall gives _scale 0.5, so the result is 1.5 /
        ' _default_extension_padding.
        Dim _scale As Double = standard_width / _insert.Block.BoundingBox.Width
        Return _insert.Block.BoundingBox.Height * _scale / _default_extension_padding
    End Function

    Protected Overrides Sub _initial_scale()
        ' With an empty bounding box nothing changes: nm and _scaled keep their values, so a later
        ' call can try again.
        If Not BoundingBox.IsEmpty Then
            Dim _block_height As Double = _insert.Block.BoundingBox.Height
            Dim _block_width As Double = _insert.Block.BoundingBox.Width

            ' Example: block width 4 with padding 2 gives 2 / 4 / 2 = 0.25 on x and y, so the
            ' aspect ratio is kept.
            Dim _scale = standard_width / _block_width / _default_extension_padding
            Dim m1 As New MiviTro.Geometry.Matrix
            m1.ScaleMatrix(_scale, _scale, 1)
            _insert.Transformby(m1)
            m1.Dispose()

            nm = AddressOf _do_nothing

            _scaled = True
        End If
    End Sub

    Public Overrides Function _grip_selection_type() As Primitives.GripSelection
        Return Primitives.GripSelection.Placeholder Or MyBase._grip_selection_type
    End Function

    Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
        MyBase.FillShapeEntities(entities)
        _insert.Layer = Layer
        _label_one.Layer = Layer
        ' After a successful _initial_scale this runs _do_nothing.
        nm()
    End Sub

    Public Overrides Function _calc_label_location() As Geometry.gPoint
        Dim local_matrix As Geometry.Matrix = _inner_ecs * _outer_ecs
        Dim p1 As Geometry.gPoint = _label_two.InsertionPoint.Clone
        Dim p2 As New Geometry.gPoint
        ' Carries the stored local insertion point into drawing coordinates; _move_calclabel does
        ' the inverse.
        local_matrix.TransformPt(p1, p2)
        Return p2
    End Function

    Public Overrides Sub _move_calclabel(_cursor_pos As Geometry.gPoint)
        ' The inverse of the same product is used, so a point set here comes back unchanged from
        ' _calc_label_location.
        Dim m1 As Geometry.Matrix = (_inner_ecs * _outer_ecs).GetInvertion
        Dim p1 As New Geometry.gPoint
        m1.TransformPt(_cursor_pos, p1)
        _label_two.InsertionPoint = p1
        _label_two.Update()
    End Sub
End Class
End Namespace
