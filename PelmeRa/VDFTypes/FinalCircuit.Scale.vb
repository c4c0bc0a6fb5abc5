Namespace VDFTypes

    Partial Public Class FinalCircuit

        ''' <summary>
        ''' Run after every fill: first the symbol's one-off scaling, which then points it at
        ''' _do_nothing.
        ''' </summary>
        <NonSerialized> Protected nm As Action = AddressOf _initial_scale

    End Class

End Namespace
