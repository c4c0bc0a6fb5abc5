Namespace VDFTypes

    Partial Public Class BaseShape

        Protected Overridable Function _label_one_insertion_point_sanitized(_b As MiviTro.Geometry.Box) As MiviTro.Geometry.gPoint
            If _label_one Is Nothing Then Return New MiviTro.Geometry.gPoint()
            Return _plabel_one_insertion_point(New MiviTro.Geometry.Box(_label_one.BoundingBox), _b, _label_offset, _label_adjust)
        End Function

        ''' <summary>Moves the shape by the given gPoint (undo records the ECS matrix first).</summary>
        Public Overridable WriteOnly Property Displacement As Object
            Set(value As Object)
                Dim d As MiviTro.Geometry.gPoint = CType(value, MiviTro.Geometry.gPoint)
                Dim t As New MiviTro.Geometry.Matrix()
                t.TranslateMatrix(d.x, d.y, d.z)
                _check_undo_ecs_matrix()
                Transformby(t)
            End Set
        End Property

    End Class

End Namespace
