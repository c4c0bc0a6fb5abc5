Imports ElectricalOMCommon.Elements

Namespace Groups
    ''' <summary>
    ''' Both columns live in one pair of arrays. The first HalfLength slots are the first half and
    ''' the rest are the second. Slot i of the first half faces slot i + HalfLength.
    ''' </summary>
    <Serializable()> Public Class ContainerPair(Of T As {Class, PelmeRa.Primitives.CircuitOM})
        Inherits Container(Of T)
        Implements _ContainerPair


        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of ContainerPair(Of T))()
        End Function

        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cp As New ContainerPair(Of T)

            _Clone(cp, root_container)
            Return cp
        End Function

        Public Sub New(cp As Container(Of T))
            MyBase.New(cp)

            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub

        Public Sub New(ByVal modules() As T, ByVal store() As T, ByVal first As Boolean)
            MyBase.New(modules, store, first)

            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub

        Public Sub New()
            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub

        Public Sub New(initial_capacity As UInt32)
            MyBase.New(initial_capacity)

            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub

        Protected Overrides Function _default_capacity() As UInt32
            ' Four slots, two per half.
            Return 4
        End Function

        Public Function FirstHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, True)
        End Function

        Public Function SecondHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, False)
        End Function

        Public Function HalfLength() As UInt32 Implements _ContainerPair.HalfLength
            ' Rounds up, so with an odd length the first half takes the extra slot. For example, 5
            ' slots give halves of 3 and 2.
            Return System.Math.Ceiling(_modules.Length / 2)
        End Function

        Public Function SecondLength() As UInt32
            Return Length() - HalfLength()
        End Function

        ''' <summary>
        ''' Makes u odd so u + 1 is even and the halves come out equal. For example, 4 becomes 5 and
        ''' 5 stays 5.
        ''' </summary>
        Protected Overrides Sub _BeforeResized(ByRef u As UInt32)
            If (u + 1) Mod 2 <> 0 Then
                u += 1
            End If
        End Sub

        Private Sub _AfterResizedRestoreHalves(ByVal u As UInt32, ByVal _container As Container(Of T))
        End Sub

        Public Overrides Sub _shift_up(index As UInteger, Optional reset_coords As Boolean = True)
            Dim half_length As UInt32 = HalfLength()
            Dim ll As Int32 = _store.Length
            Dim idx1, idx2 As UInt32

            ' Maps the index to the same row in both halves. With half length 3, index 4 gives 1
            ' and 4.
            If index < half_length Then
                idx1 = index
                idx2 = index + half_length
            Else
                idx1 = index - half_length
                idx2 = index
            End If

            ' A filled last slot in either half would be pushed out by the shift, so grow by one
            ' slot per half first.
            If _store(ll - 1) IsNot Nothing Or _store(half_length - 1) IsNot Nothing Then
                _resize(ll + 2)
            End If
            ' Turns the counts into last indices. The guards keep the unsigned values from
            ' wrapping on an empty container.
            If half_length > 0 Then half_length = half_length - 1
            If ll > 0 Then ll -= 1

            ' Both halves and both arrays shift together so rows stay aligned and _store keeps
            ' matching _modules.
            Arrays._shift_array_up(_store, idx1, half_length) : Arrays._shift_array_up(_store, idx2, ll)
            Arrays._shift_array_up(_modules, idx1, half_length) : Arrays._shift_array_up(_modules, idx2, ll)

            If reset_coords Then
                _reset_coords(idx1, half_length) : _reset_coords(idx2, ll)
            End If
        End Sub

        Public Overrides Sub _shift_down(index As UInteger, Optional reset_coords As Boolean = True)
            Dim half_length As UInt32 = HalfLength()
            Dim ll As Int32 = _store.Length
            Dim idx1, idx2 As UInt32

            If index < half_length Then
                idx1 = index
                idx2 = index + half_length
            Else
                idx1 = index - half_length
                idx2 = index
            End If

            ' Shifting down frees slots, so no growth is needed here.
            If half_length > 0 Then half_length = half_length - 1
            If ll > 0 Then ll -= 1

            Arrays._shift_array_down(_store, half_length, idx1) : Arrays._shift_array_down(_store, ll, idx2)
            Arrays._shift_array_down(_modules, half_length, idx1) : Arrays._shift_array_down(_modules, ll, idx2)

            If reset_coords Then
                _reset_coords(idx1, half_length) : _reset_coords(idx2, ll)
            End If
        End Sub

        Protected Overrides Sub _connect_handlers()
            MyBase._connect_handlers()

            AddHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        Protected Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()

            ' Must mirror _connect_handlers so that a disconnect leaves no subscription behind.
            RemoveHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        Public Function First() As Object Implements _ContainerPair.First
            Return FirstHalf()
        End Function

        Public Function Second() As Object Implements _ContainerPair.Second
            Return SecondHalf()
        End Function
    End Class
End Namespace
