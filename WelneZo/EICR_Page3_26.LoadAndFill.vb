' Moves one page of an electrical installation condition report between the certificate object and
' this control's editors. LoadData copies certificate values into the editors and registers each
' editor with a readable label in the certificate form's shared control dictionary, and
' FillCertificate copies the editor values back. Contractor details can also come from a company
' picker or from MobileEOM XML. In every path the supply settings are handed to the
' ExtraSupplySettings1 child control, which receives the same certificate, form or XML element.
Imports ElectricalOMCommon

Partial Public Class EICR_Page3_26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills the protective device type and kA from the chosen BS(EN) entry and then normalises the
    ''' entry's text, all looked up at the same SelectedIndex in Data's bsen_type, bsen_kA and
    ''' bsens_value (for example, index 2 takes element 2 of each). _underBsEnSet is a re-entrancy
    ''' guard: writing to the child editors can raise this event again, and a nested call must
    ''' return without doing anything.
    ''' </summary>
    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs)
        If (_underBsEnSet = False) Then

            _underBsEnSet = True
            ' set also kA and type
            ExtraSupplySettings1.TextEditSupplyPDType.Text = Data.bsen_type(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex())
            ExtraSupplySettings1.TextEditSupplyPDkA.Text = Data.bsen_kA(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex())
            ' The text is replaced last, after the index has been read for type and kA, because
            ' changing the text may move the selection; the guard keeps the change raised here
            ' from re-entering.
            ExtraSupplySettings1.TextEditSupplyBSEN.Text = Data.bsens_value(ExtraSupplySettings1.TextEditSupplyBSEN.SelectedIndex())
            _underBsEnSet = False

        End If
    End Sub

    ''' <summary>
    ''' Stores the certificate form in the cert_form field and, for each mapped field, sets the
    ''' editor from the certificate and adds the editor with its label to the form's dictionary.
    ''' Dictionary.Add throws if a control is already a key, so each editor can be registered only
    ''' once per dictionary.
    ''' </summary>
    Public Sub LoadData(c As ElectricalInstallationConditionReport, _cert_form As CertificateForm)

        cert_form = _cert_form

        ' Holds a reference to the form's own dictionary, not a copy, so every Add below is seen
        ' by the form.
        Dim dic As Dictionary(Of Control, String) = cert_form.DicControlDesc

        TextEditNextInspectionWhen.Text = c.P3_I_NextInspection
        dic.Add(TextEditNextInspectionWhen, "Next inspection")
        I_NextInspectionReason.Text = c.P3_I_NextInspectionReason
        dic.Add(I_NextInspectionReason, "Next inspection reason")

        J_Address.Text = c.P3_J_Address
        dic.Add(J_Address, "Address")
        J_PostCode.Text = c.P3_J_PostCode
        dic.Add(J_PostCode, "Post Code")
        J_TradingTitle.Text = c.P3_J_TradingTitle
        dic.Add(J_TradingTitle, "Trading Title")
        J_Reg.Text = c.P3_J_Reg
        dic.Add(J_Reg, "Reg. no.")
        J_Tel.Text = c.P3_J_Tel
        dic.Add(J_Tel, "Tel")

        ' The supply settings are loaded by the child control, which receives the same form and so
        ' can register its own editors in the same dictionary.
        ExtraSupplySettings1.LoadData(c.SupplySettings, cert_form)

        ' 2870
        If (c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility) Then
            ' Only these two means-of-earthing values select a radio button; any other value
            ' leaves both buttons as they were. The radio buttons are not added to the dictionary.
            RadioButtonMeansOfEarthingDistributor.Checked = True
        ElseIf (c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode) Then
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

        TextEditMaxDemand.Text = c.P2_Particulars_MaxDemandLoad
        dic.Add(TextEditMaxDemand, "Max. DemandLoad")

        ' False only unchecks the amperes button and does not check the kVA button here;
        ' FillCertificate reads only the amperes button, so False stands for kVA.
        RadioButtonMaxDemandInAmperes.Checked = c.P2_Particulars_MaxDemandLoad_A

        ComboBoxEditProterctiveMeasurementsForShock.Text = c.P2_Particulars_ProtectiveMeasuresAgainstElectricShock
        dic.Add(ComboBoxEditProterctiveMeasurementsForShock, "Protective Measures Against Electric Shock")

        ComboBoxEditMainSwitchBSEN.Text = c.P2_Particulars_MainBSEN
        dic.Add(ComboBoxEditMainSwitchBSEN, "Main device BS(EN)")

        ComboBoxEditMainSwitchPoles.Text = c.P2_Particulars_MainPoles
        dic.Add(ComboBoxEditMainSwitchPoles, "Main device poles")

        TextEditMainSwitchRating.Text = c.P2_Particulars_MainCurrentRating
        dic.Add(TextEditMainSwitchRating, "Main device rating")

        ' The "setting" editor holds the fuse/device rating property; FillCertificate uses the
        ' same pairing, and the MobileEOM import fills it from switchFuseRating.
        TextEditMainSwitchSetting.Text = c.P2_Particulars_MainFuseDeviceRating
        dic.Add(TextEditMainSwitchSetting, "Main switch rating")


        TextEditMainSwitchVoltage.Text = c.P2_Particulars_MainFuseDeviceVoltageRating
        dic.Add(TextEditMainSwitchVoltage, "Main switch voltage")


        ComboBoxEditSupplyConductorMaterial.Text = c.P2_Particulars_SupplyCondtuctorsMaterial
        dic.Add(ComboBoxEditSupplyConductorMaterial, "Supply condtuctors material")

        ComboBoxEditSupplyConductorCSA.Text = c.P2_Particulars_SupplyCondtuctorsCSA
        dic.Add(ComboBoxEditSupplyConductorCSA, "Supply condtuctors csa")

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

        TextEditMainSwitchLocation.Text = c.P2_MainSwitchLocation
        dic.Add(TextEditMainSwitchLocation, "Main Switch Location")
    End Sub

    ''' <summary>
    ''' Reverses LoadData: copies each editor's current text or state back onto the certificate,
    ''' then lets the child control write the supply settings. The dictionary is not touched here.
    ''' </summary>
    Public Sub FillCertificate(c As ElectricalInstallationConditionReport)

        c.P3_I_NextInspection = TextEditNextInspectionWhen.Text
        c.P3_I_NextInspectionReason = I_NextInspectionReason.Text
        c.P3_J_Address = J_Address.Text
        c.P3_J_PostCode = J_PostCode.Text
        c.P3_J_TradingTitle = J_TradingTitle.Text
        c.P3_J_Reg = J_Reg.Text
        c.P3_J_Tel = J_Tel.Text

        ExtraSupplySettings1.Fill(c.SupplySettings)

        ' 2870
        If (RadioButtonMeansOfEarthingDistributor.Checked) Then
            ' If neither radio button is checked, the certificate keeps the means of earthing it
            ' already had.
            c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.DistributorsFacility
        ElseIf (RadioButtonMeansOfEarthingElectrode.Checked) Then
            c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode
        End If

        c.P2_EarthElectrodeType = ComboBoxEditElectrodeType.Text

        c.P2_EarthElectrodeResistance = TextEditElectrodeResistance.Text

        c.P2_EarthElectrodeLocation = TextEditElectrodeLocation.Text

        c.P2_EarthElectrodeMeathodOfMeasurement = ComboBoxEditElectrodeMethidMeasurement.Text

        c.P2_Particulars_MaxDemandLoad = TextEditMaxDemand.Text
        ' Only the amperes flag is stored; a checked kVA button is recorded as False.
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
        c.P2_Particulars_RCD_Main_kA = TextEditRCDkA.Text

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
    ''' Opens the company list in selection mode with the constructors filter on, then copies the
    ''' chosen company into the contractor fields. Cancelling the dialog, or confirming with no row
    ''' selected, leaves the fields unchanged.
    ''' </summary>
    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click

        Dim frm As New CompaniesList()
        frm.ActSelection = True
        frm.CheckBoxFilterConstructors.Checked = True

        If (frm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
            Exit Sub
        End If

        Dim rowToFill As DataSetUKForms.CompanyRow = frm.GetSelection()
        If (rowToFill Is Nothing) Then
            Exit Sub
        End If

        J_TradingTitle.Text = rowToFill.Description

        ' The address text is built from the company row by UKForms.GetAddress rather than taken
        ' from a single column.
        J_Address.Text = UKForms.GetAddress(rowToFill)

        J_Reg.Text = rowToFill.RegNo
        J_Tel.Text = rowToFill.Tel
        J_PostCode.Text = rowToFill.PostCode
    End Sub

    ''' <summary>
    ''' Fills this page from a MobileEOM report element, reading one attribute per editor.
    ''' XElement.Attribute returns Nothing for a missing attribute, so reading .Value on it throws.
    ''' The outer Try then stops the import at that point, and editors assigned before the failure
    ''' keep their new values.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)

        Try

            TextEditNextInspectionWhen.Text = x.Attribute("Report_inspectionInterval").Value

            ' OrElse short-circuits, so the question is asked only when a trading title already
            ' exists. An empty title is overwritten without asking, and answering No keeps all
            ' five contractor fields.
            If (J_TradingTitle.Text Is Nothing OrElse J_TradingTitle.Text.Length = 0 OrElse
                MessageBox.Show("Fill contractor's details from MobileEOM ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then

                J_TradingTitle.Text = x.Attribute("Report_contractorTitle").Value
                J_Address.Text = x.Attribute("Report_contractorAddress").Value
                J_PostCode.Text = x.Attribute("Report_contractorPostCode").Value
                J_Reg.Text = x.Attribute("Report_contractorRegNumber").Value
                J_Tel.Text = x.Attribute("Report_contractorTelephoneNumber").Value

            End If

            ExtraSupplySettings1.FillMobileEOM(x)

            ' The attribute text is converted to Boolean by Visual Basic's implicit conversion.
            ' Text that cannot be converted throws and ends the import through the outer handler.
            ' If both values are false, neither radio button changes.
            If (x.Attribute("Report_earthingDistributor").Value) Then
                RadioButtonMeansOfEarthingDistributor.Checked = True
            ElseIf (x.Attribute("Report_earthingElectrode").Value) Then
                RadioButtonMeansOfEarthingElectrode.Checked = True
            End If

            ComboBoxEditElectrodeType.Text = x.Attribute("Report_electrodeType").Value
            TextEditElectrodeLocation.Text = x.Attribute("Report_electrodeLocation").Value

            TextEditElectrodeResistance.Text = x.Attribute("Report_electrodeResistance").Value

            ComboBoxEditElectrodeMethidMeasurement.Text = x.Attribute("Report_electrodeMethod").Value

            TextEditMaxDemand.Text = x.Attribute("Report_maximumDemand").Value

            ' The inner Try keeps a missing kVA attribute from ending the import; in that case
            ' neither button is changed. For example, "TRUE" lowers to "true" and selects kVA,
            ' while "yes" selects amperes.
            Try
                If (x.Attribute("Report_maximumDemandKva").Value.ToLower() = "true") Then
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
            ' Unlike LoadData, the import sets neither the RCD type nor the RCD kA editor, so
            ' those keep their current text.
            ComboBoxEditMainSwitchRCDIdn.Text = x.Attribute("Report_rcdCurrent").Value
            MainSwitchRCDmS.Text = x.Attribute("Report_rcdTimeDelay").Value
            MainSwitchRCDmSat1xIDn.Text = x.Attribute("Report_rcdOperatingTime").Value
            ComboBoxEditBondingEarthingConductorMaterial.Text = x.Attribute("Report_earthingMaterial").Value
            TextEditBondingEarthingCSA.Text = x.Attribute("Report_earthingCsa").Value

            ' The verified flag is converted with CBool and turned into display text by a
            ' Functions helper. The bonding items below use a different helper, BoolToTickOrNA.
            ComboBoxBondinigEarthContinuity.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_earthingConnectionVerified").Value))
            ComboBoxEditBondingConductorMaterial.Text = x.Attribute("Report_mainMaterial").Value
            TextEditBondingCSA.Text = x.Attribute("Report_mainCsa").Value
            ComboBoxBondingContinuity.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_mainConnectionVerified").Value))
            ComboBoxWater.Text = Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingWater").Value))
            ComboBoxOil.Text = Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingOil").Value))
            ComboBoxStractural.Text = Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingSteel").Value))
            ComboBoxGas.Text = Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingGas").Value))
            ComboBoxLightning.Text = Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingLightning").Value))
            TextEditOtherBonding.Text = x.Attribute("Report_bondingOther").Value

            ' This is the only attribute checked for presence, so a report without a switch
            ' location still imports and keeps the existing location text.
            If (x.Attribute("Report_switchLocation") IsNot Nothing) Then
                TextEditMainSwitchLocation.Text = x.Attribute("Report_switchLocation").Value
            End If

        Catch ex As Exception
            ' Shows the exception message. Fields set before the failure are not rolled back.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
