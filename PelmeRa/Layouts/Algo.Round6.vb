Namespace Layouts
    Partial Public Class Algo
        Partial Public Class LayoutEngine(Of T1 As {New, Relative}, T2 As {New, Cumulative})

            ''' <summary>
            ''' Route between the two terminals that only has to clear the given box.
            ''' Returns Nothing if no candidate clears it.
            ''' </summary>
            Private Shared Function _route_round(_start As MiviTro.Geometry.gPoint, _facing_a As MiviTro.Geometry.gPoint,
                                                 _end As MiviTro.Geometry.gPoint, _facing_b As MiviTro.Geometry.gPoint,
                                                 _box As MiviTro.Geometry.Box) As List(Of MiviTro.Geometry.gPoint)
                Return _route_tie(_start, _facing_a, _end, _facing_b, {_box})
            End Function

            ''' <summary>
            ''' True when the orthogonal segment a-b passes through the inside of the box grown by
            ''' _margin; running along an edge does not count.
            ''' </summary>
            Private Shared Function _crosses(_a As MiviTro.Geometry.gPoint, _b As MiviTro.Geometry.gPoint, _box As MiviTro.Geometry.Box, _margin As Double) As Boolean
                Return Math.Max(_a.x, _b.x) > _box.Min.x - _margin AndAlso Math.Min(_a.x, _b.x) < _box.Max.x + _margin AndAlso
                       Math.Max(_a.y, _b.y) > _box.Min.y - _margin AndAlso Math.Min(_a.y, _b.y) < _box.Max.y + _margin
            End Function

        End Class
    End Class
End Namespace
