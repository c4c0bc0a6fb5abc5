' Checks the supply's protective device against the downstream demand and the prospective fault
' current, and validates the fault-level inputs before they are accepted. CheckMaxDemand hides
' both warning icons, re-runs the rating and breaking-capacity checks, and sets each icon's Tag to
' 1 when a check fails. RefreshErrors then turns those Tags into error icons on the tab headers,
' so it must run after any check that changes a Tag. UpdateIcuLimit passes the same Imax value to
' the device selector. verifyFaultLevelInput is a separate gate that shows a warning and returns
' False when an entry is unusable.
Imports ElectricalOMCommon

Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

#Region "Upper Voltage"
    ''' <summary>
    ''' Both warning icons are reset before any test, so a check that passed since the last run
    ''' leaves no stale error. With EAC protection unchecked, no test runs and the icons stay
    ''' cleared.
    ''' </summary>
    Friend Sub CheckMaxDemand()
        PictureBoxMaxDemand.Image = Nothing
        PictureBoxMaxDemand.Visible = False
        PictureBoxMaxDemand.Tag = 0

        PictureBoxDeviceIcu.Image = Nothing
        PictureBoxDeviceIcu.Visible = False
        PictureBoxDeviceIcu.Tag = 0

        If CheckBoxUseEACProtection.Checked Then
            ' The rating test compares the device rating with the Ib of the first child node. It
            ' runs only when that node is a distribution board, and is skipped when the supply has
            ' no nodes.
            If supply.Nodes.Count > 0 AndAlso supply.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim dbAval As ElectricalOMCommon.db = supply.Nodes(0)
                If ProtectiveDeviceSelectorControlEAC.getRating() < dbAval.Ib Then
                    PictureBoxMaxDemand.Image = new_main.ImageListError.Images.Item("X")
                    PictureBoxMaxDemand.Visible = True
                    PictureBoxMaxDemand.Tag = 1
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        ToolTip1.SetToolTip(PictureBoxMaxDemand, "The maximum demand from supplier is not enough")
                    Else
                        ToolTip1.SetToolTip(PictureBoxMaxDemand, "Η μέγιστη ζήτηση από πάροχο δεν επαρκεί")
                    End If
                End If
            End If

            ' The -1 defaults mean that blank or non-numeric fields keep Imax at or below zero, so
            ' the breaking-capacity test is skipped. For a single-phase supply, only the
            ' earth-fault current counts.
            Dim Isc3ph As Double = -1
            Dim Isc1ph As Double = -1
            If supply.type = ElectricalOMCommon.supply.EnumType.ThreePhase AndAlso TextBoxIsc3ph.Text.Length > 0 AndAlso IsNumeric(TextBoxIsc3ph.Text) Then
                Isc3ph = TextBoxIsc3ph.Text
            End If
            If TextBoxIef.Text.Length > 0 AndAlso IsNumeric(TextBoxIef.Text) Then
                Isc1ph = TextBoxIef.Text
            End If

            ' Example: Isc3ph 10 kA and Ief 6 kA give Imax 10. With the Cmax option on this
            ' becomes 11.0. With the 1.05 option instead it becomes 10.5. The 1.1 factor takes
            ' priority when both boxes are ticked.
            Dim Imax As Double = Math.Max(Isc3ph, Isc1ph)
            If new_main.Options.CheckBoxCmax.Checked Then
                Imax = 1.1 * Imax
            ElseIf new_main.Options.CheckBoxCmax105.Checked Then
                Imax = 1.05 * Imax
            End If
            Imax = Math.Round(Imax, 2)

            If Imax > 0 Then
                ' The device's Icu is looked up for the voltage in NumericUpDown3. The test fails
                ' when Icu is below Imax, for example Icu 10 kA against Imax 11 kA.
                Dim Icu As Double = ProtectiveDeviceSelectorControlEAC.getIcu(Convert.ToDouble(NumericUpDown3.Value))
                If Icu < Imax Then
                    PictureBoxDeviceIcu.Image = new_main.ImageListError.Images.Item("X")
                    PictureBoxDeviceIcu.Visible = True
                    PictureBoxDeviceIcu.Tag = 1
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        ToolTip1.SetToolTip(PictureBoxDeviceIcu, "The Ultimate Breaking Capacity (Icu = " & Icu & " kA) of the device" & vbCrLf & "is lower than the maximum fault current (Imax = " & Imax & "kA )")
                    Else
                        ToolTip1.SetToolTip(PictureBoxDeviceIcu, "Η μέγιστη διακοπτική ικανότητα της συσκευής (Icu = " & Icu & " kA)" & vbCrLf & "είναι μικρότερη από το μέγιστο ρέυμα βλάβης στην αφετηρία (Imax = " & Imax & "kA )")
                    End If
                End If
            End If

        End If
        ' Called unconditionally, so the tab icons always reflect the Tags just set.
        RefreshErrors()
    End Sub

    ''' <summary>
    ''' Every tab icon is first cleared to -1 (no image), then set to image 1 if any of its warning
    ''' Tags equals 1. Each tab therefore shows an error when at least one of its checks failed.
    ''' </summary>
    Friend Sub RefreshErrors()
        TabPageOthers.ImageIndex = -1
        TabPageSupplyMethod.ImageIndex = -1
        TabPageEarthing.ImageIndex = -1
        TabPageProsumer.ImageIndex = -1
        ' The HV tab can be removed from the tab control, so its icons are only evaluated while it
        ' is present.
        If TabControl1.TabPages.Contains(TabPageHV) Then
            TabPageHV.ImageIndex = -1
            If PictureBoxHVDeviceIn.Tag = 1 Then TabPageHV.ImageIndex = 1
            If PictureBoxMVCable.Tag = 1 Then TabPageHV.ImageIndex = 1
            If PictureBoxTxDamage.Tag = 1 Then TabPageHV.ImageIndex = 1
        End If
        If PictureBoxMaxDemand.Tag = 1 Then TabPageOthers.ImageIndex = 1
        If PictureBoxMeterTail.Tag = 1 Then TabPageOthers.ImageIndex = 1
        If PictureBoxDeviceIcu.Tag = 1 Then TabPageOthers.ImageIndex = 1
        If PictureBoxLoadCapacity.Tag = 1 Then TabPageSupplyMethod.ImageIndex = 1
        If PictureBoxEarthConductorAdiabatic.Tag = 1 Then TabPageEarthing.ImageIndex = 1
        If PictureBoxBonding.Tag = 1 Then TabPageEarthing.ImageIndex = 1
        If PictureBoxProsumer.Tag = 1 Then TabPageProsumer.ImageIndex = 1

        ' A missing line-to-neutral value for split-phase marks the supply-method tab, even when
        ' no picture box is flagged.
        If _splitPhaseLNMissing() Then
            TabPageSupplyMethod.ImageIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Repeats the Imax calculation from CheckMaxDemand, with 0 defaults in place of -1, and hands
    ''' the result to the selector as its Icu limit. Any exception is swallowed, so a half-built
    ''' form fails silently.
    ''' </summary>
    Public Sub UpdateIcuLimit()
        Try
            If supply IsNot Nothing AndAlso new_main IsNot Nothing AndAlso ProtectiveDeviceSelectorControlEAC IsNot Nothing Then
                Dim Isc3ph As Double = 0
                Dim Isc1ph As Double = 0
                If supply.type = ElectricalOMCommon.supply.EnumType.ThreePhase AndAlso TextBoxIsc3ph.Text.Length > 0 AndAlso IsNumeric(TextBoxIsc3ph.Text) Then
                    Isc3ph = TextBoxIsc3ph.Text
                End If
                If TextBoxIef.Text.Length > 0 AndAlso IsNumeric(TextBoxIef.Text) Then
                    Isc1ph = TextBoxIef.Text
                End If

                Dim Imax As Double = Math.Max(Isc3ph, Isc1ph)
                If new_main.Options.CheckBoxCmax.Checked Then
                    Imax = 1.1 * Imax
                ElseIf new_main.Options.CheckBoxCmax105.Checked Then
                    Imax = 1.05 * Imax
                End If
                Imax = Math.Round(Imax, 2)


                ' The selector receives the rounded, factor-adjusted Imax in kA. This value is 0
                ' when no fault currents are entered.
                ProtectiveDeviceSelectorControlEAC._IcuLimit = Imax
                Dim uc As Double = Convert.ToDouble(NumericUpDown3.Value)
                If ComboBoxConnection.SelectedIndex = 0 Then    'triphase
                    If supply.type = ElectricalOMCommon.supply.EnumType.ThreePhase Then
                        If NumericUpDown3.Value <> 230 AndAlso NumericUpDown3.Value <> 240 AndAlso NumericUpDown3.Value <> 250 AndAlso NumericUpDown3.Value <> 220 AndAlso NumericUpDown3.Value <> 400 AndAlso NumericUpDown3.Value <> 120 AndAlso NumericUpDown3.Value <> 277 Then
                            Electrical2OMeditionFunctions.myRound((NumericUpDown3.Value) * Math.Sqrt(3), 0)
                        End If
                    End If
                Else
                    Electrical2OMeditionFunctions.myRound((2 * NumericUpDown3.Value), 0)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gives the phase-to-neutral voltage. Single-phase uses NumericUpDown3 directly. Otherwise the
    ''' transformer line voltage is divided by √3, so 400 V gives about 230.9 V.
    ''' </summary>
    Public Function getVoltsForImax() As Double
        Dim uc As Double
        If supply.type = ElectricalOMCommon.supply.EnumType.SinglePhase Then
            uc = NumericUpDown3.Value
        Else
            uc = NumericUpDownTransformerV.Value / Math.Sqrt(3)
        End If
        Return uc
    End Function

#End Region

    ''' <summary>
    ''' The import, arc-flash and phase-change flags, and a missing supply, all bypass validation
    ''' and count as valid.
    ''' </summary>
    Public Function verifyFaultLevelInput() As Boolean

        If fromArcFlashStudy Then Return True
        If fromPDImport Then Return True
        If PhaseChange Then Return True
        If supply Is Nothing Then Return True

        Try
            Dim pfl_one_phase, pfl_three_phase, pfl_earthFault As Double
            Dim zpl, zplN, pelen As Double
            Dim ief, isc_three_phase, isc_one_phase As Double

            ' All nine fields must parse as numbers, including ones not range-checked below. One
            ' blank field rejects the whole input.
            If Not Double.TryParse(TextBoxPF_1ph.Text, pfl_one_phase) OrElse
                Not Double.TryParse(TextBoxPF_3ph.Text, pfl_three_phase) OrElse
                            Not Double.TryParse(TextBoxPF_ef.Text, pfl_earthFault) OrElse
                            Not Double.TryParse(TextBoxZp.Text, zpl) OrElse
                            Not Double.TryParse(TextBoxZpn.Text, zplN) OrElse
                            Not Double.TryParse(TextBoxZe.Text, pelen) OrElse
                            Not Double.TryParse(TextBoxIef.Text, ief) OrElse
                            Not Double.TryParse(TextBoxIsc3ph.Text, isc_three_phase) OrElse
                            Not Double.TryParse(TextBoxIsc1ph.Text, isc_one_phase) Then

                MessageBox.Show("Please make sure the prospective short circuit and impedance values are correct!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' The single-phase short-circuit current is only range-checked for three-phase or
            ' split-phase supplies. The accepted range is above 0 and at most 200 kA.
            If (supply.type = ElectricalOMCommon.supply.EnumType.ThreePhase OrElse _splitPhaseSelected()) Then
                If (isc_one_phase > 200 OrElse isc_one_phase <= 0) Then
                    MessageBox.Show("Please make sure the prospective short circuit values are correct [0.001 - 200kA]!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If

            If (isc_three_phase > 200 OrElse isc_three_phase <= 0) Then
                MessageBox.Show("Please make sure the prospective short circuit values are correct [0.001 - 200kA]!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If (ief > 200 OrElse ief <= 0) Then
                MessageBox.Show("Please make sure the prospective short circuit values are correct [0.001 - 200kA]!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Each of the three power factors must be above 0 and no greater than 1.
            If (pfl_one_phase <= 0 OrElse pfl_three_phase <= 0 OrElse pfl_earthFault <= 0 OrElse pfl_one_phase > 1 OrElse pfl_three_phase > 1 OrElse pfl_earthFault > 1) Then
                MessageBox.Show("Please make sure the pf values are correct [0.001 - 1]!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

        Catch ex As Exception
            ' Any unexpected error counts as invalid input, with no message shown.
            Return False
        End Try

        Return True
    End Function

End Class
