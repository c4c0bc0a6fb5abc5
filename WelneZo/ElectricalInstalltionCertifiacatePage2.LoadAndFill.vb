' Fills the second page of an electrical installation certificate and keeps it in step with the
' certificate object and the project model. init runs once to store the certificate, hand it to
' the ExtraSupplySettings1 child control and fill the compliance combo lists. FillFromProject
' reads the active supply and its first node to prefill the main switch, supply conductor, RCD,
' supply protective device and earthing/bonding editors. LoadData copies stored certificate values
' into the editors and registers each editor with a description in the form's dictionary, and
' FillCertificate copies the editor texts back. The child control is called at each of these
' stages for its share of the supply settings.
Imports System.Math
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DeviceIn
Imports DevExpress.Data.ExpressionEditor.ExpressionExceptions
Imports UKFormsShares

Partial Public Class ElectricalInstalltionCertifiacatePage2
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Drops this page's reference to the certificate and the child control's reference to the
    ''' certificate form. After this, the company picker cannot read _cert.OneEngineer until _cert
    ''' is set again.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        ExtraSupplySettings1.cert_form = Nothing
    End Sub

    ''' <summary>
    ''' _isInit makes this run only once per control. AddRange appends, so a second run would add
    ''' every standard to the combo lists again. The page keeps the certificate cast to
    ''' ElectricalInstallationCertificate, while the child control receives the CertificateBase
    ''' reference unchanged.
    ''' </summary>
    Public Sub init(cert As CertificateBase)

        If Not _isInit Then
            _cert = CType(cert, ElectricalInstallationCertificate)
            ExtraSupplySettings1._cert = cert
            ' MakeMain is called on the child control before its supply list is filled.
            ExtraSupplySettings1.MakeMain()

            ' The supply device list uses Data.bsens, while the main switch list uses
            ' Data.bsens_withSwitch. TextEditSupplyBSEN_SelectedIndexChanged indexes parallel
            ' lists in Data with the supply list's SelectedIndex, so the supply list must hold
            ' exactly the Data.bsens items in that order.
            ExtraSupplySettings1.TextEditSupplyBSEN.Properties.Items.AddRange(Data.bsens.ToArray)
            ComboBoxEditMainSwitchBSEN.Properties.Items.AddRange(Data.bsens_withSwitch.ToArray)

            _isInit = True
        End If
    End Sub

    ''' <summary>
    ''' The editors are prefilled from the project in three steps: the first node of the active
    ''' supply, then the supply itself, then the child control. If there is no active supply, or it
    ''' has no nodes, active_db stays Nothing and every node-derived field keeps its current text.
    ''' The bonding section still runs whenever a supply exists.
    ''' </summary>
    Public Sub FillFromProject()
        Dim active_db As db = Nothing

        Dim active_sup As supply = Functions._ActiveMain.ActiveSupply

        If active_sup IsNot Nothing AndAlso active_sup.Nodes.Count > 0 Then
            ' Only the first node is used as the source for the main switch and supply data.
            active_db = active_sup.Nodes(0)
        End If

        If active_db IsNot Nothing Then
            ' Max demand is the node's Ib rounded to two decimals, so 63.456 becomes 63.46. It is
            ' always marked as amperes.
            TextEditMaxDemand.Text = Round(active_db.Ib, 2)
            RadioButtonMaxDemandInAmperes.Checked = True
            ' The main switch fields are filled only when the node uses an incomer protective
            ' device, an incomer RCD or an isolating switch. When more than one is set, the
            ' branches below give priority to the protective device, then the RCD, then the
            ' isolator.
            If active_db.useIncomerSC Or active_db.useIncomerEarth Or active_db.use_isolating_switch Then
                'main switch poles
                ComboBoxEditMainSwitchPoles.Text = active_db._CPDPoles

                ' Poles start from _CPDPoles and are overwritten by the device flags. P3 is tested
                ' after P5, so a device with both flags shows "3".
                If active_db.useIncomerSC Then
                    If active_db.DeviceInIncomerSC.P5 Then ComboBoxEditMainSwitchPoles.Text = "5"
                    If active_db.DeviceInIncomerSC.P3 Then ComboBoxEditMainSwitchPoles.Text = "3"

                    'main switch complaince
                    ComboBoxEditMainSwitchBSEN.Text = active_db.DeviceInIncomerSC.DeviceFamelyParent.Compliance

                    'main switch rating
                    TextEditMainSwitchRating.Text = active_db.DeviceInIncomerSC.getEffectiveRating(active_db.DeviceSettingsIncomer)

                    'main switch setting
                    TextEditMainSwitchSetting.Text = active_db.IncomerInn

                    ' Voltage comes from the first breaking capacity point of the device. A bare
                    ' "415" is shown as "415/240".
                    If active_db.DeviceInIncomerSC.BreakingCapacityPoints.Count > 0 Then
                        TextEditMainSwitchVoltage.Text = active_db.DeviceInIncomerSC.BreakingCapacityPoints(0).Volts
                        If TextEditMainSwitchVoltage.Text = "415" Then
                            TextEditMainSwitchVoltage.Text = "415/240"
                        End If
                    Else
                        ' Without breaking capacity data, voltage falls back to the node's supply
                        ' voltage rounded to a whole number. Math.Round rounds halves to even, so
                        ' 230.5 shows 230. Type 3 uses the three-phase value and every other type
                        ' uses the phase value.
                        If active_db.type = 3 Then
                            'needs to be adjusted to a proper device data
                            TextEditMainSwitchVoltage.Text = Round(active_db.VoltsThreePhase)
                        Else
                            'needs to be adjusted to a proper device data
                            TextEditMainSwitchVoltage.Text = Round(active_db.VoltsPhase)
                        End If

                    End If

                ElseIf active_db.useIncomerEarth Then
                    'main switch complaince
                    ComboBoxEditMainSwitchBSEN.Text = active_db.DeviceInIncomerRCD.DeviceFamelyParent.Compliance

                    'main switch rating
                    'should be more info from the device
                    TextEditMainSwitchRating.Text = active_db.IncomerInn_RCD

                    'main switch setting
                    TextEditMainSwitchSetting.Text = ""

                    ' Same voltage fallback as the protective device branch. Type 3 gives
                    ' three-phase volts, anything else gives phase volts.
                    If active_db.type = 3 Then
                        'needs to be adjusted to a proper device data
                        TextEditMainSwitchVoltage.Text = Round(active_db.VoltsThreePhase)
                    Else
                        'needs to be adjusted to a proper device data
                        TextEditMainSwitchVoltage.Text = Round(active_db.VoltsPhase)
                    End If

                ElseIf active_db.use_isolating_switch Then
                    'main switch complaince
                    ComboBoxEditMainSwitchBSEN.Text = "BS EN 60947-3"

                    'main switch rating
                    TextEditMainSwitchRating.Text = active_db._isolating_switch_ampare

                    'main switch setting
                    TextEditMainSwitchSetting.Text = ""

                    ' The isolating switch branch fixes the compliance text and clears the setting
                    ' field, then uses the same voltage rule as the RCD branch.
                    If active_db.type = 3 Then
                        'needs to be adjusted to a proper device data
                        TextEditMainSwitchVoltage.Text = Round(active_db.VoltsThreePhase)
                    Else
                        'needs to be adjusted to a proper device data
                        TextEditMainSwitchVoltage.Text = Round(active_db.VoltsPhase)
                    End If
                End If
            End If

            'Supply Conductor details
            If active_db.HideConductor = False Then
                ' A cable_element of 0 maps to copper and any other value maps to aluminium. The
                ' CSA is taken from the node's s1.
                If active_db.cable_element = 0 Then
                    ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                Else
                    ComboBoxEditSupplyConductorMaterial.Text = "Aluminium"
                End If
                ' When the node hides its conductor, the supply conductor comes from meter tails
                ' only. Without meter tails, both material and CSA keep their previous text.
                ComboBoxEditSupplyConductorCSA.Text = active_db.s1
            Else  ' old block  explaning confused prize conductor details way active_db.s1 and 2 with cac will cause code crash , as active_db.s1 and 2 does not have cac data, cac data comes by meter tails 2
                If active_sup.usemeterTails2 Then
                    ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                    ComboBoxEditSupplyConductorCSA.Text = active_sup.CableSelectionMeterTail.S

                End If
            End If

            'Main switch RCD
            If active_db.useIncomerEarth Then
                'RCD type
                ComboBoxEditMainSwitchRCDType.Text = active_db.incomer_rcd_classification_type

                'RCD sensivity
                ComboBoxEditMainSwitchRCDIdn.Text = Round(active_db.IncomerIDn_RCD, 2)

                'RCD delay

                If active_db.DeviceInIncomerRCD.RCD_Adjustable Then
                    ' An adjustable RCD stores its delay in seconds, and the field shows
                    ' milliseconds, so 0.3 becomes 300.
                    MainSwitchRCDmS.Text = active_db.IncomerRCDAdjustableSec * 1000
                Else
                    ' A fixed RCD's delay is the value returned by getRCDTime at the node's Ief,
                    ' scaled by 1000 and rounded to two decimals. A result of 0.0401234 shows as
                    ' 40.12.
                    MainSwitchRCDmS.Text = Round(Electrical2OMeditionPDFunctions.getRCDTime(active_db.DeviceInIncomerRCD, active_db.Ief, Nothing) * 1000, 2)
                End If


            ElseIf active_db.HideConductor AndAlso active_db.use_rcd Then
                'RCD type
                ComboBoxEditMainSwitchRCDType.Text = active_db.rcd_classification_type

                'RCD sensivity
                ComboBoxEditMainSwitchRCDIdn.Text = Round(active_db.IDn_RCD, 2)

                'RCD delay

                If active_db.DeviceInRCD.RCD_Adjustable Then
                    ' Same conversion as for the incomer RCD, using the node's own RCD when its
                    ' conductor is hidden and it uses an RCD.
                    MainSwitchRCDmS.Text = active_db.RCDAdjustableSec * 1000
                Else
                    MainSwitchRCDmS.Text = Round(Electrical2OMeditionPDFunctions.getRCDTime(active_db.DeviceInRCD, active_db.Ief, Nothing) * 1000, 2)
                End If

            Else
                ' With no incomer RCD and no RCD on a hidden-conductor node, the three RCD fields
                ' are cleared so values from an earlier fill do not remain. MainSwitchRCDmSat1xIDn
                ' is not touched here.
                ComboBoxEditMainSwitchRCDType.Text = ""
                MainSwitchRCDmS.Text = ""
                ComboBoxEditMainSwitchRCDIdn.Text = ""
            End If

            'supply settings
            If active_db.useCPD Then
                ' The supply protective device fields in the child control are written only when
                ' the node uses a protective device. Otherwise they keep their current text.
                ExtraSupplySettings1.TextEditSupplyBSEN.Text = active_db.DeviceInSC.DeviceFamelyParent.Compliance

                If active_db.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB Or active_db.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCCB Then

                End If

                ' Type, effective rating and kA come from the node's device, its device settings
                ' and protection_KA. The rating uses DeviceSettings, not the incomer settings used
                ' for the main switch.
                ExtraSupplySettings1.TextEditSupplyPDType.Text = active_db.DeviceInSC.MCBCurveType
                ExtraSupplySettings1.TextEditSupplyPDRating.Text = active_db.DeviceInSC.getEffectiveRating(active_db.DeviceSettings)
                ExtraSupplySettings1.TextEditSupplyPDkA.Text = active_db.protection_KA
            End If



        End If

        'bonding conductor material
        If active_sup IsNot Nothing Then
            ' When the supply has an earthing conductor selection, the material is fixed to copper
            ' and the CSA comes from that selection. Otherwise the node's material and total_s2
            ' are used, but only if a node exists and its conductor is shown.
            If active_sup.useEarthingConductor Then
                ComboBoxEditBondingEarthingConductorMaterial.Text = "Copper"
                TextEditBondingEarthingCSA.Text = active_sup.CableSelectionEartingConductor.S
            Else

                ' If this test fails, the earthing material and CSA editors keep their previous
                ' text.
                If active_db IsNot Nothing AndAlso active_db.HideConductor = False Then


                    If active_db.cable_element = 0 Then
                        ComboBoxEditBondingEarthingConductorMaterial.Text = "Copper"
                    Else
                        ComboBoxEditBondingEarthingConductorMaterial.Text = "Aluminium"
                    End If

                    'csa earthing conductor 2
                    'the following used to use earthing value for cac data, in this function the program has been corrected , using active_db.total_s2 for database and active_sup.CableSelectionEartingConductor for cac data
                    'historical determind
                    TextEditBondingEarthingCSA.Text = active_db.total_s2
                End If
            End If

            ' Bonding fields change only when the supply uses a bonding conductor, and the
            ' material is then always copper.
            If active_sup.useBondingConductor Then
                ComboBoxEditBondingConductorMaterial.Text = "Copper"
                TextEditBondingCSA.Text = active_sup.BondingConductor_CSA
            End If

            ' The child control fills its own supply fields from the same supply. This only
            ' happens when a supply exists.
            ExtraSupplySettings1.FillFromProject(active_sup)

        End If

    End Sub

    ''' <summary>
    ''' _underBsEnSet stops re-entry, because writing TextEditSupplyBSEN.Text below can raise the
    ''' selection event again. The selected index is used to look up the parallel lists bsen_type,
    ''' bsen_kA and bsens_value, so those lists must line up with the items added in init.
    ''' </summary>
    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs)

        If Not _underBsEnSet Then
            _underBsEnSet = True
            ' The device type and kA are set from the current index before the BS EN text is
            ' replaced. Writing that text last keeps the index from changing between the three
            ' lookups.
            ExtraSupplySettings1.TextEditSupplyPDType.Text = Data.bsen_type(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
            ExtraSupplySettings1.TextEditSupplyPDkA.Text = Data.bsen_kA(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
            ExtraSupplySettings1.TextEditSupplyBSEN.Text = Data.bsens_value(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex)
            _underBsEnSet = False
        End If

    End Sub

    ''' <summary>
    ''' Each editor gets its stored value, then is added to the form's description dictionary.
    ''' Dictionary.Add throws when a key is already present, so LoadData can run only once against a
    ''' given dictionary unless those entries are removed first.
    ''' </summary>
    Public Sub LoadData(c As ElectricalInstallationCertificate, _cert_form As CertificateForm)
        ' The dictionary is the form's own instance, so every entry added here is visible to the
        ' certificate form.
        Dim _controlDesc As Dictionary(Of Control, String) = _cert_form.DicControlDesc

        'designer
        Design_1.Text = c.P2_Designer_1
        _controlDesc.Add(Design_1, " Design 1")

        Design_1_Address.Text = c.P2_Designer_1_address
        _controlDesc.Add(Design_1_Address, " Design 1 address")

        Design_1_Reg.Text = c.P2_Designer_1_reg
        _controlDesc.Add(Design_1_Reg, " Design 1 reg")

        Design_1_Tel.Text = c.P2_Designer_1_tel
        _controlDesc.Add(Design_1_Tel, " Design 1 tel")

        Design_1_PostCode.Text = c.P2_Designer_1_postcode
        _controlDesc.Add(Design_1_PostCode, " Design 1 post code")

        Design_2.Text = c.P2_Designer_2
        _controlDesc.Add(Design_2, " Design 2")
        Design_2_Address.Text = c.P2_Designer_2_address
        _controlDesc.Add(Design_2_Address, " Design 2 address")

        Design_2_Reg.Text = c.P2_Designer_2_reg
        _controlDesc.Add(Design_2_Reg, " Design 2 reg")

        Design_2_Tel.Text = c.P2_Designer_2_tel
        _controlDesc.Add(Design_2_Tel, " Design 2 tel")

        Design_2_PostCode.Text = c.P2_Designer_2_postcode
        _controlDesc.Add(Design_2_PostCode, " Design 2 post code")

        'Construction
        Construction.Text = c.P2_Construction
        _controlDesc.Add(Construction, "Construction")

        Construction_address.Text = c.P2_Construction_address
        _controlDesc.Add(Construction_address, "Construction address")

        Construction_reg.Text = c.P2_Construction_reg
        _controlDesc.Add(Construction_reg, "Construction reg")

        Construction_tel.Text = c.P2_Construction_tel
        _controlDesc.Add(Construction_tel, "Construction tel")

        Construction_postcode.Text = c.P2_Construction_postcode
        _controlDesc.Add(Construction_postcode, "Construction post code")

        'Inspection
        Inspection.Text = c.P2_Inspection
        _controlDesc.Add(Inspection, "Inspection")

        Inspection_address.Text = c.P2_Inspection_address
        _controlDesc.Add(Inspection_address, "Inspection address")

        Inspection_reg.Text = c.P2_Inspection_reg
        _controlDesc.Add(Inspection_reg, "Inspection reg")

        Inspection_tel.Text = c.P2_Inspection_tel
        _controlDesc.Add(Inspection_tel, "Inspection tel")

        Inspection_postcode.Text = c.P2_Inspection_postcode
        _controlDesc.Add(Inspection_postcode, "Inspection post code")

        ' The child control loads the certificate's supply settings and registers its own editors
        ' with the same form.
        ExtraSupplySettings1.LoadData(c.SupplySettings, _cert_form)

        'particulars of the earthing arrangement
        'Means Of Earthing
        If c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility Then
            ' Only the distributor and electrode values check a radio button. Any other stored
            ' value leaves both buttons as they were.
            RadioButtonMeansOfEarthingDistributor.Checked = True
        ElseIf c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode Then
            RadioButtonMeansOfEarthingElectrode.Checked = True
        End If

        'electrode type
        ComboBoxEditElectrodeType.Text = c.P2_EarthElectrodeType
        _controlDesc.Add(ComboBoxEditElectrodeType, "Earth Electrode Type")

        'Electrode resistance 
        TextEditElectrodeResistance.Text = c.P2_EarthElectrodeResistance
        _controlDesc.Add(TextEditElectrodeResistance, "Earth Electrode Resistance")

        'electrode Location
        TextEditElectrodeLocation.Text = c.P2_EarthElectrodeLocation
        _controlDesc.Add(TextEditElectrodeLocation, "Earth Electrode Location")

        'electrode measurement meathod
        ComboBoxEditElectrodeMethidMeasurement.Text = c.P2_EarthElectrodeMeathodOfMeasurement
        _controlDesc.Add(ComboBoxEditElectrodeMethidMeasurement, "Earth Electrode Meathod Of Measurement")

        'max demnad
        TextEditMaxDemand.Text = c.P2_Particulars_MaxDemandLoad
        _controlDesc.Add(TextEditMaxDemand, "Max. DemandLoad")

        'amperes/KVA
        RadioButtonMaxDemandInAmperes.Checked = c.P2_Particulars_MaxDemandLoad_A

        'Protards
        ComboBoxEditProterctiveMeasurementsForShock.Text = c.P2_Particulars_ProtectiveMeasuresAgainstElectricShock
        _controlDesc.Add(ComboBoxEditProterctiveMeasurementsForShock, "Protective Measures Against Electric Shock")

        'Bsen
        ComboBoxEditMainSwitchBSEN.Text = c.P2_Particulars_MainBSEN
        _controlDesc.Add(ComboBoxEditMainSwitchBSEN, "Main device BS(EN)")

        'poles
        ComboBoxEditMainSwitchPoles.Text = c.P2_Particulars_MainPoles
        _controlDesc.Add(ComboBoxEditMainSwitchPoles, "Main device poles")

        'rating
        TextEditMainSwitchRating.Text = c.P2_Particulars_MainCurrentRating
        _controlDesc.Add(TextEditMainSwitchRating, "Main device rating")

        'new fuse setting
        TextEditMainSwitchSetting.Text = c.P2_Particulars_MainFuseDeviceRating
        _controlDesc.Add(TextEditMainSwitchSetting, "Main switch rating")

        ' The main switch voltage is loaded as stored, for example the "415/240" text that
        ' FillFromProject may have produced.
        TextEditMainSwitchVoltage.Text = c.P2_Particulars_MainFuseDeviceVoltageRating
        _controlDesc.Add(TextEditMainSwitchVoltage, "Main switch voltage")


        'supply conductors
        ComboBoxEditSupplyConductorMaterial.Text = c.P2_Particulars_SupplyCondtuctorsMaterial
        _controlDesc.Add(ComboBoxEditSupplyConductorMaterial, "Supply condtuctors material")
        ComboBoxEditSupplyConductorCSA.Text = c.P2_Particulars_SupplyCondtuctorsCSA
        _controlDesc.Add(ComboBoxEditSupplyConductorCSA, "Supply condtuctors csa")

        ' The RCD type, mA and delay values are loaded back into the same editors that
        ' FillFromProject fills.
        ComboBoxEditMainSwitchRCDType.Text = c.P2_Particulars_RCD_Type
        _controlDesc.Add(ComboBoxEditMainSwitchRCDType, "Main RCD type")

        ComboBoxEditMainSwitchRCDIdn.Text = c.P2_Particulars_RCD_Main_mA
        _controlDesc.Add(ComboBoxEditMainSwitchRCDIdn, "Main RCD mA")

        MainSwitchRCDmS.Text = c.P2_Particulars_RCD_Main_Delay
        _controlDesc.Add(MainSwitchRCDmS, "Main RCD trip delay type")

        ' The delay at 1xIDn has no project source, so this load is the only thing that sets it on
        ' this page.
        MainSwitchRCDmSat1xIDn.Text = c.P2_Particulars_RCD_Main_Delay_at_IDN
        _controlDesc.Add(MainSwitchRCDmSat1xIDn, "Main RCD trip msec")

        'comments
        TextboxComments.Text = c.P2_Comments
        _controlDesc.Add(TextboxComments, "Comments")

        'Bonding conductors
        ComboBoxEditBondingEarthingConductorMaterial.Text = c.P2_Bonding_EarthingConductorMaterial
        _controlDesc.Add(ComboBoxEditBondingEarthingConductorMaterial, "Earthing Conductor Material")

        'CSA
        TextEditBondingEarthingCSA.Text = c.P2_Bonding_EarthingConductorCSA
        _controlDesc.Add(TextEditBondingEarthingCSA, "Earthing Conductor CSA")

        'Continuity
        ComboBoxBondinigEarthContinuity.Text = c.P2_Bonding_EarthingConductorContinuity
        _controlDesc.Add(ComboBoxBondinigEarthContinuity, "Earthing Conductor Continuity")

        'material
        ComboBoxEditBondingConductorMaterial.Text = c.P2_Bonding_BondingConductorMaterial
        _controlDesc.Add(ComboBoxEditBondingConductorMaterial, "Main Bonding Conductor Material")

        'CSA
        TextEditBondingCSA.Text = c.P2_Bonding_BondingConductorCSA
        _controlDesc.Add(TextEditBondingCSA, "Main Bonding Conductor CSA")

        'continuity
        ComboBoxBondingContinuity.Text = c.P2_Bonding_BondingConductorContinuity
        _controlDesc.Add(ComboBoxBondingContinuity, "Main Bonding Conductor Continuity")

        ' The extraneous bonding entries are plain text values stored per service.
        ComboBoxWater.Text = c.P2_Bonding_Water
        _controlDesc.Add(ComboBoxWater, "Extraneous Bonding Water Pipes")

        ComboBoxOil.Text = c.P2_Bonding_Oil
        _controlDesc.Add(ComboBoxOil, "Extraneous Bonding Oil Pipes")

        ComboBoxStractural.Text = c.P2_Bonding_Stactural
        _controlDesc.Add(ComboBoxStractural, "Extraneous Bonding Stactural Steel")

        ComboBoxLightning.Text = c.P2_Bonding_Lighting
        _controlDesc.Add(ComboBoxLightning, "Extraneous Bonding Lightning Protection")

        ComboBoxGas.Text = c.P2_Bonding_Gas
        _controlDesc.Add(ComboBoxGas, "Extraneous Bonding Gas Pipes")

        TextEditOtherBonding.Text = c.P2_Bonding_Other
        _controlDesc.Add(TextEditOtherBonding, "Extraneous Bonding Other")

    End Sub

    ''' <summary>
    ''' Mirrors LoadData field for field, so a new field needs a matching line in both methods. Only
    ''' editor text is written; nothing is validated or converted.
    ''' </summary>
    Public Sub FillCertificate(c As ElectricalInstallationCertificate)

        c.P2_Designer_1 = Design_1.Text
        c.P2_Designer_1_address = Design_1_Address.Text
        c.P2_Designer_1_reg = Design_1_Reg.Text
        c.P2_Designer_1_tel = Design_1_Tel.Text
        c.P2_Designer_1_postcode = Design_1_PostCode.Text

        c.P2_Designer_2 = Design_2.Text
        c.P2_Designer_2_address = Design_2_Address.Text
        c.P2_Designer_2_reg = Design_2_Reg.Text
        c.P2_Designer_2_tel = Design_2_Tel.Text
        c.P2_Designer_2_postcode = Design_2_PostCode.Text

        c.P2_Construction = Construction.Text
        c.P2_Construction_address = Construction_address.Text
        c.P2_Construction_reg = Construction_reg.Text
        c.P2_Construction_tel = Construction_tel.Text
        c.P2_Construction_postcode = Construction_postcode.Text

        c.P2_Inspection = Inspection.Text
        c.P2_Inspection_address = Inspection_address.Text
        c.P2_Inspection_reg = Inspection_reg.Text
        c.P2_Inspection_tel = Inspection_tel.Text
        c.P2_Inspection_postcode = Inspection_postcode.Text

        ' The child control writes its own supply fields into the certificate's supply settings.
        ExtraSupplySettings1.Fill(c.SupplySettings)

        'particulars of the earthing arrangement
        'Means Of Earthing
        If RadioButtonMeansOfEarthingDistributor.Checked Then
            ' If neither radio button is checked, the stored means of earthing keeps its previous
            ' value.
            c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility
        ElseIf RadioButtonMeansOfEarthingElectrode.Checked Then
            c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode
        End If

        'electrode type
        c.P2_EarthElectrodeType = ComboBoxEditElectrodeType.Text

        'Electrode resistance 
        c.P2_EarthElectrodeResistance = TextEditElectrodeResistance.Text

        'electrode Location
        c.P2_EarthElectrodeLocation = TextEditElectrodeLocation.Text

        'electrode measurement meathod
        c.P2_EarthElectrodeMeathodOfMeasurement = ComboBoxEditElectrodeMethidMeasurement.Text

        'max demnad
        c.P2_Particulars_MaxDemandLoad = TextEditMaxDemand.Text

        'amperes/KVA 
        c.P2_Particulars_MaxDemandLoad_A = RadioButtonMaxDemandInAmperes.Checked

        'Protards
        c.P2_Particulars_ProtectiveMeasuresAgainstElectricShock = ComboBoxEditProterctiveMeasurementsForShock.Text

        'Bsen
        c.P2_Particulars_MainBSEN = ComboBoxEditMainSwitchBSEN.Text

        'poles
        c.P2_Particulars_MainPoles = ComboBoxEditMainSwitchPoles.Text

        'rating
        c.P2_Particulars_MainCurrentRating = TextEditMainSwitchRating.Text

        'setting
        c.P2_Particulars_MainFuseDeviceRating = TextEditMainSwitchSetting.Text

        'Voltage rating
        c.P2_Particulars_MainFuseDeviceVoltageRating = TextEditMainSwitchVoltage.Text


        'supply conductors
        c.P2_Particulars_SupplyCondtuctorsMaterial = ComboBoxEditSupplyConductorMaterial.Text
        c.P2_Particulars_SupplyCondtuctorsCSA = ComboBoxEditSupplyConductorCSA.Text

        'RCD
        c.P2_Particulars_RCD_Type = ComboBoxEditMainSwitchRCDType.Text
        ' The RCD strings are saved exactly as shown, for example the millisecond delay produced
        ' by FillFromProject.
        c.P2_Particulars_RCD_Main_mA = ComboBoxEditMainSwitchRCDIdn.Text
        c.P2_Particulars_RCD_Main_Delay = MainSwitchRCDmS.Text
        c.P2_Particulars_RCD_Main_Delay_at_IDN = MainSwitchRCDmSat1xIDn.Text

        'comments
        c.P2_Comments = TextboxComments.Text

        'Bonding conductors
        c.P2_Bonding_EarthingConductorMaterial = ComboBoxEditBondingEarthingConductorMaterial.Text

        'CSA
        c.P2_Bonding_EarthingConductorCSA = TextEditBondingEarthingCSA.Text

        'Continuity
        c.P2_Bonding_EarthingConductorContinuity = ComboBoxBondinigEarthContinuity.Text

        'material
        c.P2_Bonding_BondingConductorMaterial = ComboBoxEditBondingConductorMaterial.Text

        'CSA
        c.P2_Bonding_BondingConductorCSA = TextEditBondingCSA.Text

        'continuity
        c.P2_Bonding_BondingConductorContinuity = ComboBoxBondingContinuity.Text

        ' Each extraneous bonding combo is saved as its text, matching the field it was loaded
        ' from.
        c.P2_Bonding_Water = ComboBoxWater.Text

        c.P2_Bonding_Oil = ComboBoxOil.Text

        c.P2_Bonding_Stactural = ComboBoxStractural.Text

        c.P2_Bonding_Lighting = ComboBoxLightning.Text

        c.P2_Bonding_Gas = ComboBoxGas.Text

        c.P2_Bonding_Other = TextEditOtherBonding.Text


    End Sub

    ''' <summary>
    ''' Spell checking is skipped entirely when UKForms.DisableSpellCheck is set.
    ''' </summary>
    Private Sub TextboxComments_EditValueChanged(sender As Object, e As EventArgs) Handles TextboxComments.EditValueChanged
        If UKForms.DisableSpellCheck Then Return
        Dim edt = CType(sender, DevExpress.XtraEditors.BaseEdit)
        If edt Is Nothing Then Return
        ' If the control can be checked...
        If General.SpellChecker1.CanCheck(edt) Then
            ' Specify that spell check menu items should be shown for the control
            General.SpellChecker1.SetShowSpellCheckMenu(sender, True)
            ' Perform spell checking for the control
            If Not Object.ReferenceEquals(checkedEditor, sender) Then
                ' checkedEditor remembers the last editor checked. Further edits in the same
                ' editor only keep the spell check menu enabled and do not run Check again, while
                ' an edit in a different editor triggers a new check.
                General.SpellChecker1.Check(edt)
                checkedEditor = CType(sender, DevExpress.XtraEditors.BaseEdit)
            End If
        End If
    End Sub



    ''' <summary>
    ''' Opens the company list in selection mode, filtered to designers. When the certificate has
    ''' OneEngineer set, the list also includes constructors and testers, because one company can
    ''' then fill every role.
    ''' </summary>
    Private Sub SimpleButtonDesign1_Click(sender As Object, e As EventArgs) Handles SimpleButtonDesign1.Click
        Dim form As New CompaniesList
        form.ActSelection = True
        form.CheckBoxFilterDesigners.Checked = True
        If _cert.OneEngineer Then
            form.CheckBoxFilterConstructors.Checked = True
            form.CheckBoxFilterTester.Checked = True
        End If

        ' Fields are copied only when the dialog returns OK and a row is actually selected.
        ' Otherwise the designer fields keep their text.
        If form.ShowDialog = DialogResult.OK Then
            Dim row As DataSetUKForms.CompanyRow = form.GetSelection
            If row IsNot Nothing Then
                Design_1.Text = row.Description
                ' The address editor combines two lines: Address1, then a line break, then City
                ' and County separated by a space.
                Design_1_Address.Text = row.Address1 + vbCrLf + row.City + " " + row.County
                Design_1_PostCode.Text = row.PostCode
                Design_1_Tel.Text = row.Tel
                Design_1_Reg.Text = row.RegNo
            End If
        End If
    End Sub

End Class
