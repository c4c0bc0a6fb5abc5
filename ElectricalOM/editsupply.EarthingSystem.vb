' Recomputes the earth-fault loop figures on the supply editing form and reconfigures the earthing
' controls when the earthing system selection changes. The first handler combines the source
' earth-fault resistance and reactance with the electrode resistance and an optional earthing
' conductor. It shows the resulting impedance and fault current, then hands on to
' calcEartingAdiavatic and CheckBonding. The second handler shows or hides controls by selection,
' and while editing it resets or defaults the electrode value, whose change re-enters the first
' handler.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRa_electrode.ValueChanged, CheckBoxUseEarthingConductor.CheckedChanged, CableSelectionControlEarthingConductor.OnCalcsUpdated
        If load_flag = 1 Then
            isSave = "*"
            If Not (Me.Text.EndsWith(" *")) Then Me.Text = Me.Text + " *"
        End If
        under_RA_calcs = (ComboBox2.SelectedIndex = 1)
        If NumericUpDownRa_electrode.Value > 0 OrElse CheckBoxUseEarthingConductor.Checked Then
            Try
                Dim Ref As Double = 0.0R
                Dim Xef As Double = 0.0R
                ' With index 1 the source values start at zero because that branch later writes
                ' the combined totals back into TextBoxRef and TextBoxXef; reading them again
                ' would add the electrode and conductor twice on the next run.
                If ComboBox2.SelectedIndex <> 1 Then
                    If TextBoxRef.Text.Length > 0 AndAlso IsNumeric(TextBoxRef.Text) Then Ref = CDbl(TextBoxRef.Text)
                    If TextBoxXef.Text.Length > 0 AndAlso IsNumeric(TextBoxXef.Text) Then Xef = CDbl(TextBoxXef.Text)
                End If
                Dim Ra As Double = Convert.ToDouble(NumericUpDownRa_electrode.Value)
                Dim RAll As Double = Ref
                ' For index 0 or 2 the electrode is in parallel with the source resistance, so Ref
                ' 0.8 and Ra 0.2 give 1/(1.25+5) = 0.16. For index 1 it is in series, and since
                ' Ref is zero there RAll equals Ra.
                If (ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 2) And Ra > 0 Then
                    RAll = (1 / (1 / Ref + 1 / Ra))
                ElseIf ComboBox2.SelectedIndex = 1 Then
                    RAll = Ra + Ref
                End If
                If Me.CheckBoxUseEarthingConductor.Checked Then
                    If Not (CableSelectionControlEarthingConductor.CableSelection Is Nothing) Then
                        RAll += CableSelectionControlEarthingConductor.CableSelection.R_min

                        Xef += CableSelectionControlEarthingConductor.CableSelection.X
                    End If
                End If
                Dim Xall As Double = Xef
                ' Ze is the magnitude of R + jX. Ief divides the line-to-neutral voltage by
                ' 1000·Ze, so Ra 50 alone with a voltage of 230 gives Ze 50 and Ief 0.0046.
                Dim Ze As Double = Math.Sqrt(RAll * RAll + Xall * Xall)
                TextBoxTT_Ze.Text = myRound(Ze, 5)
                TextBoxTT_Ief.Text = myRound((getVoltsForImaxLN() / (1000 * Ze)), 5)
                If ComboBox2.SelectedIndex = 1 Then
                    TextBoxIef.Text = TextBoxTT_Ief.Text
                    TextBoxZe.Text = TextBoxTT_Ze.Text
                    TextBoxRef.Text = RAll
                    TextBoxXef.Text = Xall
                    If Xall > 0 Then
                        ' Power factor is R/Z, forced to 1 when there is no reactance.
                        TextBoxPF_ef.Text = Math.Round(RAll / Ze, 5)
                    Else
                        TextBoxPF_ef.Text = "1"
                    End If
                End If

                calcEartingAdiavatic()
            Catch ex As Exception
                ' A failure zeroes the displayed results but still runs the adiabatic check so
                ' dependent figures refresh.
                TextBoxTT_Ze.Text = 0
                TextBoxTT_Ief.Text = 0
                calcEartingAdiavatic()
            End Try
            PanelTT_Ief.Visible = True
        Else
            ' With neither an electrode value nor an earthing conductor the result panel is
            ' hidden, though the adiabatic check still runs.
            calcEartingAdiavatic()
            PanelTT_Ief.Visible = False
        End If
        CheckBonding()
        ' The electrode value is mirrored into TextBoxRA_IEF only when under_RA_update is not set.
        If Not (under_RA_update) Then
            If ComboBox2.SelectedIndex = 1 Then TextBoxRA_IEF.Text = NumericUpDownRa_electrode.Value
        End If
        under_RA_calcs = False
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged


        ' The -1 sentinel makes the first call take the current selection as the previous one, so
        ' it is not treated as a change.
        If prev_system = -1 Then prev_system = ComboBox2.SelectedIndex
        PictureBoxElectrodeTN.Visible = (ComboBox2.SelectedIndex = 0) AndAlso GlobalData.IsAny18thEdition()

        If load_flag = 1 Then
            isSave = "*"
            If Not (Me.Text.EndsWith(" *")) Then Me.Text = Me.Text + " *"
        End If
        If Not (IsTT()) Then
            ComboBoxTN_Type.Visible = (ComboBox2.SelectedIndex = 0)
            For Each c As Control In GroupBoxEF.Controls
                ' Earth-fault controls are hidden for a DC transformer supply or in simplified
                ' mode with ComboBox4 at index 3. Text boxes follow TextBoxRef's read-only state
                ' unless ComboBox4 is at index 5.
                c.Visible = Not (supply._TransformerDC) AndAlso Not (RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3)
                If TypeOf c Is TextBox Then
                    Dim t As TextBox = c
                    t.ReadOnly = (TextBoxRef.ReadOnly) AndAlso Not (ComboBox4.SelectedIndex = 5)
                End If
            Next
            TextBoxRA_IEF.Visible = False
            LabelRA_EF.Visible = False
            LabelZe.Visible = True
            TextBoxZe.Visible = True

            TextBoxIef.Visible = True
            LabelIef.Visible = True
            PictureBoxReg411_3_1_2.Visible = False
            CheckBoxReg411_3_1_2.Visible = False
        Else
            ComboBoxTN_Type.Visible = False
            For Each c As Control In GroupBoxEF.Controls
                c.Visible = (False)
            Next

            LabelZe.Visible = True
            TextBoxZe.Visible = True

            TextBoxZe.ReadOnly = True
            TextBoxIef.ReadOnly = True
            TextBoxIef.Visible = True
            LabelIef.Visible = True
            TextBoxRA_IEF.Visible = True
            LabelRA_EF.Visible = True
            PictureBoxReg411_3_1_2.Visible = True
            CheckBoxReg411_3_1_2.Visible = True
        End If
        If load_flag = 0 Then
            ' While loading, the stored supply.Ra is restored. When editing, a changed value
            ' raises ValueChanged and reruns the calculation above.
            NumericUpDownRa_electrode.Value = supply.Ra
        Else
            If Not (IsTT()) Then
                NumericUpDownRa_electrode.Value = 0
                ' Source earth-fault values are refilled only on an actual selection change: from
                ' Isc1ph for supply type 3, or from the Ref and Xef fields otherwise.
                If prev_system <> ComboBox2.SelectedIndex Then
                    If supply.type = 3 Then
                        TextBoxIef.Text = TextBoxIsc1ph.Text
                    Else
                        TextBoxRef.Text = If(supply.type = 3, TextBoxRpn.Text, myRound(Ref, 6))
                        TextBoxXef.Text = If(supply.type = 3, TextBoxXpn.Text, myRound(Xef, 6))
                        TextBoxZe.Text = If(supply.type = 3, TextBoxZpn.Text, myRound(Math.Sqrt(Ref * Ref + Xef * Xef), 6))
                    End If
                    TextBoxPF_ef.Text = If(supply.type = 3, TextBoxPF_1ph.Text, myRound(Ref / (Math.Sqrt(Ref * Ref + Xef * Xef)), 6))
                End If
            Else
                If ComboBox2.SelectedIndex = 1 Then
                    ' Index 1 with IsTT() true gets a default electrode resistance of 50.
                    NumericUpDownRa_electrode.Value = 50
                End If
            End If
        End If
        CheckBonding()

        ' Updated last so the comparison above sees the previous selection.
        prev_system = ComboBox2.SelectedIndex
    End Sub

End Class
