Namespace Layouts

    Partial Public Class Algo

        ''' <summary>
        ''' The short names the layouts use for a side's projections: _pX/_pY put a length on the
        ''' side's axis (signed, as ProjectX/ProjectY), _plX/_plY keep only the active axis of a
        ''' difference (the projection factors).
        ''' </summary>
        Partial Public MustInherit Class BaseOne

            Public Function _pX(val As Decimal) As Double
                Return CDbl(ProjectX(val))
            End Function

            Public Function _pY(val As Decimal) As Double
                Return CDbl(ProjectY(val))
            End Function

            Public Function _plX() As Integer
                Return ProjectionFactorX()
            End Function

            Public Function _plY() As Integer
                Return ProjectionFactorY()
            End Function

        End Class

    End Class

End Namespace
