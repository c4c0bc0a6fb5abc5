Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, Primitives.FeederOM, New})
        ''' <summary>
        ''' Turns a nested layout to the orientation a stored placement matrix gives (the matrix a
        ''' replaced board left behind), by the quarter turns from its present orientation.
        ''' </summary>
        Protected Sub _make_orientation(_circuit As Primitives.CircuitOM, _ecs_matrix As MiviTro.Geometry.Matrix)
            Dim _layout As Primitives.LayoutOM = TryCast(_circuit, Primitives.LayoutOM)
            If _layout Is Nothing OrElse _ecs_matrix Is Nothing Then Return
            Dim _target As Algo.Relative = VDFTypes.BaseShape._orientation_(_ecs_matrix)
            If _target.GetType() Is _layout.Orientation.GetType() Then Return
            ' Quarter turns about z commute, so undoing the present turn and applying the target
            ' one can be taken in either order.
            Dim _m As MiviTro.Geometry.Matrix = VDFTypes.BaseShape._obtain_rotation_matrix_from_orientation(_layout.Orientation)
            _m.Invert()
            _m.Multiply(VDFTypes.BaseShape._obtain_rotation_matrix_from_orientation(_target))
            _layout.Reorientate(_m, False, True, True)
        End Sub
    End Class
End Namespace
