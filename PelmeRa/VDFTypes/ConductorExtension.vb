Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    ''' <summary>
    ''' A conductor stretched vertically to a set length. The parameterless constructor uses kind
    ''' "extension".
    ''' </summary>
    <Serializable()>
    Public Class ConductorExtension : Inherits Conductor
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New()
            Me.New("extension")
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(ext As Double)
            ' The whole default chain runs first, so _extent is assigned only after base
            ' construction has finished.
            Me.New
            _extent = ext
        End Sub
        Public Sub New(cp As ConductorExtension)
            MyBase.New(cp)
        End Sub
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        ''' <summary>
        ''' Stretches the insert on Y only, so the block height becomes _extent. For example, block
        ''' height 2 and _extent 5 give yscale 2.5. Nothing happens while the bounding box is empty.
        ''' A block height of 0 would make the scale non-finite.
        ''' </summary>
        Protected Overrides Sub _initial_scale()
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            If BoundingBox.IsEmpty = False Then ' bounding box is computet as vertical box 
                Dim m = New Matrix
                Dim yscale = _extent / _insert.Block.BoundingBox.Height
                m.ScaleMatrix(1, yscale, 1)
                _insert.Transformby(m)
                m.Dispose()
                ' Replacing nm after a successful scale makes later FillShapeEntities calls skip
                ' scaling, so the stretch is not compounded on every fill.
                nm = New _rescaler(AddressOf _do_nothing)
                _scaled = True
            End If
        End Sub
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Function _extent_q() As Double
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            ' Returns the stored length, not a measured one.
            Return _extent
        End Function
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Function Clone() As BaseShape
            Return New ConductorExtension(Me)
        End Function

        Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
            ' nm must run after the base fill, so the insert exists before it is scaled.
            nm()
        End Sub

        Public Overrides Function Explode() As MiviTro.Professional.vdCollections.vdEntities
            Dim exploded As vdEntities = New MiviTro.Professional.vdCollections.vdEntities
            exploded.SetUnRegisterDocument(Me.Document)
            Dim tmp = MyBase.Explode()
            For Each f As vdFigure In tmp
                exploded.Add(f)
            Next
            Return exploded
        End Function
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Sub _prepare_labels_for_transformation(_ecs_matrix As Matrix, Optional _self As Boolean = False)
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            MyBase._prepare_labels_for_transformation(_ecs_matrix, _self)
        End Sub

    End Class
End Namespace
