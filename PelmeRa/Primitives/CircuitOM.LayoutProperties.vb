Namespace Primitives
Partial Public Interface CircuitOM

    ''' <summary>The x of the circuit's position (circuit(False)); setting it keeps the y.</summary>
    Property Left As Double

    ''' <summary>How the circuit stands as a module of its board: NoModule while it is not shown.</summary>
    ReadOnly Property GraphicRepresentation As VDFTypes.ModuleGraphicRepresentation

    ''' <summary>True where _c_tawosc holds a valid value of an older drawing; such a value changes sign after a shift or drag-drop.</summary>
    Property _legacy_valid_tawosc As Boolean
    Property _c_tawosc As Double

End Interface
End Namespace
