' Copies the fields of an electrical inspection report between the attributes of one XElement and
' this page's controls, in both directions. FillMobileEOM reads attributes into the controls and
' SetToMobileEOM writes the controls back under the same attribute names, so a filled page can
' round-trip. Both methods hand the middle block of fields to ExtraSupplySettings1 at the same
' point, between the contractor details and the means of earthing. Boolean attributes are shown as
' symbol text in combo boxes through BoolToTickOrXSymbol and BoolToTickOrNA and turned back with
' TickOrXSymbolToBool. Any exception ends the transfer part-way, leaving earlier fields changed.
Imports ElectricalOMCommon.Functions

Partial Public Class EICR_Page3
    Inherits System.Windows.Forms.UserControl

    Public Sub FillMobileEOM(x As XElement)
        Try
            ' Attribute returns Nothing for a missing name, so reading Value throws here or on any
            ' later unguarded line. The outer Catch then reports it, and every control after that
            ' point keeps its old text.
            I_NextInspection.Text = x.Attribute("Report_inspectionInterval").Value

            ' OrElse short-circuits, so the question is asked only when a trading title is already
            ' present. An empty title is overwritten without asking, and answering No keeps all
            ' five existing contractor fields.
            If J_TradingTitle.Text Is Nothing OrElse J_TradingTitle.Text.Length = 0 OrElse MessageBox.Show("Fill contractor's details from MobileEOM ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                J_TradingTitle.Text = x.Attribute("Report_contractorTitle").Value
                J_Address.Text = x.Attribute("Report_contractorAddress").Value
                J_PostCode.Text = x.Attribute("Report_contractorPostCode").Value
                J_Reg.Text = x.Attribute("Report_contractorRegNumber").Value
                J_Tel.Text = x.Attribute("Report_contractorTelephoneNumber").Value
            End If

            ' Called at the same position as the matching call in SetToMobileEOM, after the
            ' contractor block and before earthing.
            ExtraSupplySettings1.FillMobileEOM(x)

            ' The attribute text is converted implicitly to Boolean, so "True" or "true" counts as
            ' set and text that cannot convert throws into the outer Catch. If neither attribute
            ' is true, neither radio button is changed and the earlier choice stays. Distributor
            ' is tested first and wins when both are true.
            If x.Attribute("Report_earthingDistributor").Value Then
                RadioButtonMeansOfEarthingDistributor.Checked = True
            ElseIf x.Attribute("Report_earthingElectrode").Value Then
                RadioButtonMeansOfEarthingElectrode.Checked = True
            End If

            ComboBoxEditElectrodeType.Text = x.Attribute("Report_electrodeType").Value
            TextEditElectrodeLocation.Text = x.Attribute("Report_electrodeLocation").Value
            TextEditElectrodeResistance.Text = x.Attribute("Report_electrodeResistance").Value
            ComboBoxEditElectrodeMethidMeasurement.Text = x.Attribute("Report_electrodeMethod").Value

            TextEditMaxDemand.Text = x.Attribute("Report_maximumDemand").Value

            Try
                ' Lowercasing makes "True" and "true" both select kVA. Any other text, such as
                ' "False" or "", selects amperes.
                If x.Attribute("Report_maximumDemandKva").Value.ToLower = "true" Then
                    RadioButtonMaxDemandInKVA.Checked = True
                Else
                    RadioButtonMaxDemandInAmperes.Checked = True
                End If

            Catch ex As Exception

            End Try

            ComboBoxEditProterctiveMeasurementsForShock.Text = x.Attribute("Report_protectiveMeasures").Value

            ComboBoxEditMainSwitchBSEN.Text = x.Attribute("Report_switchType").Value
            ComboBoxEditMainSwitchPoles.Text = x.Attribute("Report_switchPoles").Value

            TextEditMainSwitchRating.Text = x.Attribute("Report_switchCurrentRating").Value
            TextEditMainSwitchSetting.Text = x.Attribute("Report_switchFuseRating").Value
            TextEditMainSwitchVoltage.Text = x.Attribute("Report_switchVoltageRating").Value

            ComboBoxEditSupplyConductorMaterial.Text = x.Attribute("Report_switchMaterial").Value
            ComboBoxEditSupplyConductorCSA.Text = x.Attribute("Report_switchCsa").Value

            ComboBoxEditMainSwitchRCDIdn.Text = x.Attribute("Report_rcdCurrent").Value

            MainSwitchRCDmS.Text = x.Attribute("Report_rcdTimeDelay").Value
            MainSwitchRCDmSat1xIDn.Text = x.Attribute("Report_rcdOperatingTime").Value

            ComboBoxEditBondingEarthingConductorMaterial.Text = x.Attribute("Report_earthingMaterial").Value
            TextEditBondingEarthingCSA.Text = x.Attribute("Report_earthingCsa").Value

            ' The earthing and main bonding continuity boxes receive tick-or-X text. The five
            ' extraneous bonding boxes below receive tick-or-N/A text.
            ComboBoxBondinigEarthContinuity.Text = BoolToTickOrXSymbol(x.Attribute("Report_earthingConnectionVerified").Value)

            ComboBoxEditBondingConductorMaterial.Text = x.Attribute("Report_mainMaterial").Value
            TextEditBondingCSA.Text = x.Attribute("Report_mainCsa").Value

            ComboBoxBondingContinuity.Text = BoolToTickOrXSymbol(x.Attribute("Report_mainConnectionVerified").Value)

            ComboBoxWater.Text = BoolToTickOrNA(x.Attribute("Report_bondingWater").Value)
            ComboBoxOil.Text = BoolToTickOrNA(x.Attribute("Report_bondingOil").Value)
            ComboBoxStractural.Text = BoolToTickOrNA(x.Attribute("Report_bondingSteel").Value)
            ComboBoxGas.Text = BoolToTickOrNA(x.Attribute("Report_bondingGas").Value)
            ComboBoxLightning.Text = BoolToTickOrNA(x.Attribute("Report_bondingLightning").Value)

            TextEditOtherBonding.Text = x.Attribute("Report_bondingOther").Value

            ' This is the one attribute checked for presence. An element without it loads fully
            ' and leaves the switch location text unchanged.
            If x.Attribute("Report_switchLocation") IsNot Nothing Then
                TextEditMainSwitchLocation.Text = x.Attribute("Report_switchLocation").Value
            End If


        Catch ex As Exception
            ' Fields assigned before the failure stay assigned, so the page can be left partly
            ' filled.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field back into the same element, including contractor details whether or not
    ''' they were filled from the export. Any exception stops the remaining writes and shows the error, and
    ''' attributes already set stay in x.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        Try
            ' Attribute names match the ones FillMobileEOM reads, which lets a save followed by a
            ' fill restore the same values.
            SetXElementValue(x, "Report_inspectionInterval", Nothing, I_NextInspection.Text, True)

            SetXElementValue(x, "Report_contractorTitle", Nothing, J_TradingTitle.Text, True)
            SetXElementValue(x, "Report_contractorAddress", Nothing, J_Address.Text, True)
            SetXElementValue(x, "Report_contractorPostCode", Nothing, J_PostCode.Text, True)
            SetXElementValue(x, "Report_contractorRegNumber", Nothing, J_Reg.Text, True)
            SetXElementValue(x, "Report_contractorTelephoneNumber", Nothing, J_Tel.Text, True)

            ' Kept at the same point in the order as ExtraSupplySettings1.FillMobileEOM in the
            ' fill method.
            ExtraSupplySettings1.SetToMobileEOM(x)

            ' Each radio button is stored as its own flag, so both are false when neither is
            ' checked. Reloading that state changes neither button.
            SetXElementValue(x, "Report_earthingDistributor", Nothing, RadioButtonMeansOfEarthingDistributor.Checked, True)
            SetXElementValue(x, "Report_earthingElectrode", Nothing, RadioButtonMeansOfEarthingElectrode.Checked, True)

            SetXElementValue(x, "Report_electrodeType", Nothing, ComboBoxEditElectrodeType.Text, True)
            SetXElementValue(x, "Report_electrodeLocation", Nothing, TextEditElectrodeLocation.Text, True)
            SetXElementValue(x, "Report_electrodeResistance", Nothing, TextEditElectrodeResistance.Text, True)
            SetXElementValue(x, "Report_electrodeMethod", Nothing, ComboBoxEditElectrodeMethidMeasurement.Text, True)

            SetXElementValue(x, "Report_maximumDemand", Nothing, TextEditMaxDemand.Text, True)
            ' Only the kVA flag is stored. On reload, anything other than "true" selects amperes,
            ' and the fill method compares in lower case, so the stored casing of this Boolean
            ' does not matter.
            SetXElementValue(x, "Report_maximumDemandKva", Nothing, RadioButtonMaxDemandInKVA.Checked, True)

            SetXElementValue(x, "Report_protectiveMeasures", Nothing, ComboBoxEditProterctiveMeasurementsForShock.Text, True)

            SetXElementValue(x, "Report_switchType", Nothing, ComboBoxEditMainSwitchBSEN.Text, True)
            SetXElementValue(x, "Report_switchPoles", Nothing, ComboBoxEditMainSwitchPoles.Text, True)

            SetXElementValue(x, "Report_switchCurrentRating", Nothing, TextEditMainSwitchRating.Text, True)
            SetXElementValue(x, "Report_switchFuseRating", Nothing, TextEditMainSwitchSetting.Text, True)
            SetXElementValue(x, "Report_switchVoltageRating", Nothing, TextEditMainSwitchVoltage.Text, True)

            SetXElementValue(x, "Report_switchMaterial", Nothing, ComboBoxEditSupplyConductorMaterial.Text, True)
            SetXElementValue(x, "Report_switchCsa", Nothing, ComboBoxEditSupplyConductorCSA.Text, True)

            SetXElementValue(x, "Report_rcdCurrent", Nothing, ComboBoxEditMainSwitchRCDIdn.Text, True)

            SetXElementValue(x, "Report_rcdTimeDelay", Nothing, MainSwitchRCDmS.Text, True)
            SetXElementValue(x, "Report_rcdOperatingTime", Nothing, MainSwitchRCDmSat1xIDn.Text, True)

            SetXElementValue(x, "Report_earthingMaterial", Nothing, ComboBoxEditBondingEarthingConductorMaterial.Text, True)
            SetXElementValue(x, "Report_earthingCsa", Nothing, TextEditBondingEarthingCSA.Text, True)

            ' Turns the symbol text shown in the combo box back into a Boolean before storing it.
            SetXElementValue(x, "Report_earthingConnectionVerified", Nothing, TickOrXSymbolToBool(ComboBoxBondinigEarthContinuity.Text), True)

            SetXElementValue(x, "Report_mainMaterial", Nothing, ComboBoxEditBondingConductorMaterial.Text, True)
            SetXElementValue(x, "Report_mainCsa", Nothing, TextEditBondingCSA.Text, True)

            SetXElementValue(x, "Report_mainConnectionVerified", Nothing, TickOrXSymbolToBool(ComboBoxBondingContinuity.Text), True)

            ' The bonding boxes are read back through TickOrXSymbolToBool, the same helper used
            ' for the two continuity boxes.
            SetXElementValue(x, "Report_bondingWater", Nothing, TickOrXSymbolToBool(ComboBoxWater.Text), True)
            SetXElementValue(x, "Report_bondingOil", Nothing, TickOrXSymbolToBool(ComboBoxOil.Text), True)
            SetXElementValue(x, "Report_bondingSteel", Nothing, TickOrXSymbolToBool(ComboBoxStractural.Text), True)
            SetXElementValue(x, "Report_bondingGas", Nothing, TickOrXSymbolToBool(ComboBoxGas.Text), True)
            SetXElementValue(x, "Report_bondingLightning", Nothing, TickOrXSymbolToBool(ComboBoxLightning.Text), True)

            SetXElementValue(x, "Report_bondingOther", Nothing, TextEditOtherBonding.Text, True)


            ' Written every time, even though FillMobileEOM treats this attribute as optional, so
            ' a saved element always carries it.
            SetXElementValue(x, "Report_switchLocation", Nothing, TextEditMainSwitchLocation.Text, True)


        Catch ex As Exception
            ' Writes done before the failure stay in x. Later attributes keep whatever values x
            ' held before.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
