Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    ''' <summary>
    ''' A device stretched horizontally to a set width. The parameterless constructor uses kind
    ''' "bridge".
    ''' </summary>
    <Serializable()>
    Public Class Bridge : Inherits Device
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New()
            Me.New("bridge")
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(ext As Double)
            Me.New()
            _extent = ext
        End Sub
        Public Sub New(cp As Bridge)
            MyBase.New(cp)
        End Sub
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Protected Overrides Sub _initial_scale()
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            ' Stretches the insert on X only, so the block width becomes _extent. For example,
            ' block width 4 and _extent 2 give xscale 0.5. Nothing happens while the bounding box
            ' is empty.
            If BoundingBox.IsEmpty = False Then ' bounding box is computet as horizontal box 
                Dim m = New Matrix
                Dim xscale = _extent / _insert.Block.BoundingBox.Width
                m.ScaleMatrix(xscale, 1, 1)
                _insert.Transformby(m)
                m.Dispose()
                ' After this, later fills skip scaling, so the X stretch is applied only once.
                nm = New _rescaler(AddressOf _do_nothing)
                _scaled = True
            End If
        End Sub
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Function _extent_q() As Double
            ' Reports the block height scaled by the X factor. With width 4, height 1 and _extent
            ' 2 this returns 0.5. A block width of 0 makes this non-finite. A reduced bridge (a copy
            ' not drawn yet) has no insert: its own block serves, and without one the base extent.
            Dim _b As vdBlock = If(_insert IsNot Nothing AndAlso _insert.Block IsNot Nothing, _insert.Block, _block)
            If _b Is Nothing Then Return MyBase._extent_q()
            Dim xscale = _extent / _b.BoundingBox.Width
            Return _b.BoundingBox.Height * xscale
        End Function
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Function Clone() As BaseShape
            Return New Bridge(Me)
        End Function
        Public Overrides Function _grip_selection_type() As Primitives.GripSelection
            Return Primitives.GripSelection.Bridge Or MyBase._grip_selection_type
        End Function
        Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
            ' Runs after the base fill so the insert exists before it is scaled.
            nm()
        End Sub
        Public Overrides Function Explode() As MiviTro.Professional.vdCollections.vdEntities
            Dim exploded As vdEntities = New MiviTro.Professional.vdCollections.vdEntities
            exploded.SetUnRegisterDocument(Me.Document)
            Dim tmp = MyBase.Explode()
            For Each f As vdFigure In tmp
                ' Drops only parts that are at most 0.001 in both width and height. A line with
                ' any real length on either axis is kept.
                If f.BoundingBox.Width > 0.001 OrElse f.BoundingBox.Height > 0.001 Then
                    exploded.Add(f)
                End If
            Next
            Return exploded
        End Function
    End Class
End Namespace
