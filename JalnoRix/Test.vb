''' <summary>
''' On load, initializes the hosted PlanDesign1 control, passing Nothing for both arguments.
''' </summary>
Public Class Test

    Private Sub Test_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.PlanDesign1.Init(Nothing, Nothing)
    End Sub
End Class
