Partial Public Class TransformerInrushForm
    Inherits Form

    Private WithEvents _mult As New NumericUpDown() With {.DecimalPlaces = 2, .Increment = 0.5D}
    Private WithEvents _dur As New NumericUpDown() With {.DecimalPlaces = 2, .Increment = 0.01D}
    Private _current As New Label() With {.AutoSize = True}
    Private WithEvents OK_Button As New Button()
    Private Cancel_Button As New Button()
End Class
