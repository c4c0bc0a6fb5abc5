' Moves page-two data of an electrical installation certificate between this control's editors and
' two other forms. FillCertificate copies the editors into a certificate object, and FillMobileEOM
' loads the editors from the attributes of an XElement. Data moves one way in each, so loading
' from XML and then calling FillCertificate carries that data into the certificate. Four button
' handlers open a company list filtered by role and copy the chosen company into the designer 1,
' designer 2, construction or inspection boxes. A spell-check handler watches the comments box and
' remembers the last editor it fully checked.
Imports ElectricalOMCommon
Imports System.Xml.Linq
Partial Public Class ElectricalInstalltionCertifiacatePage2_26
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Copies each editor's Text straight into the matching P2 property with no validation or
    ''' conversion, so an empty box gives an empty string on the certificate.
    ''' </summary>
    Public Sub FillCertificate(ByVal c As ElectricalInstallationCertificate)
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

        ' The supply section is delegated to the ExtraSupplySettings1 control, which writes into
        ' the certificate's SupplySettings object.
        Me.ExtraSupplySettings1.Fill(c.SupplySettings)

        ' If neither radio button is checked, P2_Particulars_MeansOfEarthing is not assigned and
        ' keeps whatever value c already held.
        If Me.RadioButtonMeansOfEarthingDistributor.Checked Then
            c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.Distributor
        ElseIf Me.RadioButtonMeansOfEarthingElectrode.Checked Then
            c.P2_Particulars_MeansOfEarthing = CertificateBase.MeansOfEarthing.EarthingElectrode
        End If
        ' The electrode fields are copied whichever means of earthing is selected, so electrode
        ' text typed earlier is kept even when Distributor is chosen.
        c.P2_EarthElectrodeType = Me.ComboBoxEditElectrodeType.Text
        c.P2_EarthElectrodeResistance = Me.TextEditElectrodeResistance.Text
        c.P2_EarthElectrodeLocation = Me.TextEditElectrodeLocation.Text
        c.P2_EarthElectrodeMeathodOfMeasurement = Me.ComboBoxEditElectrodeMethidMeasurement.Text
        c.P2_Particulars_MaxDemandLoad = Me.TextEditMaxDemand.Text
        ' Only a Boolean is stored: True when amperes is selected and False otherwise, so kVA and
        ' "neither checked" both save as False.
        c.P2_Particulars_MaxDemandLoad_A = Me.RadioButtonMaxDemandInAmperes.Checked
        c.P2_Particulars_ProtectiveMeasuresAgainstElectricShock = Me.ComboBoxEditProterctiveMeasurementsForShock.Text
        c.P2_Particulars_MainBSEN = Me.ComboBoxEditMainSwitchBSEN.Text
        c.P2_Particulars_MainPoles = Me.ComboBoxEditMainSwitchPoles.Text
        c.P2_Particulars_MainCurrentRating = Me.TextEditMainSwitchRating.Text
        c.P2_Particulars_MainFuseDeviceRating = Me.TextEditMainSwitchSetting.Text
        c.P2_Particulars_MainFuseDeviceVoltageRating = Me.TextEditMainSwitchVoltage.Text
        c.P2_Particulars_SupplyCondtuctorsMaterial = Me.ComboBoxEditSupplyConductorMaterial.Text
        c.P2_Particulars_SupplyCondtuctorsCSA = Me.ComboBoxEditSupplyConductorCSA.Text
        c.P2_MainSwitchLocation = Me.TextEditMainSwitchLocation.Text
        c.P2_Particulars_RCD_Type = Me.ComboBoxEditMainSwitchRCDType.Text
        c.P2_Particulars_RCD_Main_mA = Me.ComboBoxEditMainSwitchRCDIdn.Text
        c.P2_Particulars_RCD_Main_Delay = Me.MainSwitchRCDmS.Text
        c.P2_Particulars_RCD_Main_Delay_at_IDN = Me.MainSwitchRCDmSat1xIDn.Text
        c.P2_Particulars_RCD_Main_kA = Me.TextEditRCDkA.Text
        c.P2_Comments = Me.TextboxComments.Text
        c.P2_Bonding_EarthingConductorMaterial = Me.ComboBoxEditBondingEarthingConductorMaterial.Text
        c.P2_Bonding_EarthingConductorCSA = Me.TextEditBondingEarthingCSA.Text
        c.P2_Bonding_EarthingConductorContinuity = Me.ComboBoxBondinigEarthContinuity.Text
        c.P2_Bonding_BondingConductorMaterial = Me.ComboBoxEditBondingConductorMaterial.Text
        c.P2_Bonding_BondingConductorCSA = Me.TextEditBondingCSA.Text
        c.P2_Bonding_BondingConductorContinuity = Me.ComboBoxBondingContinuity.Text
        c.P2_Bonding_Water = Me.ComboBoxWater.Text
        c.P2_Bonding_Oil = Me.ComboBoxOil.Text
        c.P2_Bonding_Stactural = Me.ComboBoxStractural.Text
        c.P2_Bonding_Lighting = Me.ComboBoxLightning.Text
        c.P2_Bonding_Gas = Me.ComboBoxGas.Text
        c.P2_Bonding_Other = Me.TextEditOtherBonding.Text
    End Sub

    ''' <summary>
    ''' DisableSpellCheck short-circuits everything. The spell-check menu is re-enabled on every
    ''' change, but a full Check runs only when the sender differs from checkedEditor. Further edits
    ''' to the same box therefore do not trigger another check until checkedEditor points at a
    ''' different editor.
    ''' </summary>
    Private Sub TextboxComments_EditValueChanged(sender As Object, e As EventArgs) Handles TextboxComments.EditValueChanged
        If DisableSpellCheck Then Exit Sub
        Dim edit As DevExpress.XtraEditors.BaseEdit = CType(sender, DevExpress.XtraEditors.BaseEdit)
        If edit Is Nothing OrElse Not General.SpellChecker1.CanCheck(edit) Then Return
        General.SpellChecker1.SetShowSpellCheckMenu(sender, True)
        If Object.ReferenceEquals(checkedEditor, sender) Then Return
        General.SpellChecker1.Check(edit)
        checkedEditor = CType(sender, DevExpress.XtraEditors.BaseEdit)
    End Sub

    ''' <summary>
    ''' Picks designer 1 from the company list. When _cert.OneEngineer is True, the constructor and
    ''' tester filters are also ticked, so a company registered for those roles can be chosen here
    ''' too.
    ''' </summary>
    Private Sub SimpleButtonDesign1_Click(sender As Object, e As EventArgs) Handles SimpleButtonDesign1.Click
        Dim f As New CompaniesList
        f.ActSelection = True
        f.CheckBoxFilterDesigners.Checked = True
        If _cert.OneEngineer Then
            f.CheckBoxFilterConstructors.Checked = True
            f.CheckBoxFilterTester.Checked = True
        End If
        ' Cancelling the dialog, or confirming with no row selected, leaves all five designer 1
        ' boxes unchanged.
        If f.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim drC As DataSetUKForms.CompanyRow = f.GetSelection
        If drC Is Nothing Then Exit Sub
        Me.Design_1.Text = drC.Description
        ' The address box is composed as Address1 on its first line, followed by City and County
        ' joined by a single space. The postcode goes to its own box.
        Me.Design_1_Address.Text = drC.Address1 & vbNewLine & drC.City & " " & drC.County
        Me.Design_1_PostCode.Text = drC.PostCode
        Me.Design_1_Tel.Text = drC.Tel
        Me.Design_1_Reg.Text = drC.RegNo
    End Sub

    ''' <summary>
    ''' Same flow as designer 1, except only the designers filter is ticked, whatever OneEngineer
    ''' is.
    ''' </summary>
    Private Sub SimpleButtonDesign2_Click(sender As Object, e As EventArgs) Handles SimpleButtonDesign2.Click
        Dim f As New CompaniesList
        f.ActSelection = True
        f.CheckBoxFilterDesigners.Checked = True
        If f.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim drC As DataSetUKForms.CompanyRow = f.GetSelection
        If drC Is Nothing Then Exit Sub
        Me.Design_2.Text = drC.Description
        Me.Design_2_Address.Text = drC.Address1 & vbNewLine & drC.City & " " & drC.County
        Me.Design_2_PostCode.Text = drC.PostCode
        Me.Design_2_Tel.Text = drC.Tel
        Me.Design_2_Reg.Text = drC.RegNo
    End Sub

    ''' <summary>
    ''' Same flow as the designer handlers, filtered to constructors and filling the construction
    ''' boxes.
    ''' </summary>
    Private Sub SimpleButtonConstruction_Click(sender As Object, e As EventArgs) Handles SimpleButtonConstruction.Click
        Dim f As New CompaniesList
        f.ActSelection = True
        f.CheckBoxFilterConstructors.Checked = True
        If f.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim drC As DataSetUKForms.CompanyRow = f.GetSelection
        If drC Is Nothing Then Exit Sub
        Me.Construction.Text = drC.Description
        Me.Construction_address.Text = drC.Address1 & vbNewLine & drC.City & " " & drC.County
        Me.Construction_postcode.Text = drC.PostCode
        Me.Construction_tel.Text = drC.Tel
        Me.Construction_reg.Text = drC.RegNo
    End Sub

    ''' <summary>
    ''' Same flow, filtered to testers and filling the inspection boxes.
    ''' </summary>
    Private Sub SimpleButtonInspectionTesting_Click(sender As Object, e As EventArgs) Handles SimpleButtonInspectionTesting.Click
        Dim f As New CompaniesList
        f.ActSelection = True
        f.CheckBoxFilterTester.Checked = True
        If f.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim drC As DataSetUKForms.CompanyRow = f.GetSelection
        If drC Is Nothing Then Exit Sub
        Me.Inspection.Text = drC.Description
        Me.Inspection_address.Text = drC.Address1 & vbNewLine & drC.City & " " & drC.County
        Me.Inspection_postcode.Text = drC.PostCode
        Me.Inspection_tel.Text = drC.Tel
        Me.Inspection_reg.Text = drC.RegNo
    End Sub

    ''' <summary>
    ''' The whole load sits in one Try. A missing attribute makes .Value throw, and so does a value
    ''' that cannot convert to Boolean. Loading then stops at that point: controls set before it
    ''' hold the new values, later ones keep their old text, and an error box is shown. Statement
    ''' order therefore decides how much gets loaded.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            ' Supply settings load first, so an exception inside the ExtraSupplySettings1 control
            ' aborts every field below.
            Me.ExtraSupplySettings1.FillMobileEOM(x)

            ' The attribute string is converted implicitly to Boolean, so "True" or "False" work
            ' and any other text throws. If both attributes are false, neither radio button is
            ' touched.
            If x.Attribute("Report_earthingDistributor").Value Then
                Me.RadioButtonMeansOfEarthingDistributor.Checked = True
            ElseIf x.Attribute("Report_earthingElectrode").Value Then
                Me.RadioButtonMeansOfEarthingElectrode.Checked = True
            End If
            Me.ComboBoxEditElectrodeType.Text = x.Attribute("Report_electrodeType").Value
            Me.TextEditElectrodeLocation.Text = x.Attribute("Report_electrodeLocation").Value
            Me.TextEditElectrodeResistance.Text = x.Attribute("Report_electrodeResistance").Value
            Me.ComboBoxEditElectrodeMethidMeasurement.Text = x.Attribute("Report_electrodeMethod").Value

            Me.TextEditMaxDemand.Text = x.Attribute("Report_maximumDemand").Value

            ' The kVA flag has its own Try, so a missing or bad attribute is swallowed and loading
            ' continues with the radio buttons left as they were. The test is case-insensitive,
            ' and any value other than "true" selects amperes, for example "False" or "1".
            Try
                If x.Attribute("Report_maximumDemandKva").Value.ToLower = "true" Then
                    Me.RadioButtonMaxDemandInKVA.Checked = True 'set to kva
                Else
                    Me.RadioButtonMaxDemandInAmperes.Checked = True 'set to amperes
                End If
            Catch ex As Exception

            End Try


            Me.ComboBoxEditProterctiveMeasurementsForShock.Text = x.Attribute("Report_protectiveMeasures").Value
            Me.ComboBoxEditMainSwitchBSEN.Text = x.Attribute("Report_switchType").Value
            Me.ComboBoxEditMainSwitchPoles.Text = x.Attribute("Report_switchPoles").Value
            Me.TextEditMainSwitchRating.Text = x.Attribute("Report_switchCurrentRating").Value
            Me.TextEditMainSwitchSetting.Text = x.Attribute("Report_switchFuseRating").Value
            Me.TextEditMainSwitchVoltage.Text = x.Attribute("Report_switchVoltageRating").Value
            Me.ComboBoxEditSupplyConductorMaterial.Text = x.Attribute("Report_switchMaterial").Value
            Me.ComboBoxEditSupplyConductorCSA.Text = x.Attribute("Report_switchCsa").Value

            ' Only the RCD current, delay and operating time are read here. The RCD type combo and
            ' TextEditRCDkA keep their current values.
            Me.ComboBoxEditMainSwitchRCDIdn.Text = x.Attribute("Report_rcdCurrent").Value
            Me.MainSwitchRCDmS.Text = x.Attribute("Report_rcdTimeDelay").Value
            Me.MainSwitchRCDmSat1xIDn.Text = x.Attribute("Report_rcdOperatingTime").Value
            Me.ComboBoxEditBondingEarthingConductorMaterial.Text = x.Attribute("Report_earthingMaterial").Value
            Me.TextEditBondingEarthingCSA.Text = x.Attribute("Report_earthingCsa").Value
            ' CBool parses the attribute text, and BoolToTickOrXSymbol's result becomes the combo
            ' text. Text CBool cannot parse throws and ends the load.
            Me.ComboBoxBondinigEarthContinuity.Text = BoolToTickOrXSymbol(CBool(x.Attribute("Report_earthingConnectionVerified").Value))

            Me.ComboBoxEditBondingConductorMaterial.Text = x.Attribute("Report_mainMaterial").Value
            Me.TextEditBondingCSA.Text = x.Attribute("Report_mainCsa").Value
            Me.ComboBoxBondingContinuity.Text = BoolToTickOrXSymbol(CBool(x.Attribute("Report_mainConnectionVerified").Value))

            ' Each bonding flag is parsed with CBool and passed to BoolToTickOrNA, whose result
            ' becomes the combo text.
            Me.ComboBoxWater.Text = BoolToTickOrNA(CBool(x.Attribute("Report_bondingWater").Value))
            Me.ComboBoxOil.Text = BoolToTickOrNA(CBool(x.Attribute("Report_bondingOil").Value))
            Me.ComboBoxStractural.Text = BoolToTickOrNA(CBool(x.Attribute("Report_bondingSteel").Value))
            Me.ComboBoxGas.Text = BoolToTickOrNA(CBool(x.Attribute("Report_bondingGas").Value))
            Me.ComboBoxLightning.Text = BoolToTickOrNA(CBool(x.Attribute("Report_bondingLightning").Value))
            Me.TextEditOtherBonding.Text = x.Attribute("Report_bondingOther").Value
            Me.TextboxComments.Text = x.Attribute("Report_installationComments").Value
            Me.TextEditMainSwitchLocation.Text = x.Attribute("Report_switchLocation").Value

            ' design company 1
            Me.Design_1.Text = CStr(x.Attribute("Report_designTradingTitle"))
            ' From here on, the company fields use CStr on the XAttribute itself instead of
            ' .Value. A missing attribute therefore yields Nothing rather than throwing, so absent
            ' company data blanks the box instead of aborting the load. Unlike the dialog path,
            ' the address arrives as one attribute and is used as it stands.
            Me.Design_1_Address.Text = CStr(x.Attribute("Report_designAddress"))
            Me.Design_1_PostCode.Text = CStr(x.Attribute("Report_designPostcode"))
            Me.Design_1_Reg.Text = CStr(x.Attribute("Report_designRegNumber"))
            Me.Design_1_Tel.Text = CStr(x.Attribute("Report_designTelephoneNumber"))

            'design company 2
            Me.Design_2.Text = CStr(x.Attribute("Report_designTradingTitle2"))
            Me.Design_2_Address.Text = CStr(x.Attribute("Report_designAddress2"))
            Me.Design_2_PostCode.Text = CStr(x.Attribute("Report_designPostcode2"))
            Me.Design_2_Reg.Text = CStr(x.Attribute("Report_designRegNumber2"))
            Me.Design_2_Tel.Text = CStr(x.Attribute("Report_designTelephoneNumber2"))

            ' construction company
            Me.Construction.Text = CStr(x.Attribute("Report_constructionTradingTitle"))
            Me.Construction_address.Text = CStr(x.Attribute("Report_constructionAddress"))
            Me.Construction_postcode.Text = CStr(x.Attribute("Report_constructionPostcode"))
            Me.Construction_reg.Text = CStr(x.Attribute("Report_constructionRegNumber"))
            Me.Construction_tel.Text = CStr(x.Attribute("Report_constructionTelephoneNumber"))

            'inspection Company
            Me.Inspection.Text = CStr(x.Attribute("Report_inspectionTradingTitle"))
            Me.Inspection_address.Text = CStr(x.Attribute("Report_inspectionAddress"))
            Me.Inspection_postcode.Text = CStr(x.Attribute("Report_inspectionPostcode"))
            Me.Inspection_reg.Text = CStr(x.Attribute("Report_inspectionRegNumber"))
            Me.Inspection_tel.Text = CStr(x.Attribute("Report_inspectionTelephoneNumber"))
        Catch ex As Exception
            ' Only the exception message is shown. Nothing is rolled back, so the control keeps
            ' whatever was loaded before the failure.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
