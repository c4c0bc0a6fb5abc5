' Partial form class whose Load handler, Init_Schema, has an empty body.
Partial Public Class SchematicsForm

    Private Sub Init_Schema(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


End Class
