' Moves the supply, earthing and bonding particulars of an EICR page between three places: the
' active project's supply model, the on-screen editors, and an
' ElectricalInstallationConditionReport object. FillFromProject reads the active supply and its
' first board into the editors. LoadData copies stored certificate values into those same editors
' and registers each editor with a readable label in the certificate form's DicControlDesc.
' FillCertificate writes the editors back to the certificate. Each of the three stages also drives
' the nested ExtraSupplySettings1 control, and event handlers keep the next-inspection date in
' _cert and the contractor block in step with the editors.
Imports ElectricalOMCommon

Partial Public Class EICR_Page3
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Only editors whose branch applies are overwritten, so anything the project does not describe
    ''' keeps whatever the user or LoadData put there.
    ''' </summary>
    Public Sub FillFromProject()
        'get data from first sub-distribute board (db)
        Dim firstBoard As db = Nothing
        Dim s As supply = Functions._ActiveMain().ActiveSupply
        If s IsNot Nothing Then
            ' Only the first node is read. With an empty Nodes list firstBoard stays Nothing, and
            ' only the bonding block and ExtraSupplySettings1 at the end are filled from s.
            If s.Nodes.Count > 0 Then firstBoard = s.Nodes(0)
        End If

        If firstBoard Is Nothing = False Then
            ' Ib is rounded to two decimals, for example 31.456 gives "31.46", and the demand is
            ' then marked as amperes.
            TextEditMaxDemand.Text = Math.Round(firstBoard.Ib, 2)
            RadioButtonMaxDemandInAmperes.Checked = True

            'bsen
            If firstBoard.useIncomerSC = True Or firstBoard.useIncomerEarth = True Or firstBoard.use_isolating_switch = True Then
                ' Poles start from _CPDPoles and are overridden only by a short-circuit incomer
                ' device. P3 is tested after P5, so a device flagged as both ends up showing "3".
                ComboBoxEditMainSwitchPoles.Text = firstBoard._CPDPoles
                ' The nested Else chain fixes a priority: a short-circuit incomer wins over an
                ' earth (RCD) incomer, which wins over an isolating switch, even when several
                ' flags are set.
                If firstBoard.useIncomerSC = True Then
                    If firstBoard.DeviceInIncomerSC.P5 = True Then ComboBoxEditMainSwitchPoles.Text = "5"
                    If firstBoard.DeviceInIncomerSC.P3 = True Then ComboBoxEditMainSwitchPoles.Text = "3"
                    ComboBoxEditMainSwitchBSEN.Text = firstBoard.DeviceInIncomerSC.DeviceFamelyParent.Compliance
                    TextEditMainSwitchRating.Text = firstBoard.DeviceInIncomerSC.getEffectiveRating(firstBoard.DeviceSettingsIncomer)
                    TextEditMainSwitchSetting.Text = firstBoard.IncomerInn
                    If firstBoard.DeviceInIncomerSC.BreakingCapacityPoints.Count > 0 Then
                        ' The voltage comes from the device's first breaking-capacity point, and a
                        ' plain "415" is widened to "415/240". Without points, the next branch
                        ' falls back to the board's own voltage.
                        TextEditMainSwitchVoltage.Text = firstBoard.DeviceInIncomerSC.BreakingCapacityPoints(0).Volts
                        If TextEditMainSwitchVoltage.Text = "415" Then TextEditMainSwitchVoltage.Text = "415/240"
                    Else
                        If firstBoard.type = 3 Then
                            ' Type 3 takes the three-phase voltage, and any other type takes the
                            ' phase voltage. Math.Round with no digits gives a whole number, for
                            ' example 399.6 gives "400", and exact halves go to the even
                            ' neighbour.
                            TextEditMainSwitchVoltage.Text = Math.Round(firstBoard.VoltsThreePhase)
                        Else
                            TextEditMainSwitchVoltage.Text = Math.Round(firstBoard.VoltsPhase)
                        End If
                    End If
                Else
                    If firstBoard.useIncomerEarth = True Then
                        ComboBoxEditMainSwitchBSEN.Text = firstBoard.DeviceInIncomerRCD.DeviceFamelyParent.Compliance
                        ' For an RCD incomer the rating comes from IncomerInn_RCD and the setting
                        ' is cleared, because only the short-circuit branch has a separate setting
                        ' value (IncomerInn).
                        TextEditMainSwitchRating.Text = firstBoard.IncomerInn_RCD
                        TextEditMainSwitchSetting.Text = ""
                        If firstBoard.type = 3 Then
                            TextEditMainSwitchVoltage.Text = Math.Round(firstBoard.VoltsThreePhase)
                        Else
                            TextEditMainSwitchVoltage.Text = Math.Round(firstBoard.VoltsPhase)
                        End If
                    Else
                        If firstBoard.use_isolating_switch = True Then
                            ' An isolating switch has no device family to read, so its standard is
                            ' written as a fixed text.
                            ComboBoxEditMainSwitchBSEN.Text = "BS EN 60947-3"
                            TextEditMainSwitchRating.Text = firstBoard._isolating_switch_ampare
                            TextEditMainSwitchSetting.Text = ""
                            If firstBoard.type = 3 Then
                                TextEditMainSwitchVoltage.Text = Math.Round(firstBoard.VoltsThreePhase)
                            Else
                                TextEditMainSwitchVoltage.Text = Math.Round(firstBoard.VoltsPhase)
                            End If
                        End If
                    End If
                End If

            End If


            'supply conductor:
            If firstBoard.HideConductor = False Then
                ' Any cable_element other than Copper is shown as Aluminium.
                If firstBoard.cable_element = enumElementType.Copper Then
                    ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                Else
                    ComboBoxEditSupplyConductorMaterial.Text = "Aluminium"
                End If
                ComboBoxEditSupplyConductorCSA.Text = firstBoard.s1
            Else
                ' s cannot be Nothing here, because firstBoard is only set when s exists. If the
                ' conductor is hidden and there are no meter tails, material and CSA keep whatever
                ' they held before.
                If s.usemeterTails2 = True Then
                    ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                    ' Meter tails are always reported as copper, with the CSA taken from the
                    ' meter-tail cable selection.
                    ComboBoxEditSupplyConductorCSA.Text = s.CableSelectionMeterTail.S
                End If
            End If

            'rcd type and mA
            If firstBoard.useIncomerEarth = True Then
                ' The RCD fields come from the incomer RCD when there is one. Otherwise they come
                ' from the board's own RCD, but only when its conductor is hidden. In every other
                ' case they are blanked, so stale values are not kept.
                ComboBoxEditMainSwitchRCDType.Text = firstBoard.incomer_rcd_classification_type
                ComboBoxEditMainSwitchRCDIdn.Text = Math.Round(firstBoard.IncomerIDn_RCD, 2)
                If firstBoard.DeviceInIncomerRCD.RCD_Adjustable = True Then
                    ' An adjustable RCD stores its delay in seconds, which is turned into
                    ' milliseconds here, for example 0.3 gives 300.
                    MainSwitchRCDmS.Text = firstBoard.IncomerRCDAdjustableSec * 1000
                Else
                    ' A fixed RCD has its trip time worked out by getRCDTime at the board's Ief,
                    ' then converted to milliseconds and rounded to two decimals, for example
                    ' 0.0412 s gives 41.2.
                    MainSwitchRCDmS.Text = Math.Round(Electrical2OMeditionPDFunctions.getRCDTime(firstBoard.DeviceInIncomerRCD, firstBoard.Ief, Nothing) * 1000, 2)
                End If
            Else
                If firstBoard.HideConductor = True AndAlso firstBoard.use_rcd = True Then
                    ComboBoxEditMainSwitchRCDType.Text = firstBoard.rcd_classification_type
                    ComboBoxEditMainSwitchRCDIdn.Text = Math.Round(firstBoard.IDn_RCD, 2)
                    If firstBoard.DeviceInRCD.RCD_Adjustable = True Then
                        ' This is the same seconds-to-milliseconds conversion as for the incomer,
                        ' applied to the board's own RCD settings.
                        MainSwitchRCDmS.Text = firstBoard.RCDAdjustableSec * 1000
                    Else
                        MainSwitchRCDmS.Text = Math.Round(Electrical2OMeditionPDFunctions.getRCDTime(firstBoard.DeviceInRCD, firstBoard.Ief, Nothing) * 1000, 2)
                    End If
                Else
                    ComboBoxEditMainSwitchRCDType.Text = ""
                    MainSwitchRCDmS.Text = ""
                    ComboBoxEditMainSwitchRCDIdn.Text = ""
                End If
            End If

            'supply settings
            If firstBoard.useCPD = True Then
                ' The supply protective-device fields are filled only when the board uses a CPD.
                ' Otherwise the ExtraSupplySettings1 editors keep their earlier contents.
                ExtraSupplySettings1.TextEditSupplyBSEN.Text = firstBoard.DeviceInSC.DeviceFamelyParent.Compliance
                Dim is_mcb As Boolean = firstBoard.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.mcb
                ExtraSupplySettings1.TextEditSupplyPDType.Text = firstBoard.DeviceInSC.MCBCurveType
                ' The rating is taken through getEffectiveRating with the board's DeviceSettings,
                ' the same call used for the incomer with DeviceSettingsIncomer.
                ExtraSupplySettings1.TextEditSupplyPDRating.Text = firstBoard.DeviceInSC.getEffectiveRating(firstBoard.DeviceSettings)
                ExtraSupplySettings1.TextEditSupplyPDkA.Text = firstBoard.protection_KA
            End If
        End If

        ' This block depends only on s, not on firstBoard, so it also runs for a supply that has
        ' no boards.
        If s Is Nothing = False Then
            'Bonding
            If s.useEarthingConductor = True Then
                ComboBoxEditBondingEarthingConductorMaterial.Text = "Copper"
                ' Earthing and bonding conductors are always reported as copper. Only the CSA
                ' comes from the model.
                TextEditBondingEarthingCSA.Text = s.CableSelectionEartingConductor.S
            End If
            If s.useBondingConductor = True Then
                ComboBoxEditBondingConductorMaterial.Text = "Copper"
                TextEditBondingCSA.Text = s.BondingConductor_CSA
            End If
            ' This call runs last, so any field it sets replaces the protective-device values
            ' written into ExtraSupplySettings1 above.
            ExtraSupplySettings1.FillFromProject(s)
        End If
    End Sub
    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Writing to TextEditSupplyBSEN.Text below can raise this event again. The _underBsEnSet
        ' flag makes that nested call return at once instead of recursing.
        If _underBsEnSet = True Then Exit Sub
        _underBsEnSet = True
        ' The combo's SelectedIndex is used as a shared index into three parallel Data arrays, so
        ' those arrays must stay aligned entry for entry.
        ExtraSupplySettings1.TextEditSupplyPDType.Text = Data.bsen_type(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
        ExtraSupplySettings1.TextEditSupplyPDkA.Text = Data.bsen_kA(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
        ExtraSupplySettings1.TextEditSupplyBSEN.Text = Data.bsens_value(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
        _underBsEnSet = False
    End Sub
    Public Sub LoadData(ByVal c As ElectricalInstallationConditionReport, ByVal _cert_form As CertificateForm)
        ' cert_form is kept in a field for the control's later use.
        cert_form = _cert_form
        ' Every editor is paired with a readable label in the form's dictionary. Dictionary.Add
        ' throws on a key that is already present, so LoadData can run only once against a given
        ' dictionary.
        Dim lst As Dictionary(Of Control, String) = cert_form.DicControlDesc

        I_NextInspection.Text = c.P3_I_NextInspection
        lst.Add(I_NextInspection, "Next inspection")

        J_Address.Text = c.P3_J_Address
        lst.Add(J_Address, "Address")

        J_PostCode.Text = c.P3_J_PostCode
        lst.Add(J_PostCode, "Post Code")

        J_TradingTitle.Text = c.P3_J_TradingTitle
        lst.Add(J_TradingTitle, "Trading Title")

        J_Reg.Text = c.P3_J_Reg
        lst.Add(J_Reg, "Reg. no.")

        J_Tel.Text = c.P3_J_Tel
        lst.Add(J_Tel, "Tel")

        ' The nested supply-settings control gets its own part of the certificate and the same
        ' form.
        ExtraSupplySettings1.LoadData(c.SupplySettings, cert_form)


        ' Only the two known earthing means select a radio button. Any other stored value leaves
        ' both buttons as they were.
        If c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility Then
            RadioButtonMeansOfEarthingDistributor.Checked = True
        Else
            If c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode Then
                RadioButtonMeansOfEarthingElectrode.Checked = True
            End If
        End If

        ComboBoxEditElectrodeType.Text = c.P2_EarthElectrodeType
        lst.Add(ComboBoxEditElectrodeType, "Earth Electrode Type")

        TextEditElectrodeResistance.Text = c.P2_EarthElectrodeResistance
        lst.Add(TextEditElectrodeResistance, "Earth Electrode Resistance")

        TextEditElectrodeLocation.Text = c.P2_EarthElectrodeLocation
        lst.Add(TextEditElectrodeLocation, "Earth Electrode Location")

        ComboBoxEditElectrodeMethidMeasurement.Text = c.P2_EarthElectrodeMeathodOfMeasurement
        lst.Add(ComboBoxEditElectrodeMethidMeasurement, "Earth Electrode Meathod Of Measurement")

        ' This may overwrite the maximum demand set by FillFromProject, so the order of the two
        ' calls decides which value is shown.
        TextEditMaxDemand.Text = c.P2_Particulars_MaxDemandLoad
        lst.Add(TextEditMaxDemand, "Max. DemandLoad")

        ' A stored False unchecks the amperes option, so the stored unit is restored together with
        ' the value.
        RadioButtonMaxDemandInAmperes.Checked = c.P2_Particulars_MaxDemandLoad_A


        ComboBoxEditProterctiveMeasurementsForShock.Text = c.P2_Particulars_ProtectiveMeasuresAgainstElectricShock
        lst.Add(ComboBoxEditProterctiveMeasurementsForShock, "Protective Measures Against Electric Shock")

        ComboBoxEditMainSwitchBSEN.Text = c.P2_Particulars_MainBSEN
        lst.Add(ComboBoxEditMainSwitchBSEN, "Main device BS(EN)")

        ComboBoxEditMainSwitchPoles.Text = c.P2_Particulars_MainPoles
        lst.Add(ComboBoxEditMainSwitchPoles, "Main device poles")

        TextEditMainSwitchRating.Text = c.P2_Particulars_MainCurrentRating
        lst.Add(TextEditMainSwitchRating, "Main device rating")

        TextEditMainSwitchSetting.Text = c.P2_Particulars_MainFuseDeviceRating
        lst.Add(TextEditMainSwitchSetting, "Main switch rating")

        TextEditMainSwitchVoltage.Text = c.P2_Particulars_MainFuseDeviceVoltageRating
        lst.Add(TextEditMainSwitchVoltage, "Main switch voltage")


        'Supply Conductors
        ComboBoxEditSupplyConductorMaterial.Text = c.P2_Particulars_SupplyCondtuctorsMaterial
        lst.Add(ComboBoxEditSupplyConductorMaterial, "Supply condtuctors material")

        ComboBoxEditSupplyConductorCSA.Text = c.P2_Particulars_SupplyCondtuctorsCSA
        lst.Add(ComboBoxEditSupplyConductorCSA, "Supply condtuctors csa")

        ComboBoxEditMainSwitchRCDType.Text = c.P2_Particulars_RCD_Type
        lst.Add(ComboBoxEditMainSwitchRCDType, "Main RCD type")

        ComboBoxEditMainSwitchRCDIdn.Text = c.P2_Particulars_RCD_Main_mA
        lst.Add(ComboBoxEditMainSwitchRCDIdn, "Main RCD mA")

        MainSwitchRCDmS.Text = c.P2_Particulars_RCD_Main_Delay
        lst.Add(MainSwitchRCDmS, "Main RCD trip delay type")

        MainSwitchRCDmSat1xIDn.Text = c.P2_Particulars_RCD_Main_Delay_at_IDN
        lst.Add(MainSwitchRCDmSat1xIDn, "Main RCD trip msec")

        'Extraneous?
        ComboBoxEditBondingEarthingConductorMaterial.Text = c.P2_Bonding_EarthingConductorMaterial
        lst.Add(ComboBoxEditBondingEarthingConductorMaterial, "Earthing Conductor Material")

        TextEditBondingEarthingCSA.Text = c.P2_Bonding_EarthingConductorCSA
        lst.Add(TextEditBondingEarthingCSA, "Earthing Conductor CSA")

        ComboBoxBondinigEarthContinuity.Text = c.P2_Bonding_EarthingConductorContinuity
        lst.Add(ComboBoxBondinigEarthContinuity, "Earthing Conductor Continuity")

        ComboBoxEditBondingConductorMaterial.Text = c.P2_Bonding_BondingConductorMaterial
        lst.Add(ComboBoxEditBondingConductorMaterial, "Main Bonding Conductor Material")

        TextEditBondingCSA.Text = c.P2_Bonding_BondingConductorCSA
        lst.Add(TextEditBondingCSA, "Main Bonding Conductor CSA")

        ComboBoxBondingContinuity.Text = c.P2_Bonding_BondingConductorContinuity
        lst.Add(ComboBoxBondingContinuity, "Main Bonding Conductor Continuity")

        ComboBoxWater.Text = c.P2_Bonding_Water
        lst.Add(ComboBoxWater, "Extraneous Bonding Water Pipes")

        ComboBoxOil.Text = c.P2_Bonding_Oil
        lst.Add(ComboBoxOil, "Extraneous Bonding Oil Pipes")

        ComboBoxStractural.Text = c.P2_Bonding_Stactural
        lst.Add(ComboBoxStractural, "Extraneous Bonding Stactural Steel")

        ComboBoxLightning.Text = c.P2_Bonding_Lighting
        lst.Add(ComboBoxLightning, "Extraneous Bonding Lightning Protection")

        ComboBoxGas.Text = c.P2_Bonding_Gas
        lst.Add(ComboBoxGas, "Extraneous Bonding Gas Pipes")

        TextEditOtherBonding.Text = c.P2_Bonding_Other
        lst.Add(TextEditOtherBonding, "Extraneous Bonding Other")

        TextEditMainSwitchLocation.Text = c.P2_MainSwitchLocation
        lst.Add(TextEditMainSwitchLocation, "Main Switch Location")
    End Sub

    ''' <summary>
    ''' This mirrors LoadData field for field, copying each editor's text straight into the
    ''' certificate with no conversion or validation.
    ''' </summary>
    Public Sub FillCertificate(ByVal c As ElectricalInstallationConditionReport)
        c.P3_I_NextInspection = I_NextInspection.Text
        c.P3_J_Address = J_Address.Text
        c.P3_J_PostCode = J_PostCode.Text
        c.P3_J_TradingTitle = J_TradingTitle.Text
        c.P3_J_Reg = J_Reg.Text
        c.P3_J_Tel = J_Tel.Text

        ' The nested control writes into the same SupplySettings object that LoadData read from.
        ExtraSupplySettings1.Fill(c.SupplySettings)

        ' If neither radio button is checked, the certificate keeps its previous means of earthing
        ' instead of being cleared.
        If RadioButtonMeansOfEarthingDistributor.Checked = True Then
            c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility
        Else
            If RadioButtonMeansOfEarthingElectrode.Checked = True Then
                c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode
            End If
        End If

        c.P2_EarthElectrodeType = ComboBoxEditElectrodeType.Text
        c.P2_EarthElectrodeResistance = TextEditElectrodeResistance.Text
        c.P2_EarthElectrodeLocation = TextEditElectrodeLocation.Text
        c.P2_EarthElectrodeMeathodOfMeasurement = ComboBoxEditElectrodeMethidMeasurement.Text
        c.P2_Particulars_MaxDemandLoad = TextEditMaxDemand.Text
        c.P2_Particulars_MaxDemandLoad_A = RadioButtonMaxDemandInAmperes.Checked
        c.P2_Particulars_ProtectiveMeasuresAgainstElectricShock = ComboBoxEditProterctiveMeasurementsForShock.Text
        c.P2_Particulars_MainBSEN = ComboBoxEditMainSwitchBSEN.Text
        c.P2_Particulars_MainPoles = ComboBoxEditMainSwitchPoles.Text
        c.P2_Particulars_MainCurrentRating = TextEditMainSwitchRating.Text
        c.P2_Particulars_MainFuseDeviceRating = TextEditMainSwitchSetting.Text
        c.P2_Particulars_MainFuseDeviceVoltageRating = TextEditMainSwitchVoltage.Text
        c.P2_Particulars_SupplyCondtuctorsMaterial = ComboBoxEditSupplyConductorMaterial.Text
        c.P2_Particulars_SupplyCondtuctorsCSA = ComboBoxEditSupplyConductorCSA.Text
        c.P2_Particulars_RCD_Type = ComboBoxEditMainSwitchRCDType.Text
        c.P2_Particulars_RCD_Main_mA = ComboBoxEditMainSwitchRCDIdn.Text
        c.P2_Particulars_RCD_Main_Delay = MainSwitchRCDmS.Text
        c.P2_Particulars_RCD_Main_Delay_at_IDN = MainSwitchRCDmSat1xIDn.Text
        'External
        c.P2_Bonding_EarthingConductorMaterial = ComboBoxEditBondingEarthingConductorMaterial.Text
        c.P2_Bonding_EarthingConductorCSA = TextEditBondingEarthingCSA.Text
        c.P2_Bonding_EarthingConductorContinuity = ComboBoxBondinigEarthContinuity.Text
        c.P2_Bonding_BondingConductorMaterial = ComboBoxEditBondingConductorMaterial.Text
        c.P2_Bonding_BondingConductorCSA = TextEditBondingCSA.Text
        c.P2_Bonding_BondingConductorContinuity = ComboBoxBondingContinuity.Text
        c.P2_Bonding_Water = ComboBoxWater.Text
        c.P2_Bonding_Oil = ComboBoxOil.Text
        c.P2_Bonding_Stactural = ComboBoxStractural.Text
        c.P2_Bonding_Lighting = ComboBoxLightning.Text
        c.P2_Bonding_Gas = ComboBoxGas.Text
        c.P2_Bonding_Other = TextEditOtherBonding.Text
        c.P2_MainSwitchLocation = TextEditMainSwitchLocation.Text
    End Sub

    ''' <summary>
    ''' This opens the company list in selection mode, filtered to contractors, and copies the
    ''' chosen row into the five contractor editors. FillCertificate then saves those editors as the
    ''' P3_J fields.
    ''' </summary>
    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
        Dim f As New CompaniesList
        f.ActSelection = True
        f.CheckBoxFilterConstructors.Checked = True


        If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim row As DataSetUKForms.CompanyRow = f.GetSelection
            ' A Cancel result or an empty selection leaves the contractor fields untouched.
            If row Is Nothing = False Then
                J_TradingTitle.Text = row.Description
                J_Address.Text = UKForms.GetAddress(row)
                J_Reg.Text = row.RegNo
                J_Tel.Text = row.Tel
                J_PostCode.Text = row.PostCode
            End If
        End If
    End Sub

    Private Sub DateNextInspection_EditValueChanged(sender As Object, e As EventArgs) Handles DateNextInspection.EditValueChanged
        ' The handler does nothing until _cert is assigned, so date changes made before that are
        ' not recorded.
        If _cert Is Nothing = False Then _cert.NextInsepctionDate = DateNextInspection.DateTime
    End Sub

    Private Sub CheckEditSetNextInspectionDate_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEditSetNextInspectionDate.CheckedChanged
        If _cert Is Nothing = False Then
            ' Only the flag is stored here. The date itself is kept in step by the handler above.
            _cert.SetNextInsepctionDate = CheckEditSetNextInspectionDate.Checked
        End If
    End Sub

    Private Sub I_NextInspection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles I_NextInspection.SelectedIndexChanged, I_NextInspection.TextChanged
        ' The _isInit check skips the changes raised while the editors are being filled. It also
        ' assumes _cert is set once _isInit is True, because _cert is used without a null check
        ' below.
        If _isInit = False Then Exit Sub
        ' Both text edits and list picks are turned into a date relative to the certificate date.
        ' Setting DateNextInspection here feeds its EditValueChanged handler, which copies the
        ' date into _cert.
        DateNextInspection.DateTime = General.GetDateFromString(CStr(I_NextInspection.EditValue), _cert.CertificateDate)
    End Sub

End Class
