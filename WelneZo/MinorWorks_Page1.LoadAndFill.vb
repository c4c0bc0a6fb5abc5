' Moves a minor works certificate between a MinorWorksCertificate object and this page's editors.
' LoadData copies each property into its control and FillCertificate copies them back, so the two
' must stay paired field for field. Picker handlers open list dialogs for test instruments,
' clients, addresses and engineers, copy the chosen row into the matching editors, and some set
' association IDs directly on _cert. FillMobileEOM fills the same editors from the attributes of
' one XML element while _underBsEnSet is raised. Signature file paths travel in the Tag of the two
' name boxes between load, picking and fill.
Partial Public Class MinorWorks_Page1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Loads each property into its editor. Three dates are treated as unset when their year is
    ''' below 1800: the editor is first given the DateTime and then its EditValue is cleared, so a
    ''' default DateTime (year 1) shows as a blank field instead of a real date.
    ''' _parent.setRefreceCircuitText is called last, after every editor holds the loaded values.
    ''' </summary>
    Public Sub LoadData(c As ElectricalOMCommon.MinorWorksCertificate)
        ClientAddress.Text = c.ClientAddress
        ClientPostCode.Text = c.ClientPostCode
        InstallationAddress.Text = c.InstallationAddress
        InstallationPostCode.Text = c.InstallationPostCode
        DescriptionOfWork.Text = c.DescriptionOfTheMinorWork
        DetailsOfTheDeparture.Text = c.DetailsOfDepartures
        CommentsOnExisting.Text = c.CommentsOnExisting
        DateCompleted.DateTime = c.Date_Completed
        ' Example: Date_Completed = 0001-01-01 gives Year 1 < 1800, so the editor is blanked;
        ' 2020-05-01 stays as loaded.
        If c.Date_Completed.Year < 1800 Then DateCompleted.EditValue = Nothing
        RiskAssessment.Checked = c.RiskAssesment
        ' The enum is assigned as an integer index, and FillCertificate casts the index back. The
        ' radio items must therefore stay in the same order as the EarthingArrangement values.
        RadioGroupEarthingArrangments.SelectedIndex = c.P2_EarthingArrangement
        TextEditZdb.Text = c.Zdb
        ComboBoxEarthing.Text = c.EarthingConductor
        ComboBoxEditWater.Text = c.Bonding_Water
        ComboBoxEditGas.Text = c.Bonding_Gas
        ComboBoxEditOil.Text = c.Bonding_Oil
        ComboBoxEditStructureSteel.Text = c.Bonding_StructuralSteel
        TextEditOtherBonding.Text = c.Bonding_Other
        TextEditDBReference.Text = c.DBRefNo
        TextEditDBLocationType.Text = c.DBLocation
        TextEditCircuitNo.Text = c.CircuitRefNo
        TextEditCircuitDescription.Text = c.CircuitDescription
        PD_BSEN.Text = c.ProtectiveDeviceBSEN
        PD_Type.Text = c.ProtectiveDeviceType
        PD_Rating.Text = c.ProtectiveDeviceRating
        RCD_BSEN.Text = c.RCD_BSEN
        RCD_Type.Text = c.RCD_Type
        RCD_IDn.Text = c.RCD_Idn
        Live.Text = c.Live
        CPC.Text = c.cpc
        TextBoxRingCPC.Text = c.RingCPC
        TextBoxRingNN.Text = c.RingNN
        TextBoxRingLL.Text = c.RingLL
        ComboBoxAFDD.Text = c.AFDD_Test
        P3_NecessaryInspection.Text = c.Test_Necessary
        P3_EarthContinuity.Text = c.Test_EarthContinuity
        P3_R1_R2.Text = c.r1r2
        P3_R2.Text = c.r2
        P3_BondingSatisfactory.Text = c.Test_ProtectiveBonding
        P3_Polarity.Text = c.Test_Polarity
        P3_MaxZs_Measured.Text = c.P3_MeasuredZs
        P3_RCD_TIME.Text = c.P3_RCD_5Idn_time
        P3_RCD_button.Text = c.P3_RCD_TestButton
        P3_LL.Text = c.Insulation_LL
        P3_LE.Text = c.Insulation_LE
        Instrument_MultiFunctional.Text = c.Instrument_Multifactional
        Instrument_Continuity.Text = c.Instrument_Continuily
        Instrument_Instulation.Text = c.Instrument_InsulationResistance
        Instrument_Zs.Text = c.Instrument_Zs
        Instrument_RCD.Text = c.Instrument_RCD
        Inspector_Sign_Use.Checked = c.Inspection_SignatureUse
        ' The Tag holds the signature path after getRelativeFilePath. FillCertificate stores the
        ' Tag back unchanged, and the engineer pickers replace it.
        Inspector_Name.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(c.Inspection_SignatureFile)
        Inspector_Name.Text = c.Inspection_Name
        Inspector_Position.Text = c.Inspection_Position
        Inspector_Date.DateTime = c.Inspection_Date
        If c.Inspection_Date.Year < 1800 Then Inspector_Date.EditValue = Nothing
        Inspector_for_and_behalf_of.Text = c.Inspection_OnBehalfOf
        Inspection_Reg.Text = c.Inspection_Reg
        Inspector_Address.Text = c.Inspection_Address
        Inspector_Post_Code.Text = c.Inspection_PostCode
        ' Setting Checked raises Use_Reviewed_CheckedChanged when the value differs, so Panel1's
        ' enabled state follows the loaded certificate.
        Use_Reviewed.Checked = c.Use_Review
        Confirmed_Sign_Use.Checked = c.Review_SignatureUse
        Confirmed_Name.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(c.Review_SignatureFile)
        Confirmed_Name.Text = c.Review_Name
        Confirmed_Position.Text = c.Review_Position
        Confirmed_date.DateTime = c.Review_Date
        If c.Review_Date.Year < 1800 Then Confirmed_date.EditValue = Nothing

        _parent.setRefreceCircuitText()
    End Sub

    ''' <summary>
    ''' Reverse of LoadData, writing every editor back into the certificate. Dates are copied
    ''' without the year check that LoadData applies on the way in.
    ''' </summary>
    Public Sub FillCertificate(c As ElectricalOMCommon.MinorWorksCertificate)
        c.ClientAddress = ClientAddress.Text
        c.ClientPostCode = ClientPostCode.Text
        c.InstallationAddress = InstallationAddress.Text
        c.InstallationPostCode = InstallationPostCode.Text
        c.DescriptionOfTheMinorWork = DescriptionOfWork.Text
        c.DetailsOfDepartures = DetailsOfTheDeparture.Text
        c.CommentsOnExisting = CommentsOnExisting.Text
        c.Date_Completed = DateCompleted.DateTime
        c.RiskAssesment = RiskAssessment.Checked
        ' CType to an enum does no range check, so a SelectedIndex of -1 (nothing selected) is
        ' stored as the enum value -1.
        c.P2_EarthingArrangement = CType(RadioGroupEarthingArrangments.SelectedIndex, ElectricalOMCommon.CertificateBase.EarthingArrangement)
        c.Zdb = TextEditZdb.Text
        c.EarthingConductor = ComboBoxEarthing.Text
        c.Bonding_Water = ComboBoxEditWater.Text
        c.Bonding_Gas = ComboBoxEditGas.Text
        c.Bonding_Oil = ComboBoxEditOil.Text
        c.Bonding_StructuralSteel = ComboBoxEditStructureSteel.Text
        c.Bonding_Other = TextEditOtherBonding.Text
        c.DBRefNo = TextEditDBReference.Text
        c.DBLocation = TextEditDBLocationType.Text
        c.CircuitRefNo = TextEditCircuitNo.Text
        c.CircuitDescription = TextEditCircuitDescription.Text
        c.ProtectiveDeviceBSEN = PD_BSEN.Text
        c.ProtectiveDeviceType = PD_Type.Text
        c.ProtectiveDeviceRating = PD_Rating.Text
        c.RCD_BSEN = RCD_BSEN.Text
        c.RCD_Type = RCD_Type.Text
        c.RCD_Idn = RCD_IDn.Text
        c.Live = Live.Text
        c.cpc = CPC.Text
        c.RingCPC = TextBoxRingCPC.Text
        c.RingNN = TextBoxRingNN.Text
        c.RingLL = TextBoxRingLL.Text
        c.AFDD_Test = ComboBoxAFDD.Text
        c.Test_Necessary = P3_NecessaryInspection.Text
        c.Test_EarthContinuity = P3_EarthContinuity.Text
        c.r1r2 = P3_R1_R2.Text
        c.r2 = P3_R2.Text
        c.Test_ProtectiveBonding = P3_BondingSatisfactory.Text
        c.Test_Polarity = P3_Polarity.Text
        c.P3_MeasuredZs = P3_MaxZs_Measured.Text
        c.P3_RCD_5Idn_time = P3_RCD_TIME.Text
        c.P3_RCD_TestButton = P3_RCD_button.Text
        c.Insulation_LL = P3_LL.Text
        c.Insulation_LE = P3_LE.Text
        c.Instrument_Multifactional = Instrument_MultiFunctional.Text
        c.Instrument_Continuily = Instrument_Continuity.Text
        c.Instrument_InsulationResistance = Instrument_Instulation.Text
        c.Instrument_Zs = Instrument_Zs.Text
        c.Instrument_RCD = Instrument_RCD.Text
        c.Inspection_SignatureUse = Inspector_Sign_Use.Checked
        ' The Tag is only ever set to a string in this class, by LoadData or the engineer pickers.
        ' An unset Tag converts to Nothing.
        c.Inspection_SignatureFile = CType(Inspector_Name.Tag, String)
        c.Inspection_Name = Inspector_Name.Text
        c.Inspection_Position = Inspector_Position.Text
        c.Inspection_Date = Inspector_Date.DateTime
        c.Inspection_OnBehalfOf = Inspector_for_and_behalf_of.Text
        c.Inspection_Reg = Inspection_Reg.Text
        c.Inspection_Address = Inspector_Address.Text
        c.Inspection_PostCode = Inspector_Post_Code.Text
        c.Use_Review = Use_Reviewed.Checked
        c.Review_SignatureUse = Confirmed_Sign_Use.Checked
        c.Review_SignatureFile = CType(Confirmed_Name.Tag, String)
        c.Review_Name = Confirmed_Name.Text
        c.Review_Position = Confirmed_Position.Text
        c.Review_Date = Confirmed_date.DateTime

    End Sub


    ''' <summary>
    ''' Disables the review panel whenever the review checkbox is cleared, and enables it again when
    ''' it is ticked.
    ''' </summary>
    Private Sub Use_Reviewed_CheckedChanged(sender As Object, e As EventArgs) Handles Use_Reviewed.CheckedChanged
        Panel1.Enabled = Use_Reviewed.Checked
    End Sub

    ''' <summary>
    ''' This handler and the four that follow share one pattern: a TestInstrumentDevicesList is
    ''' opened in selection mode with a single filter checkbox pre-ticked. Only an OK result copies
    ''' GetSelection into the matching instrument box; cancelling leaves the existing text as it
    ''' was.
    ''' </summary>
    Private Sub SimpleButtonTester_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_1.Click
        Dim tl = New TestInstrumentDevicesList
        tl.ActSelection = True
        tl.CheckBoxFilterMultiFunctional.Checked = True
        If tl.ShowDialog = DialogResult.OK Then
            Instrument_MultiFunctional.Text = tl.GetSelection()
        End If
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim tl = New TestInstrumentDevicesList
        tl.ActSelection = True
        tl.CheckBoxFilterContinuity.Checked = True
        If tl.ShowDialog = DialogResult.OK Then
            Instrument_Continuity.Text = tl.GetSelection()
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim tl = New TestInstrumentDevicesList
        tl.ActSelection = True
        tl.CheckBoxFilterInsulation.Checked = True
        If tl.ShowDialog = DialogResult.OK Then
            Instrument_Instulation.Text = tl.GetSelection()
        End If
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Dim tl = New TestInstrumentDevicesList
        tl.ActSelection = True
        tl.CheckBoxFilterZs.Checked = True
        If tl.ShowDialog = DialogResult.OK Then
            Instrument_Zs.Text = tl.GetSelection()
        End If
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim tl = New TestInstrumentDevicesList
        tl.ActSelection = True
        tl.CheckBoxFilterRCD.Checked = True
        If tl.ShowDialog = DialogResult.OK Then
            Instrument_RCD.Text = tl.GetSelection()
        End If
    End Sub

    ''' <summary>
    ''' Client picker. An OK result can still return no row, so the row is checked before use. The
    ''' client ID is written straight to _cert.AssociatedClientID rather than through
    ''' FillCertificate. The address box gets the description, a space and a line break, then
    ''' UKForms.GetAddress(r), and the postcode goes to its own box.
    ''' </summary>
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        Dim cl = New ClientsList
        cl.ActSelection = True
        If cl.ShowDialog = DialogResult.OK Then
            Dim r As DataSetUKForms.ClientRow = cl.GetSelection()
            If Not r Is Nothing Then
                _cert.AssociatedClientID = r.ID
                ClientAddress.Text = r.Description & " " & ControlChars.NewLine & UKForms.GetAddress(r)
                ClientPostCode.Text = r.PostCode
            End If
        End If
    End Sub


    ''' <summary>
    ''' Public so the two installation-address triggers below, and any outside caller, share one
    ''' picker. It mirrors the client picker but sets _cert.AssociatedAddressID and takes the
    ''' installation name as the first line.
    ''' </summary>
    Public Sub AddInstallationAddress()
        Dim al = New AddressList
        al.ActSelection = True
        If al.ShowDialog() = DialogResult.OK Then
            Dim r As DataSetUKForms.AddressesRow = al.GetSelection()
            If Not r Is Nothing Then
                _cert.AssociatedAddressID = r.ID
                InstallationAddress.Text = r.Installation & " " & ControlChars.NewLine & UKForms.GetAddress(r)
                InstallationPostCode.Text = r.PostCode
            End If
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        AddInstallationAddress()
    End Sub

    Private Sub DropDownButton1_ItemClick(sender As Object, e As EventArgs) Handles DropDownButton1.Click
        AddInstallationAddress()
    End Sub

    ''' <summary>
    ''' Overwrites both installation fields with the client text without prompting.
    ''' AssociatedAddressID is left as it was.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        InstallationAddress.Text = ClientAddress.Text
        InstallationPostCode.Text = ClientPostCode.Text
    End Sub

    ''' <summary>
    ''' Inspector picker. If the certificate has a company, the list opens preselected to it. The
    ''' name is set from GetSelectionFullName even when GetSelection later returns no row.
    ''' </summary>
    Private Sub SimpleButton_Inspector_Click(sender As Object, e As EventArgs) Handles SimpleButton_Inspector.Click
        Dim el = New EngineersList
        el.ActSelection = True
        If _cert.AssociatedCompanyID IsNot Nothing Then
            el.SelectedCompanyID = _cert.AssociatedCompanyID
        End If


        If el.ShowDialog() = DialogResult.OK Then
            Inspector_Name.Text = el.GetSelectionFullName()
            Dim eng As DataSetUKForms.EngineersRow = el.GetSelection()
            If Not eng Is Nothing Then
                Inspector_Name.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(eng.SignatureFile)
                Inspector_Position.Text = eng.Title
                Try
                    ' The signature checkbox is only ever switched on here, when the resolved file
                    ' exists; it is never cleared for a missing file. Any exception from the path
                    ' or existence check is swallowed, leaving the checkbox as it was.
                    If System.IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(eng.SignatureFile)) Then
                        Inspector_Sign_Use.Checked = True
                    End If

                Catch ex As Exception

                End Try
                ' SingleOrDefault gives Nothing when no company row matches and throws when more
                ' than one matches. That exception is swallowed, so the four company fields keep
                ' their previous text in both cases.
                Try
                    Dim r As DataSetUKForms.CompanyRow = el.CompanyTableAdapter.GetDataByID(eng.CompanyID).SingleOrDefault()
                    If Not r Is Nothing Then
                        Inspector_for_and_behalf_of.Text = r.Description
                        Inspection_Reg.Text = r.RegNo
                        Inspector_Address.Text = UKForms.GetAddress(r)
                        Inspector_Post_Code.Text = r.PostCode
                    End If
                Catch ex As Exception

                End Try


            End If
        End If
    End Sub

    ''' <summary>
    ''' Reviewer picker. It works like the inspector picker, except the supervisor filter is
    ''' pre-ticked and no company details are looked up.
    ''' </summary>
    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click
        Dim el = New EngineersList
        el.ActSelection = True
        el.CheckBoxFilterSupervisor.Checked = True
        If _cert.AssociatedCompanyID IsNot Nothing Then
            el.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If el.ShowDialog() = DialogResult.OK Then
            Confirmed_Name.Text = el.GetSelectionFullName()
            Dim eng As DataSetUKForms.EngineersRow = el.GetSelection()
            If Not eng Is Nothing Then
                Confirmed_Name.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(eng.SignatureFile)
                Confirmed_Position.Text = eng.Title
                Try
                    If System.IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(eng.SignatureFile)) Then
                        Confirmed_Sign_Use.Checked = True
                    End If

                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Imports an XML element's attributes into the editors. Each x.Attribute(...).Value throws if
    ''' that attribute is absent. The Catch shows the message, leaving every editor before the
    ''' failing attribute already overwritten and every editor after it untouched. String values are
    ''' assigned to DateTime and Boolean properties through Visual Basic's implicit conversion, and
    ''' an unconvertible value fails the same way. When x is Nothing, no editor changes and no
    ''' message is shown.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            _underBsEnSet = True
            If x IsNot Nothing Then
                ClientAddress.Text = x.Attribute("Report_clientAddress").Value
                ClientPostCode.Text = x.Attribute("Report_clientPostcode").Value
                InstallationAddress.Text = x.Attribute("Report_installationAddress").Value
                InstallationPostCode.Text = x.Attribute("Report_installationPostcode").Value
                DescriptionOfWork.Text = x.Attribute("Report_minorWorksDescription").Value
                DetailsOfTheDeparture.Text = x.Attribute("Report_minorWorksDepartures").Value
                CommentsOnExisting.Text = x.Attribute("Report_minorWorksComments").Value
                DateCompleted.DateTime = x.Attribute("Report_minorWorksDate").Value
                RiskAssessment.Checked = x.Attribute("Report_minorWorkRiskAssessmentAttached").Value

                ' The earthing flags are tested in the order TN-S, TN-C-S, TN-C, TT, IT, and the
                ' first true one picks index 0 to 4. Example: if Tncs and Tt are both "true",
                ' index 1 is chosen. If none is true, the current selection is kept.
                If x.Attribute("Report_earthingTns").Value Then
                    RadioGroupEarthingArrangments.SelectedIndex = 0
                ElseIf x.Attribute("Report_earthingTncs").Value Then
                    RadioGroupEarthingArrangments.SelectedIndex = 1
                ElseIf x.Attribute("Report_earthingTnc").Value Then
                    RadioGroupEarthingArrangments.SelectedIndex = 2
                ElseIf x.Attribute("Report_earthingTt").Value Then
                    RadioGroupEarthingArrangments.SelectedIndex = 3
                ElseIf x.Attribute("Report_earthingIt").Value Then
                    RadioGroupEarthingArrangments.SelectedIndex = 4
                End If

                TextEditZdb.Text = x.Attribute("Report_earthLoopImpedance").Value
                ' Yes/no attributes go through the Functions converters rather than being copied
                ' raw, while free-text values such as Report_bondingOther are copied as they are.
                ' The AFDD field uses the separate BoolToTickOrNA converter.
                ComboBoxEarthing.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_earthingConductor").Value)
                ComboBoxEditWater.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingWater").Value)
                ComboBoxEditGas.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingGas").Value)
                ComboBoxEditOil.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingOil").Value)
                ComboBoxEditStructureSteel.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingSteel").Value)
                TextEditOtherBonding.Text = x.Attribute("Report_bondingOther").Value
                TextEditDBReference.Text = x.Attribute("Report_circuitDbCuRef").Value
                TextEditDBLocationType.Text = x.Attribute("Report_circuitDbCuLocationAndType").Value
                TextEditCircuitNo.Text = x.Attribute("Report_circuitNo").Value
                TextEditCircuitDescription.Text = x.Attribute("Report_circuitDescription").Value
                PD_BSEN.Text = x.Attribute("Report_circuitPdBsEn").Value
                PD_Type.Text = x.Attribute("Report_circuitPdType").Value
                PD_Rating.Text = x.Attribute("Report_circuitPdRating").Value
                RCD_BSEN.Text = x.Attribute("Report_residualDeviceBsEn").Value
                RCD_Type.Text = x.Attribute("Report_residualDeviceType").Value
                RCD_IDn.Text = x.Attribute("Report_residualDeviceRating").Value
                Live.Text = x.Attribute("Report_conductorSizesLive").Value
                CPC.Text = x.Attribute("Report_conductorSizesCpc").Value
                TextBoxRingCPC.Text = x.Attribute("Report_continuityCpcCpc").Value
                TextBoxRingNN.Text = x.Attribute("Report_continuityNN").Value
                TextBoxRingLL.Text = x.Attribute("Report_continuityLL").Value
                ComboBoxAFDD.Text = ElectricalOMCommon.Functions.BoolToTickOrNA(x.Attribute("Report_afddTestOperation").Value)
                P3_NecessaryInspection.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_necessaryInspectionsUndertaken").Value)
                P3_EarthContinuity.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_earthContinuitySatisfactory").Value)
                P3_R1_R2.Text = x.Attribute("Report_circuitR1R2").Value
                P3_R2.Text = x.Attribute("Report_circuitR2").Value
                P3_BondingSatisfactory.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_protectiveBondingSatisfactory").Value)
                P3_Polarity.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_polaritySatisfactory").Value)
                P3_MaxZs_Measured.Text = x.Attribute("Report_maximumMeasuredEarthFaultLoopImpendance").Value
                P3_RCD_TIME.Text = x.Attribute("Report_disconnectionTime").Value
                P3_RCD_button.Text = ElectricalOMCommon.Functions.BoolToTickOrXSymbol(x.Attribute("Report_testButtonOperationSatisfactory").Value)
                P3_LL.Text = x.Attribute("Report_insulationLiveLive").Value
                P3_LE.Text = x.Attribute("Report_insulationLiveEarth").Value
                Instrument_MultiFunctional.Text = x.Attribute("Report_serialsMultifunctional").Value
                Instrument_Continuity.Text = x.Attribute("Report_serialsContinuity").Value
                Instrument_Instulation.Text = x.Attribute("Report_serialsInsulationResistance").Value
                Instrument_Zs.Text = x.Attribute("Report_serialsEarthFaultLoopResistance").Value
                Instrument_RCD.Text = x.Attribute("Report_serialsRcd").Value

                ' OrElse short-circuits: an empty inspector name is overwritten without asking,
                ' and the Yes/No prompt appears only when a name is already present. The signature
                ' Tag, the signature checkbox and Inspection_Reg are never touched by the import.
                If IsNothing(Inspector_Name.Text) OrElse Inspector_Name.Text = "" OrElse
                    MessageBox.Show("Fill contractor's details from MobileEOM ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                    Inspector_Name.Text = x.Attribute("Report_declareName").Value
                    ' Position is taken from Test_engineer_possition first. It is then replaced by
                    ' Report_declarePosition only when that attribute exists and is non-empty.
                    ' Example: Report_declarePosition="" keeps the test engineer value.
                    ' Test_engineer_possition itself must exist, or the import stops here.
                    Inspector_Position.Text = x.Attribute("Test_engineer_possition").Value
                    If x.Attribute("Report_declarePosition") IsNot Nothing AndAlso x.Attribute("Report_declarePosition").Value IsNot Nothing AndAlso x.Attribute("Report_declarePosition").Value.Length > 0 Then
                        Inspector_Position.Text = x.Attribute("Report_declarePosition").Value
                    End If
                    Inspector_Date.DateTime = x.Attribute("Report_declareDate").Value
                    Inspector_for_and_behalf_of.Text = x.Attribute("Report_declareCompany").Value
                    Inspector_Address.Text = x.Attribute("Report_declareAddress").Value
                    Inspector_Post_Code.Text = x.Attribute("Report_declarePostcode").Value

                End If
                ' Same rule as the inspector block: an empty reviewer name is filled silently,
                ' otherwise the user is asked. Here there is no position fallback.
                If IsNothing(Confirmed_Name.Text) OrElse Confirmed_Name.Text = "" OrElse
                    MessageBox.Show("Fill reviewer's details from MobileEOM ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Confirmed_Name.Text = x.Attribute("Report_reviewName").Value
                    Confirmed_Position.Text = x.Attribute("Report_reviewPosition").Value
                    Confirmed_date.DateTime = x.Attribute("Report_reviewDate").Value
                End If

                ' Reached only when x was present and every attribute read and conversion
                ' succeeded.
                MessageBox.Show("Import completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Placed after End Try, and the Catch does not rethrow, so the flag is lowered after both
        ' a successful and a failed import.
        _underBsEnSet = False


    End Sub
End Class
