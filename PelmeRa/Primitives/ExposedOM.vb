' Base contract: clone, which returns an ExposedOM, and RemoveFigure.
Namespace Primitives
Public Interface ExposedOM
    Function clone() As ExposedOM
    Sub RemoveFigure()
End Interface
End Namespace
