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

    ''' <summary>Set once the schematic layout has regrown this board, so a later attach does not regrow it again.</summary>
    Public Property NoRegrow As Boolean
        Get
            Return _no_regrow
        End Get
        Set(value As Boolean)
            _no_regrow = value
        End Set
    End Property

    ''' <summary>Whether the busbar drawing puts phase L1 on top.</summary>
    Public Property L1onTop As Boolean
        Get
            Return _L1onTop
        End Get
        Set(value As Boolean)
            _L1onTop = value
        End Set
    End Property
End Class
