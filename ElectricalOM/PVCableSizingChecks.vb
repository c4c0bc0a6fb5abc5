' Works out and displays the overcurrent-protection and minimum-cable-rating checks for a PV
' circuit, taking its inputs from one of two editors. Init branches on the editor type: a
' DBCircuitEditor gives array or sub-array figures (Np strings, Na sub-arrays), and a
' FinalCircuitEditor gives string-level figures (Np = 1, Ns strings, optional optimiser). Each
' branch fills the shared fields, works out the minimum Iz and writes it back to the editor. A
' common tail then fills the text boxes and sets error icons by comparing Iz with It and the
' device rating In with the string currents. ButtonOpt_Click edits a retained optimiser copy
' (_optSave), which later Init calls reuse, and then recalculates through the editor.
Option Explicit On

Imports ElectricalOMCommon
Imports ElectricalOMCommon.db

Public Class PVCableSizingChecks
    ''' <summary>
    ''' Parallel string count: NoOfPVStrings at array level, always 1 at string level. It scales the
    ''' 1.1×Isc×Np and IMOD−(Np−1)×Isc figures.
    ''' </summary>
    Friend Np As Double
    ''' <summary>
    ''' Strings counted for reverse current. At array level it is set to 0, so the per-string
    ''' protection message block is skipped; at string level it is at least 1.
    ''' </summary>
    Friend Ns As Double
    ''' <summary>
    ''' Sub-array count; the array-level Iz is only recalculated when it exceeds 2.
    ''' </summary>
    Friend Na As Double = 1
    ''' <summary>
    ''' Maximum short-circuit current: the editor's Ib, or at string level with an optimiser, 1.25 ×
    ''' optimiser Isc output × kcorr.
    ''' </summary>
    Friend Isc_max As Double
    Friend IMOD As Double
    ''' <summary>
    ''' Product of the editor's correction inputs, defaulting to 1. At array level the Iz formulas
    ''' use the local corrFactor instead.
    ''' </summary>
    Friend CorrectionFactors As Double = 1
    Friend Inn As Double
    Friend It As Double
    Friend Iz As Double
    Friend HasCPD As Boolean
    ''' <summary>
    ''' True only at string level when OptimisedPV_Volts &gt; 0. It drops the 1.1 margin and skips
    ''' the In versus IMOD comparison.
    ''' </summary>
    Private optimiserNoReverseCurrents As Boolean = False
    ''' <summary>
    ''' Working optimiser copy; in ButtonOpt_Click it seeds _optSave.
    ''' </summary>
    Friend _opt As InverterProperties.Optimiser
    ''' <summary>
    ''' Once set, this edited copy is reused by every later Init instead of cloning the editor's
    ''' optimiser again, so dialog edits persist.
    ''' </summary>
    Friend _optSave As InverterProperties.Optimiser
    Friend FCE As FinalCircuitEditor = Nothing
    ''' <summary>
    ''' Set after the optimiser dialog has been shown.
    ''' </summary>
    Friend OptSave As Boolean

    ''' <summary>
    ''' Runs both branches' calculations and then the shared display and checks. The result Iz is
    ''' written back into the calling editor (CEP.Iz or FCE.Iz), so the editor and this panel agree.
    ''' </summary>
    Public Sub Init(editor As Object)
        Dim arrayCheck
        Dim new_main As main
        Dim ArrayMode As Boolean = True
        ' Clears state left from an earlier Init on the same form, because the branches below only
        ' assign what they use.
        FCE = Nothing : Dim isSubarray = False : Ns = 1 : _opt = Nothing : Dim isStringLevel = False
        ' Defaults suit array level; the string branch overrides these labels and visibilities.
        Label5.Text = "Np×1.1xIsc_MAX"
        Label6.Visible = True : TextBoxIMOD_NP_1_Isc_MAX.Visible = True : Label9.Visible = True
        PictureBoxACDCRatio.Visible = True
        LabelMinIzExplanation.Text = "minIz = Isc_MAX/Corr.Fact"
        ToolTip1.SetToolTip(TextBoxMinIz, "minIz = Isc_MAX / Correction Factors")
        Dim Isc_max1String As Double
        If (TypeOf editor Is DBCircuitEditor) Then
            Dim CEP As DBCircuitEditor = editor
            PanelProtectionNeededCheck.Visible = False
            new_main = CEP.new_main
            It = CEP.it
            TextBoxMinIz.Text = Math.Round(CEP.Iz, 2) : Iz = CEP.Iz
            ' Non-numeric or empty Cc text is ignored, leaving only the two numeric factors.
            CorrectionFactors = CEP.NumericUpDown4.Value * CEP.NumericUpDown5.Value
            If (CEP.TextBoxCc.Text.Length > 0 AndAlso IsNumeric(CEP.TextBoxCc.Text)) Then
                CorrectionFactors *= CType(CEP.TextBoxCc.Text, Double)
            End If
            Np = CEP.this.NoOfPVStrings
            ' Zero keeps the string-level protection-needed block at the end from running for
            ' arrays.
            Ns = 0
            Na = CEP.this.NUMBER_OF_SUBARRAYS_IN_array_Na()
            TextBoxNp.Text = Np : TextBoxNs_Na.Text = Na : LabelNs_Na.Text = "Na"
            ToolTip1.SetToolTip(TextBoxNs_Na, "Na is the number of PV sub-arrays. Na - 1 sub-arrays are used for reverse current consideration")
            ToolTip1.SetToolTip(LabelNs_Na, "Na is the number of PV sub-arrays. Na - 1 sub-arrays are used for reverse current consideration")
            isSubarray = CEP.this.IsSubArray
            If (isSubarray = True) Then
                GroupBox1.Text = "Overcurrent protection at a sub-array level"
            Else
                GroupBox1.Text = "Overcurrent protection at an array level"
            End If
            Isc_max = CEP.this.Ib
            Isc_max1String = CEP.this.IscMax_1String
            LabelIsc_Max.Text = "Isc_MAX_arr"
            Inn = CEP.Inn
            If CEP.CheckBox9.Checked Then Inn = CEP.IncomersInn
            IMOD = CEP.this.PV_IMOD_MAX
            ' A device counts as present if CheckBox12 is checked; otherwise it follows CheckBox9.
            HasCPD = If(CEP.CheckBox12.Checked = False, CEP.CheckBox9.Checked, True)
            PictureBoxACDCRatio.Visible = HasCPD
            ArrayMode = CEP.this.HasUnprotectedSubArray
            ' Shown only without an optimiser and with a device, and then only when ArrayMode is
            ' true.
            PanelInCheck.Visible = If(Not CEP.this.OptimisedPV_Volts > 0 AndAlso HasCPD, ArrayMode, False)
            ' Local factor used by the Iz formulas below. For example, 0.9 × 0.8 with Ci = 1 and
            ' no temperature factor gives 0.72.
            Dim corrFactor As Double = CEP.NumericUpDown4.Value * CEP.NumericUpDown5.Value
            ' Circuit modes 21–24 add NumericUpDown21/20 and Cc; other modes use Ci.
            If ((CEP.m = 21) OrElse (CEP.m = 22) OrElse (CEP.m = 23) OrElse (CEP.m = 24)) Then
                corrFactor *= CEP.NumericUpDown21.Value * CEP.NumericUpDown20.Value
                If (CEP.TextBoxCc.Text.Length > 0 AndAlso IsNumeric(CEP.TextBoxCc.Text)) Then
                    corrFactor *= CType(CEP.TextBoxCc.Text, Double)
                End If
            Else
                corrFactor *= CEP.NumericUpDownCi.Value
            End If
            ' Both branches are typed Object; the selected item is converted to Double on
            ' assignment.
            Dim TempFactor As Double = If(CEP.CheckBox10.Checked = False, CType(1, Object), CEP.ComboBox13.SelectedItem)
            corrFactor *= TempFactor
            ' Margin on Isc_max when sizing against the device, reduced to 1 when an optimiser
            ' limits the current.
            Dim K = 1.1
            If (CEP.this.OptimisedPV_Volts > 0) Then K = 1
            ' With two or fewer sub-arrays, Iz keeps the editor value read above.
            If (Na > 2) Then
                If (isSubarray = True) Then
                    If (HasCPD = True) Then
                        ' Takes the larger of K×Isc_max and In. For example, with K = 1.1, Isc_max
                        ' = 20 and In = 25, 22 < 25 gives Iz = 25/0.72 ≈ 34.72; with In = 20, Iz =
                        ' 22/0.72 ≈ 30.56.
                        If Inn < (K * Isc_max) Then
                            LabelMinIzExplanation.Text = "minIz = " & K & "xIsc_MAX/Corr.Fact"
                            ToolTip1.SetToolTip(TextBoxMinIz, "minIz = " & K & " x Isc_MAX / Correction Factors")
                            Iz = (K * Isc_max / corrFactor)
                            TextBoxMinIz.Text = Math.Round(Iz, 2)
                        Else
                            Iz = Inn / corrFactor : TextBoxMinIz.Text = Math.Round(Iz, 2)
                            LabelMinIzExplanation.Text = "minIz = In/Corr.Fact"
                            ToolTip1.SetToolTip(TextBoxMinIz, "minIz =  In / Correction Factors")
                        End If
                    ElseIf (Na > 1) Then
                        ' Without a device, the cable must carry reverse current from the other
                        ' Na−1 sub-arrays. For example, Na = 4, Isc_max = 20 and corrFactor = 0.72
                        ' give 60/0.72 ≈ 83.33.
                        LabelMinIzExplanation.Text = "minIz = Isc_MAX x (Na - 1)/Corr.Fact"
                        ToolTip1.SetToolTip(TextBoxMinIz, "minIz = Isc_MAX * (Na - 1) / Correction Factors")
                        Iz = Isc_max * (Na - 1) / corrFactor : TextBoxMinIz.Text = Math.Round(Iz, 2)
                    End If
                Else
                    If (HasCPD = True) Then
                        If Inn < (K * Isc_max) Then
                            LabelMinIzExplanation.Text = "minIz = " & K & "xIsc_MAX/Corr.Fact"
                            ToolTip1.SetToolTip(TextBoxMinIz, "minIz = " & K & " x Isc_MAX / Correction Factors")
                            Iz = (K * Isc_max / corrFactor)
                            TextBoxMinIz.Text = Math.Round(Iz, 2)
                        Else
                            Iz = Inn / corrFactor : TextBoxMinIz.Text = Math.Round(Iz, 2)
                            LabelMinIzExplanation.Text = "minIz = In/Corr.Fact"
                            ToolTip1.SetToolTip(TextBoxMinIz, "minIz =  In / Correction Factors")
                        End If
                    Else
                        ' At array level without a device, the In check is hidden and Iz is left
                        ' unchanged.
                        PanelInCheck.Visible = False
                    End If
                End If
            End If
            PanelOpt.Visible = CEP.this.OptimisedPV_Volts > 0
            PanelOpt.Enabled = False
            ' Publishes the recalculated Iz to the editor.
            CEP.Iz = Iz
        ElseIf (TypeOf editor Is FinalCircuitEditor) Then
            Dim FCE = DirectCast(editor, FinalCircuitEditor)
            ' Clones so that edits made through ButtonOpt do not touch the editor's optimiser
            ' until the user saves.
            If (FCE.this.Opt IsNot Nothing) Then
                If _optSave IsNot Nothing Then
                    _opt = _optSave
                Else
                    _opt = FCE.this.Opt.Clone()
                End If
            End If
            Me.FCE = FCE
            new_main = FCE.new_main
            It = FCE.it : Iz = FCE.Iz : TextBoxMinIz.Text = Math.Round(FCE.Iz, 2)
            CorrectionFactors = FCE.NumericUpDown4.Value * FCE.NumericUpDown5.Value
            If (FCE.TextBoxCc.Text.Length > 0 AndAlso IsNumeric(FCE.TextBoxCc.Text)) Then
                CorrectionFactors *= CType(FCE.TextBoxCc.Text, Double)
            End If
            Dim TempFactor As Double = If(FCE.CheckBox10.Checked = False, CType(1, Object), FCE.ComboBox12.SelectedItem)
            CorrectionFactors *= TempFactor
            Np = 1
            Ns = CType(FCE.this.Parent, db).NoOfPVStrings
            LabelNs_Na.Text = "Ns"
            GroupBox1.Text = "Overcurrent protection at a string level"
            ToolTip1.SetToolTip(TextBoxNs_Na, "Ns is the number of PV Strings. Ns - 1 strings are used for reverse current consideration")
            ToolTip1.SetToolTip(LabelNs_Na, "Ns is the number of PV Strings. Ns - 1 strings are used for reverse current consideration")
            ' Recounted from the parent db. Rectifier-inverter parents are not queried and keep 0.
            Ns = 0
            If CType(FCE.this.Parent, db).IsRectifierInverter = False Then
                Dim list As List(Of db) = New List(Of db)
                CType(FCE.this.Parent, db).NUMBER_OF_STRINGS_FOR_REVERSE_CURRENTS_Ns(Ns, list)
            End If
            ' Forces at least 1, so that Ns−1 is never negative in the formulas below.
            If Ns = 0 Then Ns = 1
            TextBoxNp.Text = Np
            ' At string level, "array mode" means no device is fitted, which selects the red
            ' "required" message later.
            ArrayMode = Not FCE.CheckBox12.Checked
            LabelIsc_Max.Text = "Isc_MAX"
            Isc_max = FCE.Ib
            Isc_max1String = Isc_max
            Inn = FCE.Inn
            HasCPD = FCE.CheckBox12.Checked
            TextBoxMinIz.Text = Math.Round(FCE.Iz, 2)
            ' An unparsable IMOD text leaves IMOD at 0.
            Double.TryParse(FCE.PVEditor.TextBoxIMOD.Text, IMOD)
            PanelInCheck.Visible = FCE.CheckBox12.Checked
            optimiserNoReverseCurrents = FCE.this.OptimisedPV_Volts > 0
            If optimiserNoReverseCurrents Then
                LabelIsc_Max.Text = "Isc_MAX_opt"
                Label5.Text = " Isc_MAX_opt"
                ' For example, optimiser Isc 15 A with kcorr 1 gives 15 × 1.25 = 18.75.
                Isc_max = Math.Round((_opt.OptIscOut * 1.25) * FCE.PVEditor.kcorr, 2)
                ToolTip1.SetToolTip(TextBoxIscMAX, "Isc_MAX_opt = 1.25 x Kcorr x Optimiser Isc Output")
                ToolTip1.SetToolTip(LabelIsc_Max, "Isc_MAX_opt = 1.25 x Kcorr x Optimiser Isc Output")
                Isc_max1String = Isc_max
                Label6.Visible = False : Label9.Visible = False : TextBoxIMOD_NP_1_Isc_MAX.Visible = False
                PictureBoxDeviceIn.Visible = False : PictureBoxACDCRatio.Visible = True
                ' Moves the ratio icon into the space of the hidden Label9.
                PictureBoxACDCRatio.Left = Label9.Left
            Else
                LabelIsc_Max.Text = "Isc_MAX"
                Label5.Text = "1.1xIsc_MAX"
                ToolTip1.SetToolTip(TextBoxIscMAX, "Isc_MAX = 1.25 x Kcorr x Isc_STC")
                ToolTip1.SetToolTip(LabelIsc_Max, "Isc_MAX = 1.25 x Kcorr x Isc_STC")
                Label6.Visible = True : Label9.Visible = True : TextBoxIMOD_NP_1_Isc_MAX.Visible = True
                PictureBoxDeviceIn.Visible = True : PictureBoxACDCRatio.Visible = True
                PictureBoxACDCRatio.Left = PictureBoxDeviceIn.Left + 42
            End If
            ' With a device fitted, Iz stays the editor's own value read above.
            If FCE.CheckBox12.Checked Then
                LabelMinIzExplanation.Text = "In/Corr.Fact" : ToolTip1.SetToolTip(TextBoxMinIz, "minIz =In / Correction Factors")
            Else
                ' Without a device, the cable carries reverse current from the other strings. For
                ' example, Ns = 4, Isc_max = 12 and factors 0.8 give 3 × 12/0.8 = 45.
                If Ns > 2 Then
                    LabelMinIzExplanation.Text = "(Ns-1)xIsc_MAX/Corr.Fact"
                    ToolTip1.SetToolTip(TextBoxMinIz, "minIz = (Ns-1)xIsc_MAX / Correction Factors")
                    TextBoxMinIz.Text = Math.Round((Ns - 1) * Isc_max / CorrectionFactors, 2)
                    Iz = (Ns - 1) * Isc_max / CorrectionFactors
                Else
                    LabelMinIzExplanation.Text = "Isc_MAX/Corr.Fact"
                    ToolTip1.SetToolTip(TextBoxMinIz, "minIz = Isc_MAX / Correction Factors")
                    TextBoxMinIz.Text = Math.Round(Isc_max / CorrectionFactors, 2)
                    Iz = Isc_max / CorrectionFactors
                End If
            End If
            ' The protection warning panel appears only with no device, more than two strings and
            ' no optimiser.
            PanelProtectionNeededCheck.Visible = If(HasCPD = False AndAlso Ns > 2, Not optimiserNoReverseCurrents, False)
            PanelOpt.Visible = FCE.this.OptimisedPV_Volts > 0
            PanelOpt.Enabled = True
            isStringLevel = True
            TextBoxNp.Text = Np : TextBoxNs_Na.Text = Ns
            ' Publishes the string-level Iz to the editor.
            FCE.Iz = Iz
        End If

        ' Clears icons from any earlier run; only failures below set them again.
        PictureBoxCableSizeCheck.Image = Nothing
        PictureBoxDeviceCheck.Image = Nothing
        PictureBoxDeviceIn.Image = Nothing
        TextBoxIMOD_MAX.Text = IMOD
        TextBoxIscMAX.Text = Isc_max
        ' Threshold for the reverse-current test further down.
        TextBox135I_MOD.Text = 1.35 * IMOD
        If isStringLevel = True Then
            TextBoxIMOD_NP_1_Isc_MAX.Text = IMOD
        Else
            ' Module rating left after the other strings' current. For example, IMOD 30, Np 3 and
            ' Isc 10 give 30 − 20 = 10.
            TextBoxIMOD_NP_1_Isc_MAX.Text = Math.Round(IMOD - ((Np - 1) * Isc_max1String), 4)
        End If
        TextBoxIt.Text = It
        If isStringLevel = True Then
            If optimiserNoReverseCurrents Then
                ' No 1.1 margin when an optimiser caps the string current.
                TextBoxNP11IscMAX.Text = Math.Round(Isc_max1String, 4)
            Else
                TextBoxNP11IscMAX.Text = Math.Round(1.1 * Isc_max1String, 4)
            End If
        Else
            ' Array level scales by the number of parallel strings, e.g. 1.1 × 10 × 3 = 33.
            TextBoxNP11IscMAX.Text = Math.Round((1.1 * Isc_max1String * Np), 4)
        End If
        TextBoxIn.Text = Inn
        ' Reverse current the other strings can feed into one faulted string.
        TextBoxN_1_IscMAX.Text = Math.Round((Ns - 1) * Isc_max1String, 4)
        ToolTip1.SetToolTip(PictureBoxDeviceCheck, "") : ToolTip1.SetToolTip(PictureBoxCableSizeCheck, "") : ToolTip1.SetToolTip(PictureBoxDeviceIn, "")

        If (Ns > 0) Then
            ' Protection is unnecessary when the strings are few or 1.35×IMOD covers the reverse
            ' current. For example, IMOD 20 gives 27: Ns = 3 with Isc 12 gives 24 (not required),
            ' while Ns = 4 gives 36 (required).
            If (Ns <= 2) OrElse (1.35 * IMOD >= (Ns - 1) * Isc_max1String) Then
                LabelProtectionNeeded.Text = "Overcurrent protection is not required for each PV string"
                LabelProtectionNeeded.ForeColor = Color.Blue
            Else
                ' Without a device this is a failure; with one, the requirement is reported as
                ' met.
                If (ArrayMode = True) Then
                    LabelProtectionNeeded.Text = "Overcurrent protection is required for each PV string"
                    LabelProtectionNeeded.ForeColor = Color.Red
                    PictureBoxDeviceCheck.Image = new_main.ImageListError.Images("X")
                    ToolTip1.SetToolTip(PictureBoxDeviceCheck, "Protective devices shall be provided to protect each PV string. Reg BS 7671:2024 712.431.101")
                Else
                    LabelProtectionNeeded.Text = "Overcurrent protection is applied for each PV string"
                    LabelProtectionNeeded.ForeColor = Color.Green
                End If
            End If
        End If
        ' The minimum required rating must not exceed the cable's tabulated It.
        If Iz > It Then
            PictureBoxCableSizeCheck.Image = new_main.ImageListError.Images("X")
            ToolTip1.SetToolTip(PictureBoxCableSizeCheck, "minIz=" & Math.Round(Iz, 3) & " ≤ It=" & Math.Round(It, 3) & ". Reg BS 7671:2024 712.433.101")
        End If
        ' Parses back the rounded text written above, so the comparison uses the displayed value;
        ' a device rated below it fails.
        If CType(TextBoxNP11IscMAX.Text, Double) > Inn Then
            PictureBoxDeviceIn.Image = new_main.ImageListError.Images("X")
            ToolTip1.SetToolTip(PictureBoxDeviceIn, "PV String checks failed when using protective device. Reg BS 7671:2024 712.431.102")
        End If
        ' Also flags In above the IMOD-reduced rating; skipped when the optimiser limits current.
        If (optimiserNoReverseCurrents = False AndAlso Not arrayCheck) AndAlso Inn > CType(TextBoxIMOD_NP_1_Isc_MAX.Text, Double) Then
            PictureBoxDeviceIn.Image = new_main.ImageListError.Images("X")
            ToolTip1.SetToolTip(PictureBoxDeviceIn, "PV String checks failed when using protective device. Reg BS 7671:2024 712.431.102")
        End If
    End Sub

    ''' <summary>
    ''' Shows the optimiser note when optimiserNoReverseCurrents is set, otherwise the
    ''' string-grouping note.
    ''' </summary>
    Private Sub PictureBoxACDCRatio_Click(sender As Object, e As EventArgs) Handles PictureBoxACDCRatio.Click
        If optimiserNoReverseCurrents Then
            MessageBox.Show(ASNZS_References.RegRef("Note: No safety margin is needed; string current is limited to the Power Optimiser’s maximum output (Ref. BS7671:2024 712.431.102)"), "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Note: Strings can generally only be grouped under one overcurrent protection device if I_MOD_MAX_OCPR is greater than 4x Isc_STC", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Acts only at string level with an optimiser. It edits _optSave, recomputes the editor's Ib
    ''' from the edited optimiser output, reruns FCE.calcs and refreshes Iz and Isc_max from the
    ''' editor.
    ''' </summary>
    Private Sub ButtonOpt_Click(sender As Object, e As EventArgs) Handles ButtonOpt.Click
        If (_opt IsNot Nothing) Then
            If FCE IsNot Nothing Then
                ' launch optimiser editor
                Dim editorForm As OptimiserEditorForm = New OptimiserEditorForm
                ' Clones only on first use, so later clicks keep editing the same saved copy.
                If _optSave Is Nothing Then _optSave = _opt.Clone()
                editorForm.OptimiserEditor1.SetValues(_optSave, False, FCE.PVEditor, CType(FCE.NumericUpDown1.Value, Integer), 0.0)

                editorForm.ShowDialog(Me)
                editorForm.Dispose()
                OptSave = True
                ' Marks the editor as changed and recalculates it before reading Ib and Iz back,
                ' so the panel shows the editor's updated results.
                FCE.isSave = "*" : FCE.Ib = Math.Round((_optSave.OptIscOut * 1.25) * FCE.PVEditor.kcorr, 2) : FCE.calcs() : Isc_max = FCE.Ib : Iz = FCE.Iz
                TextBoxMinIz.Text = Math.Round(FCE.Iz, 2)
                Dim Isc_max1String = Isc_max
                TextBoxIscMAX.Text = Isc_max
            End If
        End If
    End Sub
End Class
