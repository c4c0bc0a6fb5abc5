' Recomputes the supply dialog when the source type (ComboBox4) or either preset selector
' (ComboBox1, ComboBox3) changes. It shows or hides the controls for the chosen source, takes
' fault currents and loop impedances from built-in tables, fixed presets or the entry boxes, can
' add the extra cable run, and writes the results back to the boxes. The form fields Ip, Rp, Xp,
' Ipn, Rpn, Xpn, Ief, Ref and Xef carry the values between steps and between calls. The matching
' *Original fields keep the source-only values from before cables are added. Marking the form
' unsaved, resetting default percentages and recomputing max amps happen only once load_flag is 1,
' so filling the form during loading does not mark it changed.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all three selectors. ComboBox4 index 0 uses the tables below, indices 1
    ''' and 2 use fixed presets, and index 3 and above read the entry boxes. Indices 4 and 5 also
    ''' switch the transformer and Xo panels.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged, ComboBox1.SelectedIndexChanged, ComboBox4.SelectedIndexChanged
        ' The short-circuit settings, cooling class picture and label are tied to indices 3 and 4,
        ' and they stay hidden for a DC transformer whatever the index.
        GroupBoxShortCircuitSetting.Visible = (ComboBox4.SelectedIndex = 3) AndAlso (Not supply._TransformerDC)
        ComboBoxCoolingClass.Visible = (ComboBox4.SelectedIndex = 4) AndAlso (Not supply._TransformerDC)
        PictureBoxTxClass.Visible = (ComboBox4.SelectedIndex = 4) AndAlso (Not supply._TransformerDC)
        LabelTxClass.Visible = (ComboBox4.SelectedIndex = 4) AndAlso (Not supply._TransformerDC)
        ' A change marks the supply unsaved only after loading has finished. The EndsWith check
        ' keeps a single " *" suffix on the title when the handler runs repeatedly.
        If load_flag = 1 Then
            isSave = "*"
            If Not (Me.Text.EndsWith(" *")) Then
                Me.Text = Me.Text & " *"
            End If
            ' Indices 4 and 5 show the Xo panel and reset NumericUpDownZper: index 5 sets it to 30
            ' and copies it into NumericUpDownGenXst, index 4 sets it to 6. Every other index also
            ' gets 6 and hides the panel.
            If (ComboBox4.SelectedIndex = 5) OrElse (ComboBox4.SelectedIndex = 4) Then
                LabelXo.Text = If(ComboBox4.SelectedIndex = 5, "Xo (%)", "Zo (%)")
                ToolTip1.SetToolTip(LabelXo, If(ComboBox4.SelectedIndex = 5, "Zero-sequence reactance" & vbCrLf & "Ref: CENELEC CLC/TR 50480", "Zero-sequence impedance (%)"))
                PanelXo.Visible = True
                LabelGenXd.Visible = (ComboBox4.SelectedIndex = 5)
                NumericUpDownGenXst.Visible = (ComboBox4.SelectedIndex = 5)
                NumericUpDownZper.Value = If(ComboBox4.SelectedIndex = 5, 30, 6)
                If ComboBox4.SelectedIndex = 5 Then NumericUpDownGenXst.Value = NumericUpDownZper.Value
            Else
                NumericUpDownZper.Value = 6
                PanelXo.Visible = False
            End If
            ' Any source other than index 3 forces the advanced radio option.
            If (ComboBox4.SelectedIndex <> 3) Then
                RadioButtonAdvanced.Checked = True ' Not using core tool
            End If
        End If
        ' Index 5 relabels the impedance field and hides the connection selector. It also caps the
        ' continuous-load kVA at the rated kVA, so 120 against a rating of 100 becomes 100.
        If (ComboBox4.SelectedIndex = 5) Then
            Label52.Text = "X'd (%)"
            ToolTip1.SetToolTip(Label52, "Transient reactance on direct axis" & vbCrLf & "Ref: CENELEC CLC/TR 50480")
            ComboBoxConnection.Visible = False
            Label66.Visible = False
            If NumericUpDownContLoadkVA.Value > NumericUpDownkVA.Value Then
                NumericUpDownContLoadkVA.Value = NumericUpDownkVA.Value
            End If
        Else
            Label52.Text = If(ComboBox4.SelectedIndex = 4, "Z (%)", "Z (%)")
            ToolTip1.SetToolTip(Label52, If(ComboBox4.SelectedIndex = 4, "Source impedance (Positive sequence (Z1))", "Source impedance"))
            ' The connection selector and its label appear only for a type 3 supply with index 3
            ' or 4.
            ComboBoxConnection.Visible = (supply.type = 3) AndAlso
                                     ((ComboBox4.SelectedIndex = 3) OrElse (ComboBox4.SelectedIndex = 4))
            Label66.Visible = (supply.type = 3) AndAlso
                          ((ComboBox4.SelectedIndex = 3) OrElse (ComboBox4.SelectedIndex = 4))
        End If
        ' This is the visibility condition above, inverted. Whenever the connection selector is
        ' hidden, its selection falls back to the first entry, so no hidden choice is kept.
        If (supply.type <> 3 OrElse ((Not ComboBox4.SelectedIndex = 3) AndAlso (Not ComboBox4.SelectedIndex = 4))) AndAlso (ComboBoxConnection.SelectedIndex <> 0) Then
            ComboBoxConnection.SelectedIndex = 0
        End If
        CheckBoxMV.Visible = ComboBox4.SelectedIndex = 4 ' transformer distribution
        ' The split-phase offer is made only when the source type itself changed, while the
        ' split-phase UI state is reapplied on every call.
        If sender Is ComboBox4 Then _offerSplitPhase()
        _applySplitPhaseUi()
        ' When called with CheckBoxExtraCables as sender, the box keeps the state the caller set.
        ' Otherwise index 5 clears and hides it, and other indices show it unless the core
        ' regulation is the EU engine.
        If Not sender Is CheckBoxExtraCables Then
            If (ComboBox4.SelectedIndex = 5) Then
                CheckBoxExtraCables.Checked = False
                CheckBoxExtraCables.Visible = False
            Else
                CheckBoxExtraCables.Visible = (GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.EUCoreEngine)
            End If
        End If
        ' Preset sources (indices 0 to 2) pin the voltage at 230 and lock both voltage boxes;
        ' indices 3 and above let the user edit them.
        If (ComboBox4.SelectedIndex < 3) Then
            NumericUpDown3.Value = 230
            NumericUpDown3.Enabled = False : NumericUpDownTransformerV.Enabled = False
        Else
            NumericUpDown3.Enabled = True : NumericUpDownTransformerV.Enabled = True
        End If

        ' The HV tab exists only for index 4. The Contains checks stop the page being added twice
        ' or removed when it is absent. The transformer Zper recalculation waits until loading has
        ' finished.
        If ComboBox4.SelectedIndex = 4 Then
            PanelTransformer.Visible = True
            If Not TabControl1.TabPages.Contains(TabPageHV) Then TabControl1.TabPages.Add(TabPageHV)
            If load_flag = 1 Then setZperTransfor()
        Else
            PanelTransformer.Visible = False
            If TabControl1.TabPages.Contains(TabPageHV) Then TabControl1.TabPages.Remove(TabPageHV)
        End If
        ' Ksub_ is assigned only in the ComboBox1 index 3 table, where it sets the resistive share
        ' of the phase loop impedance.
        Dim Ksub_ As Double
        If (ComboBox4.SelectedIndex = 0) Then
            ' With no preset chosen, selecting the first entry raises SelectedIndexChanged on
            ' ComboBox3, which this method handles. The re-entered call does the work, and the
            ' return stops this one from running the rest a second time.
            If (ComboBox3.SelectedItem Is Nothing) Then
                ComboBox3.SelectedIndex = 0
                Return
            End If

            ' Type 3 supplies use one of four tables picked by ComboBox1. Each is keyed by
            ' ComboBox3 items 0, 5, 10 … 75 and holds separate phase and neutral values. An item
            ' that matches no row leaves the previous values in place.
            If supply.type = 3 Then
                If (ComboBox1.SelectedIndex = 0) Then
                    If (ComboBox3.SelectedItem = 0) Then
                        Ip = 25.0 : Rp = 2.3 : Xp = 9.9
                        Ipn = 24.9 : Rpn = 2.2 : Xpn = 9.5
                    ElseIf (ComboBox3.SelectedItem = 5) Then
                        Ip = 23.8 : Rp = 3.0 : Xp = 10.3
                        Ipn = 22.4 : Rpn = 3.7 : Xpn = 10.2
                    ElseIf (ComboBox3.SelectedItem = 10) Then
                        Ip = 22.7 : Rp = 3.6 : Xp = 10.6
                        Ipn = 20.1 : Rpn = 5.2 : Xpn = 10.9
                    ElseIf (ComboBox3.SelectedItem = 15) Then
                        Ip = 21.6 : Rp = 4.3 : Xp = 11.0
                        Ipn = 18.1 : Rpn = 6.7 : Xpn = 11.6
                    ElseIf (ComboBox3.SelectedItem = 20) Then
                        Ip = 20.6 : Rp = 4.9 : Xp = 11.3
                        Ipn = 16.4 : Rpn = 8.2 : Xpn = 12.3
                    ElseIf (ComboBox3.SelectedItem = 25) Then
                        Ip = 19.6 : Rp = 5.6 : Xp = 11.7
                        Ipn = 15.0 : Rpn = 9.7 : Xpn = 13.0
                    ElseIf (ComboBox3.SelectedItem = 30) Then
                        Ip = 18.7 : Rp = 6.2 : Xp = 12.1
                        Ipn = 13.7 : Rpn = 11.2 : Xpn = 13.7
                    ElseIf (ComboBox3.SelectedItem = 35) Then
                        Ip = 17.9 : Rp = 6.9 : Xp = 12.4
                        Ipn = 12.6 : Rpn = 12.7 : Xpn = 14.4
                    ElseIf (ComboBox3.SelectedItem = 40) Then
                        Ip = 17.1 : Rp = 7.5 : Xp = 12.8
                        Ipn = 11.7 : Rpn = 14.2 : Xpn = 15.1
                    ElseIf (ComboBox3.SelectedItem = 45) Then
                        Ip = 16.4 : Rp = 8.2 : Xp = 13.1
                        Ipn = 10.9 : Rpn = 15.7 : Xpn = 15.8
                    ElseIf (ComboBox3.SelectedItem = 50) Then
                        Ip = 15.8 : Rp = 8.8 : Xp = 13.5
                        Ipn = 10.2 : Rpn = 17.2 : Xpn = 16.5
                    ElseIf (ComboBox3.SelectedItem = 55) Then
                        Ip = 15.1 : Rp = 9.5 : Xp = 13.9
                        Ipn = 9.5 : Rpn = 18.7 : Xpn = 17.2
                    ElseIf (ComboBox3.SelectedItem = 60) Then
                        Ip = 14.6 : Rp = 10.1 : Xp = 14.2
                        Ipn = 9.0 : Rpn = 20.2 : Xpn = 17.9
                    ElseIf (ComboBox3.SelectedItem = 65) Then
                        Ip = 14.0 : Rp = 10.8 : Xp = 14.6
                        Ipn = 8.3 : Rpn = 21.7 : Xpn = 18.6
                    ElseIf (ComboBox3.SelectedItem = 70) Then
                        Ip = 13.5 : Rp = 11.4 : Xp = 14.9
                        Ipn = 8.0 : Rpn = 23.2 : Xpn = 19.3
                    ElseIf (ComboBox3.SelectedItem = 75) Then
                        Ip = 13.0 : Rp = 12.1 : Xp = 15.3
                        Ipn = 7.6 : Rpn = 24.7 : Xpn = 20.0
                    End If

                ElseIf (ComboBox1.SelectedIndex = 1) Then
                    ' Row 0 is identical in every type 3 table; the tables diverge from row 5
                    ' onwards.
                    If (ComboBox3.SelectedItem = 0) Then
                        Ip = 25.0 : Rp = 2.3 : Xp = 9.9
                        Ipn = 24.9 : Rpn = 2.2 : Xpn = 9.5
                    ElseIf (ComboBox3.SelectedItem = 5) Then
                        Ip = 23.5 : Rp = 3.4 : Xp = 10.3
                        Ipn = 22.2 : Rpn = 4.0 : Xpn = 10.2
                    ElseIf (ComboBox3.SelectedItem = 10) Then
                        Ip = 22.0 : Rp = 4.5 : Xp = 10.6
                        Ipn = 19.6 : Rpn = 5.9 : Xpn = 10.9
                    ElseIf (ComboBox3.SelectedItem = 15) Then
                        Ip = 20.6 : Rp = 5.6 : Xp = 11.0
                        Ipn = 17.5 : Rpn = 7.7 : Xpn = 11.6
                    ElseIf (ComboBox3.SelectedItem = 20) Then
                        Ip = 19.3 : Rp = 6.6 : Xp = 11.4
                        Ipn = 15.6 : Rpn = 9.5 : Xpn = 12.3
                    ElseIf (ComboBox3.SelectedItem = 25) Then
                        Ip = 18.1 : Rp = 7.7 : Xp = 11.7
                        Ipn = 14.1 : Rpn = 11.3 : Xpn = 13.0
                    ElseIf (ComboBox3.SelectedItem = 30) Then
                        Ip = 17.0 : Rp = 8.8 : Xp = 12.1
                        Ipn = 12.8 : Rpn = 13.1 : Xpn = 13.7
                    ElseIf (ComboBox3.SelectedItem = 35) Then
                        Ip = 16.0 : Rp = 9.9 : Xp = 12.4
                        Ipn = 11.7 : Rpn = 14.9 : Xpn = 14.4
                    ElseIf (ComboBox3.SelectedItem = 40) Then
                        Ip = 15.1 : Rp = 10.9 : Xp = 12.8
                        Ipn = 10.8 : Rpn = 16.7 : Xpn = 15.1
                    ElseIf (ComboBox3.SelectedItem = 45) Then
                        Ip = 14.3 : Rp = 12.0 : Xp = 13.2
                        Ipn = 10.0 : Rpn = 18.5 : Xpn = 15.8
                    ElseIf (ComboBox3.SelectedItem = 50) Then
                        Ip = 13.5 : Rp = 13.1 : Xp = 13.5
                        Ipn = 9.3 : Rpn = 20.3 : Xpn = 16.5
                    ElseIf (ComboBox3.SelectedItem = 55) Then
                        Ip = 12.8 : Rp = 14.2 : Xp = 13.9
                        Ipn = 8.7 : Rpn = 22.1 : Xpn = 17.2
                    ElseIf (ComboBox3.SelectedItem = 60) Then
                        Ip = 12.2 : Rp = 15.2 : Xp = 14.3
                        Ipn = 8.1 : Rpn = 24.0 : Xpn = 17.9
                    ElseIf (ComboBox3.SelectedItem = 65) Then
                        Ip = 11.6 : Rp = 16.3 : Xp = 14.6
                        Ipn = 7.6 : Rpn = 25.8 : Xpn = 18.6
                    ElseIf (ComboBox3.SelectedItem = 70) Then
                        Ip = 11.1 : Rp = 17.4 : Xp = 15.0
                        Ipn = 7.2 : Rpn = 27.6 : Xpn = 19.3
                    ElseIf (ComboBox3.SelectedItem = 75) Then
                        Ip = 10.6 : Rp = 18.5 : Xp = 15.4
                        Ipn = 6.8 : Rpn = 29.4 : Xpn = 20.0
                    End If

                ElseIf (ComboBox1.SelectedIndex = 2) Then
                    If (ComboBox3.SelectedItem = 0) Then
                        Ip = 25.0 : Rp = 2.3 : Xp = 9.9
                        Ipn = 24.9 : Rpn = 2.2 : Xpn = 9.5
                    ElseIf (ComboBox3.SelectedItem = 5) Then
                        Ip = 22.1 : Rp = 5.2 : Xp = 10.3
                        Ipn = 19.5 : Rpn = 7.1 : Xpn = 10.2
                    ElseIf (ComboBox3.SelectedItem = 10) Then
                        Ip = 19.1 : Rp = 8.0 : Xp = 10.6
                        Ipn = 15.0 : Rpn = 11.9 : Xpn = 10.9
                    ElseIf (ComboBox3.SelectedItem = 15) Then
                        Ip = 16.4 : Rp = 10.9 : Xp = 11.0
                        Ipn = 11.9 : Rpn = 16.8 : Xpn = 11.7
                    ElseIf (ComboBox3.SelectedItem = 20) Then
                        Ip = 14.3 : Rp = 13.7 : Xp = 11.4
                        Ipn = 9.7 : Rpn = 21.6 : Xpn = 12.4
                    ElseIf (ComboBox3.SelectedItem = 25) Then
                        Ip = 12.5 : Rp = 16.6 : Xp = 11.8
                        Ipn = 8.2 : Rpn = 26.5 : Xpn = 13.1
                    ElseIf (ComboBox3.SelectedItem = 30) Then
                        Ip = 11.1 : Rp = 19.4 : Xp = 12.1
                        Ipn = 7.1 : Rpn = 31.3 : Xpn = 13.9
                    ElseIf (ComboBox3.SelectedItem = 35) Then
                        Ip = 10.0 : Rp = 22.2 : Xp = 12.5
                        Ipn = 6.2 : Rpn = 36.2 : Xpn = 14.6
                    ElseIf (ComboBox3.SelectedItem = 40) Then
                        Ip = 9.0 : Rp = 25.1 : Xp = 12.9
                        Ipn = 5.5 : Rpn = 41.0 : Xpn = 15.3
                    ElseIf (ComboBox3.SelectedItem = 45) Then
                        Ip = 8.2 : Rp = 27.9 : Xp = 13.3
                        Ipn = 5.0 : Rpn = 45.9 : Xpn = 16.0
                    ElseIf (ComboBox3.SelectedItem = 50) Then
                        Ip = 7.6 : Rp = 30.8 : Xp = 13.6
                        Ipn = 4.5 : Rpn = 50.7 : Xpn = 16.8
                    ElseIf (ComboBox3.SelectedItem = 55) Then
                        Ip = 7.0 : Rp = 33.6 : Xp = 14.0
                        Ipn = 4.2 : Rpn = 55.6 : Xpn = 17.5
                    ElseIf (ComboBox3.SelectedItem = 60) Then
                        Ip = 6.5 : Rp = 36.5 : Xp = 14.4
                        Ipn = 3.8 : Rpn = 60.4 : Xpn = 18.2
                    ElseIf (ComboBox3.SelectedItem = 65) Then
                        Ip = 6.1 : Rp = 39.3 : Xp = 14.8
                        Ipn = 3.6 : Rpn = 65.3 : Xpn = 19.0
                    ElseIf (ComboBox3.SelectedItem = 70) Then
                        Ip = 5.7 : Rp = 42.2 : Xp = 15.1
                        Ipn = 3.3 : Rpn = 70.1 : Xpn = 19.7
                    ElseIf (ComboBox3.SelectedItem = 75) Then
                        Ip = 5.3 : Rp = 45.0 : Xp = 15.5
                        Ipn = 3.1 : Rpn = 75.0 : Xpn = 20.4
                    End If

                ElseIf (ComboBox1.SelectedIndex = 3) Then
                    ' This table lists only the currents, Ksub_ and the neutral loop; the phase R
                    ' and X are derived after the table from Ip and Ksub_.
                    If (ComboBox3.SelectedItem = 0) Then
                        Ip = 25.0 : Ksub_ = 0.23
                        Ipn = 24.9 : Rpn = 2.2 : Xpn = 9.5
                    ElseIf (ComboBox3.SelectedItem = 5) Then
                        Ip = 19.6 : Ksub_ = 0.45
                        Ipn = 19.5 : Rpn = 7.1 : Xpn = 10.2
                    ElseIf (ComboBox3.SelectedItem = 10) Then
                        Ipn = 14.8 : Ksub_ = 0.6 : Ip = 15.0 : Rpn = 11.9 : Xpn = 10.9
                    ElseIf (ComboBox3.SelectedItem = 15) Then
                        Ipn = 11.5 : Ksub_ = 0.7 : Ip = 11.9 : Rpn = 16.8 : Xpn = 11.7
                    ElseIf (ComboBox3.SelectedItem = 20) Then
                        Ipn = 9.4 : Ksub_ = 0.77 : Ip = 9.7 : Rpn = 21.6 : Xpn = 12.4
                    ElseIf (ComboBox3.SelectedItem = 25) Then
                        Ipn = 7.8 : Ksub_ = 0.82 : Ip = 8.2 : Rpn = 26.5 : Xpn = 13.1
                    ElseIf (ComboBox3.SelectedItem = 30) Then
                        Ipn = 6.7 : Ksub_ = 0.85 : Ip = 7.1 : Rpn = 31.3 : Xpn = 13.9
                    ElseIf (ComboBox3.SelectedItem = 35) Then
                        Ipn = 5.9 : Ksub_ = 0.87 : Ip = 6.2 : Rpn = 36.2 : Xpn = 14.6
                    ElseIf (ComboBox3.SelectedItem = 40) Then
                        Ipn = 5.2 : Ksub_ = 0.89 : Ip = 5.5 : Rpn = 41.0 : Xpn = 15.3
                    ElseIf (ComboBox3.SelectedItem = 45) Then
                        Ipn = 4.7 : Ksub_ = 0.9 : Ip = 5.0 : Rpn = 45.9 : Xpn = 16.0
                    ElseIf (ComboBox3.SelectedItem = 50) Then
                        Ipn = 4.3 : Ksub_ = 0.91 : Ip = 4.5 : Rpn = 50.7 : Xpn = 16.8
                    ElseIf (ComboBox3.SelectedItem = 55) Then
                        Ipn = 3.9 : Ksub_ = 0.92 : Ip = 4.2 : Rpn = 55.6 : Xpn = 17.5
                    ElseIf (ComboBox3.SelectedItem = 60) Then
                        Ipn = 3.6 : Ksub_ = 0.93 : Ip = 3.8 : Rpn = 60.4 : Xpn = 18.2
                    ElseIf (ComboBox3.SelectedItem = 65) Then
                        Ipn = 3.3 : Ksub_ = 0.94 : Ip = 3.6 : Rpn = 65.3 : Xpn = 19.0
                    ElseIf (ComboBox3.SelectedItem = 70) Then
                        Ipn = 3.1 : Ksub_ = 0.94 : Ip = 3.3 : Rpn = 70.1 : Xpn = 19.7
                    ElseIf (ComboBox3.SelectedItem = 75) Then
                        Ipn = 3.0 : Ksub_ = 0.95 : Ip = 3.1 : Rpn = 75.0 : Xpn = 20.4
                    End If
                    ' The phase impedance magnitude is getVoltsForImax divided by Ip; Ksub_ takes
                    ' its resistive part, and Xp is the other side of the right triangle. If
                    ' getVoltsForImax returned 400 and item 0 gave Ip 25.0, corrente_ would be 16,
                    ' Rp = 16 × 0.23 = 3.68 and Xp = √(256 − 13.54) ≈ 15.57, both later divided by
                    ' 1000. If no row matched, Ksub_ stays 0, so Rp is 0 and Xp equals corrente_.
                    Dim corrente_ As Double = getVoltsForImax() / Ip
                    Rp = corrente_ * Ksub_
                    Xp = System.Math.Sqrt((corrente_ * corrente_) - (Rp * Rp))
                End If
            Else


                ' Other supply types have a single table, for ComboBox1 index 0 only, keyed by
                ' items 0 to 20. Any other ComboBox1 index keeps the previous phase values.
                If (ComboBox1.SelectedIndex = 0) Then
                    If (ComboBox3.SelectedItem = 0) Then
                        Ip = 16.0 : Rp = 8.8 : Xp = 12.3
                    ElseIf (ComboBox3.SelectedItem = 1) Then
                        Ip = 15.1 : Rp = 10.2 : Xp = 12.5
                    ElseIf (ComboBox3.SelectedItem = 2) Then
                        Ip = 14.2 : Rp = 11.5 : Xp = 12.6
                    ElseIf (ComboBox3.SelectedItem = 3) Then
                        Ip = 13.4 : Rp = 12.9 : Xp = 12.8
                    ElseIf (ComboBox3.SelectedItem = 4) Then
                        Ip = 12.6 : Rp = 14.2 : Xp = 12.9
                    ElseIf (ComboBox3.SelectedItem = 5) Then
                        Ip = 11.9 : Rp = 15.6 : Xp = 13.1
                    ElseIf (ComboBox3.SelectedItem = 6) Then
                        Ip = 11.3 : Rp = 16.9 : Xp = 13.2
                    ElseIf (ComboBox3.SelectedItem = 7) Then
                        Ip = 10.7 : Rp = 18.3 : Xp = 13.3
                    ElseIf (ComboBox3.SelectedItem = 8) Then
                        Ip = 10.2 : Rp = 19.6 : Xp = 13.5
                    ElseIf (ComboBox3.SelectedItem = 9) Then
                        Ip = 9.7 : Rp = 21.0 : Xp = 13.6
                    ElseIf (ComboBox3.SelectedItem = 10) Then
                        Ip = 9.2 : Rp = 22.3 : Xp = 13.8
                    ElseIf (ComboBox3.SelectedItem = 11) Then
                        Ip = 8.8 : Rp = 23.7 : Xp = 13.9
                    ElseIf (ComboBox3.SelectedItem = 12) Then
                        Ip = 8.5 : Rp = 25.0 : Xp = 14.1
                    ElseIf (ComboBox3.SelectedItem = 13) Then
                        Ip = 8.1 : Rp = 26.4 : Xp = 14.2
                    ElseIf (ComboBox3.SelectedItem = 14) Then
                        Ip = 7.8 : Rp = 27.7 : Xp = 14.4
                    ElseIf (ComboBox3.SelectedItem = 15) Then
                        Ip = 7.5 : Rp = 29.1 : Xp = 14.5
                    ElseIf (ComboBox3.SelectedItem = 16) Then
                        Ip = 7.2 : Rp = 30.4 : Xp = 14.7
                    ElseIf (ComboBox3.SelectedItem = 17) Then
                        Ip = 6.9 : Rp = 31.8 : Xp = 14.8
                    ElseIf (ComboBox3.SelectedItem = 18) Then
                        Ip = 6.7 : Rp = 33.1 : Xp = 15.0
                    ElseIf (ComboBox3.SelectedItem = 19) Then
                        Ip = 6.4 : Rp = 34.5 : Xp = 15.1
                    ElseIf (ComboBox3.SelectedItem = 20) Then
                        Ip = 6.2 : Rp = 35.8 : Xp = 15.3
                    End If
                End If
                ' This table has one set of values, so the neutral loop copies the phase loop.
                Ipn = Ip : Rpn = Rp : Xpn = Xp

            End If
            ' Table resistances and reactances are divided by 1000, which puts them on the same
            ' scale as the fixed values used for indices 1 and 2.
            Rp = Rp / 1000.0
            Xp = Xp / 1000.0
            Rpn = Rpn / 1000.0
            Xpn = Xpn / 1000.0
        ElseIf (ComboBox4.SelectedIndex = 1) Then ' LT Network
            ' Fixed network preset; the neutral loop is set equal to the phase loop.
            Ip = 50.0 : Rp = 0.0012 : Xp = 0.0048
            Ipn = Ip : Rpn = Rp : Xpn = Xp
        ElseIf (ComboBox4.SelectedIndex = 2) Then
            Ip = 36.0 : Rp = 0.0015 : Xp = 0.0068
            Ipn = Ip : Rpn = Rp : Xpn = Xp
        ElseIf (ComboBox4.SelectedIndex > 2) Then
            ' Each empty box falls back to the value stored on supply. CDbl raises
            ' InvalidCastException on text that is not a number. An impedance box still showing the
            ' last computed value (which may include cables) yields its source-only snapshot.
            If (TextBoxIsc3ph.Text.Length = 0) Then Ip = supply._imax1 Else Ip = CDbl(TextBoxIsc3ph.Text)
            ' The field Rp still holds the previous call's result here, so the comparison is
            ' against what was last written to the box. The same test is repeated for Xp, Rpn,
            ' Xpn, Ref and Xef, each with its own Original field.
            If (TextBoxRp.Text.Length = 0) Then Rp = supply.Re_circuit Else Rp = If(TextBoxRp.Text = CStr(System.Math.Round(Rp, 6)), RpOriginal, CDbl(TextBoxRp.Text))
            If (TextBoxXp.Text.Length = 0) Then Xp = supply.Xe_circuit Else Xp = If(TextBoxXp.Text = CStr(System.Math.Round(Xp, 6)), XpOriginal, CDbl(TextBoxXp.Text))
            If (TextBoxIsc1ph.Text.Length = 0) Then Ipn = supply._imax1n Else Ipn = CDbl(TextBoxIsc1ph.Text)
            If (TextBoxRpn.Text.Length = 0) Then Rpn = supply.Rpn_circuit Else Rpn = If(TextBoxRpn.Text = CStr(System.Math.Round(Rpn, 6)), RpnOriginal, CDbl(TextBoxRpn.Text))
            If (TextBoxXpn.Text.Length = 0) Then Xpn = supply.Xpn_circuit Else Xpn = If(TextBoxXpn.Text = CStr(System.Math.Round(Xpn, 6)), XpnOriginal, CDbl(TextBoxXpn.Text))
            '< Earth Fault Loop
            If (TextBoxIef.Text.Length = 0) Then Ief = supply._imax2 Else Ief = CDbl(TextBoxIef.Text)
            If (TextBoxRef.Text.Length = 0) Then Ref = supply.Re_earth Else Ref = If(TextBoxRef.Text = CStr(System.Math.Round(Ref, 6)), RefOriginal, CDbl(TextBoxRef.Text))
            If (TextBoxXef.Text.Length = 0) Then Xef = supply.Xe_earth Else Xef = If(TextBoxXef.Text = CStr(System.Math.Round(Xef, 6)), XefOriginal, CDbl(TextBoxXef.Text))
        End If
        ' Preset sources have no separate earth-fault data, so the earth loop is taken from the
        ' neutral loop.
        If (ComboBox4.SelectedIndex <= 2) Then
            Ief = Ipn : Ref = Rpn : Xef = Xpn
        End If
        ' These snapshots are taken before any cable impedance is added. The next call reads them
        ' back when a box still shows the value computed last time.
        IpOriginal = Ip
        IpnOriginal = Ipn
        IefOriginal = Ief
        RpOriginal = Rp
        XpOriginal = Xp
        RpnOriginal = Rpn
        XpnOriginal = Xpn
        RefOriginal = Ref
        XefOriginal = Xef


        ' Cable impedance is added only when the option is ticked and the two lengths sum to more
        ' than zero. Otherwise the block is skipped and the source values are shown unchanged.
        If (CheckBoxExtraCables.Checked AndAlso ((MT.cablelength1 + MT.cablelength2) > 0)) Then
            Dim ratioIp_ As Double = 1, ratioIpn_ As Double = 1, ratioIef_ As Double = 1
            ' For table presets, each ratio compares the table current with the current obtained
            ' as voltage over table impedance, scaled by 1000 against the kA values. This keeps
            ' the table's offset after cables are added. Other sources leave the ratio at 1, so
            ' their current is purely voltage over impedance.
            If ComboBox4.SelectedIndex = 0 Then
                ratioIp_ = 1000 * Ip / (getVoltsForImax() / System.Math.Sqrt(Rp * Rp + Xp * Xp))
                ratioIpn_ = 1000 * Ipn / (getVoltsForImaxLN() / System.Math.Sqrt(Rpn * Rpn + Xpn * Xpn))
                ratioIef_ = 1000 * Ief / (getVoltsForImaxLN() / System.Math.Sqrt(Ref * Ref + Xef * Xef))
            End If

            ' For a type 1 supply every loop adds twice the summed R and X of MT's two sections.
            ' Otherwise the phase loop adds them once, and the neutral and earth loops add √3
            ' times them.
            If supply.type = 1 Then ' > Single phase cable's conductors connected together
                Rp = Rp + 2 * (MT.R1 + MT.R2)
                Xp = Xp + 2 * (MT.X1 + MT.X2)
            Else
                Rp = Rp + MT.R1 + MT.R2
                Xp = Xp + MT.X1 + MT.X2
            End If
            ' For example, with ratio 1, 400 from getVoltsForImax and Rp, Xp ending at 0.03 and
            ' 0.04, the loop magnitude is 0.05, so Ip = 400 / (0.05 × 1000) = 8.
            Ip = ratioIp_ * getVoltsForImax() / (System.Math.Sqrt(Rp * Rp + Xp * Xp) * 1000) ' kA

            If supply.type = 1 Then
                Rpn = Rpn + 2 * (MT.R1 + MT.R2)
                Xpn = Xpn + 2 * (MT.X1 + MT.X2)
            Else
                Rpn = Rpn + System.Math.Sqrt(3) * (MT.R1 + MT.R2)
                Xpn = Xpn + System.Math.Sqrt(3) * (MT.X1 + MT.X2)
            End If
            Ipn = ratioIpn_ * getVoltsForImaxLN() / (System.Math.Sqrt(Rpn * Rpn + Xpn * Xpn) * 1000) ' kA

            If supply.type = 1 Then ' > Single phase cable's conductors connected together
                Ref = Ref + 2 * (MT.R1 + MT.R2)
                Xef = Xef + 2 * (MT.X1 + MT.X2)
            Else
                Ref = Ref + System.Math.Sqrt(3) * (MT.R1 + MT.R2)
                Xef = Xef + System.Math.Sqrt(3) * (MT.X1 + MT.X2)
            End If
            Ief = ratioIef_ * getVoltsForImaxLN() / (System.Math.Sqrt(Ref * Ref + Xef * Xef) * 1000) ' kA

            ' With cables, preset sources show the new currents, while entry-box sources get the
            ' new impedances written back. Each box receives focus before its text is set, and the
            ' control that raised the event gets focus back at the end.
            If ComboBox4.SelectedIndex < 3 Then
                TextBoxIsc3ph.Text = myRound(Ip, 6)
                TextBoxIsc1ph.Text = myRound(Ipn, 6)
                ' The earth-fault box is left untouched in a TT system.
                If Not IsTT() Then TextBoxIef.Text = myRound(Ief, 6)
            Else
                TextBoxRp.Focus() : TextBoxRp.Text = System.Math.Round(Rp, 6)
                TextBoxXp.Focus() : TextBoxXp.Text = System.Math.Round(Xp, 6)
                TextBoxRpn.Focus() : TextBoxRpn.Text = System.Math.Round(Rpn, 6)
                TextBoxXpn.Focus() : TextBoxXpn.Text = System.Math.Round(Xpn, 6)
                If (Not IsTT()) Then
                    TextBoxRef.Focus() : TextBoxRef.Text = System.Math.Round(Ref, 6)
                    TextBoxXef.Focus() : TextBoxXef.Text = System.Math.Round(Xef, 6)
                End If
                If sender IsNot Nothing Then sender.Focus()
            End If
        Else
            ' Without cables the currents are shown exactly as computed above.
            TextBoxIsc3ph.Text = myRound(Ip, 6)
            TextBoxIsc1ph.Text = myRound(Ipn, 6)
            If Not IsTT() Then TextBoxIef.Text = myRound(Ief, 6)
        End If

        ' Preset sources fill every impedance box plus its magnitude and R/Z ratio. For the index
        ' 1 preset, Rp 0.0012 and Xp 0.0048 give Z ≈ 0.004948 and a ratio of about 0.2425.
        If (ComboBox4.SelectedIndex < 3) Then
            TextBoxRp.Text = myRound(Rp, 6)
            TextBoxXp.Text = myRound(Xp, 6)
            TextBoxRpn.Text = myRound(Rpn, 6)
            TextBoxXpn.Text = myRound(Xpn, 6)
            TextBoxZp.Text = myRound(System.Math.Sqrt(Rp * Rp + Xp * Xp), 6)
            TextBoxZpn.Text = myRound(System.Math.Sqrt(Rpn * Rpn + Xpn * Xpn), 6)
            TextBoxPF_3ph.Text = myRound(Rp / System.Math.Sqrt(Rp * Rp + Xp * Xp), 6)
            TextBoxPF_1ph.Text = myRound(Rpn / System.Math.Sqrt(Rpn * Rpn + Xpn * Xpn), 6)
            '< Earth
            If (Not IsTT()) Then
                TextBoxRef.Text = myRound(Ref, 6)
                TextBoxXef.Text = myRound(Xef, 6)
                TextBoxZe.Text = myRound(System.Math.Sqrt(Ref * Ref + Xef * Xef), 6)
                TextBoxPF_ef.Text = myRound(Ref / System.Math.Sqrt(Ref * Ref + Xef * Xef), 6)
            End If
        End If

        ' After loading, entry-box sources recompute max amps. The calculate button is coloured
        ' red after any change, except for a DC transformer.
        If (load_flag = 1) Then
            If (ComboBox4.SelectedIndex >= 3) Then
                calcMaxAmps()
            End If

            If supply IsNot Nothing AndAlso Not supply._TransformerDC Then ButtonCalcIsc.ForeColor = Color.Red
        End If
    End Sub
End Class
