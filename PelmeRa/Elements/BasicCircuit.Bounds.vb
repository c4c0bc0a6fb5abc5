' Gives interface callers the circuit's conductor bounding box and visibility status by passing
' reads and writes straight to the class's own BoundingBoxForConductors and VisibilityStatus, with
' no undo recording or checks added.
Namespace Elements

Partial Public Class BasicCircuit(Of TypeGraphic As {VDFTypes.BaseShape, New}, TypeGraphicConductor As {VDFTypes.BaseShape, Primitives.PolyOM, New})

    Private Property CircuitOM_BoundingBoxForConductors As MiviTro.Geometry.Box Implements Primitives.CircuitOM.BoundingBoxForConductors
        Get
            Return BoundingBoxForConductors
        End Get
        Set(value As MiviTro.Geometry.Box)
            BoundingBoxForConductors = value
        End Set
    End Property

    Private Property CircuitOM_VisibilityStatus As Integer Implements Primitives.CircuitOM.VisibilityStatus
        Get
            Return VisibilityStatus
        End Get
        Set(value As Integer)
            VisibilityStatus = value
        End Set
    End Property

End Class

End Namespace
