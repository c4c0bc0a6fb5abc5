Namespace Primitives
Public Interface ConductorOM
    Inherits BaseOM
    ''' <summary>
    ''' No return type is declared, so NewGraphic returns Object.
    ''' </summary>
    Function NewGraphic()
End Interface
End Namespace
