Imports ElectricalOMCommon.Elements

Namespace Groups
    ''' <summary>
    ''' Works like ContainerPair but also keeps _occupied in step with the slots, so multi-pole
    ''' devices can claim three consecutive ways within one half.
    ''' </summary>
    <Serializable()> Public Class WaysContainerPair(Of T As {Class, PelmeRa.Primitives.CircuitOM})
        Inherits WaysContainer(Of T)
        Implements _ContainerPair


        Public Overrides Function ShallowCopy() As BasicContainer(Of T)
            Return _ShallowCopy(Of WaysContainerPair(Of T))()
        End Function

        Public Overrides Function Clone(root_container As RootContainer) As BasicContainer(Of T)
            Dim cp As New WaysContainerPair(Of T)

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
            ' Six slots, three per half, which is room for one three-way group in each half.
            Return 6
        End Function

        Public Function FirstHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, True)
        End Function

        Public Function SecondHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, False)
        End Function

        Public Function HalfLength() As UInt32 Implements _ContainerPair.HalfLength
            Return System.Math.Ceiling(_modules.Length / 2)
        End Function

        Public Function SecondLength() As UInt32
            Return Length() - HalfLength()
        End Function

        Protected Overrides Sub _BeforeResized(ByRef u As UInt32)
            ' Widened to Int64 so that u + 1 cannot overflow at UInt32.MaxValue.
            Dim uu As Int64 = CType(u, Int64) + 1

            ' Raises u + 1 to the next multiple of 6, so each half is a multiple of 3. For
            ' example, u = 7 gives u + 1 = 8, which rounds to 12, so u becomes 11. Values where u
            ' + 1 is already a multiple of 6 are left unchanged.
            If (uu Mod 2 <> 0) Or (uu Mod 3 <> 0) Then
                Dim i As UInt32 = 6

                Do While i < uu
                    i += 6
                Loop
                u = i - 1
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

        Private Sub _AfterResizedRestoreHalves(ByVal u As UInt32, ByVal _container As Container(Of T))
        End Sub

        Public Overrides Sub _shift_up(index As UInteger, Optional reset_coords As Boolean = True)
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

            ' If any of the last three slots of either half is filled, a shift could push a way
            ' out, so grow by three slots per half first.
            If _store(ll - 1) IsNot Nothing Or _store(ll - 2) IsNot Nothing Or _store(ll - 3) IsNot Nothing Or
                _store(half_length - 1) IsNot Nothing Or _store(half_length - 2) IsNot Nothing Or _store(half_length - 3) IsNot Nothing Then
                _resize(ll + 6)
            End If
            If half_length > 0 Then half_length = half_length - 1
            If ll > 0 Then ll -= 1

            Arrays._shift_ways_up(_store, idx1, half_length) : Arrays._shift_ways_up(_store, idx2, ll)
            Arrays._shift_ways_up(_modules, idx1, half_length) : Arrays._shift_ways_up(_modules, idx2, ll)
            ' _occupied moves together with _store and _modules, otherwise the free-slot checks
            ' would read the wrong rows.
            Arrays._shift_ways_up(_occupied, idx1, half_length) : Arrays._shift_ways_up(_occupied, idx2, ll)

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

            If half_length > 0 Then half_length = half_length - 1
            If ll > 0 Then ll -= 1

            Arrays._shift_ways_down(_store, half_length, idx1) : Arrays._shift_ways_down(_store, ll, idx2)
            Arrays._shift_ways_down(_modules, half_length, idx1) : Arrays._shift_ways_down(_modules, ll, idx2)
            Arrays._shift_ways_down(_occupied, half_length, idx1) : Arrays._shift_ways_down(_occupied, ll, idx2)

            If reset_coords Then
                _reset_coords(idx1, half_length) : _reset_coords(idx2, ll)
            End If
        End Sub

        ''' <summary>
        ''' Tells whether a device of the given phase can start at idx.
        ''' </summary>
        Public Overrides Function _available_index(idx As UInt32, phase As Phase) As Boolean
            Dim main_phase As Phase = _phase_from_index(idx)
            Dim ll As UInt32 = Length()
            Dim hh As UInt32 = HalfLength()

            ' Indexes past the end are never available.
            If idx > ll - 1 Then Return False
            If _occupied(idx) Then Return False
            Select Case phase
                Case ElectricalOMCommon.Elements.Phase.Phase1,
                     ElectricalOMCommon.Elements.Phase.Phase2,
                     ElectricalOMCommon.Elements.Phase.Phase3
                    phase = main_phase
                Case ElectricalOMCommon.Elements.Phase.All,
                     ElectricalOMCommon.Elements.Phase.Phase1_Phase2,
                     ElectricalOMCommon.Elements.Phase.Phase2_Phase3,
                     ElectricalOMCommon.Elements.Phase.Phase3_Phase1
                    ' A multi-pole device takes idx, idx + 1 and idx + 2, so all three must exist.
                    If idx + 2 >= ll Then Return False
                    ' The group must start on a multiple of 3, its two further slots must be free,
                    ' and all three slots must lie in the same half. With half length 4, idx 3 is
                    ' rejected because 4 and 5 fall in the second half.
                    If idx Mod 3 <> 0 OrElse _occupied(idx + 1) OrElse _occupied(idx + 2) OrElse
                        ((idx < hh) AndAlso (idx + 1 >= hh OrElse idx + 2 >= hh)) OrElse
                        ((idx >= hh) AndAlso (idx + 1 < hh OrElse idx + 2 < hh)) Then
                        Return False
                    End If
            End Select

            Return True
        End Function

        Public Function _first_available_index_second_half(phase As Phase) As Int32
            Dim found As Boolean = False
            Dim idx As UInt32
            ' Scans only the second half.
            For i As Int32 = HalfLength() To Length() - 1
                If _available_index(i, phase) Then
                    found = True
                    idx = i
                    Exit For
                End If
            Next
            ' When nothing fits, grow and search again. The recursive call recomputes HalfLength,
            ' since growing moves where the second half begins. It calls itself after each growth
            ' until a slot is found.
            If Not found Then
                Try
                    _resize(Length() + 3)
                Catch ex As Exception
                    Throw ex
                End Try

                Return _first_available_index_second_half(phase)
            End If

            Return idx
        End Function

        Public Function First() As Object Implements _ContainerPair.First
            Return FirstHalf()
        End Function

        Public Function Second() As Object Implements _ContainerPair.Second
            Return SecondHalf()
        End Function
    End Class
End Namespace
