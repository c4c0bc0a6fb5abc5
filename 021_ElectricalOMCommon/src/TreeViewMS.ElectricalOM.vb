Partial Public Class TreeViewMS
    ''' <summary>
    ''' Ends a multiple selection after it was acted on: only the focused node stays selected.
    ''' </summary>
    Public Sub ClearMultiSelectrs()
        KeepOnly(SelectedNode)
        Mark()
    End Sub
End Class
