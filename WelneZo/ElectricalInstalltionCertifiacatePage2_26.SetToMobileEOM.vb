' Copies the state of this certificate page's controls into the supplied XElement, one
' SetXElementValue call per field, each keyed by a fixed "Report_" name. The nested
' ExtraSupplySettings1 control writes into the same element first, then this page's earthing,
' demand, main switch, bonding and comments fields follow, and finally the contact blocks for
' design, construction and inspection. Text boxes and combo boxes pass their raw Text, radio
' buttons pass their Checked state, and tick-or-cross combos are first converted to a Boolean.
Imports ElectricalOMCommon.Functions

Partial Public Class ElectricalInstalltionCertifiacatePage2_26
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Every call shares the same pattern: the third argument is left out and the last is True. A
    ''' caller that adds a field should keep that pattern so it is stored like its neighbours.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)

        ' The writes run in the order listed, so if any call throws, the elements already written
        ' stay in x and the rest are skipped, and the caller sees no exception.
        Try

            ' The child control is handed the same XElement, so its values end up alongside this
            ' page's values rather than in a separate element.
            ExtraSupplySettings1.SetToMobileEOM(x)

            ' The distributor and electrode options are two separate radio buttons, and each
            ' Checked state is stored under its own name.
            SetXElementValue(x, "Report_earthingDistributor", , RadioButtonMeansOfEarthingDistributor.Checked, True)
            SetXElementValue(x, "Report_earthingElectrode", , RadioButtonMeansOfEarthingElectrode.Checked, True)
            SetXElementValue(x, "Report_electrodeType", , ComboBoxEditElectrodeType.Text, True)
            SetXElementValue(x, "Report_electrodeLocation", , TextEditElectrodeLocation.Text, True)
            SetXElementValue(x, "Report_electrodeResistance", , TextEditElectrodeResistance.Text, True)
            SetXElementValue(x, "Report_electrodeMethod", , ComboBoxEditElectrodeMethidMeasurement.Text, True)
            SetXElementValue(x, "Report_maximumDemand", , TextEditMaxDemand.Text, True)
            ' Both demand-unit flags come from the one kVA radio button, so they are always
            ' opposite: with kVA checked, Report_maximumDemandKva is True and
            ' Report_maximumDemandAmps is False, and the reverse when it is unchecked.
            SetXElementValue(x, "Report_maximumDemandKva", , RadioButtonMaxDemandInKVA.Checked, True)
            SetXElementValue(x, "Report_maximumDemandAmps", , Not RadioButtonMaxDemandInKVA.Checked, True)
            SetXElementValue(x, "Report_protectiveMeasures", , ComboBoxEditProterctiveMeasurementsForShock.Text, True)
            SetXElementValue(x, "Report_switchType", , ComboBoxEditMainSwitchBSEN.Text, True)
            SetXElementValue(x, "Report_switchPoles", , ComboBoxEditMainSwitchPoles.Text, True)
            SetXElementValue(x, "Report_switchCurrentRating", , TextEditMainSwitchRating.Text, True)
            SetXElementValue(x, "Report_switchFuseRating", , TextEditMainSwitchSetting.Text, True)
            SetXElementValue(x, "Report_switchVoltageRating", , TextEditMainSwitchVoltage.Text, True)
            SetXElementValue(x, "Report_switchMaterial", , ComboBoxEditSupplyConductorMaterial.Text, True)
            SetXElementValue(x, "Report_switchCsa", , ComboBoxEditSupplyConductorCSA.Text, True)
            SetXElementValue(x, "Report_rcdCurrent", , ComboBoxEditMainSwitchRCDIdn.Text, True)
            SetXElementValue(x, "Report_rcdTimeDelay", , MainSwitchRCDmS.Text, True)
            SetXElementValue(x, "Report_rcdOperatingTime", , MainSwitchRCDmSat1xIDn.Text, True)
            SetXElementValue(x, "Report_earthingMaterial", , ComboBoxEditBondingEarthingConductorMaterial.Text, True)
            SetXElementValue(x, "Report_earthingCsa", , TextEditBondingEarthingCSA.Text, True)
            ' Continuity and bonding combos hold a symbol rather than a Boolean, so
            ' TickOrXSymbolToBool converts their text before it is stored; the "other" bonding
            ' entry further down stays free text.
            SetXElementValue(x, "Report_earthingConnectionVerified", , TickOrXSymbolToBool(ComboBoxBondinigEarthContinuity.Text), True)
            SetXElementValue(x, "Report_mainMaterial", , ComboBoxEditBondingConductorMaterial.Text, True)
            SetXElementValue(x, "Report_mainCsa", , TextEditBondingCSA.Text, True)
            SetXElementValue(x, "Report_mainConnectionVerified", , TickOrXSymbolToBool(ComboBoxBondingContinuity.Text), True)
            SetXElementValue(x, "Report_bondingWater", , TickOrXSymbolToBool(ComboBoxWater.Text), True)
            SetXElementValue(x, "Report_bondingOil", , TickOrXSymbolToBool(ComboBoxOil.Text), True)
            SetXElementValue(x, "Report_bondingSteel", , TickOrXSymbolToBool(ComboBoxStractural.Text), True)
            SetXElementValue(x, "Report_bondingGas", , TickOrXSymbolToBool(ComboBoxGas.Text), True)
            SetXElementValue(x, "Report_bondingLightning", , TickOrXSymbolToBool(ComboBoxLightning.Text), True)
            SetXElementValue(x, "Report_bondingOther", , TextEditOtherBonding.Text, True)
            SetXElementValue(x, "Report_installationComments", , TextboxComments.Text, True)
            SetXElementValue(x, "Report_switchLocation", , TextEditMainSwitchLocation.Text, True)

            ' Each organisation block uses the same five fields: trading title, address, postcode,
            ' registration number and telephone. The second design block reuses the design names
            ' with a "2" suffix.
            SetXElementValue(x, "Report_designTradingTitle", , Design_1.Text, True)
            SetXElementValue(x, "Report_designAddress", , Design_1_Address.Text, True)
            SetXElementValue(x, "Report_designPostcode", , Design_1_PostCode.Text, True)
            SetXElementValue(x, "Report_designRegNumber", , Design_1_Reg.Text, True)
            SetXElementValue(x, "Report_designTelephoneNumber", , Design_1_Tel.Text, True)
            SetXElementValue(x, "Report_designTradingTitle2", , Design_2.Text, True)
            SetXElementValue(x, "Report_designAddress2", , Design_2_Address.Text, True)
            SetXElementValue(x, "Report_designPostcode2", , Design_2_PostCode.Text, True)
            SetXElementValue(x, "Report_designRegNumber2", , Design_2_Reg.Text, True)
            SetXElementValue(x, "Report_designTelephoneNumber2", , Design_2_Tel.Text, True)
            ' Construction and inspection follow the design block's five-field layout under their
            ' own prefixes.
            SetXElementValue(x, "Report_constructionTradingTitle", , Construction.Text, True)
            SetXElementValue(x, "Report_constructionAddress", , Construction_address.Text, True)
            SetXElementValue(x, "Report_constructionPostcode", , Construction_postcode.Text, True)
            SetXElementValue(x, "Report_constructionRegNumber", , Construction_reg.Text, True)
            SetXElementValue(x, "Report_constructionTelephoneNumber", , Construction_tel.Text, True)
            SetXElementValue(x, "Report_inspectionTradingTitle", , Inspection.Text, True)
            SetXElementValue(x, "Report_inspectionAddress", , Inspection_address.Text, True)
            SetXElementValue(x, "Report_inspectionPostcode", , Inspection_postcode.Text, True)
            SetXElementValue(x, "Report_inspectionRegNumber", , Inspection_reg.Text, True)
            SetXElementValue(x, "Report_inspectionTelephoneNumber", , Inspection_tel.Text, True)

        Catch ex As Exception

        End Try

    End Sub


End Class
