Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, Primitives.FeederOM, New})
        ''' <summary>Places one final circuit; SourceToGroup does it for every layout that is built.</summary>
        Public MustOverride Sub LayoutFinalCircuit(ByVal circuit As Primitives.CircuitOM, Optional ByVal _handle_adjustment As Boolean = True)
        Public MustOverride Sub LayoutFinalCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger, Optional ByVal _handle_adjustment As Boolean = True)
    End Class
End Namespace
