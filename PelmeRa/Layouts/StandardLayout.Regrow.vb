Namespace Layouts

    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>
        ''' Set during a regrow when this layout is free to move although positions are locked
        ''' (Algo._possition_locked): a layout in automatic mode, or one that is no switchboard.
        ''' </summary>
        <NonSerialized()> Protected _force_non_possition_locked As Boolean

    End Class

End Namespace
