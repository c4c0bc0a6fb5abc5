Namespace Layouts

    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>Resets the connections of the circuit that stands at way u.</summary>
        Public Overridable Sub ResetConnectionsHandler(ByVal u As UInt32, ByVal obj As Primitives.CircuitOM)
            _reset_connections_from_index(u, obj)
        End Sub

    End Class

End Namespace
