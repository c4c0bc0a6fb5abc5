Namespace Layouts
    Partial Public Class PowerSource(Of GraphicKind As {New, VDFTypes.BaseShape, Primitives.Manager}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})

        ''' <summary>
        ''' Runs the named action on target with the given arguments, after the caller has taken
        ''' its undo step with _check_undo.
        ''' </summary>
        Protected Sub _do_undo(ByVal target As Object, ByVal action As String, ParamArray args() As Object)
            CallByName(target, action, CallType.Method, args)
        End Sub

    End Class
End Namespace
