Namespace VDFTypes
    ''' <summary>Whether a circuit is drawn as a module of its board (CircuitOM.GraphicRepresentation).</summary>
    Public Enum ModuleGraphicRepresentation
        [Module] = 0
        NoModule = 1
    End Enum
End Namespace
