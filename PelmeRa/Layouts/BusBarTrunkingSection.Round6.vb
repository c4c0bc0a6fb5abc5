Namespace Layouts
    Partial Public Class BusBarTrunkingSection(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), Groups._ContainerPair, New})

        ' The symbol grows along its own ECS, so each orientation extends the internal symbol the
        ' same way; the orientation only decides which one _func is bound to.
        Private Sub ExtendSelfBottom(ByVal _dw As Double, ByRef _change As Boolean, ByRef _dx As Double, ByRef _dy As Double)
            Internal._extend_self(_dw, _change, _dx, _dy)
        End Sub

        Private Sub ExtendSelfTop(ByVal _dw As Double, ByRef _change As Boolean, ByRef _dx As Double, ByRef _dy As Double)
            Internal._extend_self(_dw, _change, _dx, _dy)
        End Sub

        Private Sub ExtendSelfRight(ByVal _dw As Double, ByRef _change As Boolean, ByRef _dx As Double, ByRef _dy As Double)
            Internal._extend_self(_dw, _change, _dx, _dy)
        End Sub

        Private Sub ExtendSelfLeft(ByVal _dw As Double, ByRef _change As Boolean, ByRef _dx As Double, ByRef _dy As Double)
            Internal._extend_self(_dw, _change, _dx, _dy)
        End Sub

    End Class
End Namespace
