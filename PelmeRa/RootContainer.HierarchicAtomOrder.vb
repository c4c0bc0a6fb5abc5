Partial Public Class RootContainer

    ''' <summary>
    ''' Orders atoms by their place in the hierarchy from the roots (their coord paths, as
    ''' ComparableBaseOM.CompareTo compares them), so top supplies come back in their saved order.
    ''' </summary>
    Private Function _ordered_hierarquic_atoms_from_roots(x As Primitives.CircuitOM, y As Primitives.CircuitOM) As Integer
        Return x.CompareTo(y)
    End Function

End Class
