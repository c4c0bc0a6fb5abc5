Partial Public Class main
    ''' <summary>
    ''' Applies the board's predefined way rules to the ways it holds: each way whose type matches
    ''' its rule takes the rule's protective device and RCD, as SetDefaultDevice does for a new way.
    ''' With withUndo the changes form one undo step; without it they join the caller's.
    ''' </summary>
    Public Sub ApplyWayRules(board As db, withUndo As Boolean)
        If board Is Nothing OrElse Not board.EnableWayRules Then Return
        Dim undoId As Integer = 0
        If withUndo Then undoId = BeginUndo("Apply way rules", True, False)
        For i As Integer = 0 To board.Nodes.Count - 1
            If TypeOf board.Nodes(i) Is element AndAlso Not TypeOf board.Nodes(i) Is spare Then
                SetDefaultDevice(DirectCast(board.Nodes(i), element), i, board)
            End If
        Next
        If withUndo Then EndUndo(undoId)
    End Sub
End Class
