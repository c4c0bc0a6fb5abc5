Namespace Data.Cables
    ''' <summary>
    ''' A category of cables (the standard or table they come from), shown as a top node in the
    ''' cables editor.
    ''' </summary>
    <Serializable()>
    Public Class CableCategory
        Public Sub New(description As String)
            Me.Description = description
        End Sub

        Public Property Description As String

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class
End Namespace
