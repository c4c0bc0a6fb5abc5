Namespace Groups
    ''' <summary>
    ''' Slot shifts for the containers' parallel arrays (store, modules, occupied flags). A way is
    ''' three slots (one per phase). Limits are exclusive; a limit of 0 (Nothing) means the array's end.
    ''' </summary>
    Public NotInheritable Class Arrays

        ''' <summary>dest becomes a copy of src (a new array, so the two share no slots).</summary>
        Public Shared Sub _copy_array(Of E)(ByRef dest As E(), src As E())
            If src Is Nothing Then
                dest = Nothing
                Return
            End If
            dest = CType(src.Clone(), E())
        End Sub

        ''' <summary>Opens one free slot at index: entries from index up to the limit move one slot up.</summary>
        Public Shared Sub _shift_array_up(array As Array, index As Long, Optional limit As Long = 0)
            _shift_up(array, index, limit, 1)
        End Sub

        ''' <summary>Removes the slot at index: entries above it, up to the limit, move one slot down.</summary>
        Public Shared Sub _shift_array_down(array As Array, limit As Long, index As Long)
            _shift_down(array, limit, index, 1)
        End Sub

        ''' <summary>Opens one free way (three slots) at index.</summary>
        Public Shared Sub _shift_ways_up(array As Array, index As Long, Optional limit As Long = 0)
            _shift_up(array, index, limit, 3)
        End Sub

        ''' <summary>Removes the way (three slots) at index.</summary>
        Public Shared Sub _shift_ways_down(array As Array, limit As Long, index As Long)
            _shift_down(array, limit, index, 3)
        End Sub

        Private Shared Sub _shift_up(array As Array, index As Long, limit As Long, n As Integer)
            If limit <= 0 OrElse limit > array.Length Then limit = array.Length
            For i As Long = limit - 1 To index + n Step -1
                array.SetValue(array.GetValue(i - n), i)
            Next
            For i As Long = index To Math.Min(index + n, limit) - 1
                array.SetValue(Nothing, i)
            Next
        End Sub

        Private Shared Sub _shift_down(array As Array, limit As Long, index As Long, n As Integer)
            If limit <= 0 OrElse limit > array.Length Then limit = array.Length
            For i As Long = index To limit - 1 - n
                array.SetValue(array.GetValue(i + n), i)
            Next
            For i As Long = Math.Max(limit - n, index) To limit - 1
                array.SetValue(Nothing, i)
            Next
        End Sub

    End Class
End Namespace
