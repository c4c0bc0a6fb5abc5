Namespace Layouts

    Partial Public Class Algo

        ''' <summary>
        ''' Compass direction of a terminal (Relative._terminal_direction and _terminal_orientation).
        ''' U is no direction: no terminal direction is known.
        ''' </summary>
        Public Enum Orientation
            U
            N
            S
            E
            W
        End Enum

    End Class

End Namespace
