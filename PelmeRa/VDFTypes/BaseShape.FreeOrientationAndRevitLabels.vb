Namespace VDFTypes

    Partial Public Class BaseShape

        ''' <summary>Quarter turn of an orientation: Bottom none, Right a quarter, Top a half, Left three quarters.</summary>
        Private Shared Function _orientation_angle(_r As Layouts.Algo.Relative) As Double
            If TypeOf _r Is Layouts.Algo.Right Then Return Math.PI / 2
            If TypeOf _r Is Layouts.Algo.Top Then Return Math.PI
            If TypeOf _r Is Layouts.Algo.Left Then Return 3 * Math.PI / 2
            Return 0.0
        End Function

        ''' <summary>
        ''' Keeps a held shape from turning freely with its holder: the holder's placement becomes
        ''' the shape's outer ECS, and a shape that no longer shows its _absolute_orientation in the
        ''' drawing is turned about its origin until it does.
        ''' </summary>
        Public Overridable Sub _prevent_free_orientation(_outer As MiviTro.Geometry.Matrix)
            If _outer IsNot Nothing Then _outer_ecs = CType(_outer.Clone(), MiviTro.Geometry.Matrix)
            If _x_and_y_direction_correct_from_orientation() Then Return
            _check_undo_ecs_matrix()
            Dim _outer_turn As Double = 0.0
            If _outer_ecs IsNot Nothing Then _outer_turn = _orientation_angle(_orientation_(_outer_ecs))
            Dim _at As New MiviTro.Geometry.gPoint(Origin)
            Dim m As New MiviTro.Geometry.Matrix()
            m.TranslateMatrix(-_at.x, -_at.y, -_at.z)
            m.RotateZMatrix(_orientation_angle(_absolute_orientation) - _outer_turn - Rotation)
            m.TranslateMatrix(_at.x, _at.y, _at.z)
            Transformby(m)
            Update()
        End Sub

        ''' <summary>
        ''' After a Revit sync has rebuilt the board, the labels stand again where the layout puts
        ''' them for the shape's present placement; hand placements made before the sync are given up.
        ''' </summary>
        Public Overridable Sub _fix_label_revit()
            _check_undo()
            _label_in_manual_mode = False
            _label_two_manual_mode = False
            _label_insertion_points()
        End Sub

    End Class

End Namespace
