Namespace VDFTypes

    Partial Public Class ComponentFeeder

        ' The layout and draw steps of the layout engine for the present orientation, bound by
        ' _funcs_orientation. They are not serialized.
        <NonSerialized> Protected _playout_final_circuits_composite As Action(Of Groups.Container(Of Primitives.CircuitOM), Double, Double, Object, UInteger, MiviTro.Geometry.Box)
        <NonSerialized> Protected _playout_distribution_circuits_auto_mode_composite As Action(Of Groups.Container(Of Primitives.CircuitOM), MiviTro.Geometry.Box, Double, Double, Boolean)
        <NonSerialized> Protected _pdraw_conductor_composite_groups As Action(Of Groups.Container(Of Primitives.CircuitOM), Object, Double, Double, Primitives.CircuitOM, CompositeSystem, UInteger)
        <NonSerialized> Protected _pdraw_conductor_composite As Action(Of Groups.Container(Of Primitives.CircuitOM), Double, Double, Primitives.CircuitOM, CompositeSystem, UInteger)

    End Class

End Namespace
