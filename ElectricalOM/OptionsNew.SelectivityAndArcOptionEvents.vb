' Handles the options form's events for the core regulation choice, selectivity, arc flash, cable
' length allowance, frame preview and switchboard ways. SetCoreRegOptions maps the regulation
' combo to CoreRegulation and shows or hides the regulation-specific controls. The combo's change
' handler calls it first and then, outside loading, may overwrite many check boxes with defaults
' for that regulation. Most handlers write straight into shared global settings and set
' updateCalcs only when UnderLoad is False, so filling the form does not mark calculations stale.
' The bulk buttons walk main's tree or its MultiThreadDbs and then redraw the active schematic.
#Region "Imports"

Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DrawingCommands
Imports ElectricalOMCommon.DrawingFunctions
Imports ElectricalOMCommon.GlobalData
Imports PelmeRa.Primitives
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.vdPrimaries

#End Region


Partial Public Class OptionsNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the combo index to CoreRegulation: 0 gives BS7671_18_Amd_1, 1 gives IEC, 2 gives NFPA70
    ''' and 3 gives AS_NZS3000. It then sets the visibility of the dependent controls and copies
    ''' some check-box states into GlobalData. An index above 3 leaves CoreRegulation unchanged.
    ''' </summary>
    Public Sub SetCoreRegOptions()
        ' "<= 0" also catches -1, so a combo with nothing selected falls back to BS7671_18_Amd_1.
        If ComboBoxCoreReg.SelectedIndex <= 0 Then
            CoreRegulation = GlobalData.EnumCoreRegulation.BS7671_18_Amd_1
        ElseIf ComboBoxCoreReg.SelectedIndex = 1 Then
            CoreRegulation = GlobalData.EnumCoreRegulation.IEC
        ElseIf ComboBoxCoreReg.SelectedIndex = 2 Then
            CoreRegulation = GlobalData.EnumCoreRegulation.NFPA70
            ' These two initialisers run each time index 2 is chosen, and only then. They run
            ' before the visibility updates below.
            ElectricalOMCommon.USA_Functions.InitAll_USA_Functions()
            ElectricalOMCommon.Electrical2OMeditionFunctions.InitDicCableIDCode()
        ElseIf ComboBoxCoreReg.SelectedIndex = 3 Then
            CoreRegulation = GlobalData.EnumCoreRegulation.AS_NZS3000
        End If

        GroupBox12.Visible = CoreRegulation <> GlobalData.EnumCoreRegulation.NFPA70

        GroupBoxLocalRegs.Visible = main.HasMiddleEast AndAlso CoreRegulation = GlobalData.EnumCoreRegulation.BS7671_18_Amd_1
        ComboBoxRegulation.Visible = CoreRegulation = GlobalData.EnumCoreRegulation.BS7671_18_Amd_1
        ' The IsASNZS3000 checks are read after the assignment above, so these toggles follow the
        ' regulation chosen in this call.
        ComboBoxASNZSCountry.Visible = GlobalData.IsASNZS3000

        SetASNZSBetaLabel()

        ' The result is held once and reused. The Cc, Ct and simultaneous-overload boxes and their
        ' info icons are shown only under IEC.
        Dim isIEC As Boolean = CoreRegulation = GlobalData.EnumCoreRegulation.IEC

        CheckBoxUseCC.Visible = isIEC
        CheckBoxUseCt.Visible = isIEC
        CheckBoxUseSimOverload.Visible = isIEC
        PictureBoxUseCC.Visible = isIEC
        PictureBoxUseCt.Visible = isIEC
        PictureBoxSimOverload.Visible = isIEC

        Label22.Visible = Not GlobalData.IsASNZS3000

        CheckBoxLSFCable.Visible = Not GlobalData.IsASNZS3000
        CheckBoxLSZHCable.Visible = Not GlobalData.IsASNZS3000
        CheckBoxRCD41_5.Visible = Not GlobalData.IsASNZS3000
        PictureBox3.Visible = Not GlobalData.IsASNZS3000

        ' Called only after the visibility of the check boxes above has been set.
        CompactChecksPanel()

        GroupBoxASNZSCurves.Visible = IsASNZS3000()
        GroupBoxASNZSSelectivity.Visible = IsASNZS3000()
        GroupBoxRing.Visible = GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.BS7671_18_Amd_1

        ' UseCC is forced True under BS7671_18_Amd_1 whatever the box says. Under IEC it follows
        ' CheckBoxUseCC. Under NFPA70 and AS_NZS3000 it is False. For example, IEC with the box
        ' unticked gives False.
        GlobalData.UseCC = CoreRegulation = GlobalData.EnumCoreRegulation.BS7671_18_Amd_1 OrElse (isIEC AndAlso CheckBoxUseCC.Checked)

        ' Same formula as CheckBoxRCD41_5_CheckedChanged. It is recomputed here because changing
        ' the regulation does not fire that box's event.
        GlobalData.Table41_5 = Not GlobalData.IsASNZS3000() AndAlso CheckBoxRCD41_5.Checked

        ' A link still showing the "Select the option..." prompt is left alone. Only a link that
        ' already shows a choice is re-rendered from the stored default size.
        If LinkLabelCPCNonArmour.Text <> "Select the option..." Then
            LinkLabelCPCNonArmour.Text = getSepCPCTextOption(SeparateCPCDefaultSizeNonArmour)
        End If

        If LinkLabelCPCArmour.Text <> "Select the option..." Then
            LinkLabelCPCArmour.Text = getSepCPCTextOption(SeparateCPCDefaultSizeArmour)
        End If

        ASNZS_References.RegRefControls(Me)

        ' Exactly one of the two check panels is visible. The NEC panel is moved onto the other
        ' panel's position so both use the same spot.
        PanelBS7671_IEC_Checks.Visible = Not (CoreRegulation = GlobalData.EnumCoreRegulation.NFPA70)
        PanelNEC_Checks.Visible = (CoreRegulation = GlobalData.EnumCoreRegulation.NFPA70)
        PanelNEC_Checks.Left = PanelBS7671_IEC_Checks.Left
        PanelNEC_Checks.Top = PanelBS7671_IEC_Checks.Top

        ' IEC-family regulations need Cmin ticked and at least one of Cmax or Cmax105. An existing
        ' Cmax105 choice is kept rather than replaced by Cmax.
        If IsIECFamily() Then
            If Not (CheckBoxCmax.Checked OrElse CheckBoxCmax105.Checked) Then CheckBoxCmax.Checked = True
            If Not (CheckBoxCmin.Checked) Then CheckBoxCmin.Checked = True
        End If

        ' Only NFPA70 rewrites these captions. Other regulations keep whatever text the boxes
        ' already have.
        If CoreRegulation = GlobalData.EnumCoreRegulation.NFPA70 Then
            CheckBoxCPCSeparateSizeDefaultNonArmour.Text = "Separate EGC size for non-armoured cables"
            CheckBoxCPCSeparateSizeDefaultArmour.Text = "Separate EGC size for armoured cables"
        End If

    End Sub

    ''' <summary>
    ''' Visibility is refreshed first. Only when UnderLoad is False does the handler flag the
    ''' notification and offer defaults, so loading saved options never overwrites them.
    ''' </summary>
    Private Sub ComboBoxCoreReg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCoreReg.SelectedIndexChanged

        SetCoreRegOptions()

        If Not UnderLoad Then

            ' Set for every user change of regulation, even when the defaults are then declined.
            notificationForRegulation = True

            ' OrElse short-circuits, so NFPA70 skips this prompt. Every other regulation needs OK
            ' before any defaults apply.
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NFPA70 OrElse
               MessageBox.Show("Apply defaults?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

                ' There are three default sets: the IEC family, NFPA70, and any other regulation
                ' that IsIECFamily rejects.
                If GlobalData.IsIECFamily() Then

                    If Not (CheckBoxCmax.Checked OrElse CheckBoxCmax105.Checked) Then CheckBoxCmax.Checked = True
                    If Not (CheckBoxCmin.Checked) Then CheckBoxCmin.Checked = True

                    ' The check-box writes in these branches fire their own CheckedChanged
                    ' handlers wherever the value actually changes. That is how GlobalData
                    ' settings such as SWA_effect and Table41_5 pick up the defaults.
                    CheckBoxFusesCheckIEC.Checked = True

                    CheckBoxSWACPCEffect.Checked = False

                    CheckBoxUseCC.Checked = False
                    CheckBoxUseCt.Checked = False
                    CheckBoxUseSimOverload.Checked = False

                    CheckBoxRCD41_5.Checked = False

                    CheckBoxVDHarmonics.Checked = False
                    CheckBoxHarmIb.Checked = True

                    CheckBoxForceAdiabaticPhFault.Checked = True

                    ComboBoxArcLabelStyle.SelectedIndex = 0

                ElseIf CoreRegulation = GlobalData.EnumCoreRegulation.NFPA70 Then

                    ' This second prompt governs only the three NEC-specific boxes. The resets
                    ' that follow it run whatever the answer.
                    If MessageBox.Show("Apply defaults?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                        CheckBoxNEC_IEC_Shock_Checks.Checked = False
                        CheckBoxDisableNextSizeUp.Checked = False
                        CheckBoxNEC_VDTempCorrection.Checked = False
                    End If

                    CheckBoxCmax.Checked = False
                    CheckBoxCmin.Checked = False
                    CheckBoxCmax105.Checked = False
                    CheckBoxFusesCheckIEC.Checked = False

                    CheckBoxSWACPCEffect.Checked = False

                    CheckBoxUseCC.Checked = False
                    CheckBoxUseCt.Checked = False
                    CheckBoxUseSimOverload.Checked = False

                    CheckBoxRCD41_5.Checked = False

                    CheckBoxVDHarmonics.Checked = False
                    CheckBoxHarmIb.Checked = True

                    ' The NFPA70 defaults select arc label style index 1. The other two branches
                    ' select index 0.
                    ComboBoxArcLabelStyle.SelectedIndex = 1

                    CheckBoxForceAdiabaticPhFault.Checked = False

                    ' The warning appears only when main exists and reports no arc add-on.
                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NFPA70 AndAlso main IsNot Nothing AndAlso Not main.HasArcAddOn Then
                        MessageBox.Show("The Arc Flash study add-on is not included. Arc flash calculations and labelling are therefore not available. Please note that Arc flash analysis may be required for compliance with NEC, NFPA 70E, and applicable workplace safety regulations.",
                                        "Warning",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning)
                    End If

                Else

                    ' Defaults for the remaining regulations: the Cmax, Cmin, Cmax105 and IEC fuse
                    ' checks are cleared, and the SWA CPC effect, Cc, Ct, simultaneous overload,
                    ' RCD 41.5 and VD harmonics boxes are ticked.
                    CheckBoxCmax.Checked = False
                    CheckBoxCmin.Checked = False
                    CheckBoxCmax105.Checked = False
                    CheckBoxFusesCheckIEC.Checked = False

                    CheckBoxSWACPCEffect.Checked = True

                    CheckBoxUseCC.Checked = True
                    CheckBoxUseCt.Checked = True
                    CheckBoxUseSimOverload.Checked = True

                    CheckBoxRCD41_5.Checked = True

                    CheckBoxVDHarmonics.Checked = True

                    CheckBoxForceAdiabaticPhFault.Checked = False

                    ComboBoxArcLabelStyle.SelectedIndex = 0

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Needs an active supply and a confirmation. It calls GeneralDescription on each db's Tag and
    ''' on every node Tag that is not Nothing, then redraws the active schematic once at the end.
    ''' </summary>
    Private Sub ButtonUpdateDescription_Click(sender As Object, e As EventArgs) Handles ButtonUpdateDescription.Click

        If main.ActiveSupply Is Nothing Then Exit Sub

        If MessageBox.Show("Update circuit labels in schematic?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub

        Cursor = Cursors.WaitCursor

        For Each db As db In main.MultiThreadDbs
            db.Tag.GeneralDescription()
            For Each el As element In db.Nodes
                If el.Tag IsNot Nothing Then
                    el.Tag.GeneralDescription()
                End If
            Next
        Next

        main.__schematics_control.ActiveDoc.Redraw(True)
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' One handler serves five controls. The three radio buttons set which short-circuit case
    ''' drives energy selectivity: maximum at the origin, maximum at the load end, or minimum at the
    ''' load end. The two check boxes only lead to the recalculation flag.
    ''' </summary>
    Private Sub CheckBoxSelectivityLetThroughEnergy_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSelectivityLetThroughEnergy.CheckedChanged, CheckBoxEarthFaultSelectivity.CheckedChanged, RadioButtonUseMinisc.CheckedChanged, RadioButtonUseMaxIscEnd.CheckedChanged, RadioButtonUseMaxIsc.CheckedChanged
        EnergySelectivity_Imax_Start = RadioButtonUseMaxIsc.Checked
        EnergySelectivity_Imax_End = RadioButtonUseMaxIscEnd.Checked
        EnergySelectivity_Imin_End = RadioButtonUseMinisc.Checked

        ' While the form is being populated, changes do not mark calculations for recalculation.
        If Not UnderLoad Then
            updateCalcs = True
        End If
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click

        ' Opens the Table41_5 form as a modal dialog owned by this form.
        Call New Table41_5().ShowDialog(Me)

    End Sub

    Private Sub CheckBoxRCD41_5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxRCD41_5.CheckedChanged

        GlobalData.Table41_5 = Not GlobalData.IsASNZS3000() AndAlso CheckBoxRCD41_5.Checked

        If Not UnderLoad Then updateCalcs = True

    End Sub

    ''' <summary>
    ''' Rebuilds the frame preview from the library frame. It opens the frame drawing in a temporary
    ''' vdDocumentComponent, fills project info into its "_frame_box" block, and renders that block
    ''' into PictureBoxFrame.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        PictureBoxFrame.Tag = ""
        Dim vdComponent As New vdDocumentComponent
        vdComponent.Document.Open(ElectricalOMCommon.Library._frame_box)
        Dim block As vdBlock = vdComponent.Document.Blocks.FindName("_frame_box")
        ' This local main shadows the form's main. When ActiveMain is Nothing, the block is
        ' previewed without project info.
        Dim main = _MainForm.ActiveMain
        If main IsNot Nothing Then

            ' Passes the fixed strings "1", "2" and "3" along with the project data.
            DrawingFunctions.SetProjectInfoToFrameBlock(main, ModuleParentEnum.Schematic, block, "1", "2", "3")

        End If
        ' The block belongs to vdComponent's document, so the preview is produced before the
        ' component is disposed.
        PageRenameForm.setFrameToPic(block.ToDocument(), PictureBoxFrame)
        vdComponent.Dispose()
    End Sub

    ''' <summary>
    ''' Hands the custom frame selection to PageRenameForm.SetCustomFrame, starting from an empty
    ''' block variable.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim block As vdBlock = Nothing
        PageRenameForm.SetCustomFrame(block, Me.PictureBoxFrame, _MainForm.ActiveMain, False)
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        ' The three sections describe the three radio buttons read in the selectivity handler, in
        ' the same order.
        MessageBox.Show("Fault at Protective Device Terminals – Origin Maximum Short-Circuit Current (Worst Case):
      Represents the highest possible fault current, assuming conductors at 20°C (cold condition, minimum resistance).
      Used for conservative, worst-case energy-based selectivity checks at the protective device location.
      Ensures selectivity under the most severe fault conditions but may lead to unnecessary oversizing, as faults occurring exactly at the device terminals are rare in practice.


Fault at Load End – Incomer Maximum Short-Circuit Current (Common Case):
      Represents the maximum fault current at the far end of the circuit, e.g., at the connected equipment (motor, panel, etc.), assuming conductors at 20°C (cold condition).
      Reflects severe faults occurring within connected equipment or at the end of outgoing circuits, which are generally more common than faults at the protective device itself.

            
Fault at Load End – Incomer Minimum Short-Circuit Current (Best Case):
      Represents the minumum fault current at the far end of the circuit, e.g., at the connected equipment (motor, panel, etc.), assuming fully loaded conductors (hot condition).
      Reflects L-N faults occurring within connected equipment or at the end of outgoing circuits, under operation conditions.", "Energy-Based Selectivity", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub CheckBoxNoEnergyBasedSelectivity_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNoEnergyBasedSelectivity.CheckedChanged
        ' GroupBox5 and every control inside it are disabled while the box is ticked. Their values
        ' stay as they are.
        GroupBox5.Enabled = Not CheckBoxNoEnergyBasedSelectivity.Checked
        If Not UnderLoad Then
            updateCalcs = True
        End If
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        MessageBox.Show("This method is purely mathematical and is optional. It is not specified in any standard or is not defined by any manufacturer.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox7_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CheckBoxSWACPCEffect_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSWACPCEffect.CheckedChanged
        ' Written straight to the global setting. Unlike the selectivity handlers, this one does
        ' not set updateCalcs.
        GlobalData.SWA_effect = CheckBoxSWACPCEffect.Checked
    End Sub
    Private Sub PictureBox7_Click_1(sender As Object, e As EventArgs) Handles PictureBox7.Click
        MessageBox.Show("This consideration will affect the total CPC impedance when a separate CPC is considered in a SWA cable, in accordance with PD CLC/TR 50480:2011 (UK National Annex 4.5)", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxDeactivateOnExit_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDeactivateOnExit.CheckedChanged
        ' The force option is only visible while deactivate-on-exit is ticked. Its checked state
        ' is not changed here.
        CheckBoxForceDeactivate.Visible = CheckBoxDeactivateOnExit.Checked
    End Sub
    Private Sub CheckBoxEnableCurrentLimiting_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnableCurrentLimiting.CheckedChanged
        CheckBoxEnableCurrentLimitingArcFlash.Visible = CheckBoxEnableCurrentLimiting.Checked
    End Sub
    Private Sub CheckBoxLengthAllowance_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxLengthAllowance.CheckedChanged

        ' Only the stored default changes here. Existing circuits change only through
        ' ButtonApplyLengthAllowance_Click.
        NumericUpDownLengthAllowance.Enabled = CheckBoxLengthAllowance.Checked
        Options_DefaultUseLengthAllowance = CheckBoxLengthAllowance.Checked

    End Sub
    Private Sub NumericUpDownLengthAllowance_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownLengthAllowance.ValueChanged

        ' NumericUpDown.Value is a Decimal. Here it is assigned directly to the default allowance
        ' setting.
        Options_DefaultLengthAllowance = NumericUpDownLengthAllowance.Value

    End Sub

    Private Sub PictureBoxLengthAllowanceInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxLengthAllowanceInfo.Click
        LengthAllowanceInfo.ShowInfo(Me)
    End Sub

    Private Sub ButtonApplyLengthAllowance_Click(sender As Object, e As EventArgs) Handles ButtonApplyLengthAllowance.Click

        If main Is Nothing Then Exit Sub

        ' Any lang other than "_en" gets the Greek prompt.
        Dim msgboxMessageText As String = If(Electrical2OMeditionFunctions.lang = "_en", "Apply the cable length allowance setting to all circuits?",
                                                "Εφαρμογή της ρύθμισης περιθωρίου μήκους καλωδίων σε όλα τα κυκλώματα;")

        If MessageBox.Show(msgboxMessageText, "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub

        ' Both values are read once, so every circuit in the walk gets the same settings. The
        ' Decimal percentage is converted to Double.
        Dim applyEnabled As Boolean = CheckBoxLengthAllowance.Checked
        Dim applyPercent As Double = NumericUpDownLengthAllowance.Value

        For Each treeNode As Object In main.TreeView1.Nodes
            ' TryCast gives Nothing for a top-level item that is not a Tree.TreeNode, and
            ' ApplyLengthAllowance simply returns for that.
            ApplyLengthAllowance(TryCast(treeNode, Tree.TreeNode), applyEnabled, applyPercent)
        Next

        ' Set without checking UnderLoad because this runs only from a button click.
        updateCalcs = True

    End Sub

    ''' <summary>
    ''' Recurses depth-first. Every element node gets the use flag. The percentage is written only
    ''' when use is True, so turning the allowance off keeps the element's earlier value: an element
    ''' at 5 stays at 5 with the flag off. The label captured before the change is passed to
    ''' RefreshCableLabelForLengthAllowance.
    ''' </summary>
    Private Shared Sub ApplyLengthAllowance(n As Tree.TreeNode, use As Boolean, percent As Double)
        If n Is Nothing Then Exit Sub

        Dim el As element = TryCast(n, element)
        If el IsNot Nothing Then
            Dim oldCableLabels As String = el.CableLabelForSchematic

            el._UseLengthAllowance = use

            If use Then el._LengthAllowance = percent

            el.RefreshCableLabelForLengthAllowance(oldCableLabels)
        End If

        ' Children are visited even when n is not an element, so elements nested under non-element
        ' nodes are still updated.
        For Each child As Object In n.Nodes
            ApplyLengthAllowance(TryCast(child, Tree.TreeNode), use, percent)
        Next
    End Sub

    Private Sub CheckBoxArcRelay_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxArcElectronic.CheckedChanged, CheckBoxArcRelay.CheckedChanged, CheckBoxArcFuses.CheckedChanged
        ' Each box enables its own numeric field. All three are recomputed whichever control
        ' raised the event.
        NumericUpDownArcRelay.Enabled = CheckBoxArcRelay.Checked
        NumericUpDownArcFuses.Enabled = CheckBoxArcFuses.Checked
        NumericUpDownArcElectronic.Enabled = CheckBoxArcElectronic.Checked
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        ' The disconnection-time text depends on whether AS/NZS 3000 is the active regulation.
        If GlobalData.IsASNZS3000() Then
            MessageBox.Show("AS/NZS 3000 Clause 5.7.2: the maximum disconnection time at 230 V is 0.4 s for final subcircuits supplying socket-outlets rated up to 63 A, hand-held Class I equipment or portable equipment intended for manual movement during use, and 5 s for other circuits, including submains and final subcircuits supplying fixed or stationary equipment.

Ticked: a socket-outlet final subcircuit's rating is the rated current of its protective device.
Unticked: its design current Ib.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("When not selected final circuit disconnection time rating is rated current is equal to the design current Ib.

411.3.2.2 Maximum disconnection times stated in Table 41.1 shall be applied to final circuits with a rated current not exceeding:
(i) 63 A with one or more socket-outlets, and
(ii) 32 A supplying only fixed connected current-using equipment.

In a TN system, a disconnection time not exceeding 5s is permitted for a distribution circuit and for a circuit not covered by Regulation 411.3.2.2.

In a TT system, a disconnection time Not exceeding 1s is permitted for a distribution circuit And for a circuit not covered by Regulation 411.3.2.2.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub CheckBoxVALVANIXSpareLoadsToTCL_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVALVANIXSpareLoadsToTCL.CheckedChanged
        ' Like the two handlers below, this one only flags recalculation outside loading.
        If Not UnderLoad Then
            updateCalcs = True
        End If
    End Sub

    Private Sub SubCheckBoxSelectivityTables_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSelectivityTables.CheckedChanged
        If Not UnderLoad Then
            updateCalcs = True
        End If
    End Sub

    Private Sub CheckBoxCheckCableSizeBasedOnTCL_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVALVANIXCheckCableSizeBasedOnTCL.CheckedChanged
        If Not UnderLoad Then
            updateCalcs = True
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSwitchboardWaysLikeDB.CheckedChanged

        ' Stored immediately. Existing switchboards are relabelled only through Button12.
        SwitchBoardWaysASDB = CheckBoxSwitchboardWaysLikeDB.Checked
    End Sub

    ''' <summary>
    ''' Needs an active supply and a confirmation. It acts only on switchboards that are neither
    ''' busbar trunking section nor system and whose kind is "0". For each one it relabels the ways,
    ''' refreshes the text of every non-category node, then resets the spare autonodes.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click

        If main.ActiveSupply Is Nothing Then Exit Sub

        If MessageBox.Show("Update Switchboard ways?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub

        Cursor = Cursors.WaitCursor

        ' Suspends tree repainting during the many SetNodeText calls. EndUpdate below resumes it.
        main.TreeView1.BeginUpdate()

        For Each db In main.MultiThreadDbs

            If db.isSwitchboard AndAlso Not db.BusBarTrunkingSection AndAlso Not db.BusBarTrunkingSystem AndAlso db.kind = "0" Then

                ' db.Tag must convert to LayoutOM here and to SwitchBoardOM below, because CType
                ' throws InvalidCastException otherwise.
                CType(db.Tag, LayoutOM).Internal._label_ways()

                For Each el As element In db.Nodes
                    If el.TreeNodeType <> element.EnumTreeNodeType.Category Then element.SetNodeText(el, True, Nothing, False)
                Next

                CType(db.Tag, SwitchBoardOM).SetSpareAutonodes()

            End If

        Next

        main.TreeView1.EndUpdate()

        main.__schematics_control.ActiveDoc.Redraw(True)
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Keeps LSF and LSZH mutually exclusive. Ticking one unticks the other, while unticking one
    ''' leaves both off. changingLSF stops re-entry: ticking LSF sets LSZH to False, the handler
    ''' fires again, sees the flag and exits.
    ''' </summary>
    Private Sub CheckBoxLSFCable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxLSFCable.CheckedChanged, CheckBoxLSZHCable.CheckedChanged
        If changingLSF Then Exit Sub

        changingLSF = True

        If sender Is CheckBoxLSFCable AndAlso CheckBoxLSFCable.Checked Then
            CheckBoxLSZHCable.Checked = Not CheckBoxLSFCable.Checked
        ElseIf sender Is CheckBoxLSZHCable AndAlso CheckBoxLSZHCable.Checked Then
            CheckBoxLSFCable.Checked = Not CheckBoxLSZHCable.Checked
        End If

        changingLSF = False
    End Sub

    Private Sub PictureBox9_Click(sender As Object, e As EventArgs) Handles PictureBox9.Click
        MessageBox.Show("Following the revised voltage drop formula specified in the IET Electrical design guide, section 11.3", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub NumericUpDownArcWorkingDistance_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownArcWorkingDistanceHV.ValueChanged
        ' The HV working distance is stored directly, with no recalculation flag. The LV handler
        ' below does the same for its own setting.
        ArcWorkingDistanceHV = NumericUpDownArcWorkingDistanceHV.Value
    End Sub

    Private Sub NumericUpDownArcWorkingDistanceLV_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownArcWorkingDistanceLV.ValueChanged
        ArcWorkingDistanceLV = NumericUpDownArcWorkingDistanceLV.Value
    End Sub

    Private Sub PictureBox10_Click(sender As Object, e As EventArgs) Handles PictureBoxUseCC.Click
        ' Info text for the Cc icon, which is visible only under IEC.
        MessageBox.Show("The Cc deration factor is specified only in BS 7671 and can be optional for IEC/EN 60364 compliance", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox11_Click(sender As Object, e As EventArgs) Handles PictureBoxUseCt.Click
        MessageBox.Show("The Ct factor is specified only in BS 7671 and can be optional for IEC/EN 60364 compliance", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox10_Click_1(sender As Object, e As EventArgs) Handles PictureBoxSimOverload.Click
        MessageBox.Show("The simultaneous overload option is specified only in BS 7671 and can be optional for IEC/EN 60364 compliance", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
