Namespace Layouts

    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>Way indexes queued for a connection reset (_check_reset), kept sorted and once each.</summary>
        Protected _for_reset As Wintellect.PowerCollections.OrderedSet(Of UInteger)

    End Class

End Namespace
