Partial Public Class db
    ''' <summary>
    ''' True while _ecs_matrix holds an orientation taken from a replaced board that the schematic
    ''' layout has not applied yet; the layout clears it once used.
    ''' </summary>
    Public Property OrientationAvailable As Boolean
        Get
            Return _orientation_available IsNot Nothing AndAlso CBool(_orientation_available)
        End Get
        Set(value As Boolean)
            _orientation_available = value
        End Set
    End Property
End Class
