
Namespace VDFTypes

    Partial Public Class ExtensionFeeder

        ''' <summary>The feeder's bounding box in world coordinates: its own box within its own and outer ECS.</summary>
        Public ReadOnly Property WorldBox As MiviTro.Geometry.Box
            Get
                _needs_outer_ecs()
                Dim b As MiviTro.Geometry.Box = _bounding_box()
                b.TransformBy(ECSMatrix * _outer_ecs)
                Return b
            End Get
        End Property

    End Class

End Namespace
