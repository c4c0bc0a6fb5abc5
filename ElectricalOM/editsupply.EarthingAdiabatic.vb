' Keeps the supply form's short-circuit, impedance and earth-fault values consistent as the user
' types, and checks whether the earthing conductor is large enough. One TextChanged handler takes
' every edit. It derives the maximum and minimum fault currents, marks the form unsaved and
' corrects the decimal separator. It then derives the earth-fault impedance and current from the
' electrode resistance and the earthing conductor. In the ComboBox4 index 3 branch it also splits
' impedances into R and X and keeps each current/impedance pair in step through guard flags.
' calcEartingAdiavatic reads the resulting earth-fault current to run either an adiabatic or a
' table-based size check. Two buttons open resistance dialogs that receive this form.
Imports ElectricalOMCommon
Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for nine inputs that recomputes from the current text on every change.
    ''' Because it writes back into some of those same boxes, it re-enters itself; the guard flags
    ''' and early returns below limit that recursion.
    ''' </summary>
    Private Sub TextBox_change(sender As Object, e As EventArgs) Handles TextBoxPF_ef.TextChanged, TextBoxZpn.TextChanged, TextBoxZp.TextChanged, TextBoxZe.TextChanged, TextBoxPF_3ph.TextChanged,
                                                                             TextBoxPF_1ph.TextChanged, TextBoxIsc3ph.TextChanged, TextBoxIsc1ph.TextChanged, TextBoxIef.TextChanged
        ' While UnderChangeVolds or under_RA_calcs is set, writes made by those operations do not
        ' trigger a recalculation.
        If UnderChangeVolds OrElse under_RA_calcs Then Exit Sub


        ' Both currents must be present and numeric; otherwise the max and min boxes show "-"
        ' rather than a stale result.
        If TextBoxIsc3ph.Text IsNot Nothing AndAlso TextBoxIsc3ph.Text.Length > 0 AndAlso IsNumeric(TextBoxIsc3ph.Text) AndAlso
           TextBoxIsc1ph.Text IsNot Nothing AndAlso TextBoxIsc1ph.Text.Length > 0 AndAlso IsNumeric(TextBoxIsc1ph.Text) Then
            ' add the fault contribution at origin

            Dim Isc1ph As Double, Isc3ph As Double
            ' cc_for_iscMax stays 0 in the first branch, so the origin fault contribution, scaled
            ' by 1/1000, is added only when both entered currents are used.
            Dim cc_for_iscMax As Double = 0
            ' For supply.type 1 without split phase, the 3-phase box alone feeds both values and
            ' TextBoxIsc1ph is ignored.
            If supply.type = 1 AndAlso Not _splitPhaseSelected() Then
                Isc1ph = TextBoxIsc3ph.Text
                Isc3ph = TextBoxIsc3ph.Text
            Else
                ' Otherwise the smaller entry feeds the minimum and the larger feeds the maximum,
                ' whichever box each is in; entries 10 and 6 give Isc3ph 10 and Isc1ph 6.
                Isc1ph = Math.Min(CDbl(TextBoxIsc3ph.Text), CDbl(TextBoxIsc1ph.Text))
                Isc3ph = Math.Max(CDbl(TextBoxIsc3ph.Text), CDbl(TextBoxIsc1ph.Text))
                cc_for_iscMax = supply.FaultContributionAtOrigin / 1000.0
            End If
            ' The maximum uses factor 1.1 for CheckBoxCmax, 1.05 for CheckBoxCmax105, else 1.0;
            ' Cmax wins if both are checked. For example, Isc3ph 10 with contribution 0.5 gives
            ' 10·1.1+0.5 = 11.5.
            If new_main.Options.CheckBoxCmax.Checked Then
                TextBoxIscMax.Text = Math.Round(Isc3ph * 1.1 + cc_for_iscMax, 5)
            ElseIf new_main.Options.CheckBoxCmax105.Checked Then
                TextBoxIscMax.Text = Math.Round(Isc3ph * 1.05 + cc_for_iscMax, 5)
            Else
                TextBoxIscMax.Text = Math.Round(Isc3ph + cc_for_iscMax, 5)
            End If
            ' The minimum uses factor 0.95 when CheckBoxCmin is set, so 6 gives 5.7. The origin
            ' contribution is never added to the minimum.
            If new_main.Options.CheckBoxCmin.Checked Then
                TextBoxIscMin.Text = Math.Round(Isc1ph * 0.95, 5)
            Else
                TextBoxIscMin.Text = Isc1ph
            End If


            ' CheckMaxDemand runs only once loading has finished (load_flag 1), so filling the
            ' form does not trigger it.
            If load_flag = 1 Then
                CheckMaxDemand()
            End If
        Else
            TextBoxIscMax.Text = "-"
            TextBoxIscMin.Text = "-"
        End If

        ' Any edit after loading marks the document unsaved and appends " *" to the caption only
        ' once.
        If load_flag = 1 Then
            isSave = "*"
            If Not Me.Text.EndsWith(" *") Then Me.Text = Me.Text & " *"
        End If
        ' REPLACE_SEPARATOR is swapped for SYSTEM_SEPARATOR and the handler exits. The text
        ' assignment raises TextChanged again, and that nested pass does the calculation with the
        ' corrected text. The warning is shown in English for lang "_en" and in Greek otherwise.
        If load_flag = 1 AndAlso TypeOf sender Is TextBox Then
            Dim temp_tb As TextBox = sender
            If temp_tb.Text.Contains(REPLACE_SEPARATOR) Then
                temp_tb.Text = temp_tb.Text.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR)
                If lang = "_en" Then
                    MessageBox.Show("Please use the decimal separator: " & SYSTEM_SEPARATOR & " (not " & REPLACE_SEPARATOR & ")", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else                            'greek
                    MessageBox.Show("Παρακαλώ χρησιμοποιείτε τον χαρακτήρα υποδιαστολής δεκαδικών ψηφίων: " & SYSTEM_SEPARATOR & " (όχι " & REPLACE_SEPARATOR & ")", "Προσοχή", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Exit Sub
            End If
        End If

        If ComboBox4.SelectedIndex < 3 Then ' 1 or 2 or 3 Phase


            ' This branch shows the earth-fault panel only after loading, and only when an
            ' electrode resistance is set or an earthing conductor is used.
            If (load_flag = 1 AndAlso (NumericUpDownRa_electrode.Value > 0 Or CheckBoxUseEarthingConductor.Checked)) Then

                Try
                    Dim earthingPfCalc As Double = CType(TextBoxPF_ef.Text, Double)

                    ' Ref and Xef fall back to 0 when their boxes are empty or non-numeric.
                    Dim Ref As Double = 0.0
                    If (TextBoxRef.Text.Length > 0 AndAlso IsNumeric(TextBoxRef.Text)) Then Ref = CType(TextBoxRef.Text, Double)
                    Dim Xef As Double = 0.0
                    If (TextBoxXef.Text.Length > 0 AndAlso IsNumeric(TextBoxXef.Text)) Then Xef = CType(TextBoxXef.Text, Double)
                    Dim Ra As Double = NumericUpDownRa_electrode.Value

                    Dim RaAndRb As Double = Ref

                    ' For ComboBox2 index 0 or 2 with Ra > 0, Ra and Ref combine in parallel (Ref
                    ' 2, Ra 2 gives 1). For index 1 they are in series (2+2 = 4). Any other case
                    ' keeps Ref alone. With Ref 0, Double division gives infinity, so the parallel
                    ' result is 0 rather than an exception.
                    If (ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 2) And Ra > 0 Then ' ιSEPARATED ΕΑRTH ELECTRODE OR EARTHING CONDUCTOR
                        RaAndRb = 1 / (1 / Ref + 1 / Ra)
                    ElseIf ComboBox2.SelectedIndex = 1 Then ' BONDED TO MAIN EARTH TERMINAL
                        RaAndRb = Ra + Ref
                    End If
                    ' The selected earthing conductor's R_min and X are added in series on top of
                    ' that combination.
                    If CheckBoxUseEarthingConductor.Checked AndAlso CableSelectionControlEarthingConductor.CableSelection IsNot Nothing Then
                        RaAndRb += CableSelectionControlEarthingConductor.CableSelection.R_min
                        Xef += CableSelectionControlEarthingConductor.CableSelection.X
                    End If
                    ' Ze is the magnitude sqrt(R²+X²), and Ief = getVoltsForImaxLN()/(1000·Ze). R
                    ' 3 and X 4 give Ze 5, and a returned voltage of 230 then gives Ief 0.046.
                    TextBoxTT_Ze.Text = (myRound(Math.Sqrt(RaAndRb * RaAndRb + Xef * Xef), 6))
                    TextBoxTT_Ief.Text = (myRound(getVoltsForImaxLN() / (1000.0 * Math.Sqrt(RaAndRb * RaAndRb + Xef * Xef)), 6))
                    ' calcEartingAdiavatic reads TextBoxTT_Ief, so it must run after that box is
                    ' written.
                    calcEartingAdiavatic()
                Catch ex As Exception
                    ' On any conversion or calculation failure both results become 0, and the
                    ' conductor check still runs so its indicator reflects those zeros.
                    TextBoxTT_Ze.Text = 0
                    TextBoxTT_Ief.Text = 0
                    calcEartingAdiavatic()
                End Try
                PanelTT_Ief.Visible = True
            Else
                PanelTT_Ief.Visible = False

            End If

        Else ' 4 PHASE

            ' This branch parses with TryParse, so empty or invalid text reads as 0 instead of
            ' throwing.
            Dim PF_3Phase As Double, PF_1Phase As Double, earthingPfCalc As Double
            Double.TryParse(TextBoxPF_3ph.Text, PF_3Phase)
            Double.TryParse(TextBoxPF_1ph.Text, PF_1Phase)
            Double.TryParse(TextBoxPF_ef.Text, earthingPfCalc)
            Dim Zp As Double, Zpn As Double
            Dim Ze As Double
            Double.TryParse(TextBoxZp.Text, Zp)
            Double.TryParse(TextBoxZpn.Text, Zpn)
            Double.TryParse(TextBoxZe.Text, Ze)

            Dim Isc3ph As Double
            Dim Isc1ph As Double, Ief As Double
            Double.TryParse(TextBoxIsc3ph.Text, Isc3ph)
            Double.TryParse(TextBoxIsc1ph.Text, Isc1ph)
            Double.TryParse(TextBoxIef.Text, Ief)

            ' A negative value is replaced with a default (1 for power factors and currents, 0.01
            ' for impedances) and the handler returns. The write re-raises TextChanged, which
            ' recalculates with the default. Only the first negative field found is corrected per
            ' pass.
            If PF_3Phase < 0 Then
                TextBoxPF_3ph.Text = 1
                Return
            End If
            If PF_1Phase < 0 Then
                TextBoxPF_1ph.Text = 1
                Return
            End If
            If earthingPfCalc < 0 Then
                TextBoxPF_ef.Text = 1
                Return
            End If

            If Zp < 0 Then
                TextBoxZp.Text = 0.01
                Return
            End If
            If Zpn < 0 Then
                TextBoxZpn.Text = 0.01
                Return
            End If
            If Ze < 0 Then
                TextBoxZe.Text = 0.01
                Return
            End If

            If Isc3ph < 0 Then
                TextBoxIsc3ph.Text = 1
                Return
            End If
            If Isc1ph < 0 Then
                TextBoxIsc1ph.Text = 1
                Return
            End If
            If Ief < 0 Then
                TextBoxIef.Text = 1
                Return
            End If

            ' R = Z·pf and X = sqrt(Z² − (Z·pf)²) for the group the sender belongs to. For
            ' example, Z 0.5 and pf 0.8 give R 0.4 and X 0.3.
            If (Not UnderRX AndAlso Not UnderRX_Load) Then
                If (sender Is TextBoxZp Or sender Is TextBoxIsc3ph Or sender Is TextBoxPF_3ph) Then
                    TextBoxRp.Text = (myRound(Zp * PF_3Phase, 6))
                    TextBoxXp.Text = (myRound(Math.Sqrt(Zp * Zp - Zp * PF_3Phase * Zp * PF_3Phase), 6))

                ElseIf (sender Is TextBoxZpn Or sender Is TextBoxIsc1ph Or sender Is TextBoxPF_1ph) Then
                    TextBoxRpn.Text = (myRound(Zpn * PF_1Phase, 6))
                    TextBoxXpn.Text = (myRound(Math.Sqrt(Zpn * Zpn - Zpn * PF_1Phase * Zpn * PF_1Phase), 6))

                Else ' TextBoxZe or TextBoxΙef 

                    ' TextBoxPF_ef edits also land in this branch, recomputing Ref and Xef.
                    TextBoxRef.Text = (myRound(Ze * earthingPfCalc, 6))
                    TextBoxXef.Text = (myRound(Math.Sqrt(Ze * Ze - Ze * earthingPfCalc * Ze * earthingPfCalc), 6))
                End If
            Else
                ' With UnderRX_Load set, the six R/X boxes are filled straight from the supply
                ' object. With only UnderRX set, nothing is written here.
                If UnderRX_Load Then
                    TextBoxRp.Text = supply.Re_circuit
                    TextBoxXp.Text = supply.Xe_circuit
                    TextBoxRpn.Text = supply.Rpn_circuit
                    TextBoxXpn.Text = supply.Xpn_circuit
                    TextBoxRef.Text = supply.Re_earth
                    TextBoxXef.Text = supply.Xe_earth
                End If
            End If

            ' phasePairGuard stops the nested TextChanged from the Zp write coming back to overwrite
            ' Isc3ph. That nested pass still updates Rp and Xp.
            If sender Is TextBoxIsc3ph And phasePairGuard = 0 Then
                phasePairGuard = 1
                If Isc3ph > 0 Then
                    ' Zp and Isc3ph are inverses through getVoltsForImax(). For a returned 400,
                    ' Isc3ph 10 gives Zp 400/(1000·10) = 0.04. A zero current leaves Zp unchanged,
                    ' avoiding a division by zero.
                    TextBoxZp.Text = (myRound(getVoltsForImax() / (1000.0 * Isc3ph), 6))
                End If
                phasePairGuard = 0
                Dim v As Double
                ' In simplified mode at index 3, single-phase current is half the three-phase
                ' current (16 gives 8). Ief follows it except on TT. phasePairGuard is already cleared, so
                ' the write is handled as a fresh edit of TextBoxIsc1ph.
                If RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3 AndAlso Double.TryParse(TextBoxIsc3ph.Text, v) Then
                    TextBoxIsc1ph.Text = Math.Round(v / 2, 6)
                    If Not IsTT() Then
                        TextBoxIef.Text = Math.Round(v / 2, 6)
                    End If
                End If
            End If
            ' This mirrors the Isc3ph case: a Zp edit recomputes Isc3ph. In simplified mode at
            ' index 3 it also halves into Isc1ph and Ief, then reruns ButtonPfCalc_Click.
            If sender Is TextBoxZp And phasePairGuard = 0 Then
                phasePairGuard = 1
                If Zp > 0 Then
                    TextBoxIsc3ph.Text = (myRound(getVoltsForImax() / (1000.0 * Zp), 6))
                End If
                phasePairGuard = 0
                Dim v As Double
                If RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3 AndAlso Double.TryParse(TextBoxIsc3ph.Text, v) Then
                    TextBoxIsc1ph.Text = Math.Round(v / 2, 6)
                    If Not IsTT() Then
                        TextBoxIef.Text = Math.Round(v / 2, 6)
                    End If
                    ButtonPfCalc_Click(Nothing, Nothing)
                End If
            End If
            ' The single-phase pair uses getVoltsForImaxLN. In simplified mode at index 3, Isc3ph
            ' is set to double Isc1ph (8 gives 16), and that write re-enters the handler as an
            ' Isc3ph edit.
            If sender Is TextBoxIsc1ph And phasePairGuard = 0 Then
                phasePairGuard = 1
                If Isc1ph > 0 Then
                    TextBoxZpn.Text = (myRound(getVoltsForImaxLN() / (1000.0 * Isc1ph), 6))
                End If
                phasePairGuard = 0
                Dim v As Double
                If RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3 AndAlso Double.TryParse(TextBoxIsc1ph.Text, v) Then
                    TextBoxIsc3ph.Text = Math.Round(v * 2, 6)
                    ButtonPfCalc_Click(Nothing, Nothing)
                End If
            End If
            ' A Zpn edit derives Isc1ph the same way, and in simplified mode at index 3 doubles it
            ' into Isc3ph.
            If sender Is TextBoxZpn And phasePairGuard = 0 Then
                phasePairGuard = 1
                If Zpn > 0 Then
                    TextBoxIsc1ph.Text = (myRound(getVoltsForImaxLN() / (1000.0 * Zpn), 6))
                End If

                phasePairGuard = 0
                Dim v As Double
                If RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3 AndAlso Double.TryParse(TextBoxIsc1ph.Text, v) Then
                    TextBoxIsc3ph.Text = Math.Round(v * 2, 6)
                    ButtonPfCalc_Click(Nothing, Nothing)
                End If
            End If

            ' Syncing of the earth pair is skipped entirely when ComboBox2 is at index 1.
            If Not ComboBox2.SelectedIndex = 1 Then
                ' earthPairGuard guards the earth pair separately from phasePairGuard, so a phase update and an
                ' earth update do not block each other.
                If sender Is TextBoxIef And earthPairGuard = 0 Then
                    earthPairGuard = 1
                    ' Ze = getVoltsForImaxLN()/(1000·Ief). A zero current leaves Ze unchanged
                    ' rather than dividing by zero.
                    If Ief > 0 Then
                        TextBoxZe.Text = (myRound(getVoltsForImaxLN() / (1000.0 * Ief), 6))
                    End If
                    earthPairGuard = 0
                    If RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3 Then
                        ButtonPfCalc_Click(Nothing, Nothing)
                    End If
                End If
                If sender Is TextBoxZe And earthPairGuard = 0 Then
                    earthPairGuard = 1
                    If Ze > 0 Then
                        TextBoxIef.Text = (myRound(getVoltsForImaxLN() / (1000.0 * Ze), 6))
                    End If
                    earthPairGuard = 0
                    If RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3 Then
                        ButtonPfCalc_Click(Nothing, Nothing)
                    End If
                End If
            End If

            ' This repeats the earth computation of the other branch, but without the load_flag
            ' condition. On TT, Ref and Xef stay 0, so only Ra and the earthing conductor
            ' contribute.
            If (NumericUpDownRa_electrode.Value > 0 OrElse CheckBoxUseEarthingConductor.Checked) Then
                Try
                    Dim Ref As Double = 0.0, Xef As Double = 0.0
                    If Not IsTT() Then
                        If (TextBoxRef.Text.Length > 0 AndAlso IsNumeric(TextBoxRef.Text)) Then Ref = CType(TextBoxRef.Text, Double)
                        If (TextBoxXef.Text.Length > 0 AndAlso IsNumeric(TextBoxXef.Text)) Then Xef = CType(TextBoxXef.Text, Double)
                    End If
                    Dim Ra As Double = NumericUpDownRa_electrode.Value
                    Dim RaAndRb As Double = Ref

                    If (ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 2) And Ra > 0 Then ' ιSEPARATED ΕΑRTH ELECTRODE OR EARTHING CONDUCTOR
                        RaAndRb = 1 / (1 / Ref + 1 / Ra)
                    ElseIf ComboBox2.SelectedIndex = 1 Then ' BONDED TO MAIN EARTH TERMINAL
                        RaAndRb = Ra + Ref
                    End If
                    If CheckBoxUseEarthingConductor.Checked AndAlso CableSelectionControlEarthingConductor.CableSelection IsNot Nothing Then
                        RaAndRb += CableSelectionControlEarthingConductor.CableSelection.R_min
                        Xef += CableSelectionControlEarthingConductor.CableSelection.X
                    End If

                    TextBoxTT_Ze.Text = myRound(Math.Sqrt(RaAndRb * RaAndRb + Xef * Xef), 6)
                    TextBoxTT_Ief.Text = myRound(getVoltsForImaxLN() / (1000.0 * Math.Sqrt(RaAndRb * RaAndRb + Xef * Xef)), 6)
                    calcEartingAdiavatic()
                Catch ex As Exception
                    TextBoxTT_Ze.Text = 0
                    TextBoxTT_Ief.Text = 0
                    calcEartingAdiavatic()
                End Try
                PanelTT_Ief.Visible = True
            Else
                PanelTT_Ief.Visible = False
            End If

            ' OK_Button is enabled only here; each early return above skips this line.
            OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Tag is reset to 0 and the icon hidden first, so a check that passes or is skipped clears an
    ''' earlier failure; Tag 1 marks a failure. The check runs only with a supply, the
    ''' earthing-conductor box checked and a cable selected.
    ''' </summary>
    Public Sub calcEartingAdiavatic()
        PictureBoxEarthConductorAdiabatic.Tag = 0
        PictureBoxEarthConductorAdiabatic.Visible = False
        If supply IsNot Nothing AndAlso CheckBoxUseEarthingConductor.Checked AndAlso CableSelectionControlEarthingConductor.CableSelection IsNot Nothing Then

            If RadioButtonAdiabaticCheck.Checked Then
                ' The current is read back from the text and multiplied by 1000, undoing the 1000
                ' in the Ief formula.
                Dim I As Double = TextBoxTT_Ief.Text * 1000
                Dim t As Double = 0
                ' The time comes only from a first child node that is a db: its device curve gives
                ' the time at current I, capped by the RCD switch-off time when that is positive.
                ' Otherwise t stays 0, the required size is 0 and the check passes.
                If supply.Nodes.Count > 0 AndAlso supply.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    Dim temp_db As db = supply.Nodes(0)
                    Dim switchoff_time As Double = temp_db.getRCDTimeForMainEarthConductorAdiabaticCheck(ComboBox2.SelectedIndex = 1, True)
                    t = Electrical2OMeditionPDFunctions.getTimeAtFaultByCurve(temp_db.DeviceInSC, I, 1, temp_db.TimeAmperesCurve, temp_db.DeviceSettings, True, True, 0,
                                                                              Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc,
                                                                              ElectricalOMCommon.GlobalData.EnumCurvePurpose.Withstand)
                    If switchoff_time > 0 Then
                        t = Math.Min(t, switchoff_time)
                    End If
                End If
                ' The minimum size is sqrt(I²·t)/k. For example, I 1000, t 0.4 and k 143 give
                ' sqrt(400000)/143 ≈ 4.42. The installed size is S times the number of parallel
                ' conductors.
                Dim mindE = myRound(Math.Sqrt(I * I * t) / CableSelectionControlEarthingConductor.CableSelection.cableK, 2)
                Dim cpc_cable_size = CableSelectionControlEarthingConductor.CableSelection.S * CableSelectionControlEarthingConductor.CableSelection.Parallel
                If cpc_cable_size < mindE Then
                    ' fail
                    PictureBoxEarthConductorAdiabatic.Image = new_main.ImageListError.Images("X")
                    PictureBoxEarthConductorAdiabatic.Visible = True
                    PictureBoxEarthConductorAdiabatic.Tag = 1
                    If lang = "_en" Then
                        ToolTip1.SetToolTip(PictureBoxEarthConductorAdiabatic, "Earthing conductor adiabatic check failure." & vbNewLine &
                                                               "S ≤ Sqrt(Ief² x t) / k = " & mindE & vbNewLine &
                                                               "S =" & cpc_cable_size & " mm²" & vbNewLine &
                                                               "Ief  = " & I & " A" & vbNewLine &
                                                               "t  = " & Math.Round(t, 4) & " sec" & vbNewLine &
                                                               "k  = " & CableSelectionControlEarthingConductor.CableSelection.cableK)

                    Else
                        ToolTip1.SetToolTip(PictureBoxEarthConductorAdiabatic, "Αποτυχία αδιαβατικού ελέγχου αγωγού γείωσης." & vbNewLine &
                                                               "S ≤ Sqrt(Ief² x t) / k = " & mindE & vbNewLine &
                                                               "S =" & cpc_cable_size & " mm²" & vbNewLine &
                                                               "Ief  = " & I & " A" & vbNewLine &
                                                               "t  = " & Math.Round(t, 4) & " sec" & vbNewLine &
                                                               "k  = " & CableSelectionControlEarthingConductor.CableSelection.cableK)
                    End If
                End If
            Else
                ' For the table method, the phase size comes from the meter tail when that is
                ' selected, else from the first db. Aluminium is taken from the meter-tail cable
                ' code or from cable_element 1 on the consumer board.
                Dim phaseConductorSize As Double = 0.0
                Dim mt_aluminium As Boolean = False
                If CheckBoxMeterTail.Checked AndAlso CableSelectionControlMeterTail.CableSelection IsNot Nothing Then
                    phaseConductorSize = CableSelectionControlMeterTail.CableSelection.S * CableSelectionControlMeterTail.CableSelection.Parallel
                    mt_aluminium = IsAluminiumCableCode(CableSelectionControlMeterTail.CableSelection.CableCode)
                ElseIf supply.Nodes.Count > 0 AndAlso supply.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    Dim temp_db As db = supply.Nodes(0)
                    phaseConductorSize = temp_db.getPhaseConductorSizeForMainEarthConductorTableCheck()
                    Dim boardout As db = temp_db.getConsumerMainsBoardForMainEarthConductorTableCheck()
                    mt_aluminium = (boardout IsNot Nothing AndAlso boardout.cable_element = 1)
                End If

                ' With no phase size found, the table check is skipped and the icon stays hidden.
                If phaseConductorSize > 0 Then
                    Dim mind = getMinMainEarthingConductorByTable(phaseConductorSize, mt_aluminium)
                    Dim cpc_cable_size As Double = 0.0
                    If CableSelectionControlEarthingConductor.CableSelection IsNot Nothing Then
                        cpc_cable_size = CableSelectionControlEarthingConductor.CableSelection.S * CableSelectionControlEarthingConductor.CableSelection.Parallel
                    End If
                    If cpc_cable_size < mind Then
                        ' fail
                        PictureBoxEarthConductorAdiabatic.Image = new_main.ImageListError.Images("X")
                        PictureBoxEarthConductorAdiabatic.Visible = True
                        PictureBoxEarthConductorAdiabatic.Tag = 1
                        If lang = "_en" Then
                            ToolTip1.SetToolTip(PictureBoxEarthConductorAdiabatic, "Earthing conductor size not enough" & vbNewLine &
                                                                   "in accordance with " & If(ElectricalOMCommon.GlobalData.IsASNZS3000, "AS/NZS 3000 Clause 5.3.3.2, Table 5.1", "Table 54.7, Reg. 543.1.4 (BS7671)") & vbNewLine &
                                                                   "cpc = " & cpc_cable_size & " < min cpc = " & mind)

                        Else
                            ToolTip1.SetToolTip(PictureBoxEarthConductorAdiabatic, "Το μέγεθος του αγωγού γείωσης δεν επαρκεί" & vbNewLine &
                                                                   "σύμφωνα με τον Πίνακα 54.7, Καν. 543.1.4 (BS7671)" & vbNewLine &
                                                                   "cpc = " & cpc_cable_size & " < min cpc = " & mind)
                        End If
                    End If
                End If

            End If
        End If
        ' RefreshErrors runs on every call, including when no check was made.
        RefreshErrors()
    End Sub

    ''' <summary>
    ''' Opens RaCalculation with a reference to this form and prefills it from the SystemDetailTT
    ''' values; diameter and length each go into two controls. The form is marked unsaved only when
    ''' the dialog returns OK after loading.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim RaCalculation_frm1 As New RaCalculation
        RaCalculation_frm1.edit_supply = Me

        RaCalculation_frm1.ComboBox1.SelectedIndex = SystemDetailTTelectrode
        RaCalculation_frm1.ComboBox5.SelectedIndex = SystemDetailTTground
        RaCalculation_frm1.NumericUpDown1.Value = SystemDetailTTDiameter
        RaCalculation_frm1.NumericUpDown7.Value = SystemDetailTTDiameter
        RaCalculation_frm1.NumericUpDown2.Value = SystemetailTTLength
        RaCalculation_frm1.NumericUpDown9.Value = SystemetailTTLength
        RaCalculation_frm1.NumericUpDown3.Value = SystemDetailTTDepth

        If (RaCalculation_frm1.ShowDialog = DialogResult.OK) AndAlso load_flag = 1 Then
            isSave = "*"
            If Not Me.Text.EndsWith(" *") Then Me.Text = Me.Text & " *"
        End If
    End Sub

    ''' <summary>
    ''' Works like Button1 but with RaCalculationNew, which receives this form without prefilled
    ''' values.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim RaCalculationNew_frm1 As New RaCalculationNew
        RaCalculationNew_frm1.edit_supply = Me
        If (RaCalculationNew_frm1.ShowDialog = DialogResult.OK) AndAlso load_flag = 1 Then
            isSave = "*"
            If Not Me.Text.EndsWith(" *") Then Me.Text = Me.Text & " *"
        End If
    End Sub


End Class
