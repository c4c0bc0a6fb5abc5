' Maps the FeederOM interface's Description onto the feeder's own Description property, adding no
' logic.
Namespace Elements

    Partial Public Class BasicFeeder(Of TypeGraphic As {New, VDFTypes.BaseShape, Primitives.Manager},
                                        TypeGraphicConductor As {New, VDFTypes.BaseShape, Primitives.PolyOM})

        ''' <summary>
        ''' Private, so it is reachable only through a FeederOM reference.
        ''' </summary>
        Private ReadOnly Property FeederOM_Description As String Implements Primitives.FeederOM.Description
            Get
                Return Description
            End Get
        End Property

    End Class

End Namespace
