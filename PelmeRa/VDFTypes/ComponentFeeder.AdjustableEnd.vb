Namespace VDFTypes

    Partial Public Class ComponentFeeder

        ''' <summary>
        ''' The end of its busbar system at which the hovered component can still take an extension
        ''' of its kind (BusBarSystem.Extendable): 0 the front (Extend before), 1 the back, -1 none.
        ''' </summary>
        <NonSerialized> Public _adjustable_end As Integer = -1

        ''' <summary>
        ''' Notes, while the pointer rests on this component at gp, at which end of its system it can
        ''' be extended. A lone component is both ends: the end of its box nearer to gp is taken.
        ''' </summary>
        Protected Sub _adjustable(gp As MiviTro.Geometry.gPoint)
            _adjustable_end = -1
            Dim _system As BusBarSystem = TryCast(container, BusBarSystem)
            If _system Is Nothing Then Return
            Dim index As Integer = _system._components.IndexOf(Me)
            If index < 0 OrElse Not _system.Extendable(CUInt(index), _dyn_alt) Then Return
            If index = 0 AndAlso index = _system._components.Count - 1 AndAlso gp IsNot Nothing Then
                Dim b As MiviTro.Geometry.Box = BoundingBox
                _adjustable_end = If(gp.Distance2D(b.Min) <= gp.Distance2D(b.Max), 0, 1)
            Else
                _adjustable_end = If(index = 0, 0, 1)
            End If
        End Sub

    End Class

End Namespace
