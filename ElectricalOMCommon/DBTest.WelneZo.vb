Partial Public Class DBTest
    ''' <summary>
    ''' Sets IndexForOrdering to the board's place in its network, counted from the supply down
    ''' (each board before the boards it feeds, in the order of the tree), and returns it. The main
    ''' board comes first; a test without a board keeps its value.
    ''' </summary>
    Public Function SortAndGetIndexValue() As Integer
        If db Is Nothing Then Return IndexForOrdering
        If IsMain Then
            IndexForOrdering = -1
            Return IndexForOrdering
        End If
        Dim root As Tree.TreeNode = db
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        Dim count As Integer = 0
        If PreOrderPlace(root, db, count) Then IndexForOrdering = count
        Return IndexForOrdering
    End Function

    Private Shared Function PreOrderPlace(node As Tree.TreeNode, target As Tree.TreeNode, ByRef count As Integer) As Boolean
        If node Is target Then Return True
        count += 1
        For i As Integer = 0 To node.Nodes.Count - 1
            If PreOrderPlace(node.Nodes(i), target, count) Then Return True
        Next
        Return False
    End Function
End Class
