' Fills page two of an electrical installation certificate: the main switch, RCD, supply
' conductor, earthing and bonding fields, plus the designer, constructor and inspector contact
' fields. FillFromProject takes values from the first node of the active project's supply.
' LoadData copies stored certificate properties into the controls and registers each control with
' a description in the owning form's DicControlDesc. Both methods write the same controls, so the
' values from whichever runs last stay on screen. init fills the BS EN lists once, which the
' supply BS EN handler indexes into. ExtraSupplySettings1 is a child control that shares the
' certificate and form references and fills its own fields from the same supply and certificate.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionPDFunctions
Imports UKFormsShares.Functions
Partial Public Class ElectricalInstalltionCertifiacatePage2_26
    Inherits UserControl

    ''' <summary>
    ''' Clears the certificate and form references held by this control and by ExtraSupplySettings1;
    ''' LoadData sets cert_form again if the page is reloaded.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        ExtraSupplySettings1.cert_form = Nothing
        cert_form = Nothing
    End Sub

    Public Sub init(cert As ElectricalOMCommon.CertificateBase)
        ' The _isInit guard makes later calls do nothing. The certificate from the first call is
        ' kept, and the BS EN items are not added to the lists a second time, so no duplicates
        ' appear.
        If Not _isInit Then
            _cert = cert
            ' The child control is given the certificate before MakeMain is called on it.
            ExtraSupplySettings1._cert = cert
            ExtraSupplySettings1.MakeMain()

            ' The supply list uses Data.bsens, while the main switch list uses the separate
            ' Data.bsens_withSwitch array. The supply list's SelectedIndex is later used to index
            ' Data.bsen_type, bsen_kA and bsens_value.
            ExtraSupplySettings1.TextEditSupplyBSEN.Properties.Items.AddRange(Data.bsens.ToArray)
            ComboBoxEditMainSwitchBSEN.Properties.Items.AddRange(Data.bsens_withSwitch.ToArray)

            _isInit = True
        End If
    End Sub

    Public Sub FillFromProject()

        ' The node stays Nothing when there is no active supply or it has no nodes. In that case
        ' the whole block below is skipped, and only the supply-level earthing and bonding fields
        ' can be filled.
        Dim firstRootServic As db = Nothing
        Dim supp As supply = Functions._ActiveMain.ActiveSupply
        If supp IsNot Nothing Then
            If supp.Nodes.Count > 0 Then
                firstRootServic = supp.Nodes.Item(0)
            End If
        End If

        If firstRootServic IsNot Nothing Then

            ' Ib is rounded to two places, e.g. 63.456 becomes 63.46, and the amperes option is
            ' checked because Ib is entered as a current.
            TextEditMaxDemand.Text = Math.Round(firstRootServic.Ib, 2)
            RadioButtonMaxDemandInAmperes.Checked = True

            ' The main switch fields change only when one of these three incomer options is set.
            ' If several are set, the ElseIf chain below gives priority to the short-circuit
            ' incomer, then the RCD incomer, then the isolating switch.
            If firstRootServic.useIncomerSC OrElse firstRootServic.useIncomerEarth OrElse firstRootServic.use_isolating_switch Then

                ' Poles come from the incomer setting when the short-circuit incomer is used,
                ' otherwise from the node's CPD poles when useCPD is set. If neither applies, the
                ' field keeps its current text.
                If firstRootServic.useIncomerSC Then
                    ComboBoxEditMainSwitchPoles.Text = firstRootServic._CPDPolesIncomer
                ElseIf firstRootServic.useCPD Then
                    ComboBoxEditMainSwitchPoles.Text = firstRootServic._CPDPoles
                End If

                If firstRootServic.useIncomerSC Then
                    ' The device's own pole flags override the value set above. If both flags are
                    ' true, "3" wins because it is checked last.
                    If firstRootServic.DeviceInIncomerSC.P5 Then
                        ComboBoxEditMainSwitchPoles.Text = "5"
                    End If
                    If firstRootServic.DeviceInIncomerSC.P3 Then
                        ComboBoxEditMainSwitchPoles.Text = "3"
                    End If

                    ' The BS EN text is built from the device family type name, a space, and the
                    ' family's compliance string.
                    ComboBoxEditMainSwitchBSEN.Text = firstRootServic.DeviceInIncomerSC.DeviceFamelyType.ToString & " " & firstRootServic.DeviceInIncomerSC.DeviceFamelyParent.Compliance
                    TextEditMainSwitchRating.Text = firstRootServic.DeviceInIncomerSC.getEffectiveRating(firstRootServic.DeviceSettingsIncomer)
                    TextEditMainSwitchSetting.Text = firstRootServic.IncomerInn

                    ' The voltage comes from the first breaking capacity point, and a plain "415"
                    ' is shown as "415/240". With no points, the node's supply voltage is used
                    ' instead: three-phase voltage when type is 3, phase voltage otherwise,
                    ' rounded to whole volts.
                    If firstRootServic.DeviceInIncomerSC.BreakingCapacityPoints.Count > 0 Then
                        TextEditMainSwitchVoltage.Text = firstRootServic.DeviceInIncomerSC.BreakingCapacityPoints(0).Volts
                        If TextEditMainSwitchVoltage.Text = "415" Then
                            TextEditMainSwitchVoltage.Text = "415/240"
                        End If
                    Else
                        If firstRootServic.type = 3 Then
                            TextEditMainSwitchVoltage.Text = Math.Round(firstRootServic.VoltsThreePhase)
                        Else
                            TextEditMainSwitchVoltage.Text = Math.Round(firstRootServic.VoltsPhase)
                        End If
                    End If
                ElseIf firstRootServic.useIncomerEarth Then

                    ' For an RCD incomer, the rating comes from IncomerInn_RCD and the setting is
                    ' blanked, since no separate setting value is taken here.
                    ComboBoxEditMainSwitchBSEN.Text = firstRootServic.DeviceInIncomerRCD.DeviceFamelyType.ToString & " " & firstRootServic.DeviceInIncomerRCD.DeviceFamelyParent.Compliance
                    TextEditMainSwitchRating.Text = firstRootServic.IncomerInn_RCD
                    TextEditMainSwitchSetting.Text = ""
                    If firstRootServic.type = 3 Then
                        TextEditMainSwitchVoltage.Text = Math.Round(firstRootServic.VoltsThreePhase)
                    Else
                        TextEditMainSwitchVoltage.Text = Math.Round(firstRootServic.VoltsPhase)
                    End If
                ElseIf firstRootServic.use_isolating_switch Then

                    ' An isolating switch gets a fixed standard text and its rating from
                    ' _isolating_switch_ampare; the setting is blanked as for the RCD case.
                    ComboBoxEditMainSwitchBSEN.Text = "BS EN 60947-3"
                    TextEditMainSwitchRating.Text = firstRootServic._isolating_switch_ampare
                    TextEditMainSwitchSetting.Text = ""
                    If firstRootServic.type = 3 Then
                        TextEditMainSwitchVoltage.Text = Math.Round(firstRootServic.VoltsThreePhase)
                    Else
                        TextEditMainSwitchVoltage.Text = Math.Round(firstRootServic.VoltsPhase)
                    End If
                End If
            End If

            ' A cable_element of 0 gives copper and any other value gives aluminium. When the
            ' conductor is hidden, the meter tail cable is used only if usemeterTails2 is set;
            ' otherwise the conductor fields keep their current text.
            If Not firstRootServic.HideConductor Then
                If firstRootServic.cable_element = 0 Then
                    ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                Else
                    ComboBoxEditSupplyConductorMaterial.Text = "Aluminium"
                End If
                ComboBoxEditSupplyConductorCSA.Text = firstRootServic.s1
            ElseIf supp.usemeterTails2 Then
                ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                ComboBoxEditSupplyConductorCSA.Text = supp.CableSelectionMeterTail.S
            End If
            ' The RCD fields use the incomer RCD first. Failing that, the node's own RCD is used,
            ' but only when its conductor is hidden. In every other case the three RCD fields are
            ' cleared.
            If firstRootServic.useIncomerEarth Then

                ComboBoxEditMainSwitchRCDType.Text = firstRootServic.incomer_rcd_classification_type
                ComboBoxEditMainSwitchRCDIdn.Text = Math.Round(firstRootServic.IncomerIDn_RCD, 2)
                If firstRootServic.DeviceInIncomerRCD.RCD_Adjustable Then
                    ' The adjustable delay is held in seconds and shown in milliseconds, e.g. 0.3
                    ' s becomes 300.
                    MainSwitchRCDmS.Text = firstRootServic.IncomerRCDAdjustableSec * 1000
                Else
                    ' For a fixed RCD, the trip time is worked out by getRCDTime at the fault
                    ' current Ief, then converted from seconds to milliseconds and rounded to two
                    ' places, e.g. 0.04 s becomes 40.
                    MainSwitchRCDmS.Text = Math.Round(getRCDTime(firstRootServic.DeviceInIncomerRCD, firstRootServic.Ief, Nothing) * 1000, 2)
                End If
            ElseIf firstRootServic.HideConductor AndAlso firstRootServic.use_rcd Then
                ComboBoxEditMainSwitchRCDType.Text = firstRootServic.rcd_classification_type
                ComboBoxEditMainSwitchRCDIdn.Text = Math.Round(firstRootServic.IDn_RCD, 2)
                If firstRootServic.DeviceInRCD.RCD_Adjustable Then
                    MainSwitchRCDmS.Text = firstRootServic.RCDAdjustableSec * 1000
                Else
                    MainSwitchRCDmS.Text = Math.Round(getRCDTime(firstRootServic.DeviceInRCD, firstRootServic.Ief, Nothing) * 1000, 2)
                End If
            Else
                ComboBoxEditMainSwitchRCDType.Text = ""
                MainSwitchRCDmS.Text = ""
                ComboBoxEditMainSwitchRCDIdn.Text = ""
            End If

            ' The supply protective device fields on the child control are filled only when the
            ' node uses a CPD. The rating comes from getEffectiveRating with the node's device
            ' settings.
            If firstRootServic.useCPD Then
                ExtraSupplySettings1.TextEditSupplyBSEN.Text = firstRootServic.DeviceInSC.DeviceFamelyParent.Compliance
                Dim bmcb As Boolean = firstRootServic.DeviceInSC.DeviceFamelyType() = DeviceType.EnumDeviceInType.MCB Or firstRootServic.DeviceInSC.DeviceFamelyType() = DeviceType.EnumDeviceInType.MCCB
                ExtraSupplySettings1.TextEditSupplyPDType.Text = firstRootServic.DeviceInSC.MCBCurveType
                ExtraSupplySettings1.TextEditSupplyPDRating.Text = firstRootServic.DeviceInSC.getEffectiveRating(firstRootServic.DeviceSettings)
                ExtraSupplySettings1.TextEditSupplyPDkA.Text = firstRootServic.protection_KA
            End If

        End If

        If supp IsNot Nothing Then
            ' An explicit earthing conductor on the supply takes precedence and is always shown as
            ' copper. Otherwise the node's total_s2 is used, with the same cable_element material
            ' rule, provided the node exists and its conductor is not hidden.
            If supp.useEarthingConductor Then
                ComboBoxEditBondingEarthingConductorMaterial.Text = "Copper"
                TextEditBondingEarthingCSA.Text = supp.CableSelectionEartingConductor.S
            ElseIf firstRootServic IsNot Nothing AndAlso Not firstRootServic.HideConductor Then

                If firstRootServic.cable_element = 0 Then
                    ComboBoxEditBondingEarthingConductorMaterial.Text = "Copper"
                Else
                    ComboBoxEditBondingEarthingConductorMaterial.Text = "Aluminium"
                End If

                TextEditBondingEarthingCSA.Text = firstRootServic.total_s2
            End If
            ' The main bonding conductor is filled only when the supply enables it, and it is
            ' always shown as copper.
            If supp.useBondingConductor Then
                ComboBoxEditBondingConductorMaterial.Text = "Copper"
                TextEditBondingCSA.Text = supp.BondingConductor_CSA
            End If

            ' The child control fills its own fields from the same supply last, so its values
            ' overwrite any it shares with the code above.
            ExtraSupplySettings1.FillFromProject(supp)
        End If
    End Sub

    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs)

        ' Setting TextEditSupplyBSEN.Text below can raise this selection event again. The flag
        ' makes that nested call return at once instead of recursing.
        If _underBsEnSet Then Exit Sub
        _underBsEnSet = True
        ' The type and kA are read using the current SelectedIndex before the list's text is
        ' replaced, because replacing the text may change the index.
        ExtraSupplySettings1.TextEditSupplyPDType.Text = Data.bsen_type(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
        ExtraSupplySettings1.TextEditSupplyPDkA.Text = Data.bsen_kA(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
        ExtraSupplySettings1.TextEditSupplyBSEN.Text = Data.bsens_value(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
        _underBsEnSet = False
    End Sub

    ''' <summary>
    ''' Every control is registered with Dictionary.Add, which throws if a key is already present.
    ''' So LoadData can run only once per control against a given form's DicControlDesc.
    ''' </summary>
    Public Sub LoadData(c As ElectricalInstallationCertificate, _cert_form As CertificateForm)

        ' The form reference is stored before anything else, so the child control call further
        ' down can use it.
        cert_form = _cert_form
        Dim dic As Dictionary(Of System.Windows.Forms.Control, String) = _cert_form.DicControlDesc
        Design_1.Text = c.P2_Designer_1
        dic.Add(Design_1, " Design 1")

        Design_1_Address.Text = c.P2_Designer_1_address
        dic.Add(Design_1_Address, " Design 1 address")

        Design_1_Reg.Text = c.P2_Designer_1_reg
        dic.Add(Design_1_Reg, " Design 1 reg")

        Design_1_Tel.Text = c.P2_Designer_1_tel
        dic.Add(Design_1_Tel, " Design 1 tel")

        Design_1_PostCode.Text = c.P2_Designer_1_postcode
        dic.Add(Design_1_PostCode, " Design 1 post code")

        Design_2.Text = c.P2_Designer_2
        dic.Add(Design_2, " Design 2")

        Design_2_Address.Text = c.P2_Designer_2_address
        dic.Add(Design_2_Address, " Design 2 address")

        Design_2_Reg.Text = c.P2_Designer_2_reg
        dic.Add(Design_2_Reg, " Design 2 reg")

        Design_2_Tel.Text = c.P2_Designer_2_tel
        dic.Add(Design_2_Tel, " Design 2 tel")

        Design_2_PostCode.Text = c.P2_Designer_2_postcode
        dic.Add(Design_2_PostCode, " Design 2 post code")

        Construction.Text = c.P2_Construction
        dic.Add(Construction, "Construction")

        Construction_address.Text = c.P2_Construction_address
        dic.Add(Construction_address, "Construction address")

        Construction_reg.Text = c.P2_Construction_reg
        dic.Add(Construction_reg, "Construction reg")

        Construction_tel.Text = c.P2_Construction_tel
        dic.Add(Construction_tel, "Construction tel")

        Construction_postcode.Text = c.P2_Construction_postcode
        dic.Add(Construction_postcode, "Construction post code")

        Inspection.Text = c.P2_Inspection
        dic.Add(Inspection, "Inspection")

        Inspection_address.Text = c.P2_Inspection_address
        dic.Add(Inspection_address, "Inspection address")

        Inspection_reg.Text = c.P2_Inspection_reg
        dic.Add(Inspection_reg, "Inspection reg")

        Inspection_tel.Text = c.P2_Inspection_tel
        dic.Add(Inspection_tel, "Inspection tel")

        Inspection_postcode.Text = c.P2_Inspection_postcode
        dic.Add(Inspection_postcode, "Inspection post code")

        ' The child control loads the stored supply settings with the same form, and so registers
        ' its controls in the same dictionary.
        ExtraSupplySettings1.LoadData(c.SupplySettings, cert_form)

        ' Only the distributor and earth electrode values select an option. Any other stored value
        ' leaves both radio buttons as they were.
        If c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.Distributor Then
            RadioButtonMeansOfEarthingDistributor.Checked = True
        ElseIf c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode Then
            RadioButtonMeansOfEarthingElectrode.Checked = True
        End If

        ComboBoxEditElectrodeType.Text = c.P2_EarthElectrodeType
        dic.Add(ComboBoxEditElectrodeType, "Earth Electrode Type")

        TextEditElectrodeResistance.Text = c.P2_EarthElectrodeResistance
        dic.Add(TextEditElectrodeResistance, "Earth Electrode Resistance")

        TextEditElectrodeLocation.Text = c.P2_EarthElectrodeLocation
        dic.Add(TextEditElectrodeLocation, "Earth Electrode Location")

        ComboBoxEditElectrodeMethidMeasurement.Text = c.P2_EarthElectrodeMeathodOfMeasurement
        dic.Add(ComboBoxEditElectrodeMethidMeasurement, "Earth Electrode Meathod Of Measurement")

        ' The stored max demand text and its amperes flag are restored separately. This differs
        ' from FillFromProject, which always checks the amperes option.
        TextEditMaxDemand.Text = c.P2_Particulars_MaxDemandLoad
        dic.Add(TextEditMaxDemand, "Max. DemandLoad")

        RadioButtonMaxDemandInAmperes.Checked = c.P2_Particulars_MaxDemandLoad_A

        ComboBoxEditProterctiveMeasurementsForShock.Text = c.P2_Particulars_ProtectiveMeasuresAgainstElectricShock
        dic.Add(ComboBoxEditProterctiveMeasurementsForShock, "Protective Measures Against Electric Shock")

        ' The main switch fields below hold exactly what was saved. Calling FillFromProject
        ' afterwards replaces them with computed values.
        ComboBoxEditMainSwitchBSEN.Text = c.P2_Particulars_MainBSEN
        dic.Add(ComboBoxEditMainSwitchBSEN, "Main device BS(EN)")

        ComboBoxEditMainSwitchPoles.Text = c.P2_Particulars_MainPoles
        dic.Add(ComboBoxEditMainSwitchPoles, "Main device poles")

        TextEditMainSwitchRating.Text = c.P2_Particulars_MainCurrentRating
        dic.Add(TextEditMainSwitchRating, "Main device rating")

        TextEditMainSwitchSetting.Text = c.P2_Particulars_MainFuseDeviceRating
        dic.Add(TextEditMainSwitchSetting, "Main switch rating")

        TextEditMainSwitchVoltage.Text = c.P2_Particulars_MainFuseDeviceVoltageRating
        dic.Add(TextEditMainSwitchVoltage, "Main switch voltage")

        ComboBoxEditSupplyConductorMaterial.Text = c.P2_Particulars_SupplyCondtuctorsMaterial
        dic.Add(ComboBoxEditSupplyConductorMaterial, "Supply condtuctors material")

        ComboBoxEditSupplyConductorCSA.Text = c.P2_Particulars_SupplyCondtuctorsCSA
        dic.Add(ComboBoxEditSupplyConductorCSA, "Supply condtuctors csa")

        TextEditMainSwitchLocation.Text = c.P2_MainSwitchLocation
        dic.Add(TextEditMainSwitchLocation, "Main Switch Location")

        ' The RCD fields are restored as stored text, including the trip times in milliseconds
        ' that FillFromProject would otherwise calculate.
        ComboBoxEditMainSwitchRCDType.Text = c.P2_Particulars_RCD_Type
        dic.Add(ComboBoxEditMainSwitchRCDType, "Main RCD type")

        ComboBoxEditMainSwitchRCDIdn.Text = c.P2_Particulars_RCD_Main_mA
        dic.Add(ComboBoxEditMainSwitchRCDIdn, "Main RCD mA")

        MainSwitchRCDmS.Text = c.P2_Particulars_RCD_Main_Delay
        dic.Add(MainSwitchRCDmS, "Main RCD trip delay type")

        MainSwitchRCDmSat1xIDn.Text = c.P2_Particulars_RCD_Main_Delay_at_IDN
        dic.Add(MainSwitchRCDmSat1xIDn, "Main RCD trip msec")

        TextEditRCDkA.Text = c.P2_Particulars_RCD_Main_kA
        dic.Add(TextEditRCDkA, "Main RCD kA")

        TextboxComments.Text = c.P2_Comments
        dic.Add(TextboxComments, "Comments")

        ' The earthing and bonding conductor fields, together with their continuity selections,
        ' are restored from the certificate's bonding properties.
        ComboBoxEditBondingEarthingConductorMaterial.Text = c.P2_Bonding_EarthingConductorMaterial
        dic.Add(ComboBoxEditBondingEarthingConductorMaterial, "Earthing Conductor Material")

        TextEditBondingEarthingCSA.Text = c.P2_Bonding_EarthingConductorCSA
        dic.Add(TextEditBondingEarthingCSA, "Earthing Conductor CSA")

        ComboBoxBondinigEarthContinuity.Text = c.P2_Bonding_EarthingConductorContinuity
        dic.Add(ComboBoxBondinigEarthContinuity, "Earthing Conductor Continuity")

        ComboBoxEditBondingConductorMaterial.Text = c.P2_Bonding_BondingConductorMaterial
        dic.Add(ComboBoxEditBondingConductorMaterial, "Main Bonding Conductor Material")

        TextEditBondingCSA.Text = c.P2_Bonding_BondingConductorCSA
        dic.Add(TextEditBondingCSA, "Main Bonding Conductor CSA")

        ComboBoxBondingContinuity.Text = c.P2_Bonding_BondingConductorContinuity
        dic.Add(ComboBoxBondingContinuity, "Main Bonding Conductor Continuity")

        ' Each extraneous-part bonding selection (water, oil, structural steel, lightning
        ' protection, gas and other) is restored as stored text and registered for the form.
        ComboBoxWater.Text = c.P2_Bonding_Water
        dic.Add(ComboBoxWater, "Extraneous Bonding Water Pipes")

        ComboBoxOil.Text = c.P2_Bonding_Oil
        dic.Add(ComboBoxOil, "Extraneous Bonding Oil Pipes")

        ComboBoxStractural.Text = c.P2_Bonding_Stactural
        dic.Add(ComboBoxStractural, "Extraneous Bonding Stactural Steel")

        ComboBoxLightning.Text = c.P2_Bonding_Lighting
        dic.Add(ComboBoxLightning, "Extraneous Bonding Lightning Protection")

        ComboBoxGas.Text = c.P2_Bonding_Gas
        dic.Add(ComboBoxGas, "Extraneous Bonding Gas Pipes")

        TextEditOtherBonding.Text = c.P2_Bonding_Other
        dic.Add(TextEditOtherBonding, "Extraneous Bonding Other")

    End Sub

End Class
