Namespace Groups

    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>The group keeps the total on its source, which Displacement moves.</summary>
        Public Property Translation As MiviTro.Geometry.gPoint Implements Primitives.CircuitOM.Translation
            Get
                Return _source.Translation
            End Get
            Set(value As MiviTro.Geometry.gPoint)
                _source.Translation = value
            End Set
        End Property

    End Class

End Namespace
