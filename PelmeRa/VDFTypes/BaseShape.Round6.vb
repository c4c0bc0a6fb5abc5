Namespace VDFTypes

    Partial Public Class BaseShape

        Protected Overridable Function _label_one_insertion_point_sanitized(_b As MiviTro.Geometry.Box) As MiviTro.Geometry.gPoint
            If _label_one Is Nothing Then Return New MiviTro.Geometry.gPoint()
            Return _plabel_one_insertion_point(New MiviTro.Geometry.Box(_label_one.BoundingBox), _b, _label_offset, _label_adjust)
        End Function

        <NonSerialized> Private _changing_origin As Boolean

        ''' <summary>
        ''' A new origin moves the whole shape: the step goes to _handle_change_of_origin_internal,
        ''' which moves the shape and the boxes the figures keep in world coordinates.
        ''' </summary>
        Public Overrides Property Origin As MiviTro.Geometry.gPoint
            Get
                Return MyBase.Origin
            End Get
            Set(value As MiviTro.Geometry.gPoint)
                If _changing_origin OrElse value Is Nothing Then
                    MyBase.Origin = value
                    Return
                End If
                Dim _from = MyBase.Origin
                Dim _translation As New MiviTro.Geometry.Matrix()
                _translation.TranslateMatrix(value.x - _from.x, value.y - _from.y, value.z - _from.z)
                _changing_origin = True
                Try
                    _handle_change_of_origin_internal(value, _translation)
                Finally
                    _changing_origin = False
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Told the step of a move already made (callers set the origin first, then this), so
        ''' undo records the ECS matrix; the shape is not moved a second time.
        ''' </summary>
        Public Overridable WriteOnly Property Displacement As Object
            Set(value As Object)
                _check_undo_ecs_matrix()
            End Set
        End Property

    End Class

End Namespace
