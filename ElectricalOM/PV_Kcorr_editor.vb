''' <summary>
''' The correction factor Kcorr of a PV string's short-circuit current (Isc_MAX = 1.25 × Kcorr ×
''' Isc_STC), chosen the way PVString.Kcorr reads it: typical (1), from the module's Isc at the
''' bifacial nameplate irradiance (Isc_BNPI / Isc_STC, held in LinkLabel_Isc_BNPI.Tag) or from a
''' simulation (the value typed in NumericUpDown1).
''' </summary>
Public Class PV_Kcorr_editor
    Inherits Form

    ''' <summary>The module's (or optimiser's) short-circuit current at STC, in A.</summary>
    Public Property Isc_STC As Double

    Friend WithEvents RadioButtonTypical As New RadioButton With {.AutoSize = True, .Location = New Point(12, 12), .Text = "Typical (Kcorr = 1)"}
    Friend WithEvents RadioButtonIsc_BNPI As New RadioButton With {.AutoSize = True, .Location = New Point(12, 40), .Text = "From Isc at BNPI (bifacial modules):"}
    Friend WithEvents LinkLabel_Isc_BNPI As New LinkLabel With {.AutoSize = True, .Location = New Point(250, 42)}
    Friend WithEvents RadioButtonSim As New RadioButton With {.AutoSize = True, .Location = New Point(12, 68), .Text = "From simulation"}
    Friend WithEvents LabelKcorr As New Label With {.AutoSize = True, .Location = New Point(12, 102), .Text = "Kcorr"}
    Friend WithEvents NumericUpDown1 As New NumericUpDown With {.Location = New Point(80, 100), .Size = New Size(80, 23), .DecimalPlaces = 2, .Increment = 0.01D, .Minimum = 0D, .Maximum = 100D, .Value = 1D}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(176, 136), .Size = New Size(75, 25), .DialogResult = DialogResult.OK}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(257, 136), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Kcorr"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(344, 173)
        Controls.AddRange(New Control() {RadioButtonTypical, RadioButtonIsc_BNPI, LinkLabel_Isc_BNPI, RadioButtonSim, LabelKcorr, NumericUpDown1, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        RefreshKcorr()
    End Sub

    ''' <summary>Shows the factor of the chosen way; only a simulated factor is typed in.</summary>
    Private Sub RefreshKcorr() Handles RadioButtonTypical.CheckedChanged, RadioButtonIsc_BNPI.CheckedChanged, RadioButtonSim.CheckedChanged
        If NumericUpDown1 Is Nothing OrElse LinkLabel_Isc_BNPI Is Nothing Then Return
        LinkLabel_Isc_BNPI.Text = "Isc = " & CDbl(If(LinkLabel_Isc_BNPI.Tag, 0)) & " A"
        NumericUpDown1.Enabled = RadioButtonSim.Checked
        If RadioButtonTypical.Checked Then
            NumericUpDown1.Value = 1D
        ElseIf RadioButtonIsc_BNPI.Checked AndAlso Isc_STC > 0 Then
            Dim k As Decimal = CDec(Math.Round(CDbl(If(LinkLabel_Isc_BNPI.Tag, 0)) / Isc_STC, 2))
            NumericUpDown1.Value = Math.Max(NumericUpDown1.Minimum, Math.Min(NumericUpDown1.Maximum, k))
        End If
    End Sub

    Private Sub LinkLabel_Isc_BNPI_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_Isc_BNPI.LinkClicked
        Dim text As String = InputBox("Short-circuit current of the module at BNPI (A)", "Isc at BNPI", CStr(If(LinkLabel_Isc_BNPI.Tag, "")))
        Dim value As Double
        If Double.TryParse(text, value) AndAlso value > 0 Then
            LinkLabel_Isc_BNPI.Tag = value
            RadioButtonIsc_BNPI.Checked = True
            RefreshKcorr()
        End If
    End Sub
End Class
