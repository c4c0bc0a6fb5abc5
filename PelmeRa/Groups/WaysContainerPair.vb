' Splits a ways container of circuit elements into two halves and decides which slots can take an
' element of a given phase. A resize request u is raised so that u + 1 is a multiple of six. The
' Resized handler is attached and detached along with the base handlers. _available_index keeps
' multi-phase elements in aligned triples that stay inside one half.
Imports ElectricalOMCommon.Elements

Namespace Groups
    <Serializable()> Partial Public Class WaysContainerPair(Of T As {Class, PelmeRa.Primitives.CircuitOM})
        Inherits WaysContainer(Of T)
        Implements _ContainerPair
        ' State used across this class's files and declared in none of them.
        Private _before_resized As Action
        Private _prestore_halves As Action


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
            ' Widened to Int64 so that adding 1 cannot overflow when u is UInt32.MaxValue.
            Dim uu As Int64 = CType(u, Int64) + 1

            ' True unless uu is a multiple of 6. The loop then finds the smallest multiple of 6
            ' not below uu. For example, u = 7 gives uu = 8, i = 12 and u = 11, while u = 11 stays
            ' unchanged.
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

            ' Removed in _disconnect_handlers through the same AddressOf target, so each connect
            ' and disconnect pair leaves no extra subscription.
            AddHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        Protected Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()

            RemoveHandler Resized, AddressOf _AfterResizedRestoreHalves
        End Sub

        Private Sub _AfterResizedRestoreHalves(ByVal u As UInt32, ByVal _container As Container(Of T))
        End Sub

        Public Overrides Function _available_index(idx As UInt32, phase As Phase) As Boolean
            Dim main_phase As Phase = _phase_from_index(idx)
            Dim ll As UInt32 = Length()
            Dim hh As UInt32 = HalfLength()

            If idx > ll - 1 Then Return False
            If _occupied(idx) Then Return False
            Select Case phase
                Case ElectricalOMCommon.Elements.Phase.L1,
                     ElectricalOMCommon.Elements.Phase.L2,
                     ElectricalOMCommon.Elements.Phase.L3
                    phase = main_phase
                Case ElectricalOMCommon.Elements.Phase.L1L2L3,
                     ElectricalOMCommon.Elements.Phase.L1L2,
                     ElectricalOMCommon.Elements.Phase.L2L3,
                     ElectricalOMCommon.Elements.Phase.L1L3
                    ' A multi-phase element needs three slots: idx, idx + 1 and idx + 2. The first
                    ' must be a multiple of 3, and all three must be free and on the same side of
                    ' hh. With ll = 9 and hh = 5, idx = 3 fails because slot 5 falls in the second
                    ' half.
                    If idx + 2 >= ll Then Return False
                    If idx Mod 3 <> 0 OrElse _occupied(idx + 1) OrElse _occupied(idx + 2) OrElse
                        ((idx < hh) AndAlso (idx + 1 >= hh OrElse idx + 2 >= hh)) OrElse
                        ((idx >= hh) AndAlso (idx + 1 < hh OrElse idx + 2 < hh)) Then
                        Return False
                    End If
            End Select

            Return True
        End Function

        Public Function First() As Object Implements _ContainerPair.First
            Return FirstHalf()
        End Function

        Public Function Second() As Object Implements _ContainerPair.Second
            Return SecondHalf()
        End Function
    End Class
End Namespace
