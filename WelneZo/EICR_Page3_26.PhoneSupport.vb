' Copies the values entered on this page into an XElement supplied by the caller, writing one
' named value per field so the element can be handed to the mobile format. Each field goes through
' Functions.SetXElementValue with the same Nothing and True arguments. Text boxes and combos pass
' their text, radio buttons pass their Checked state, and tick-or-cross combos are turned into
' booleans first. The extra supply settings control writes its own values into the same element
' partway through. Any exception stops the remaining writes, and the caller is not told.
Imports ElectricalOMCommon

Partial Class EICR_Page3_26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' All writes go to x, and none of the values read here depends on another, so the order only
    ''' decides which fields are still written when a call throws.
    ''' </summary>
    Public Sub SetToMobileEOM(ByVal x As XElement)

        Try

            Functions.SetXElementValue(x, "Report_inspectionInterval", Nothing, Me.TextEditNextInspectionWhen.Text, True)

            Functions.SetXElementValue(x, "Report_contractorTitle", Nothing, Me.J_TradingTitle.Text, True)
            Functions.SetXElementValue(x, "Report_contractorAddress", Nothing, Me.J_Address.Text, True)
            Functions.SetXElementValue(x, "Report_contractorPostCode", Nothing, Me.J_PostCode.Text, True)
            Functions.SetXElementValue(x, "Report_contractorRegNumber", Nothing, Me.J_Reg.Text, True)
            Functions.SetXElementValue(x, "Report_contractorTelephoneNumber", Nothing, Me.J_Tel.Text, True)

            ' The extra supply settings write into x at this point, so an exception inside that
            ' control also skips every earthing, switch and bonding field below.
            ExtraSupplySettings1.SetToMobileEOM(x)
            ' The distributor and electrode choices are stored as two separate booleans rather
            ' than as a single choice value.
            Functions.SetXElementValue(x, "Report_earthingDistributor", Nothing, Me.RadioButtonMeansOfEarthingDistributor.Checked, True)
            Functions.SetXElementValue(x, "Report_earthingElectrode", Nothing, Me.RadioButtonMeansOfEarthingElectrode.Checked, True)
            Functions.SetXElementValue(x, "Report_electrodeType", Nothing, Me.ComboBoxEditElectrodeType.Text, True)
            Functions.SetXElementValue(x, "Report_electrodeLocation", Nothing, Me.TextEditElectrodeLocation.Text, True)
            Functions.SetXElementValue(x, "Report_electrodeResistance", Nothing, Me.TextEditElectrodeResistance.Text, True)
            Functions.SetXElementValue(x, "Report_electrodeMethod", Nothing, Me.ComboBoxEditElectrodeMethidMeasurement.Text, True)
            Functions.SetXElementValue(x, "Report_maximumDemand", Nothing, Me.TextEditMaxDemand.Text, True)
            ' Only the Checked state of the kVA option is stored, as a boolean beside the demand
            ' text above, which is passed through as typed with no unit attached.
            Functions.SetXElementValue(x, "Report_maximumDemandKva", Nothing, Me.RadioButtonMaxDemandInKVA.Checked, True)
            Functions.SetXElementValue(x, "Report_protectiveMeasures", Nothing, Me.ComboBoxEditProterctiveMeasurementsForShock.Text, True)
            Functions.SetXElementValue(x, "Report_switchType", Nothing, Me.ComboBoxEditMainSwitchBSEN.Text, True)
            Functions.SetXElementValue(x, "Report_switchPoles", Nothing, Me.ComboBoxEditMainSwitchPoles.Text, True)
            Functions.SetXElementValue(x, "Report_switchCurrentRating", Nothing, Me.TextEditMainSwitchRating.Text, True)
            Functions.SetXElementValue(x, "Report_switchFuseRating", Nothing, Me.TextEditMainSwitchSetting.Text, True)
            Functions.SetXElementValue(x, "Report_switchVoltageRating", Nothing, Me.TextEditMainSwitchVoltage.Text, True)
            Functions.SetXElementValue(x, "Report_switchMaterial", Nothing, Me.ComboBoxEditSupplyConductorMaterial.Text, True)
            Functions.SetXElementValue(x, "Report_switchCsa", Nothing, Me.ComboBoxEditSupplyConductorCSA.Text, True)

            ' The RCD values are passed as raw text with no numeric parsing, so empty or
            ' non-numeric entries reach x unchanged.
            Functions.SetXElementValue(x, "Report_rcdCurrent", Nothing, Me.ComboBoxEditMainSwitchRCDIdn.Text, True)
            Functions.SetXElementValue(x, "Report_rcdTimeDelay", Nothing, Me.MainSwitchRCDmS.Text, True)
            Functions.SetXElementValue(x, "Report_rcdOperatingTime", Nothing, Me.MainSwitchRCDmSat1xIDn.Text, True)

            Functions.SetXElementValue(x, "Report_earthingMaterial", Nothing, Me.ComboBoxEditBondingEarthingConductorMaterial.Text, True)
            Functions.SetXElementValue(x, "Report_earthingCsa", Nothing, Me.TextEditBondingEarthingCSA.Text, True)
            ' The continuity combo holds a tick or cross symbol, which
            ' Functions.TickOrXSymbolToBool turns into the boolean that is stored. The same
            ' conversion is used for each verified and bonding combo below.
            Functions.SetXElementValue(x, "Report_earthingConnectionVerified", Nothing, Functions.TickOrXSymbolToBool(Me.ComboBoxBondinigEarthContinuity.Text), True)
            Functions.SetXElementValue(x, "Report_mainMaterial", Nothing, Me.ComboBoxEditBondingConductorMaterial.Text, True)
            Functions.SetXElementValue(x, "Report_mainCsa", Nothing, Me.TextEditBondingCSA.Text, True)
            Functions.SetXElementValue(x, "Report_mainConnectionVerified", Nothing, Functions.TickOrXSymbolToBool(Me.ComboBoxBondingContinuity.Text), True)
            Functions.SetXElementValue(x, "Report_bondingWater", Nothing, Functions.TickOrXSymbolToBool(Me.ComboBoxWater.Text), True)
            Functions.SetXElementValue(x, "Report_bondingOil", Nothing, Functions.TickOrXSymbolToBool(Me.ComboBoxOil.Text), True)
            Functions.SetXElementValue(x, "Report_bondingSteel", Nothing, Functions.TickOrXSymbolToBool(Me.ComboBoxStractural.Text), True)
            Functions.SetXElementValue(x, "Report_bondingGas", Nothing, Functions.TickOrXSymbolToBool(Me.ComboBoxGas.Text), True)
            Functions.SetXElementValue(x, "Report_bondingLightning", Nothing, Functions.TickOrXSymbolToBool(Me.ComboBoxLightning.Text), True)
            ' Other bonding is free text, unlike the tick-or-cross bonding combos above it.
            Functions.SetXElementValue(x, "Report_bondingOther", Nothing, Me.TextEditOtherBonding.Text, True)
            ' Switch location is written last, so it is the first field lost if any earlier write
            ' throws.
            Functions.SetXElementValue(x, "Report_switchLocation", Nothing, Me.TextEditMainSwitchLocation.Text, True)
        Catch ex As Exception 'continue
        End Try

    End Sub

End Class
