' Keeps the circuit's translation in an optional serialized field; while it is Nothing the getter
' returns a fresh gPoint each time, so edits to that point are not kept, and the setter records
' undo first.
Namespace Elements

Partial Public Class BasicCircuit(Of TypeGraphic As {VDFTypes.BaseShape, New}, TypeGraphicConductor As {VDFTypes.BaseShape, Primitives.PolyOM, New})

    <System.Runtime.Serialization.OptionalField()> Private __translation As MiviTro.Geometry.gPoint

    Public Property Translation As MiviTro.Geometry.gPoint Implements Primitives.CircuitOM.Translation
        Get
            If __translation Is Nothing Then Return New MiviTro.Geometry.gPoint()
            Return __translation
        End Get
        Set(value As MiviTro.Geometry.gPoint)
            _check_undo()
            __translation = value
        End Set
    End Property

End Class

End Namespace
