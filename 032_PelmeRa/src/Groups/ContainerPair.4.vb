Imports PelmeRa.Primitives
Imports PelmeRa.Auxiliary
Imports PelmeRa.Auxiliary.Documents

Namespace Groups
    ''' <summary>
    ''' Slots split into two halves: indices 0 to HalfLength - 1, and HalfLength to the end. Slot i
    ''' of the first half pairs with slot i + HalfLength.
    ''' </summary>
    <Serializable()> _
    Public Class ContainerPair(Of T As {Class, CircuitOM})
        Inherits Container(Of T)
        Implements _ContainerPair

        Public Delegate Sub _restore_halves_dependent()
        Private _before_resized As _restore_halves_dependent = Function() Nothing
        Private _prestore_halves As _restore_halves_dependent = Function() Nothing

        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of ContainerPair(Of T))()
        End Function

        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim _new_container As New ContainerPair(Of T)()
            _Clone(_new_container, root_container)
            Return _new_container
        End Function


        Public Sub New(cp As Container(Of T))
            MyBase.New(cp)
        End Sub
        Public Sub New(modules As T(), store As T(), first As Boolean)
            MyBase.New(modules, store, first)
        End Sub
        Public Sub New()
            MyBase.new()
        End Sub
        Public Sub New(initial_capacity As UInteger)
            MyBase.New(initial_capacity)
        End Sub
        ''' <summary>
        ''' Four slots give two per half.
        ''' </summary>
        Protected Overrides Function _default_capacity() As UInteger
            Return 4
        End Function

        ''' <summary>
        ''' Each call builds a new Container from _modules and _store. The Boolean selects the half.
        ''' </summary>
        Public Function FirstHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, True)
        End Function
        Public Function SecondHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, False)
        End Function

        ''' <summary>
        ''' Rounds up, so with 5 slots the first half has 3 and the second 2.
        ''' </summary>
        Public Function HalfLength() As UInteger
            Return CUInt(Math.Ceiling(_modules.Length / 2))
        End Function
        Public Function SecondLength() As UInteger
            Return Length - HalfLength()
        End Function
        ''' <summary>
        ''' u is the last index. Raising an odd length by one keeps the halves equal, for example 5
        ''' becomes 6.
        ''' </summary>
        Protected Overrides Sub _BeforeResized(ByRef u As UInteger)
            If (u + 1) Mod 2 <> 0 Then
                u += 1
            End If
        End Sub
        Private Sub _AfterResizedRestoreHalves(u As UInteger, _container As Container(Of T))
        End Sub

        Public Overrides Sub _shift_up(index As UInteger, Optional reset_coords As Boolean = True)
            Dim _half_len As UInteger
            _half_len = HalfLength()
            Dim _first_index, _second_index As UInteger
            Dim _length As Int32 = _store.Length
            ' Maps index to its pair in both halves. With length 8, index 5 gives first 1 and
            ' second 5.
            If index < _half_len Then
                _first_index = index
                _second_index = index + _half_len
            Else
                _first_index = index - _half_len
                _second_index = index
            End If
            'Make sure we have enough space in the store
            'If the last two store containers are empty then it means that we have enough space
            If _store(_length - 1) Is Nothing And _store(_half_len - 1) Is Nothing Then
                'Don' t do anythinbg
            Else
                ' Reached when the last slot of either half holds a circuit. Growing by two adds
                ' one slot per half and keeps the length even.
                _resize(_length + 2)
            End If
            ' From here _half_len and _length are last indices, used as the upper bounds of each
            ' half's shift.
            If _half_len > 0 Then
                _half_len -= 1
            End If
            If _length > 0 Then
                _length -= 1
            End If
            ' Both halves shift at the same offset so paired slots stay paired.
            Arrays._shift_array_up(_store, _first_index, _half_len)
            Arrays._shift_array_up(_store, _second_index, _length)
            Arrays._shift_array_up(_modules, _first_index, _half_len)
            Arrays._shift_array_up(_modules, _second_index, _length)

            If reset_coords Then
                _reset_coords(_first_index, _half_len)
                _reset_coords(_second_index, _length)
            End If
        End Sub
        ''' <summary>
        ''' Same index mapping as _shift_up, but nothing is resized.
        ''' </summary>
        Public Overrides Sub _shift_down(index As UInteger, Optional reset_coords As Boolean = True)
            Dim _half_len As UInteger
            _half_len = HalfLength()
            Dim _first_index, _second_index As UInteger
            Dim _length As Int32 = _store.Length
            If index < _half_len Then
                _first_index = index
                _second_index = index + _half_len
            Else
                _first_index = index - _half_len
                _second_index = index
            End If

            If _half_len > 0 Then
                _half_len -= 1
            End If
            If _length > 0 Then
                _length -= 1
            End If


            Arrays._shift_array_down(_store, _half_len, _first_index)
            Arrays._shift_array_down(_store, _length, _second_index)
            Arrays._shift_array_down(_modules, _half_len, _first_index)
            Arrays._shift_array_down(_modules, _length, _second_index)

            If reset_coords Then
                _reset_coords(_first_index, _half_len)
                _reset_coords(_second_index, _length)
            End If
        End Sub
        Protected Overrides Sub _connect_handlers()
            MyBase._connect_handlers()
            AddHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub
        Protected Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()
            RemoveHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        Public Function First() As Object
            Return FirstHalf()
        End Function
        Public Function Second() As Object
            Return SecondHalf()
        End Function
    End Class
End Namespace
