''' <summary>
''' Soil resistivity from a Wenner four-probe measurement: ρ = 2π·a·R, with a the probe spacing
''' (m) and R the measured resistance (Ω). Resistivity holds the result (Ω·m) after OK.
''' </summary>
Public Class RaSoilResistivity
    Inherits Form

    ''' <summary>
    ''' Recomputed on every input change. Cancel does not clear it, so after Cancel it still holds
    ''' the last computed value.
    ''' </summary>
    Public Property Resistivity As Double

    Friend WithEvents LabelSpacing As New Label With {.AutoSize = True, .Location = New Point(12, 16), .Text = "Probe spacing a (m)"}
    Friend WithEvents NumericUpDownSpacing As New NumericUpDown With {.Location = New Point(190, 14), .Size = New Size(90, 23), .DecimalPlaces = 2, .Minimum = 0.1D, .Maximum = 1000D, .Value = 2D}
    Friend WithEvents LabelResistance As New Label With {.AutoSize = True, .Location = New Point(12, 46), .Text = "Measured resistance R (Ω)"}
    ''' <summary>
    ''' A minimum of 0 lets R be zero, which gives ρ = 0.
    ''' </summary>
    Friend WithEvents NumericUpDownResistance As New NumericUpDown With {.Location = New Point(190, 44), .Size = New Size(90, 23), .DecimalPlaces = 3, .Minimum = 0D, .Maximum = 100000D, .Value = 10D}
    Friend WithEvents LabelResult As New Label With {.AutoSize = True, .Location = New Point(12, 80)}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(124, 110), .Size = New Size(75, 25), .DialogResult = DialogResult.OK}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(205, 110), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Soil resistivity (Wenner method)"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(292, 147)
        Controls.AddRange(New Control() {LabelSpacing, NumericUpDownSpacing, LabelResistance, NumericUpDownResistance, LabelResult, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        ' Setting the initial values raises no ValueChanged here, so this call fills the label:
        ' with a = 2 and R = 10, ρ = 2π·2·10 = 125.66 Ω·m.
        Calculate()
    End Sub

    Private Sub Calculate() Handles NumericUpDownSpacing.ValueChanged, NumericUpDownResistance.ValueChanged
        If LabelResult Is Nothing Then Return
        ' The result is rounded to 2 decimals. For example, a = 1 m and R = 1 Ω give 6.28 Ω·m.
        Resistivity = Math.Round(2 * Math.PI * CDbl(NumericUpDownSpacing.Value) * CDbl(NumericUpDownResistance.Value), 2)
        LabelResult.Text = "ρ = 2π·a·R = " & Resistivity & " Ω·m"
    End Sub
End Class
