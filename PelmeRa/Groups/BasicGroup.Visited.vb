' Callers can leave out the visited-list argument, and each method here passes its other arguments
' unchanged to the same-named overload that carries the list.
Namespace Groups

    ' The recursive walks started from the top: each begins with an empty visited list.
    Partial Public MustInherit Class BasicGroup(Of SourceType As {New, Class, Primitives.FeederOM})

        Public Function _downstream_groups_not_eligible_for_supply() As Wintellect.PowerCollections.OrderedSet(Of Primitives.GroupOM)
            Return _downstream_groups_not_eligible_for_supply(New List(Of Primitives.CircuitOM))
        End Function

        Public Function _downstream_for_layer_transfer(_circuit As Primitives.CircuitOM, _begun_dispose As Boolean) As Boolean
            ' A new list for each call means groups seen in an earlier walk are never skipped in
            ' this one.
            Return _downstream_for_layer_transfer(_circuit, _begun_dispose, New List(Of Primitives.CircuitOM))
        End Function

        Public Sub _RAddItem(ByVal item As Object)
            _RAddItem(item, New List(Of Object))
        End Sub

    End Class

End Namespace
