' Supports one certificate page: it spell-checks the comments box, lets the user pick companies
' for the two design slots, construction and inspection, and moves the page's values to and from
' an XElement mobile record. Each company button opens CompaniesList in selection mode with role
' filters ticked. It then copies the chosen company row into that slot's name, address, postcode,
' telephone and registration boxes. FillMobileEOM and SetToMobileEOM read and write the same
' Report_ attribute names, so a record filled from the page can be loaded back into it. Each of
' the two first hands x to ExtraSupplySettings1.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraSpellChecker

Partial Public Class ElectricalInstalltionCertifiacatePage2_22
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Does nothing while UKForms.DisableSpellCheck is set. Otherwise it enables the spelling menu
    ''' on the editor and runs a full check only when the sender differs from checkedEditor.
    ''' Repeated changes in the same box therefore give one check rather than one per edit, until
    ''' another editor is recorded in checkedEditor.
    ''' </summary>
    Private Sub TextboxComments_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextboxComments.EditValueChanged
        If Not UKForms.DisableSpellCheck Then
            Dim control As DevExpress.XtraEditors.BaseEdit = CType(sender, DevExpress.XtraEditors.BaseEdit)

            If control IsNot Nothing Then
                If General.SpellChecker1.CanCheck(control) Then
                    ' The spelling menu is switched on for every change, before the checkedEditor
                    ' test, so it stays available even when the full check is skipped.
                    General.SpellChecker1.SetShowSpellCheckMenu(sender, True)
                    If Not checkedEditor Is sender Then
                        General.SpellChecker1.Check(control)
                        ' Recording the sender here is what stops the next change in this box from
                        ' checking again.
                        checkedEditor = sender
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the first design slot. When _cert.OneEngineer is set, the constructor and tester
    ''' filters are ticked as well as the designer filter. The other three buttons never tick that
    ''' extra pair.
    ''' </summary>
    Private Sub SimpleButtonDesign1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SimpleButtonDesign1.Click
        Dim dlg As New CompaniesList
        dlg.ActSelection = True
        dlg.CheckBoxFilterDesigners.Checked = True
        If _cert.OneEngineer Then
            dlg.CheckBoxFilterConstructors.Checked = True
            dlg.CheckBoxFilterTester.Checked = True
        End If
        ' The slot's boxes change only when the dialog returns OK and GetSelection gives a row.
        ' Cancelling, or confirming with no row, leaves the earlier text in place.
        If dlg.ShowDialog() = DialogResult.OK Then
            Dim row As DataSetUKForms.CompanyRow = dlg.GetSelection
            If row IsNot Nothing Then
                Design_1.Text = row.Description
                ' The address box gets Address1, a line break, then City and County joined by a
                ' space. Address1 "1 High St", City "Leeds" and County "West Yorkshire" give "1
                ' High St" on the first line and "Leeds West Yorkshire" on the second.
                Design_1_Address.Text = row.Address1 & vbCrLf & row.City & " " & row.County
                Design_1_PostCode.Text = row.PostCode
                Design_1_Tel.Text = row.Tel
                Design_1_Reg.Text = row.RegNo
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here on
        ' every path, OK or not.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow for the second design slot, filtered to designers only and with no OneEngineer
    ''' branch.
    ''' </summary>
    Private Sub SimpleButtonDesign2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SimpleButtonDesign2.Click
        Dim dlg As New CompaniesList
        dlg.ActSelection = True
        dlg.CheckBoxFilterDesigners.Checked = True
        If dlg.ShowDialog() = DialogResult.OK Then
            Dim row As DataSetUKForms.CompanyRow = dlg.GetSelection
            If row IsNot Nothing Then
                Design_2.Text = row.Description
                Design_2_Address.Text = row.Address1 & vbCrLf & row.City & " " & row.County
                Design_2_PostCode.Text = row.PostCode
                Design_2_Tel.Text = row.Tel
                Design_2_Reg.Text = row.RegNo
            End If
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow for the construction slot, filtered to constructors.
    ''' </summary>
    Private Sub SimpleButtonConstruction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SimpleButtonConstruction.Click
        Dim dlg As New CompaniesList
        dlg.ActSelection = True
        dlg.CheckBoxFilterConstructors.Checked = True
        If dlg.ShowDialog() = DialogResult.OK Then
            Dim row As DataSetUKForms.CompanyRow = dlg.GetSelection
            If row IsNot Nothing Then
                Construction.Text = row.Description
                Construction_address.Text = row.Address1 & vbCrLf & row.City & " " & row.County
                Construction_postcode.Text = row.PostCode
                Construction_tel.Text = row.Tel
                Construction_reg.Text = row.RegNo
            End If
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow for the inspection and testing slot, filtered to testers.
    ''' </summary>
    Private Sub SimpleButtonInspectionTesting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SimpleButtonInspectionTesting.Click
        Dim dlg As New CompaniesList
        dlg.ActSelection = True
        dlg.CheckBoxFilterTester.Checked = True
        If dlg.ShowDialog() = DialogResult.OK Then
            Dim row As DataSetUKForms.CompanyRow = dlg.GetSelection
            If row IsNot Nothing Then
                Inspection.Text = row.Description
                Inspection_address.Text = row.Address1 & vbCrLf & row.City & " " & row.County
                Inspection_postcode.Text = row.PostCode
                Inspection_tel.Text = row.Tel
                Inspection_reg.Text = row.RegNo
            End If
        End If
        dlg.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the page from a mobile record. One outer Try covers the whole body. Attributes read
    ''' through .Value throw if missing, because Attribute returns Nothing, and CBool throws on text
    ''' it cannot convert. Either failure ends the load at that point: controls already set keep
    ''' their new values, later ones keep their old ones, and the message is shown.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            ExtraSupplySettings1.FillMobileEOM(x)

            ' If both flags are true, the distributor option wins. If both are false, neither
            ' radio button is set and the earlier choice stays.
            If CBool(x.Attribute("Report_earthingDistributor").Value) Then
                RadioButtonMeansOfEarthingDistributor.Checked = True
            ElseIf CBool(x.Attribute("Report_earthingElectrode").Value) Then
                RadioButtonMeansOfEarthingElectrode.Checked = True
            End If
            ComboBoxEditElectrodeType.Text = x.Attribute("Report_electrodeType").Value
            TextEditElectrodeLocation.Text = x.Attribute("Report_electrodeLocation").Value
            TextEditElectrodeResistance.Text = x.Attribute("Report_electrodeResistance").Value
            ComboBoxEditElectrodeMethidMeasurement.Text = x.Attribute("Report_electrodeMethod").Value
            TextEditMaxDemand.Text = x.Attribute("Report_maximumDemand").Value
            ' This inner Try swallows any failure, such as a missing attribute, so the rest of the
            ' load continues and both radio buttons keep their state. The test ignores case, so
            ' "True" and "TRUE" select kVA and any other value selects amperes.
            Try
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
            ' The stored boolean is shown as a symbol through BoolToTickOrXSymbol. SetToMobileEOM
            ' turns the combo text back into a boolean with TickOrXSymbolToBool.
            ComboBoxBondinigEarthContinuity.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_earthingConnectionVerified").Value))

            ComboBoxEditBondingConductorMaterial.Text = x.Attribute("Report_mainMaterial").Value
            TextEditBondingCSA.Text = x.Attribute("Report_mainCsa").Value
            ComboBoxBondingContinuity.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_mainConnectionVerified").Value))

            ' The five bonding combos are filled through BoolToTickOrNA rather than the tick-or-X
            ' conversion used for the continuity combos above.
            ComboBoxWater.Text = ElectricalOMCommon.Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingWater").Value))
            ComboBoxOil.Text = ElectricalOMCommon.Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingOil").Value))
            ComboBoxStractural.Text = ElectricalOMCommon.Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingSteel").Value))
            ComboBoxGas.Text = ElectricalOMCommon.Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingGas").Value))
            ComboBoxLightning.Text = ElectricalOMCommon.Functions.BoolToTickOrNA(CBool(x.Attribute("Report_bondingLightning").Value))

            TextEditOtherBonding.Text = x.Attribute("Report_bondingOther").Value

            TextboxComments.Text = x.Attribute("Report_installationComments").Value

            TextEditMainSwitchLocation.Text = x.Attribute("Report_switchLocation").Value

            'parts
            Design_1.Text = CStr(x.Attribute("Report_designTradingTitle"))
            ' The company fields use CStr on the XAttribute instead of .Value. The explicit
            ' XAttribute-to-String conversion gives Nothing for a missing attribute, so an absent
            ' company value clears its box instead of throwing and stopping the load.
            Design_1_Address.Text = CStr(x.Attribute("Report_designAddress"))
            Design_1_PostCode.Text = CStr(x.Attribute("Report_designPostcode"))
            Design_1_Reg.Text = CStr(x.Attribute("Report_designRegNumber"))
            Design_1_Tel.Text = CStr(x.Attribute("Report_designTelephoneNumber"))
            Design_2.Text = CStr(x.Attribute("Report_designTradingTitle2"))
            Design_2_Address.Text = CStr(x.Attribute("Report_designAddress2"))
            Design_2_PostCode.Text = CStr(x.Attribute("Report_designPostcode2"))
            Design_2_Reg.Text = CStr(x.Attribute("Report_designRegNumber2"))
            Design_2_Tel.Text = CStr(x.Attribute("Report_designTelephoneNumber2"))
            Construction.Text = CStr(x.Attribute("Report_constructionTradingTitle"))
            Construction_address.Text = CStr(x.Attribute("Report_constructionAddress"))
            Construction_postcode.Text = CStr(x.Attribute("Report_constructionPostcode"))
            Construction_reg.Text = CStr(x.Attribute("Report_constructionRegNumber"))
            Construction_tel.Text = CStr(x.Attribute("Report_constructionTelephoneNumber"))
            Inspection.Text = CStr(x.Attribute("Report_inspectionTradingTitle"))
            Inspection_address.Text = CStr(x.Attribute("Report_inspectionAddress"))
            Inspection_postcode.Text = CStr(x.Attribute("Report_inspectionPostcode"))
            Inspection_reg.Text = CStr(x.Attribute("Report_inspectionRegNumber"))
            Inspection_tel.Text = CStr(x.Attribute("Report_inspectionTelephoneNumber"))
        Catch ex As Exception
            ' Any exception that is not caught by the inner Try ends up here. The page stays
            ' partly loaded, as described above.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes this page back into the mobile record. The attribute names must match those read in
    ''' FillMobileEOM, or the values will not round-trip. Any exception is shown in a message
    ''' box. Attributes after the failing call keep their old content in x.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        Try
            ' Written in the same order as FillMobileEOM reads, starting with the extra supply
            ' settings.
            ExtraSupplySettings1.SetToMobileEOM(x)

            ' Each means-of-earthing flag is written from its own radio button. Reading favours
            ' the distributor flag when both are set.
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_earthingDistributor", Nothing, RadioButtonMeansOfEarthingDistributor.Checked, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_earthingElectrode", Nothing, RadioButtonMeansOfEarthingElectrode.Checked, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_electrodeType", Nothing, ComboBoxEditElectrodeType.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_electrodeLocation", Nothing, TextEditElectrodeLocation.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_electrodeResistance", Nothing, TextEditElectrodeResistance.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_electrodeMethod", Nothing, ComboBoxEditElectrodeMethidMeasurement.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_maximumDemand", Nothing, TextEditMaxDemand.Text, True)
            ' Both demand-unit flags are written as complements: kVA checked gives Kva True and
            ' Amps False. FillMobileEOM reads only the Kva attribute back.
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_maximumDemandKva", Nothing, RadioButtonMaxDemandInKVA.Checked, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_maximumDemandAmps", Nothing, Not RadioButtonMaxDemandInKVA.Checked, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_protectiveMeasures", Nothing, ComboBoxEditProterctiveMeasurementsForShock.Text, True)

            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchType", Nothing, ComboBoxEditMainSwitchBSEN.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchPoles", Nothing, ComboBoxEditMainSwitchPoles.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchCurrentRating", Nothing, TextEditMainSwitchRating.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchFuseRating", Nothing, TextEditMainSwitchSetting.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchVoltageRating", Nothing, TextEditMainSwitchVoltage.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchMaterial", Nothing, ComboBoxEditSupplyConductorMaterial.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchCsa", Nothing, ComboBoxEditSupplyConductorCSA.Text, True)

            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_rcdCurrent", Nothing, ComboBoxEditMainSwitchRCDIdn.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_rcdTimeDelay", Nothing, MainSwitchRCDmS.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_rcdOperatingTime", Nothing, MainSwitchRCDmSat1xIDn.Text, True)

            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_earthingMaterial", Nothing, ComboBoxEditBondingEarthingConductorMaterial.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_earthingCsa", Nothing, TextEditBondingEarthingCSA.Text, True)
            ' TickOrXSymbolToBool turns the combo's symbol text back into the flag that
            ' FillMobileEOM displayed with BoolToTickOrXSymbol.
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_earthingConnectionVerified", Nothing, ElectricalOMCommon.Functions.TickOrXSymbolToBool(ComboBoxBondinigEarthContinuity.Text), True)

            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_mainMaterial", Nothing, ComboBoxEditBondingConductorMaterial.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_mainCsa", Nothing, TextEditBondingCSA.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_mainConnectionVerified", Nothing, ElectricalOMCommon.Functions.TickOrXSymbolToBool(ComboBoxBondingContinuity.Text), True)

            ' The bonding flags are all written through TickOrXSymbolToBool from the combo text.
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_bondingWater", Nothing, ElectricalOMCommon.Functions.TickOrXSymbolToBool(ComboBoxWater.Text), True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_bondingOil", Nothing, ElectricalOMCommon.Functions.TickOrXSymbolToBool(ComboBoxOil.Text), True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_bondingSteel", Nothing, ElectricalOMCommon.Functions.TickOrXSymbolToBool(ComboBoxStractural.Text), True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_bondingGas", Nothing, ElectricalOMCommon.Functions.TickOrXSymbolToBool(ComboBoxGas.Text), True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_bondingLightning", Nothing, ElectricalOMCommon.Functions.TickOrXSymbolToBool(ComboBoxLightning.Text), True)

            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_bondingOther", Nothing, TextEditOtherBonding.Text, True)

            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_installationComments", Nothing, TextboxComments.Text, True)

            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_switchLocation", Nothing, TextEditMainSwitchLocation.Text, True)
            'parts
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designTradingTitle", Nothing, Design_1.Text, True)
            ' The company block writes whatever is in the boxes, whether typed or filled by the
            ' four buttons above. Its names pair with the ones read through CStr at the end of
            ' FillMobileEOM.
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designAddress", Nothing, Design_1_Address.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designPostcode", Nothing, Design_1_PostCode.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designRegNumber", Nothing, Design_1_Reg.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designTelephoneNumber", Nothing, Design_1_Tel.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designTradingTitle2", Nothing, Design_2.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designAddress2", Nothing, Design_2_Address.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designPostcode2", Nothing, Design_2_PostCode.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designRegNumber2", Nothing, Design_2_Reg.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_designTelephoneNumber2", Nothing, Design_2_Tel.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_constructionTradingTitle", Nothing, Construction.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_constructionAddress", Nothing, Construction_address.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_constructionPostcode", Nothing, Construction_postcode.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_constructionRegNumber", Nothing, Construction_reg.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_constructionTelephoneNumber", Nothing, Construction_tel.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_inspectionTradingTitle", Nothing, Inspection.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_inspectionAddress", Nothing, Inspection_address.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_inspectionPostcode", Nothing, Inspection_postcode.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_inspectionRegNumber", Nothing, Inspection_reg.Text, True)
            ElectricalOMCommon.Functions.SetXElementValue(x, "Report_inspectionTelephoneNumber", Nothing, Inspection_tel.Text, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
