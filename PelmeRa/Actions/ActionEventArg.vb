Namespace Actions
    ''' <summary>
    ''' What a finished context-menu action reports: the chosen item's caption, its index in the
    ''' menu and the item's Tag.
    ''' </summary>
    Public Class ActionEventArg
        Inherits EventArgs

        Public ReadOnly caption As String
        Public ReadOnly caption_index As UInteger
        Public ReadOnly Tag As Object

        Public Sub New(ByVal caption As String, ByVal caption_index As UInteger, ByVal tag As Object)
            Me.caption = caption
            Me.caption_index = caption_index
            Me.Tag = tag
        End Sub
    End Class
End Namespace
