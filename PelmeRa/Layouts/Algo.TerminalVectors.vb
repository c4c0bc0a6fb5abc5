Imports MiviTro.Geometry

Namespace Layouts

    Partial Public Class Algo

        Partial Public Class LayoutEngine(Of T1 As {New, Relative}, T2 As {New, Cumulative})

            ''' <summary>
            ''' The unit vector a terminal on that side of its figure (Top, Bottom, Left, Right, as
            ''' _terminal_orientation gives it) faces; Nothing for any other side.
            ''' </summary>
            Protected Shared Function _vector_of(_side As Type) As gPoint
                If _side Is GetType(Top) Then Return New gPoint(0, 1, 0)
                If _side Is GetType(Bottom) Then Return New gPoint(0, -1, 0)
                If _side Is GetType(Left) Then Return New gPoint(-1, 0, 0)
                If _side Is GetType(Right) Then Return New gPoint(1, 0, 0)
                Return Nothing
            End Function

        End Class

    End Class

End Namespace
