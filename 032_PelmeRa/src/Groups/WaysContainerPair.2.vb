Namespace Groups
    <Serializable>
    Public Class WaysContainerPair(Of T As {Class, PelmeRa.Primitives.CircuitOM})
        Inherits WaysContainer(Of T)
        Implements _ContainerPair

        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of WaysContainerPair(Of T))()
        End Function

        Public Overloads Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim c As New WaysContainerPair(Of T)
            MyBase._Clone(c, root_container)
            Return c
        End Function

        ''' <remarks> Creates an instance of a container of Ways.</remarks>
        Sub New(cp As Container(Of T))
            MyBase.New(cp)
            ' The hooks start as no-ops so they can be called without a null check.
            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub
        Sub New(modules() As T, store() As T, first As Boolean)
            MyBase.New(modules, store, first)
            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub
        Public Sub New()
            MyBase.New()
            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub
        Public Sub New(initial_capacity As UInt32)
            MyBase.New(initial_capacity)
            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub
        ''' <summary>
        ''' Six slots split into two halves of three, one three-phase group each.
        ''' </summary>
        Protected Overrides Function _default_capacity() As UInt32
            Return 6
        End Function
        Public Function FirstHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, True)
        End Function
        Public Function SecondHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, False)
        End Function
        ''' <summary> Half length container length.</summary>
        Public Function HalfLength() As UInt32
            ' Rounds up, so an odd length gives the first half the extra slot. For example, a
            ' length of 12 gives 6 and 6.
            Return Math.Ceiling(_modules.Length / 2)
        End Function
        ''' <summary> Second half length container length.</summary>
        Public Function SecondLength() As UInt32
            Return Me.Length - HalfLength()
        End Function
        ''' <summary>
        ''' Rounds the requested size up to whole blocks of six, so each half always has the same
        ''' length and holds whole three-slot groups. u is the last index, so length is u + 1. For
        ''' example, u = 7 gives length 8, which becomes 12, so u = 11.
        ''' </summary>
        Protected Overrides Sub _BeforeResized(ByRef u As UInt32)
            Dim tmp As Int64 = u + 1
            ' A length divisible by both 2 and 3 is already a multiple of six and is left
            ' unchanged.
            If tmp Mod 2 = 0 And tmp Mod 3 = 0 Then Return
            Dim kk As UInt32 = 6
            While kk < tmp
                kk += 6
            End While
            u = kk - 1
        End Sub
        ''' <summary>Don't forget to call base Method</summary>
        Protected Overrides Sub _connect_handlers()
            MyBase._connect_handlers()
            AddHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        ''' <summary>Don't forget to call base Method</summary>
        Protected Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()
            RemoveHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub
        Private Sub _AfterResizedRestoreHalves(ByVal u As UInt32, _container As Container(Of T))
        End Sub
        Public Overrides Sub _shift_up(index As UInt32, Optional reset_coords As Boolean = True)
            Dim mid As UInt32 = HalfLength()
            Dim len As Integer = _store.Length
            Dim tmp As UInt32
            Dim tmp2 As UInt32
            ' A position and the one at the same offset in the other half move together, so the
            ' two halves stay aligned.
            If index < mid Then
                tmp = index
                tmp2 = index + mid
            Else
                tmp = index - mid
                tmp2 = index
            End If
            ' Grows by six only when the last three slots of either half are occupied. Shifting up
            ' needs free room at the top of both halves.
            If _store(len - 1) Is Nothing And _store(len - 2) Is Nothing And _store(len - 3) Is Nothing And
                _store(mid - 1) Is Nothing And _store(mid - 2) Is Nothing And _store(mid - 3) Is Nothing Then

            Else
                _resize(len + 6)
            End If
            ' Each half is shifted only up to its own last index.
            If mid > 0 Then
                mid -= 1
            End If

            If len > 0 Then
                len -= 1
            End If

            Arrays._shift_ways_up(_store, tmp, mid)
            Arrays._shift_ways_up(_store, tmp2, len)
            Arrays._shift_ways_up(_modules, tmp, mid)
            Arrays._shift_ways_up(_modules, tmp2, len)
            Arrays._shift_ways_up(_occupied, tmp, mid)
            Arrays._shift_ways_up(_occupied, tmp2, len)
            If reset_coords Then
                _reset_coords(tmp, mid)
                _reset_coords(tmp2, len)
            End If
        End Sub

        Public Overrides Sub _shift_down(index As UInt32, Optional reset_coords As Boolean = True)
            Dim mid As UInt32 = HalfLength()
            Dim len As Integer = _store.Length
            Dim tmp As UInt32
            Dim tmp2 As UInt32
            If index < mid Then
                tmp = index
                tmp2 = index + mid
            Else
                tmp = index - mid
                tmp2 = index
            End If
            If mid > 0 Then
                mid -= 1
            End If

            If len > 0 Then
                len -= 1
            End If
            Arrays._shift_ways_down(_store, mid, tmp)
            Arrays._shift_ways_down(_store, len, tmp2)
            Arrays._shift_ways_down(_modules, mid, tmp)
            Arrays._shift_ways_down(_modules, len, tmp2)
            Arrays._shift_ways_down(_occupied, mid, tmp)
            Arrays._shift_ways_down(_occupied, len, tmp2)
            If reset_coords Then
                _reset_coords(tmp, mid)
                _reset_coords(tmp2, len)
            End If
        End Sub
        Public Overrides Function _available_index(idx As UInt32, phase As ElectricalOMCommon.Elements.Phase) As Boolean
            Dim ph As ElectricalOMCommon.Elements.Phase = _phase_from_index(idx)
            Dim len As UInt32 = Length()
            Dim mid As UInt32 = HalfLength()
            If idx > len - 1 Then Return False
            If _occupied(idx) Then Return False
            Select Case phase
                ' A single-phase request takes the phase of the slot itself, so any free slot
                ' accepts it.
                Case ElectricalOMCommon.Elements.Phase.R
                    phase = ph
                Case ElectricalOMCommon.Elements.Phase.S
                    phase = ph
                Case ElectricalOMCommon.Elements.Phase.T
                    phase = ph
                ' A three-phase circuit needs three free slots that start on a multiple of three
                ' and lie in one half. For example, with length 12, index 3 uses slots 3 to 5, and
                ' index 4 is refused.
                Case CType(3, ElectricalOMCommon.Elements.Phase) To CType(6, ElectricalOMCommon.Elements.Phase)
                    If idx + 2 >= len Then Return False
                    If Not (idx Mod 3 = 0 And Not _occupied(idx + 1) And Not _occupied(idx + 2) And
                       (idx < mid And idx + 1 < mid And idx + 2 < mid Or (idx >= mid And idx + 1 >= mid And idx + 2 >= mid))) Then Return False
            End Select

            Return True
        End Function
        Public Function _first_available_index_second_half(phase As ElectricalOMCommon.Elements.Phase) As Integer
            Dim found As Boolean = False
            Dim result As UInt32
            ' The search starts at the first index of the second half.
            For i As Integer = HalfLength() To Length - 1
                If _available_index(i, phase) Then
                    found = True
                    result = i
                    Exit For
                End If
            Next
            If Not found Then
                Try
                    ' When no slot fits, the store grows and the search runs again on the new
                    ' second half. It repeats until a slot is found.
                    _resize(Length() + 3)
                Catch ex As Exception
                    Throw ex
                End Try
                Return _first_available_index_second_half(phase)
            Else
                Return result
            End If
        End Function
        Public Shadows Function First() As Object
            Return FirstHalf()
        End Function
        Public Shadows Function Second() As Object
            Return SecondHalf()
        End Function
    End Class
End Namespace
