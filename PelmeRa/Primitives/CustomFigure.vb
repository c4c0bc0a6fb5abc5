' Contract for a custom figure: set its kind by a string, read a box, and apply defaults.
Namespace Primitives
Public Interface CustomFigure
    Sub SetKind(ByVal kind As String)
    ReadOnly Property _BoxDB As MiviTro.Geometry.Box
    Sub _Defaults()
End Interface
End Namespace
