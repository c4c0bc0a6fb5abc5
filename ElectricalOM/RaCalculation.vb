''' <summary>
''' Resistance of one earth electrode of the TT supply (Button1 of editsupply). A rod or pipe
''' (ComboBox1 index 1) takes its diameter and length from NumericUpDown1/NumericUpDown2; a strip
''' or round conductor laid in the ground (index 0) takes them from NumericUpDown7/NumericUpDown9
''' and its depth from NumericUpDown3. The soil (ComboBox5) gives the resistivity at average
''' rainfall. OK writes the details and the result back to edit_supply.
''' </summary>
Public Class RaCalculation
    Inherits Form

    ''' <summary>
    ''' When this is left Nothing, OK still closes the dialog with DialogResult.OK, but nothing is
    ''' written back. Only Ra can then be read.
    ''' </summary>
    Friend edit_supply As editsupply = Nothing

    Friend WithEvents Label1 As New Label With {.AutoSize = True, .Location = New Point(12, 15), .Text = "Electrode"}
    Friend WithEvents ComboBox1 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(160, 12), .Size = New Size(200, 23)}
    Friend WithEvents Label5 As New Label With {.AutoSize = True, .Location = New Point(12, 45), .Text = "Soil"}
    Friend WithEvents ComboBox5 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(160, 42), .Size = New Size(200, 23)}
    ''' <summary>
    ''' Both panels sit at the same location. Calculate shows exactly one of them, chosen by
    ''' ComboBox1.
    ''' </summary>
    Friend WithEvents PanelRod As New Panel With {.Location = New Point(0, 70), .Size = New Size(380, 60)}
    Friend WithEvents Label2 As New Label With {.AutoSize = True, .Location = New Point(12, 5), .Text = "Diameter (m)"}
    Friend WithEvents NumericUpDown1 As New NumericUpDown With {.Location = New Point(160, 3), .Size = New Size(90, 23), .DecimalPlaces = 3, .Increment = 0.001D, .Minimum = 0.001D, .Maximum = 1D, .Value = 0.025D}
    Friend WithEvents Label3 As New Label With {.AutoSize = True, .Location = New Point(12, 33), .Text = "Length (m)"}
    Friend WithEvents NumericUpDown2 As New NumericUpDown With {.Location = New Point(160, 31), .Size = New Size(90, 23), .DecimalPlaces = 2, .Minimum = 0.1D, .Maximum = 100D, .Value = 1D}
    ''' <summary>
    ''' This panel keeps its own diameter and length, apart from PanelRod, so switching the
    ''' electrode type does not overwrite the other type's values.
    ''' </summary>
    Friend WithEvents PanelStrip As New Panel With {.Location = New Point(0, 70), .Size = New Size(380, 88)}
    Friend WithEvents Label7 As New Label With {.AutoSize = True, .Location = New Point(12, 5), .Text = "Diameter / width (m)"}
    Friend WithEvents NumericUpDown7 As New NumericUpDown With {.Location = New Point(160, 3), .Size = New Size(90, 23), .DecimalPlaces = 3, .Increment = 0.001D, .Minimum = 0.001D, .Maximum = 1D, .Value = 0.025D}
    Friend WithEvents Label9 As New Label With {.AutoSize = True, .Location = New Point(12, 33), .Text = "Length (m)"}
    Friend WithEvents NumericUpDown9 As New NumericUpDown With {.Location = New Point(160, 31), .Size = New Size(90, 23), .DecimalPlaces = 2, .Minimum = 0.1D, .Maximum = 1000D, .Value = 1D}
    Friend WithEvents Label4 As New Label With {.AutoSize = True, .Location = New Point(12, 61), .Text = "Depth (m)"}
    Friend WithEvents NumericUpDown3 As New NumericUpDown With {.Location = New Point(160, 59), .Size = New Size(90, 23), .DecimalPlaces = 2, .Increment = 0.1D, .Minimum = 0.1D, .Maximum = 10D, .Value = 0.5D}
    Friend WithEvents LabelResult As New Label With {.AutoSize = True, .Location = New Point(12, 165)}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(204, 192), .Size = New Size(75, 25), .DialogResult = DialogResult.OK}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(285, 192), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Holds the latest result, rounded to 3 decimals. It is recomputed on every input change, not
    ''' only on OK.
    ''' </summary>
    Public Ra As Double

    Public Sub New()
        Text = "Earth electrode resistance"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(372, 229)
        ' The item order is a contract: Calculate and OK_Button_Click treat index 1 as rod and any
        ' other index as strip.
        ComboBox1.Items.AddRange(New Object() {"Strip / Round conductor", "Rod / Pipe"})
        ' Calculate casts the list index straight back to SoilType. That holds only while the enum
        ' values run 0, 1, 2… without gaps, since GetValues lists them in value order.
        For Each s As EarthResistance.SoilType In [Enum].GetValues(GetType(EarthResistance.SoilType))
            ComboBox5.Items.Add(s.GetDescription())
        Next
        PanelRod.Controls.AddRange(New Control() {Label2, NumericUpDown1, Label3, NumericUpDown2})
        PanelStrip.Controls.AddRange(New Control() {Label7, NumericUpDown7, Label9, NumericUpDown9, Label4, NumericUpDown3})
        Controls.AddRange(New Control() {Label1, ComboBox1, Label5, ComboBox5, PanelRod, PanelStrip, LabelResult, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        ' Each assignment raises SelectedIndexChanged and so runs Calculate. The first call
        ' returns early because ComboBox5 is still at -1. The second call produces the initial
        ' result for a rod in soil index 1.
        ComboBox1.SelectedIndex = 1
        ComboBox5.SelectedIndex = 1
    End Sub

    Private Sub Calculate() Handles ComboBox1.SelectedIndexChanged, ComboBox5.SelectedIndexChanged,
            NumericUpDown1.ValueChanged, NumericUpDown2.ValueChanged, NumericUpDown3.ValueChanged, NumericUpDown7.ValueChanged, NumericUpDown9.ValueChanged
        ' Nothing is computed until the result label exists and both lists have a selection.
        If LabelResult Is Nothing OrElse ComboBox1.SelectedIndex < 0 OrElse ComboBox5.SelectedIndex < 0 Then Return
        PanelRod.Visible = (ComboBox1.SelectedIndex = 1)
        PanelStrip.Visible = (ComboBox1.SelectedIndex = 0)
        Dim rho As Double = GetDefaultSoilResistivity(CType(ComboBox5.SelectedIndex, EarthResistance.SoilType), EarthResistance.RainfallCondition.Average)
        If ComboBox1.SelectedIndex = 1 Then
            ' The rod call takes length before diameter. The strip call below takes length, then
            ' depth, then width.
            Ra = R_SingleRod(rho, CDbl(NumericUpDown2.Value), CDbl(NumericUpDown1.Value))
        Else
            ' Strip is passed as the conductor type even when the user means a round conductor.
            Ra = R_StraightSingleRun(rho, CDbl(NumericUpDown9.Value), CDbl(NumericUpDown3.Value), CDbl(NumericUpDown7.Value), EarthResistance.ConductorType.Strip)
        End If
        Ra = Math.Round(Ra, 3)
        LabelResult.Text = "ρ = " & rho & " Ω·m,  Ra = " & Ra & " Ω"
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If edit_supply Is Nothing Then Return
        ' Depth is written on both paths, including for a rod, where NumericUpDown3 is hidden and
        ' keeps whatever value it last had.
        edit_supply.SystemDetailTTelectrode = ComboBox1.SelectedIndex
        edit_supply.SystemDetailTTelectrodeDescription = ComboBox1.Text
        edit_supply.SystemDetailTTground = ComboBox5.SelectedIndex
        edit_supply.SystemDetailTTgroundDescription = ComboBox5.Text
        If ComboBox1.SelectedIndex = 1 Then
            edit_supply.SystemDetailTTDiameter = NumericUpDown1.Value
            edit_supply.SystemetailTTLength = NumericUpDown2.Value
        Else
            edit_supply.SystemDetailTTDiameter = NumericUpDown7.Value
            edit_supply.SystemetailTTLength = NumericUpDown9.Value
        End If
        edit_supply.SystemDetailTTDepth = NumericUpDown3.Value
        ' NumericUpDown.Value throws outside Minimum..Maximum, so the result is clamped first.
        If Not Double.IsNaN(Ra) AndAlso Not Double.IsInfinity(Ra) Then
            ' A result above the field's Maximum is written as that Maximum, and one below its
            ' Minimum as that Minimum.
            edit_supply.NumericUpDownRa_electrode.Value = Math.Max(edit_supply.NumericUpDownRa_electrode.Minimum, Math.Min(edit_supply.NumericUpDownRa_electrode.Maximum, CDec(Ra)))
        End If
    End Sub
End Class
