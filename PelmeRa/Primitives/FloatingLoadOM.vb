Namespace Primitives

    ''' <summary>
    ''' Marks the floating loads (FloatingLoad, FloadingLoad and their one- and three-phase forms):
    ''' boards that hang on a circuit without a place in a switchboard of their own.
    ''' </summary>
    Public Interface FloatingLoadOM
    End Interface

End Namespace
