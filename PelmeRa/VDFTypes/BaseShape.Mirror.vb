Namespace VDFTypes

    Partial Public Class BaseShape

        ''' <summary>
        ''' The side facing the figure's own orientation (Top for Bottom, Left for Right), as the
        ''' conductor routing compares a circuit's figure with its source's.
        ''' </summary>
        Public ReadOnly Property _mirror_figure_orientation As Layouts.Algo.Relative
            Get
                Return Layouts.Algo._mirror(_orientation)
            End Get
        End Property

    End Class

End Namespace
