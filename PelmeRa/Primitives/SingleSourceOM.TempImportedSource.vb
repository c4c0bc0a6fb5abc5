Namespace Primitives
Partial Public Interface SingleSourceOM
    ''' <summary>True for a supply brought in for the time being; the board's phase does not follow it.</summary>
    Property _tempImportedSource As Boolean
End Interface
End Namespace
