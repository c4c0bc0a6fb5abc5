Partial Public Class TreeViewMS
    ''' <summary>
    ''' Set by the project window once its closing has begun (before its teardown).
    ''' </summary>
    Public _closing As Boolean

    ''' <summary>
    ''' Ends a multiple selection after it was acted on: only the focused node stays selected.
    ''' </summary>
    Public Sub ClearMultiSelectrs()
        KeepOnly(SelectedNode)
        Mark()
    End Sub
End Class
