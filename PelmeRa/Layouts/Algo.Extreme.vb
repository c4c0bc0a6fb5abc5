Imports MiviTro.Geometry
Namespace Layouts
    Partial Public Class Algo

        ' The comparisons CompareExtreme picks by the sign of the primary step (ProjectX(1) + ProjectY(1)):
        ' points are weighed along the same summed axis, so a point is the greater one when it lies further
        ' in the increasing (GreateInc) or decreasing (GreateDesc) direction.
        Public Shared Function GreateInc(a As gPoint, b As gPoint) As Boolean
            Return a.x + a.y > b.x + b.y
        End Function

        Public Shared Function GreateDesc(a As gPoint, b As gPoint) As Boolean
            Return a.x + a.y < b.x + b.y
        End Function

    End Class
End Namespace
