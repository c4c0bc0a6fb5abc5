Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, Primitives.FeederOM, New})
        ''' <summary>The index form the rearranging layouts call; the layout is the same for every index.</summary>
        Public Overridable Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger)
            LayoutDistributionCircuit(circuit)
        End Sub

        ''' <summary>Index maps for a shift in a plain (non-alternating) layout: the indices map one to one.</summary>
        Protected Shared Function _to_index(ByVal index As Integer) As Integer
            Return index
        End Function

        Protected Shared Function _from_index(ByVal index As Integer) As Integer
            Return index
        End Function
    End Class
End Namespace
