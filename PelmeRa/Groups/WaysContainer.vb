' Keeps circuit objects in fixed-position slots that grow in groups of three, with each element
' mirrored in two parallel arrays (_modules and _store) and tracked per phase through the occupied
' bookkeeping. Add finds a slot with _first_available_index, which grows the arrays by three and
' searches again when no slot fits. Insert and AddAt write to a caller-given index and first round
' the capacity up to the next multiple of three. Every size change goes through _resize, which
' raises events before and after the ReDim and rebuilds the occupancy data. WaysContainerST3 only
' restates the capacity of three.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Circuits
Imports PelmeRa.Primitives
Namespace Groups

    <Serializable()>
    Partial Public Class WaysContainer(Of T As {Class, CircuitOM})
        Inherits Container(Of T)
        Implements _WaysContainer

        Protected Overrides Function _default_capacity() As UInteger
            Return 3
        End Function
        '
        'manage handlers
        '
        Protected Sub _UnHookBeforeResizedHandler()
            ' Detaches the handler attached in _connect_handlers, so resizes then stop reaching
            ' _BeforeResized.
            RemoveHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub

        Protected Overrides Sub _connect_handlers()
            AddHandler Me.BeforeResized, AddressOf Me._BeforeResized
        End Sub

        ''' <summary>
        ''' Returns the lowest index that _available_index accepts for the phase. If none fits, the
        ''' container grows by three and is searched again, so the call only ends by returning an
        ''' index or throwing.
        ''' </summary>
        Public Overrides Function _first_available_index(phase As ElectricalOMCommon.Elements.Phase) As Integer
            Dim found As Boolean = False
            Dim idx As UInteger
            For i As Integer = 0 To Me.Length - 1
                If Me._available_index(CUInt(i), phase) Then
                    found = True
                    idx = CUInt(i)
                    Exit For
                End If
            Next
            If Not found Then
                Dim cap As UInteger = Me.Length
                Try
                    ' Example: with Length 6 and no free slot, this asks for 9 elements, and the
                    ' recursive call scans indices 0 to 8.
                    Me._resize(cap + 3)
                Catch ex As Exception
                    Throw ex
                End Try
                Return _first_available_index(phase)
            Else
                Return idx
            End If

        End Function

        Public Overrides Sub _shift_up(index As UInteger, Optional reset_coords As Boolean = True)
            Dim l As UInteger = Me._store.Length
            ' Grows by two whenever any of the last three store slots is filled, so the shift has
            ' empty room at the end. This needs at least three slots.
            If Not (Me._store(l - 1) Is Nothing And Me._store(l - 2) Is Nothing And Me._store(l - 3) Is Nothing) Then
                Me._resize(Me._store.Length + 2)
            End If
            ' All three parallel arrays are shifted with the same index so that they stay aligned.
            _shift_ways_up(Me._store, index, Nothing)
            _shift_ways_up(Me._modules, index, Nothing)
            _shift_ways_up(Me._occupied, index, Nothing)
            If reset_coords Then
                Me._reset_coords(index + 3, Nothing)
            End If
        End Sub

        '
        'resize
        '
        Public Overrides Sub _resize(u As UInt32)
            ' u comes in as an element count, but ReDim takes the highest index. Example:
            ' _resize(9) gives ReDim(8), which is nine elements. A request of 0 still gives one
            ' element.
            If u > 0 Then u -= 1
            _raise_before_resized(u)
            Try
                ReDim Preserve Me._modules(u), Me._store(u)
                ' The occupancy data is rebuilt after the arrays change length, because it has to
                ' match the new slots.
                _reset_occupied()
            Catch ex As Exception
                Throw ex
            End Try
            Me._count = Me.Store.Count
            _raise_resized(u + 1)
        End Sub

        '
        'Add
        '

        Public Overrides Function Add(obj As T) As Integer
            Dim idx As Integer = -1
            Try
                ' The phase decides which slot counts as free. The count goes up only after the
                ' event is raised without an exception.
                idx = Me._first_available_index(obj.Phase)
                Me._modules(idx) = obj
                Me._store(idx) = obj
                Me._add_occupied(idx, obj.Phase)
                _raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            Me._count += 1
            Return idx
        End Function
        '
        'Insert
        '
        Public Overrides Sub Insert(idx As UInteger, obj As T)
            Try
                If idx >= Me.Length Then
                    ' Rounds up to the next multiple of three above idx. Example: idx 7 gives
                    ' 7+3-1=9 elements, and idx 6 gives 6+3-0=9.
                    Me._resize(idx + 3 - idx Mod 3)
                End If
                Me._modules(idx) = obj
                Me._store(idx) = obj
                Me._add_occupied(idx, obj.Phase)
                _raise_add(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            Me._count += 1
        End Sub
        '
        'AddAt
        '

        Public Overrides Sub AddAt(idx As UInteger, obj As T)
            If idx >= Me.Length Then
                Me._resize(idx + 3 - idx Mod 3)
            End If
            Me._modules(idx) = obj
            Me._store(idx) = obj
            Me._add_occupied(idx, obj.Phase)
            Me._count += 1
        End Sub
        '
        'ClearSlot
        '
        Public Overrides Sub ClearSlot(idx As UInteger)
            If _store(idx) IsNot Nothing Then
                ' The phase is read before the slot is cleared, because _remove_occupied needs it
                ' afterwards. This path raises no remove event.
                Dim phase As ElectricalOMCommon.Elements.Phase = _store(idx).Phase
                Me._modules(idx) = Nothing
                _store(idx) = Nothing
                _remove_occupied(idx, phase)
                ' The count is tested as a truth value, so it is decremented only when it is
                ' nonzero and cannot go below zero.
                If Me._count Then Me._count -= 1
            End If
        End Sub
        '
        'Remove
        '

        Public Overrides Sub Remove(obj As T)
            Try
                Dim idx As Integer = System.Array.IndexOf(Me._store, obj)
                ' IndexOf finds the first matching slot. An object that is not stored is ignored
                ' without an error.
                If idx = -1 Then Return
                Me._modules(idx) = Nothing
                Me._store(idx) = Nothing
                _remove_occupied(idx, obj.Phase)
                _raise_remove(idx, obj)
            Catch ex As Exception
                Throw ex
            End Try
            If Me._count Then Me._count -= 1
        End Sub
        '
        'RemoveAt
        '

        Public Overrides Sub RemoveAt(idx As UInteger)
            Dim removedItem As Object
            Try
                removedItem = Me._store(idx)
                Me._modules(idx) = Nothing
                Me._store(idx) = Nothing
                Me._occupied(idx) = False
                ' The remove event is raised even for an empty slot, with Nothing as the item, but
                ' the count only drops when a real item was removed.
                _raise_remove(idx, removedItem)
                If removedItem IsNot Nothing Then
                    _remove_occupied(idx, removedItem.Phase)
                End If
            Catch ex As Exception
                Throw ex
            End Try
            If removedItem IsNot Nothing Then
                If Me._count Then Me._count -= 1
            End If
        End Sub
    End Class

    <Serializable()>
    Partial Public Class WaysContainerST3(Of T As {Class, CircuitOM})
        Inherits WaysContainer(Of T)

        Protected Overrides Function _default_capacity() As UInteger
            Return 3
        End Function

    End Class

End Namespace
