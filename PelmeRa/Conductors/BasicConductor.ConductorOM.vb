' Implements the ConductorOM members VisibilityStatus and Origin privately, passing each straight
' to the conductor's own property. Reads and writes through the interface therefore see the same
' state as direct ones.
Namespace Conductors

    Partial Friend Class BasicConductor(Of TypeGraphic As {New, VDFTypes.BaseShape, Primitives.PolyOM})

        Private Property ConductorOM_VisibilityStatus As Integer Implements Primitives.ConductorOM.VisibilityStatus
            Get
                Return VisibilityStatus
            End Get
            Set(value As Integer)
                VisibilityStatus = value
            End Set
        End Property

        ''' <summary>
        ''' The optional _cond flag is passed on unchanged to Origin in both the getter and the
        ''' setter.
        ''' </summary>
        Private Property ConductorOM_Origin(Optional _cond As Boolean = False) As MiviTro.Geometry.gPoint Implements Primitives.ConductorOM.Origin
            Get
                Return Origin(_cond)
            End Get
            Set(value As MiviTro.Geometry.gPoint)
                Origin(_cond) = value
            End Set
        End Property

    End Class

End Namespace
