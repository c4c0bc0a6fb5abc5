' Exposes Origin through the class's default indexer, so element(hspot) reads and writes the same
' point as Origin(hspot).
Namespace Elements

    Partial Public Class BasicElement(Of TypeGraphic As {Primitives.GraphicOM, VDFTypes.BaseShape, New})

        ''' <summary>element(hspot) is the element's Origin(hspot).</summary>
        Default Public Overridable Property Indexer(hspot As Boolean) As MiviTro.Geometry.gPoint Implements Primitives.BaseOM.Indexer
            Get
                Return Origin(hspot)
            End Get
            Set(value As MiviTro.Geometry.gPoint)
                ' Assignment goes through the Origin setter, so whatever that setter does also
                ' happens here.
                Origin(hspot) = value
            End Set
        End Property

    End Class

End Namespace
