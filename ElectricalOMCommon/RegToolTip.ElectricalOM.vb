''' <summary>
''' The tool tip the main program's option, supply and inverter forms place their hints with
''' (SetToolTip and the delay settings, as a ToolTip).
''' </summary>
Public Class RegToolTip
    Inherits System.Windows.Forms.ToolTip

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(container As System.ComponentModel.IContainer)
        MyBase.New(container)
    End Sub
End Class
