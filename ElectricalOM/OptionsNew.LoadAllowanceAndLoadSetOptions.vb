' Loads and saves the options form's settings and passes the chosen options into the shared
' ElectricalOMCommon.GlobalData. It also works out the regulation and local regulation from the
' combo boxes, and sets English captions. LoadSetOptions runs every control through a LoadSet
' helper in the direction chosen by isLoad, then copies selected control states into GlobalData.
' It holds UnderLoad True while it runs, so the load allowance editor's change event does not
' request a recalculation. The load allowance editor is created lazily, and
' EnsureLoadAllowanceControls runs before any code that touches it.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Class OptionsNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates the editor only on the first call and does nothing on later calls, so every caller
    ''' can run it freely before using LoadAllowanceEditor1. The four anchors make the editor
    ''' stretch with the tab page when the form is resized.
    ''' </summary>
    Private Sub EnsureLoadAllowanceControls()
        If LoadAllowanceEditor1 Is Nothing Then
            LoadAllowanceEditor1 = New LoadAllowanceEditor() With {
                .Name = "LoadAllowanceEditor1",
                .Location = New System.Drawing.Point(20, 160),
                .Size = New System.Drawing.Size(760, 475),
                .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
            }
            ' Adding the editor to the tab's Controls collection shows it, and the tab page
            ' disposes of it with the form.
            TabPageOtherChecks.Controls.Add(LoadAllowanceEditor1)
        End If

    End Sub

    ''' <summary>
    ''' With isLoad True, reads the shared LoadAllowanceAlarm settings from the registry and then
    ''' pushes them into the editor. With isLoad False, writes LoadAllowanceAlarm back without
    ''' reading anything from the editor here. The editor is ensured first because the load branch
    ''' calls a method on it.
    ''' </summary>
    Private Sub LoadSetLoadAllowanceAlarm(ByVal isLoad As Boolean)
        EnsureLoadAllowanceControls()
        ' Exceptions from either registry step are caught and discarded, so LoadSetOptions carries
        ' on with the remaining settings.
        Try

            If isLoad Then
                ElectricalOMCommon.LoadAllowanceAlarm.LoadFromRegistry()
                ' The refresh must follow LoadFromRegistry so the editor shows the values just
                ' read, not the ones it held before.
                LoadAllowanceEditor1.RefreshSettings()
            Else
                ElectricalOMCommon.LoadAllowanceAlarm.SaveToRegistry()
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Runs each time the form becomes visible, not only when options are loaded, so the editor
    ''' always reflects LoadAllowanceAlarm as it stands when the window opens. Hiding the form does
    ''' nothing.
    ''' </summary>
    Private Sub OptionsNew_VisibleChangedLoadAllowance(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            EnsureLoadAllowanceControls()

            LoadAllowanceEditor1.RefreshSettings()
        End If
    End Sub

    ''' <summary>
    ''' Programmatic changes made during LoadSetOptions, while UnderLoad is True, leave updateCalcs
    ''' alone. Only edits made after loading has finished mark the calculations as needing a rerun.
    ''' </summary>
    Private Sub LoadAllowanceEditor1_SettingsChanged(sender As Object, e As EventArgs) Handles LoadAllowanceEditor1.SettingsChanged
        If UnderLoad = False Then
            updateCalcs = True
        End If
    End Sub

    ''' <summary>
    ''' Reads ComboBoxCoreReg first: indexes 1 to 3 choose _IEC60364, _NEC_USA or ASNZS3000. Index 0
    ''' or no selection falls through to ComboBoxRegulation for the _16th to _18th2026 editions. The
    ''' result is written to GlobalData.Regulation before it is returned, so calling this is also a
    ''' write to shared state. Example: CoreReg 0, Regulation 3 and Allow18th False gives _17th.
    ''' </summary>
    Function Regulation() As ElectricalOMCommon.GlobalData.EnumRegulation
        If False Then
            ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation.Custom
        ElseIf ComboBoxCoreReg.SelectedIndex > 0 Then
            ' A core index above 3 matches none of these branches, so GlobalData.Regulation keeps
            ' whatever value it already had, and that value is returned.
            If ComboBoxCoreReg.SelectedIndex = 1 Then
                ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._IEC60364
            ElseIf ComboBoxCoreReg.SelectedIndex = 2 Then
                ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._NEC_USA
            ElseIf ComboBoxCoreReg.SelectedIndex = 3 Then
                ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation.ASNZS3000
            End If
        Else
            ' With no selection the result is _18th2026, even when Allow18th is off.
            If ComboBoxRegulation.SelectedIndex < 0 Then
                ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._18th2026
            ElseIf ComboBoxRegulation.SelectedIndex = 0 Then
                ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._16th
            ElseIf ComboBoxRegulation.SelectedIndex = 1 Then
                ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._17th
            ElseIf ComboBoxRegulation.SelectedIndex = 2 Then
                ' Indexes 2 and 3 need Allow18th. Without it they fall back to _17th, the same
                ' result as index 1.
                If ElectricalOMCommon.GlobalData.Allow18th Then
                    ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._18th
                Else
                    ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._17th
                End If
            ElseIf ComboBoxRegulation.SelectedIndex = 3 Then
                If ElectricalOMCommon.GlobalData.Allow18th Then
                    ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._18th2026
                Else
                    ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._17th
                End If
            Else
                ' Any index above 3 also falls back to _17th.
                ElectricalOMCommon.GlobalData.Regulation = ElectricalOMCommon.GlobalData.EnumRegulation._17th
            End If
        End If

        ' Returns the shared field rather than a local, so the caller gets exactly the value other
        ' code will read from GlobalData.
        Return ElectricalOMCommon.GlobalData.Regulation
    End Function
    ''' <summary>
    ''' True only when the local regulation is VALVANIX or ADDC. LocalReg may be called twice here,
    ''' and each call rewrites GlobalData.LocalReg from the controls, so both calls see the same
    ''' control state.
    ''' </summary>
    Function LocalRegME() As Boolean
        Dim result As Boolean = False
        If LocalReg() = ElectricalOMCommon.GlobalData.EnumLocalReg.VALVANIX Then
            result = True
        ElseIf LocalReg() = ElectricalOMCommon.GlobalData.EnumLocalReg.ADDC Then
            result = True
        Else
            result = False
        End If
        Return result
    End Function
    ''' <summary>
    ''' A local regulation applies only when the main form reports HasMiddleEast, the core
    ''' regulation is at index 0 or unselected, the Use box is checked and a local item is selected.
    ''' Otherwise the result is None. Me.main must be set before this runs, because its member is
    ''' read without a check. The result is stored in GlobalData.LocalReg and returned.
    ''' </summary>
    Function LocalReg() As ElectricalOMCommon.GlobalData.EnumLocalReg
        If False Then
            ElectricalOMCommon.GlobalData.LocalReg = ElectricalOMCommon.GlobalData.EnumLocalReg.None
        ElseIf Me.main.HasMiddleEast AndAlso ComboBoxCoreReg.SelectedIndex <= 0 AndAlso CheckBoxUseLocalRequlations.Checked AndAlso ComboBoxLocalRequlations.SelectedIndex >= 0 Then
            ' Index 0 maps to ADDC and index 1 to VALVANIX. Any later index gives None.
            If ComboBoxLocalRequlations.SelectedIndex = 0 Then
                ElectricalOMCommon.GlobalData.LocalReg = ElectricalOMCommon.GlobalData.EnumLocalReg.ADDC
            ElseIf ComboBoxLocalRequlations.SelectedIndex = 1 Then
                ElectricalOMCommon.GlobalData.LocalReg = ElectricalOMCommon.GlobalData.EnumLocalReg.VALVANIX
            Else
                ElectricalOMCommon.GlobalData.LocalReg = ElectricalOMCommon.GlobalData.EnumLocalReg.None
            End If
        Else
            ElectricalOMCommon.GlobalData.LocalReg = ElectricalOMCommon.GlobalData.EnumLocalReg.None
        End If
        Return ElectricalOMCommon.GlobalData.LocalReg
    End Function
    ''' <summary>
    ''' Tag is an Object, loaded in LoadSetOptions through LoadSetPictureBoxValue. It is converted
    ''' to String on return, and a Nothing Tag returns Nothing.
    ''' </summary>
    Function DefaultFrameName() As String
        Return PictureBoxFrame.Tag
    End Function

    ''' <summary>
    ''' Sets the language of this window
    ''' </summary>
    ''' <remarks></remarks>
    Sub setLang()

        ' Captions are replaced only when lang is "_en". For any other value the designer captions
        ' stay as they are. The layout lines after this block run for every language.
        If lang = "_en" Then

            Me.Text = "Project info and options"
            LabelEmptyWayText.Text = "Empty way description"
            CheckBoxPrintInactiveSourceWithNotFade.Text = "Print inactive/non-powered network with normal colouring"
            CheckBoxForceDeactivate.Text = "Force deactivate on exit"
            GroupBox6.Text = "Set as default"
            GroupBox7.Text = "Set as default"
            GroupBox8.Text = "Set as default"
            CheckBoxNoEnergyBasedSelectivity.Text = "Disable"
            GroupBox5.Text = "Energy-based selectivity checks"
            Label25.Text = "Short-circuit at the origin/protective device installation point"
            Label26.Text = "Short-circuit at the incomer/load-end installation point"
            RadioButtonUseMaxIsc.Text = "Maximum fault level (max Isc origin) at the start point of the circuit - Worst case"
            RadioButtonUseMaxIscEnd.Text = "Maximum fault level (max Isc incomer) at the end point of the circuit - Common case"
            RadioButtonUseMinisc.Text = "Minimum fault level (min Isc incomer) at the end point of the circuit - Best case"
            CheckBoxEarthFaultSelectivity.Text = "Always perform earth fault selectivity checks even if no earth fault specific devices are presented"
            TabPageConductorSizing.Text = "Conductor sizing"
            TabPageSelecivity.Text = "Selectivity"
            TabPageFaultLevels.Text = "Fault levels"
            GroupBox4.Text = "Predefined frame"
            CheckBoxPrefixDescriptionLine.Text = "Circuit prefix and description in separate lines"
            CheckBoxHideQuantity.Text = "No quantity (x n) in circuit labels"
            CheckBoxSelectivityTables.Text = "Warning when the manufacturer's selectivity tables are not presented"
            CheckBoxCompactedMode.Text = "Set distribution circuits to compacted mode"
            Label16.Text = "Predefined Cable Display Scheme"
            CheckBoxUseMaxTemp.Text = "Use Max Conductor Temp. Limit"
            CheckBoxEnableCurrentLimiting.Text = "Enable Current Limiting Effect"
            CheckBoxLengthAllowance.Text = "Cable length allowance"
            ButtonApplyLengthAllowance.Text = "Apply to all circuits"
            Label22.Text = "Cable type where applicable:"
            CheckBoxRunTo70.Text = "Calculate 90 °C cables to 70 °C where applicable"
            ' The generic caption is set first and then overridden. IsASNZS3000 is tested before
            ' CoreRegulation, so the variant with the warning text wins when both conditions hold.
            If ElectricalOMCommon.GlobalData.IsASNZS3000 Then
                CheckBoxRunTo70.Text = "Calculate 90 °C cables to 75 °C where applicable (warning where not)"
            ElseIf ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.ASNZS Then
                CheckBoxRunTo70.Text = "Calculate 90 °C cables to 75 °C where applicable"
            End If
            CheckBoxDeviceRating.Text = "Define the final circuit disconnection time rating based on the rated current of the protective device"
            GroupBoxLocalRegs.Text = "Local regulations"
            CheckBoxUseLocalRequlations.Text = "Use"
            CheckBoxUseCableID.Text = "Use Cable ID in schematic"
            CheckBoxShowLength.Text = "Show cable length"
            CheckBoxRCDBackUp.Text = "Use overcurrent protective device for earth fault protection (TN systems)"
            ' The same AS/NZS override is applied, here swapping the wording of the TN protection
            ' caption.
            If ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.ASNZS Then
                CheckBoxRCDBackUp.Text = "Use overcurrent protective device for ground fault protection (TN systems)"
            End If
            CheckBoxRCD41_5.Text = "Consider the Table 41.5 for maximum Zs for non-delayed RCDs in TN systems (BS7671 411.4.204)"
            CheckBoxSelectivityLetThroughEnergy.Text = "Include selectivity checks based on the energy let-through curves between circuit breakers"
            GroupBoxRegulation.Text = "Regulation"
            TabPageDefaultUserInfo.Text = "User default info"
            TabPageSchematic.Text = "Design defaults"
            TabPageCalculationsAndChecks.Text = "Calculations & Checks"
            TabPageProgramOptions.Text = "Program defaults"
            TabPageProjectInfo.Text = "Project info"
            OK_Button.Text = "Close"
            GroupBoxOffice.Text = "Predefined user info"
            Label2.Text = "Office"
            Label1.Text = "Engineer"
            Label5.Text = "Logo"
            ButtonResetLogo.Text = "Reset"
            CheckBoxDiscriminationSupply.Text = "Selectivity check between the backup protection from supplier and the main protective device"
            GroupBoxRing.Text = "Ring socket-outlet circuits"
            CheckBoxRingCSA.Text = "Use 2.5mm² (1.5mm² for MICC) as the minimum C.S.A of the phase/N conductor"
            CheckBoxRingIn.Text = "Use protective device rating of 30A/32A"
            GroupBox2.Text = "Voltage variation factors to be used during phase fault current calculations (IEC 60909)"
            CheckBoxAutoSave.Text = "Save back-up copies of the active project file in the auto-save folder every:"
            CheckBoxAutoSaveAll.Text = "Save back-up copies for all open projects"
            ' Line breaks are built with vbCrLf so the tooltip shows the tip on separate lines.
            ToolTip1.SetToolTip(Button5, "Open the back-up auto-save folder" & vbCrLf & vbCrLf & "Tip:" & vbCrLf & "The file name contains the original file name" & vbCrLf & "and the date at the time of saving")
            Label3.Text = "Language"
            Label4.Text = "Phase colour scheme"
            LabelPhasePrefix.Text = "Phase prefix"
            ButtonPredefinedPhaseTxt.Text = "Predefined"
            LabelOrientation.Text = "Main supply orientation"
            CheckBoxDeactivateOnExit.Text = "Prompt to deactivate license on exit"
            ' The project info control sets its own captions, so it is called here to keep it in
            ' step with this window's language.
            ProjectInfoControl1.SetLang()
            CheckBoxAutoSaveCircuitEditor.Text = "Auto apply changes to circuit editor"
            Label14.Text = "Firm"
            CheckBoxSPDSelectivity.Text = "Enable selectivity warnings for SPD devices"
            GroupBox12.Text = "Protective device breaking capacity checks"
            Label27.Text = "Check of the Ics (service breaking capacity) rating"
            RadioButtonIcsMaxStart.Text = "Based on the maximum prospective fault current (max Isc) at the circuit origin - Worst case"
            RadioButtonIcsMaxEnd.Text = "Based on the maximum prospective fault current (max Isc) at the end point of the circuit - Common case"


        End If

        ' The length allowance controls sit in a row after the checkbox, whose width can change
        ' with its caption. Each Left uses the Right of the control before it, so these lines must
        ' keep this order. Example: a checkbox Right of 200 puts the numeric box at 206.
        NumericUpDownLengthAllowance.Left = CheckBoxLengthAllowance.Right + 6
        LabelLengthAllowancePercent.Left = NumericUpDownLengthAllowance.Right + 2
        PictureBoxLengthAllowanceInfo.Left = LabelLengthAllowancePercent.Right + 8
        ButtonApplyLengthAllowance.Left = PictureBoxLengthAllowanceInfo.Right + 10
        ' Applying to all circuits needs a project window, so the button is disabled when no main
        ' form is attached.
        ButtonApplyLengthAllowance.Enabled = Me.main IsNot Nothing

    End Sub
    ''' <summary>
    ''' With isLoad True, controls are filled from stored values; with False, the control values are
    ''' stored. The literal after isLoad in each call is that control's default. Lines that copy a
    ''' control into GlobalData run in both directions, so GlobalData follows the controls after
    ''' either a load or a save.
    ''' </summary>
    Sub LoadSetOptions(ByVal isLoad As Boolean)

        ' UnderLoad stays True until the end of this method. LoadAllowanceEditor1_SettingsChanged
        ' checks it to tell programmatic changes from user edits.
        UnderLoad = isLoad
        LoadSetTextBoxValue(TextBoxFirm, isLoad, "", "")
        LoadSetTextBoxValue(TextBoxOfficeCompany, isLoad, "", "")
        LoadSetTextBoxValue(TextBoxDesigner, isLoad, "", "")
        LoadSetLogo(isLoad)

        LoadSetCheckboxValue(CheckBoxDiscriminationSupply, isLoad, True)
        ' Copied straight after its helper so GlobalData matches the checkbox whether it was just
        ' loaded or just saved.
        ElectricalOMCommon.GlobalData.DNOSelectivity = CheckBoxDiscriminationSupply.Checked
        LoadSetCheckboxValue(CheckBoxRingCSA, isLoad, True)
        LoadSetCheckboxValue(CheckBoxRingIn, isLoad, True)
        LoadSetCheckboxValue(CheckBoxSPDSelectivity, isLoad, False)
        LoadSetCheckboxValue(CheckBoxRCDBackUp, isLoad, False)
        LoadSetCheckboxValue(CheckBoxRCD41_5, isLoad, True)
        LoadSetCheckboxValue(CheckBoxShowLength, isLoad, False)
        LoadSetCheckboxValue(CheckBoxPrefixDescriptionLine, isLoad, False)
        LoadSetCheckboxValue(CheckBoxSwitchboardWaysLikeDB, isLoad, True)
        LoadSetComboboxValue(ComboBoxCableDisplayScheme, isLoad, 0, True)
        LoadSetCheckboxValue(CheckBoxUseCableID, isLoad, False)
        LoadSetCheckboxValue(CheckBoxSmall3ph, isLoad, False)
        LoadSetCheckboxValue(CheckBoxHideQuantity, isLoad, False)
        ElectricalOMCommon.GlobalData.HideQuantityInSchematicLabels = CheckBoxHideQuantity.Checked
        ' A set CheckBoxUseCableID is converted into cable display scheme index 1, then cleared
        ' and hidden. The display scheme is loaded first, at the line above, so that load does not
        ' overwrite the converted index.
        If CheckBoxUseCableID.Checked Then
            ComboBoxCableDisplayScheme.SelectedIndex = 1
            CheckBoxUseCableID.Checked = False
        End If
        CheckBoxUseCableID.Visible = False
        LoadSetCheckboxValue(CheckBoxNonStandardSWA, isLoad, False)
        LoadSetCheckboxValue(CheckBoxUseLocalRequlations, isLoad, False)
        LoadSetCheckboxValue(CheckBoxCmin, isLoad, False)
        LoadSetCheckboxValue(CheckBoxCmax, isLoad, False)
        LoadSetCheckboxValue(CheckBoxCmax105, isLoad, False)
        LoadSetCheckboxValue(CheckBoxDeviceRating, isLoad, True)
        LoadSetCheckboxValue(CheckBoxRunTo70, isLoad, False)
        ElectricalOMCommon.GlobalData.RunToLowTempDefault = CheckBoxRunTo70.Checked
        LoadSetCheckboxValue(CheckBoxShow70Warning, isLoad, True)
        LoadSetCheckboxValue(CheckBoxCurrentLimitingMessage, isLoad, True)
        LoadSetCheckboxValue(CheckBoxLSFCable, isLoad, False)
        LoadSetCheckboxValue(CheckBoxLSZHCable, isLoad, False)
        LoadSetCheckboxValue(CheckBoxEnableCurrentLimiting, isLoad, False)
        LoadSetCheckboxValue(CheckBoxLengthAllowance, isLoad, False)
        LoadSetNumericValue(NumericUpDownLengthAllowance, isLoad, 5)
        ElectricalOMCommon.GlobalData.Options_DefaultUseLengthAllowance = CheckBoxLengthAllowance.Checked
        ' CDbl is needed because NumericUpDown.Value is a Decimal, while the global setting is a
        ' Double.
        ElectricalOMCommon.GlobalData.Options_DefaultLengthAllowance = CDbl(NumericUpDownLengthAllowance.Value)

        LoadSetDuplicateCableIDs(isLoad)
        ' Runs the load allowance alarm in the same direction as the other settings; that method
        ' creates the editor if it does not exist yet.
        LoadSetLoadAllowanceAlarm(isLoad)

        LoadSetCheckboxValue(CheckBoxEnableCurrentLimitingArcFlash, isLoad, False)
        ElectricalOMCommon.GlobalData.EnableCurrentLimitingArcFlash = CheckBoxEnableCurrentLimitingArcFlash.Checked

        ' Set to True on every call, whatever the stored settings hold.
        ElectricalOMCommon.GlobalData.Options_DefaultMinMaxCurvesForAdjustable = True

        LoadSetCheckboxValue(CheckBoxUseMaxTemp, isLoad, False)
        LoadSetCheckboxValue(CheckBoxFusesCheckIEC, isLoad, False)
        LoadSetCheckboxValue(CheckBoxSWACPCEffect, isLoad, True)
        LoadSetCheckboxValue(CheckBoxVDHarmonics, isLoad, True)
        LoadSetCheckboxValue(CheckBoxForceAdiabaticPhFault, isLoad, False)
        LoadSetCheckboxValue(CheckBoxAutoSave, isLoad, True)
        LoadSetCheckboxValue(CheckBoxAutoSaveAll, isLoad, True)
        LoadSetNumericValue(NumericUpDownAutoSaveTime, isLoad, 15)

        LoadSetNumericValue(NumericUpDownMaxTemp, isLoad, 70)
        LoadSetComboboxValue(ComboBoxLanguage, isLoad, 0, False)
        LoadSetComboboxValue(ComboBoxColorScheme, isLoad, 0, False)
        ' When the loaded value matches no item, the first colour scheme is selected so a scheme
        ' is always chosen.
        If ComboBoxColorScheme.SelectedItem Is Nothing Then ComboBoxColorScheme.SelectedIndex = 0

        LoadSetCheckboxValue(CheckBoxPrintInactiveSourceWithNotFade, isLoad, False)

        LoadSetCheckboxValue(CheckBoxCompactedMode, isLoad, False)
        LoadSetCheckboxValue(CheckBoxSelectivityTables, isLoad, False)
        LoadSetCheckboxValue(CheckBoxSelectivityLetThroughEnergy, isLoad, False)
        LoadSetCheckboxValue(CheckBoxEarthFaultSelectivity, isLoad, False)
        LoadSetCheckboxValue(CheckBoxNoEnergyBasedSelectivity, isLoad, False)
        ' Only when loading, a missing RadioButtonUseMaxIscEnd entry is seeded with "False"
        ' (False.ToString) before the radio buttons are read. The helper then finds a stored value
        ' and does not use its default of True.
        If isLoad Then
            Try


                If regKey.GetValue(RadioButtonUseMaxIscEnd.Name) Is Nothing Then
                    regKey.SetValue(RadioButtonUseMaxIscEnd.Name, False.ToString)
                End If
            Catch ex As Exception

            End Try
            Try


                ' The same seeding is done for CheckBoxHarmIb, whose helper call below otherwise
                ' defaults to True.
                If regKey.GetValue(CheckBoxHarmIb.Name) Is Nothing Then
                    regKey.SetValue(CheckBoxHarmIb.Name, False.ToString)
                End If
            Catch ex As Exception

            End Try

        End If

        ' These three radio buttons choose which fault level is used for the selectivity checks;
        ' they are loaded one after another with the end-point case as the default.
        LoadSetRadioButtonValue(RadioButtonUseMaxIsc, isLoad, False)
        LoadSetRadioButtonValue(RadioButtonUseMaxIscEnd, isLoad, True)
        LoadSetRadioButtonValue(RadioButtonUseMinisc, isLoad, False)
        LoadSetCheckboxValue(CheckBoxHarmIb, isLoad, True)

        LoadSetPictureBoxValue(PictureBoxFrame, isLoad, "")

        ' The two Ics radio buttons default to the end-point option, matching the captions set in
        ' setLang.
        LoadSetRadioButtonValue(RadioButtonIcsMaxStart, isLoad, False)
        LoadSetRadioButtonValue(RadioButtonIcsMaxEnd, isLoad, True)

        ' The default regulation index is 2, or 1 when Allow18th is off. Regulation() maps index 2
        ' without Allow18th to _17th anyway, and index 1 gives the same result.
        Dim defaultreg As Integer = 2
        If Not ElectricalOMCommon.GlobalData.Allow18th Then
            defaultreg = 1
        End If


        ' The core regulation is loaded before the edition list, and both come before
        ' SetCoreRegOptions at the end.
        LoadSetComboboxValue(ComboBoxCoreReg, isLoad, 0, True)
        LoadSetComboboxValue(ComboBoxRegulation, isLoad, defaultreg, True)
        LoadSetComboboxValue(ComboBoxASNZSCountry, isLoad, 0, True)
        ' ASNZSNewZealand is True only when the country combo box is at index 1.
        ElectricalOMCommon.GlobalData.ASNZSNewZealand = ComboBoxASNZSCountry.SelectedIndex = 1
        LoadSetComboboxValue(ComboBoxLocalRequlations, isLoad, 0, True)

        LoadSetTextBoxValue(TextBoxL1txt, isLoad, "L1", "")
        LoadSetTextBoxValue(TextBoxL2txt, isLoad, "L2", "")
        LoadSetTextBoxValue(TextBoxL3txt, isLoad, "L3", "")
        ' Called after all three phase prefixes are loaded so it checks them together.
        ValidatePhaseLabels()
        LoadSetComboboxValue(ComboBoxMainSupplyOrientation, isLoad, 0, False)

        LoadSetCheckboxValue(CheckBoxDeactivateOnExit, isLoad, False)
        LoadSetCheckboxValue(CheckBoxForceDeactivate, isLoad, False)
        LoadSetCheckboxValue(CheckBoxAutoSaveCircuitEditor, isLoad, False)

        LoadSetCheckboxValue(CheckBoxVALVANIXSpareLoadsToTCL, isLoad, False)
        LoadSetCheckboxValue(CheckBoxVALVANIXCheckCableSizeBasedOnTCL, isLoad, False)

        ' The D suffix makes these Decimal literals, the type of NumericUpDown.Value.
        LoadSetNumericValue(NumericUpDownArcWorkingDistanceHV, isLoad, 914.4D)
        LoadSetNumericValue(NumericUpDownArcWorkingDistanceLV, isLoad, 457.2D)


        LoadSetCheckboxValue(CheckBoxUseCC, isLoad, True)
        LoadSetCheckboxValue(CheckBoxUseCt, isLoad, True)
        LoadSetCheckboxValue(CheckBoxUseSimOverload, isLoad, True)

        LoadSetCheckboxValue(CheckBoxASNZSHalfInVD, isLoad, False)
        LoadSetCheckboxValue(CheckBoxASNZSVDOperatingTemp, isLoad, True)
        LoadSetComboboxValue(ComboBoxASNZSCurveDisconnection, isLoad, 0, True)
        LoadSetComboboxValue(ComboBoxASNZSCurveWithstand, isLoad, 1, True)
        LoadSetCheckboxValue(CheckBoxASNZSZsTable8_1, isLoad, False)
        LoadSetCheckboxValue(CheckBoxASNZSSelectivity80A, isLoad, True)
        LoadSetCheckboxValue(CheckBoxASNZSSelectivityRatios, isLoad, True)

        SetASNZSCurveOptions() 'This is set after newregtypecheck callin main. Run here to initialised. 

        LoadSetCheckboxValue(CheckBoxUseFireForEarthFaults, isLoad, False)
        LoadSetCheckboxValue(CheckBoxTreeMultiSources, isLoad, False)
        LoadSetCheckboxValue(CheckBoxCPCSeparateSizeDefaultArmour, isLoad, False)
        LoadSetCheckboxValue(CheckBoxCPCSeparateSizeDefaultNonArmour, isLoad, False)
        LoadSetCheckboxValue(CheckBoxSpecialText, isLoad, False)

        LoadSetLinkLabelValue(LinkLabelCPCArmour, isLoad, 0)
        LoadSetLinkLabelValue(LinkLabelCPCNonArmour, isLoad, 0)
        ' The Tags are copied to GlobalData first, and the link texts are then built from those
        ' GlobalData values, so the shown text always matches the stored size.
        ElectricalOMCommon.GlobalData.SeparateCPCDefaultSizeArmour = LinkLabelCPCArmour.Tag
        ElectricalOMCommon.GlobalData.SeparateCPCDefaultSizeNonArmour = LinkLabelCPCNonArmour.Tag
        LinkLabelCPCArmour.Text = getSepCPCTextOption(ElectricalOMCommon.GlobalData.SeparateCPCDefaultSizeArmour)
        LinkLabelCPCNonArmour.Text = getSepCPCTextOption(ElectricalOMCommon.GlobalData.SeparateCPCDefaultSizeNonArmour)

        ' The default text and the fourth argument both depend on lang: an empty lang gives the
        ' Greek default, and any other value gives "empty". The loaded text goes into the Greek or
        ' English spare text field to match. An empty text box leaves both fields unchanged.
        LoadSetTextBoxValue(TextBoxEmptyWayText, isLoad, If(lang = "", "κενό", "empty"), lang)
        If TextBoxEmptyWayText.Text.Length > 0 Then
            If lang = "" Then
                ElectricalOMCommon.GlobalData.SpareDefaultText_Gr = TextBoxEmptyWayText.Text
            Else
                ElectricalOMCommon.GlobalData.SpareDefaultText_Εn = TextBoxEmptyWayText.Text
            End If
        End If
        Try

            ' When the registry value LicExtCtrl equals "True", both deactivate options are forced
            ' on and locked. This runs after their own load lines, so it overrides whatever was
            ' stored.
            If regKey.GetValue("LicExtCtrl") IsNot Nothing AndAlso regKey.GetValue("LicExtCtrl") = "True" Then
                CheckBoxDeactivateOnExit.Checked = True
                CheckBoxForceDeactivate.Checked = True
                CheckBoxDeactivateOnExit.Enabled = False
                CheckBoxForceDeactivate.Enabled = False

            End If

        Catch ex As Exception

        End Try


        ' The arc label style defaults to index 0, like most other combo boxes here.
        LoadSetComboboxValue(ComboBoxArcLabelStyle, isLoad, 0, True)
        LoadSetComboboxValue(ComboBoxArcDisconnectionDevice, isLoad, 2, True)
        ' Any invalid stored index falls back to 2, the same as the default passed on the line
        ' before.
        If ComboBoxArcDisconnectionDevice.SelectedIndex < 0 Then ComboBoxArcDisconnectionDevice.SelectedIndex = 2
        ' The selected index itself, not the item text, is stored as the disconnection device
        ' setting.
        ElectricalOMCommon.GlobalData.ArcFlashDisconnectionDevice = ComboBoxArcDisconnectionDevice.SelectedIndex

        LoadSetCheckboxValue(CheckBoxUnknownnetErrors, isLoad, False)
        LoadSetCheckboxValue(CheckBoxAdvancedCalcs, isLoad, False)
        LoadSetCheckboxValue(CheckBoxAdjRtemp, isLoad, False)
        LoadSetCheckboxValue(CheckBoxNEC_IEC_Shock_Checks, isLoad, False)
        LoadSetCheckboxValue(CheckBoxDisableNextSizeUp, isLoad, False)
        LoadSetCheckboxValue(CheckBoxNEC_VDTempCorrection, isLoad, False)

        ' Runs only after the core regulation and all other regulation options are loaded, so it
        ' sees their final values.
        Call SetCoreRegOptions()

        ' From here on, changes from the load allowance editor set updateCalcs again.
        UnderLoad = False

        ' When a main window exists, each open project window gets CheckAutoSave called after the
        ' auto-save options above have been loaded or saved.
        If Functions._MainForm IsNot Nothing Then
            For Each Frm As Form In Functions._MainForm.MdiChildren
                Dim frmMain As main = DirectCast(Frm, main)
                If frmMain IsNot Nothing Then
                    frmMain.CheckAutoSave()
                End If
            Next
        End If


    End Sub


End Class
