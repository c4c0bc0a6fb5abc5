' Pairs two integer index lists, both created empty in the constructor so callers can append
' without a null check.
Namespace Tree
    Public Class BranchMapping
        Public DiagIndices As List(Of Integer)
        Public OffDiagIndices As List(Of Integer)
        Public Sub New()
            DiagIndices = New List(Of Integer)()
            OffDiagIndices = New List(Of Integer)()
        End Sub
    End Class
End Namespace
