' Protective device, "Fuse" by default, taken from a block of the active document and scaled
' lazily so the block height becomes standard_height. _prescaler holds the pending step.
' _put_scale points it at _scale_device, which sets _device_scaled and switches _prescaler to
' _do_nothing once the bounding box is not empty. FillShapeEntities calls _prescaler after the
' base fill. _device_scaled is serialized and copied on clone, so restored or copied devices are
' not scaled a second time. Price reads the block's "Price" property and caches it in Properties.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon

Namespace VDFTypes
<Serializable>
Public Class ProtectiveDevice
    Inherits Device
    Implements ISerializable

    Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
        ' Assigned first so the delegate is set on every path below.
        _prescaler = AddressOf _do_nothing
        ' When BetaVersionOldOpening is set, the stored flag is not read. _device_scaled stays
        ' False, so scaling is queued again.
        If Not Functions.BetaVersionOldOpening Then
            _device_scaled = info.GetValue("_device_scaled", GetType(Boolean))
        End If
        If _device_scaled Then
            _prescaler = AddressOf _do_nothing
        Else
            _put_scale()
        End If
    End Sub
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("_device_scaled", _device_scaled)
    End Sub
    Public Sub New(kind As String)
        _kind = kind
        _block = Functions._ActiveDoc.Blocks.FindName(_kind)
        _insert.Block = _block

        ' The label comes from the block's "Name" property. It stays an empty string when the
        ' block or the property is missing.
        Dim label = ""
        If _block IsNot Nothing Then
            Dim p = _block.XProperties.FindName("Name")
            If p IsNot Nothing Then label = p.PropValue
        End If
        _apply_label_one(label, True)
        _put_scale()
    End Sub
    Public Sub New(cp As ProtectiveDevice)
        MyBase.New(cp)
        ' The flag is copied so a clone of a scaled device is not scaled again.
        _device_scaled = cp._device_scaled
        If _device_scaled Then
            _prescaler = AddressOf _do_nothing
        Else
            _put_scale()
        End If
    End Sub
    Protected _prescaler As _rescaler
    Protected _device_scaled As Boolean
    Public Overrides Function Clone() As BaseShape
        Return New ProtectiveDevice(Me)
    End Function
    Public Sub New()
        ' Me.New("Fuse") already queues scaling; the following _put_scale assigns the same
        ' delegate again.
        Me.New("Fuse")
        _put_scale()
    End Sub
    Private Const standard_height As Double = 2.5
    Public Property Price As Double
        Get
            ' Returns 0 when there is no block or the block has no "Price" property.
            If _block Is Nothing Then Return 0.0#
            Dim _price_attribute = _block.XProperties.FindName("Price")
            If _price_attribute IsNot Nothing Then
                ' The first read copies the block value into Properties. Later reads return that
                ' cached value, so a Set or an earlier read wins over later changes to the block.
                If Properties.ContainsKey("Price") = False Then Properties.Add("Price", _block.XProperties.FindName("Price").PropValue)
                Return Properties("Price")
            End If
            Return 0.0#
        End Get
        Set(value As Double)
            ' The value is dropped unless the block has a "Price" property.
            If _block Is Nothing Then Return
            Dim _price_attribute = _block.XProperties.FindName("Price")
            If _price_attribute IsNot Nothing Then
                If Properties.ContainsKey("Price") = False Then
                    Properties.Add("Price", value)
                Else
                    Properties("Price") = value
                End If
            End If
        End Set
    End Property
    Protected Sub _scale_device()
        If Not BoundingBox.IsEmpty Then
            Dim _height As Double = _insert.Block.BoundingBox.Height
            Dim _width As Double = _insert.Block.BoundingBox.Width

            ' The factor comes from height only and is applied to x and y. Example: a block 5 tall
            ' gives 0.5 on both axes, so the aspect ratio is kept.
            Dim y1 = standard_height / _height
            Dim m1 As New MiviTro.Geometry.Matrix
            m1.ScaleMatrix(y1, y1, 1)
            _insert.Transformby(m1)
            m1.Dispose()

            _set_exent(standard_height)

            _device_scaled = True

            _prescaler = AddressOf _do_nothing

            ' Runs after the transform, so block labels are read from the scaled insert.
            _get_block_labels()
        End If
    End Sub

    Protected Overridable Sub _put_scale()
        _prescaler = AddressOf _scale_device
    End Sub
    Public Overrides Function _extent_q() As Double
        Return standard_height
    End Function

    Public Overrides Sub DrawGrips()
        RootContainer._MouseOverFigure = Me
    End Sub
    Protected Overrides Sub _obtain_label_insertion_points_from_orientation(_r As Layouts.Algo.Relative)
        ' Only the first label gets a placement; the second label uses _no_op. Top reuses the
        ' bottom placement. Any other orientation type leaves the first delegate unchanged.
        _plabel_two_insertion_point = AddressOf _no_op
        Select Case _r.GetType
            Case GetType(Layouts.Algo.Bottom)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_bottom
            Case GetType(Layouts.Algo.Top)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_bottom
            Case GetType(Layouts.Algo.Left)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_left
            Case GetType(Layouts.Algo.Right)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_right
        End Select
    End Sub
    Public Overrides Sub _layout_dependents_figure(_r As Layouts.Algo.Relative)
        MyBase._layout_dependents_figure(_r)
    End Sub
    Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
        MyBase.FillShapeEntities(entities)
        ' Runs the pending scale after the base fill; once scaled this does nothing.
        _prescaler()
    End Sub

    Public Overrides Function _grip_selection_type() As Primitives.GripSelection
        Return Primitives.GripSelection.ProtectiveDevice Or MyBase._grip_selection_type
    End Function

    Public Delegate Sub _rescaler()

End Class
End Namespace
