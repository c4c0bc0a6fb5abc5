Imports System.Runtime.Serialization
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    ''' <summary>
    ''' A placeholder device stretched vertically to a set length. The parameterless constructor
    ''' uses kind "conductorext".
    ''' </summary>
    <Serializable()>
    Public Class EmptyDevice : Inherits Device
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Sub _layout_dependents_figure(_r As Layouts.Algo.Relative)
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            MyBase._layout_dependents_figure(_r)
        End Sub
        ''' <summary>
        ''' Declared Shadows, not Overrides, so this method runs only when it is called through an
        ''' EmptyDevice reference. Either way it adds nothing beyond the base.
        ''' </summary>
        Public Shadows Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New()
            Me.New("conductorext")
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(ext As Double)
            Me.New()
            ' Assigned after the full default chain has finished.
            _extent = ext
        End Sub
        Public Sub New(cp As EmptyDevice)
            MyBase.New(cp)
        End Sub
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Protected Overrides Sub _initial_scale()
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            ' Stretches the insert on Y only, so the block height becomes _extent. For example,
            ' block height 2 and _extent 3 give yscale 1.5.
            If BoundingBox.IsEmpty = False Then ' bounding box is computet as vertical box 
                Dim m = New Matrix
                Dim yscale = _extent / _insert.Block.BoundingBox.Height
                m.ScaleMatrix(1, yscale, 1)
                _insert.Transformby(m)
                m.Dispose()
                ' After this, later fills skip scaling, so the Y stretch is not compounded.
                nm = New _rescaler(AddressOf _do_nothing)
                _scaled = True
            End If
        End Sub
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Function _extent_q() As Double
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
            Return _extent
        End Function
#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Function Clone() As BaseShape
            Return New EmptyDevice(Me)
        End Function

        Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
            ' Runs after the base fill so the insert exists before it is scaled.
            nm()
        End Sub

        ''' <summary>
        ''' Unlike Bridge, this keeps every exploded part, including degenerate ones.
        ''' </summary>
        Public Overrides Function Explode() As MiviTro.Professional.vdCollections.vdEntities
            Dim exploded As vdEntities = New MiviTro.Professional.vdCollections.vdEntities
            exploded.SetUnRegisterDocument(Me.Document)
            Dim tmp = MyBase.Explode()
            For Each f As vdFigure In tmp
                exploded.Add(f)
            Next
            Return exploded
        End Function

        Public Overrides Function _grip_selection_type() As GripSelection
            Return GripSelection.EmptyDevice Or MyBase._grip_selection_type()
        End Function

    End Class

End Namespace
