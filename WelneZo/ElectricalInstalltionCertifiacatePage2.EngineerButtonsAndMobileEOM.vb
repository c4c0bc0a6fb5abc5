' Lets the user pick the second designer, the constructor and the inspector/tester from a filtered
' company list. It also moves the certificate's supply, earthing, bonding, main switch and company
' fields between this control and a mobile-report XElement. FillMobileEOM reads Report_*
' attributes into the controls, and SetToMobileEOM writes the same controls back under the same
' attribute names, so an attribute name must be changed in both places. Both hand the element to
' ExtraSupplySettings1 first and then process their own fields. Neither rethrows: an error shows a
' message box and skips the remaining fields, leaving a partly filled form or element.
Imports ElectricalOMCommon

Partial Public Class ElectricalInstalltionCertifiacatePage2
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Opens CompaniesList in selection mode with the designers filter ticked and copies the chosen
    ''' company into the second designer fields. Cancelling, or a dialog that returns no row, leaves
    ''' the fields as they were.
    ''' </summary>
    Private Sub SimpleButtonDesign2_Click(sender As Object, e As EventArgs) Handles SimpleButtonDesign2.Click
        Dim cForm As New CompaniesList
        cForm.ActSelection = True
        cForm.CheckBoxFilterDesigners.Checked = True
        If cForm.ShowDialog() = DialogResult.OK Then
            Dim rw As DataSetUKForms.CompanyRow = cForm.GetSelection
            If rw IsNot Nothing Then
                Design_2.Text = rw.Description
                ' The address box gets Address1 on its own line, then City and County joined by a
                ' space. For Address1 "A", City "B" and County "C" the text is "A", a line break,
                ' then "B C". An empty County leaves a trailing space.
                Design_2_Address.Text = rw.Address1 & ControlChars.NewLine & rw.City & " " & rw.County
                Design_2_PostCode.Text = rw.PostCode
                Design_2_Tel.Text = rw.Tel
                Design_2_Reg.Text = rw.RegNo
            End If
        End If
        ' The dialog is disposed here whether or not a company was chosen, and only after its
        ' selection has been read.
        cForm.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps as the designer button, but with the constructors filter ticked and the result
    ''' going into the Construction fields.
    ''' </summary>
    Private Sub SimpleButtonConstruction_Click(sender As Object, e As EventArgs) Handles SimpleButtonConstruction.Click
        Dim cForm As New CompaniesList
        cForm.ActSelection = True
        cForm.CheckBoxFilterConstructors.Checked = True
        If cForm.ShowDialog() = DialogResult.OK Then
            Dim rw As DataSetUKForms.CompanyRow = cForm.GetSelection
            If rw IsNot Nothing Then
                Construction.Text = rw.Description
                Construction_address.Text = rw.Address1 & ControlChars.NewLine & rw.City & " " & rw.County
                Construction_postcode.Text = rw.PostCode
                Construction_tel.Text = rw.Tel
                Construction_reg.Text = rw.RegNo
            End If
        End If
        cForm.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps again, with the tester filter ticked, filling the Inspection fields.
    ''' </summary>
    Private Sub SimpleButtonInspectionTesting_Click(sender As Object, e As EventArgs) Handles SimpleButtonInspectionTesting.Click
        Dim cForm As New CompaniesList
        cForm.ActSelection = True
        cForm.CheckBoxFilterTester.Checked = True
        If cForm.ShowDialog() = DialogResult.OK Then
            Dim rw As DataSetUKForms.CompanyRow = cForm.GetSelection
            If rw IsNot Nothing Then
                Inspection.Text = rw.Description
                Inspection_address.Text = rw.Address1 & ControlChars.NewLine & rw.City & " " & rw.County
                Inspection_postcode.Text = rw.PostCode
                Inspection_tel.Text = rw.Tel
                Inspection_reg.Text = rw.RegNo
            End If
        End If
        cForm.Dispose()
    End Sub


    ''' <summary>
    ''' Loads the control from the attributes of a mobile-report element. Most fields read .Value,
    ''' so a missing attribute raises an exception and every field after it keeps its old value.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            ExtraSupplySettings1.FillMobileEOM(x)
            ' The attribute string is converted to Boolean implicitly, so text such as "True" or
            ' "False" works but other text throws. When both flags are false, neither radio button
            ' is touched and the previous choice stays.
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
            ' This read has its own Try, so a missing kVA flag is ignored and loading carries on.
            ' Any value other than "true", in any letter case, selects amperes.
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
            ' Boolean attributes pass through BoolToTickOrXSymbol or BoolToTickOrNA to become the
            ' text shown in the combo boxes.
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
            TextboxComments.Text = x.Attribute("Report_installationComments").Value

            ' These reads use the XAttribute itself rather than .Value, so the
            ' XAttribute-to-String conversion applies, which gives Nothing instead of throwing
            ' when the attribute is absent. A missing company field therefore leaves its box
            ' without text rather than stopping the load.
            Design_1.Text = x.Attribute("Report_designTradingTitle")
            Design_1_Address.Text = x.Attribute("Report_designAddress")
            Design_1_PostCode.Text = x.Attribute("Report_designPostcode")
            Design_1_Reg.Text = x.Attribute("Report_designRegNumber")
            Design_1_Tel.Text = x.Attribute("Report_designTelephoneNumber")
            ' The second designer uses the same attribute names with a 2 suffix, matching what
            ' SetToMobileEOM writes.
            Design_2.Text = x.Attribute("Report_designTradingTitle2")
            Design_2_Address.Text = x.Attribute("Report_designAddress2")
            Design_2_PostCode.Text = x.Attribute("Report_designPostcode2")
            Design_2_Reg.Text = x.Attribute("Report_designRegNumber2")
            Design_2_Tel.Text = x.Attribute("Report_designTelephoneNumber2")

            Construction.Text = x.Attribute("Report_constructionTradingTitle")
            Construction_address.Text = x.Attribute("Report_constructionAddress")
            Construction_postcode.Text = x.Attribute("Report_constructionPostcode")
            Construction_reg.Text = x.Attribute("Report_constructionRegNumber")
            Construction_tel.Text = x.Attribute("Report_constructionTelephoneNumber")

            Inspection.Text = x.Attribute("Report_inspectionTradingTitle")
            Inspection_address.Text = x.Attribute("Report_inspectionAddress")
            Inspection_postcode.Text = x.Attribute("Report_inspectionPostcode")
            Inspection_reg.Text = x.Attribute("Report_inspectionRegNumber")
            Inspection_tel.Text = x.Attribute("Report_inspectionTelephoneNumber")
        Catch ex As Exception
            ' Any failure above ends up here, including a missing attribute or a failed Boolean
            ' conversion. The message is shown and the method returns normally, so callers cannot
            ' tell that the load was incomplete.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Writes the control's state into the element, one SetXElementValue call per attribute. The
    ''' attribute names mirror FillMobileEOM, so a saved element can be loaded back.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        Try
            ExtraSupplySettings1.SetToMobileEOM(x)
            ' Both earthing flags are written straight from their radio buttons, so with neither
            ' button checked both attributes are false.
            SetXElementValue(x, "Report_earthingDistributor", , RadioButtonMeansOfEarthingDistributor.Checked, True)
            SetXElementValue(x, "Report_earthingElectrode", , RadioButtonMeansOfEarthingElectrode.Checked, True)
            SetXElementValue(x, "Report_electrodeType", , ComboBoxEditElectrodeType.Text, True)
            SetXElementValue(x, "Report_electrodeLocation", , TextEditElectrodeLocation.Text, True)
            SetXElementValue(x, "Report_electrodeResistance", , TextEditElectrodeResistance.Text, True)
            SetXElementValue(x, "Report_electrodeMethod", , ComboBoxEditElectrodeMethidMeasurement.Text, True)
            SetXElementValue(x, "Report_maximumDemand", , TextEditMaxDemand.Text, True)
            ' The amps flag is written as the negation of the kVA button, so the two attributes
            ' always differ. FillMobileEOM reads only the kVA one.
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
            ' Tick and cross text is turned back into a boolean with TickOrXSymbolToBool before
            ' writing, reversing the conversion applied when filling.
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
            ' An exception part way through stops the later writes. Attributes already set keep
            ' their new values, while the rest keep whatever the element held before.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
