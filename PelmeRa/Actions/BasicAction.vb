' Keeps a sender, event data and extra value as protected fields.
Namespace Actions
Public Class BasicAction
    Protected Payload, _sender, EventData
    Public Sub New(ByVal sender, ByVal e, ByVal x)
        Me._sender = sender
        EventData = e
        Me.Payload = x
    End Sub

End Class
End Namespace
