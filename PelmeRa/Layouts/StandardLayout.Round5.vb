Namespace Layouts
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, Primitives.FeederOM, New})
        ''' <summary>1 when a lies further right or lower than b: the conductor reached last when the extensions run right/down.</summary>
        Protected Shared Function compare_right_down(ByVal a As MiviTro.Geometry.gPoint, ByVal b As MiviTro.Geometry.gPoint) As Integer
            If a.x > b.x OrElse a.y < b.y Then Return 1
            Return -1
        End Function

        ''' <summary>1 when a lies further left or higher than b: the conductor reached last when the extensions run left/up.</summary>
        Protected Shared Function compare_top_left(ByVal a As MiviTro.Geometry.gPoint, ByVal b As MiviTro.Geometry.gPoint) As Integer
            If a.x < b.x OrElse a.y > b.y Then Return 1
            Return -1
        End Function
    End Class
End Namespace
