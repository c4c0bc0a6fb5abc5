' Splits a container of circuit elements into a first and second half over the pair's module and
' store arrays. Each constructor runs the matching base constructor and then sets both hook fields
' to lambdas that return Nothing. The half views and half lengths are worked out again from
' _modules on each call.
Imports ElectricalOMCommon.Elements

Namespace Groups
    <Serializable()> Partial Public Class ContainerPair(Of T As {Class, PelmeRa.Primitives.CircuitOM})
        Inherits Container(Of T)
        Implements _ContainerPair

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
            Return 4
        End Function

        Public Function FirstHalf() As Container(Of T)
            ' Builds a new Container on every call from _modules and _store. True selects the
            ' first half here, and False in SecondHalf selects the second.
            Return New Container(Of T)(_modules, _store, True)
        End Function

        Public Function SecondHalf() As Container(Of T)
            Return New Container(Of T)(_modules, _store, False)
        End Function

        Public Function HalfLength() As UInt32 Implements _ContainerPair.HalfLength
            ' Rounds up, so 5 modules give 2.5, which becomes a first half of 3.
            Return System.Math.Ceiling(_modules.Length / 2)
        End Function

        Public Function SecondLength() As UInt32
            ' The rest of Length() after the first half, e.g. 5 - 3 = 2.
            Return Length() - HalfLength()
        End Function

        Protected Overrides Sub _BeforeResized(ByRef u As UInt32)
            ' u + 1 is odd exactly when u is even, so a request of 4 becomes 5 and a request of 5
            ' stays 5.
            If (u + 1) Mod 2 <> 0 Then
                u += 1
            End If
        End Sub

        Private Sub _AfterResizedRestoreHalves(ByVal u As UInt32, ByVal _container As Container(Of T))
        End Sub
    End Class
End Namespace
