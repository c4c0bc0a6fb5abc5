' Gives SingleSource a settable Boolean flag that fulfils the matching SingleSourceOM interface
' member.
Namespace Layouts

    Partial Public Class SingleSource

        ''' <summary>
        ''' Auto-implemented with no extra logic, so it starts False.
        ''' </summary>
        Public Property _tempImportedSource As Boolean Implements Primitives.SingleSourceOM._tempImportedSource

    End Class

End Namespace
