''' <summary>
''' Estimates a motor's starting time from the values typed into the form and writes it to TextBoxT,
''' rounded to two decimals. Calc reads every input through GetTextNumber and takes a load factor
''' from the ComboBox1 selection via GetKl. It then scales the result by getv, which reads the
''' star_delta flag. ButtonSave packs the same inputs and the selected load index into a
''' MotorStartingProfile added to ComboBoxSaved, without running the calculation.
''' </summary>
Public Class MotorStartingDurationCalc
    Public star_delta As Boolean
    Sub Calc()
        Dim Cs As Double = GetTextNumber(TextBoxCs.Text)
        Dim Cmax As Double = GetTextNumber(TextBoxCmax.Text)
        Dim Kl As Double = GetKl()
        Dim Jm As Double = GetTextNumber(TextBoxJm.Text)
        Dim Jl As Double = GetTextNumber(TextBoxJl.Text)
        Dim Cl As Double = GetTextNumber(TextBoxCl.Text)
        Dim Nr As Double = GetTextNumber(TextBoxNr.Text)

        ' Angular acceleration a(m/seg2)=angular velocity (rad/seg)/Starting time (seg)
        ' Mav= (.45*(Cs+Cmax)-Kl*Cl)/(J/(9.55*Nr)) RPM/s

        Dim Mav As Double = 0.45 * (Cs + Cmax) - Kl * Cl

        ' J here holds the start time: speed in rad/s (2π·Nr/60) times total inertia, divided by
        ' Mav. With Nr=1500 and Jm+Jl=0.1, this is 942.48/115.2≈8.18. A zero Mav yields Infinity
        ' or NaN, not an exception.
        Dim J As Double = 2.0 * Math.PI * Nr * (Jm + Jl) / (60.0 * Mav) ' J =kg.m² Jm =kg.m² Nr =rpm

        Dim v As Double = getv()

        ' With star_delta set, 8.18 becomes 24.54.
        TextBoxT.Text = Math.Round((J * v), 2)
    End Sub
    Public Function getv() As Double
        If star_delta = True Then
            getv = 3.0
            Exit Function
        End If
        getv = 1.0
    End Function
    Public Function GetKl() As Double
        ' No selection (-1) and any index above 3 fall to the final branch's 0.33.
        If ComboBox1.SelectedIndex = 0 Then
            GetKl = 0.33 'General - Fans
        ElseIf ComboBox1.SelectedIndex = 1 Then
            GetKl = 1.0 ' Lift
        ElseIf ComboBox1.SelectedIndex = 2 Then
            GetKl = 0.5 ' Piston - Pump
        ElseIf ComboBox1.SelectedIndex = 3 Then
            GetKl = 0 ' Flywheel
        Else
            GetKl = 0.33 'General - Fans
        End If
    End Function
    Public Function GetTextNumber(ByVal text) As Double ' Edw to giazei to gramma kai to kanei 0
        Dim number As Double = 0
        ' Blank or unparseable text becomes 0 and enters the formulas as zero.
        If Double.TryParse(text, number) Then
            Return number
        Else
            Return 0
        End If
    End Function

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        If ComboBoxSaved.Text.Length = 0 Then
            MessageBox.Show("Please define a profile name first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim new_setting As New ElectricalOMCommon.MotorStartingProfile
        new_setting.Description = ComboBoxSaved.Text
        new_setting.Cl = GetTextNumber(TextBoxCl.Text)
        new_setting.Cmax = GetTextNumber(TextBoxCmax.Text)
        new_setting.Cs = GetTextNumber(TextBoxCs.Text)
        new_setting.Nr = GetTextNumber(TextBoxNr.Text)
        new_setting.Jl = GetTextNumber(TextBoxJl.Text)
        new_setting.Jm = GetTextNumber(TextBoxJm.Text)
        ' An unselected list (-1) is saved as index 0, whose factor matches GetKl's default.
        If ComboBox1.SelectedIndex >= 0 Then
            new_setting.Kl_index = ComboBox1.SelectedIndex
        Else
            new_setting.Kl_index = 0
        End If

        ' Names aren't checked, so saving the same name twice adds duplicate entries.
        ComboBoxSaved.Items.Add(new_setting)

    End Sub

    Private Sub ButtonCalc_Click(sender As Object, e As EventArgs) Handles ButtonCalc.Click
        Calc()
    End Sub
End Class
