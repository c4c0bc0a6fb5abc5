' Contract for a conductor as a BaseOM: a reference to its circuit, a write-only document, a
' visibility integer and an origin.
Namespace Primitives
Public Interface ConductorOM
    Inherits BaseOM
    ''' <summary>
    ''' Has no As clause, so it returns Object.
    ''' </summary>
    Function NewGraphic()
    WriteOnly Property _Document As MiviTro.Professional.vdObjects.vdDocument
    Property Circuit As CircuitOM
    Property VisibilityStatus As Integer
    Property Origin(Optional _cond As Boolean = False) As MiviTro.Geometry.gPoint
End Interface
End Namespace
