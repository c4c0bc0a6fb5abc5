' Collects a minor works certificate's data from this control's editors and fills those editors
' from pick-list dialogs. The button handlers each open a selection dialog (test instruments,
' clients, addresses or engineers). A confirmed choice overwrites editor Text and Tag values, and
' the client and address handlers also set association IDs on _cert. FillCertificate later copies
' the editors into the certificate passed to it, so a pick only reaches that certificate if
' FillCertificate runs after it. The signature path an engineer pick leaves in a name control's
' Tag is read back there as the signature file.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.CertificateBase
Imports System.IO
Partial Public Class MinorWorks_Page_26
    Inherits System.Windows.Forms.UserControl

#Region "Fields"
#End Region

    ''' <summary>
    ''' Copies each editor value straight into c with no checks or conversion, overwriting what c
    ''' held. An empty editor gives an empty string, and date fields take the date editor's
    ''' DateTime. c must not be Nothing.
    ''' </summary>
    Public Sub FillCertificate(c As MinorWorksCertificate_22)
        c.ReferenceMethod = ComboBoxEditRefMethod.Text
        c.DeviceKA = TextEditDeviceKA.Text
        c.RCDDelay = TextEditRCDDelay.Text
        c.ClientAddress = ClientAddress.Text
        c.ClientPostCode = ClientPostCode.Text
        c.InstallationAddress = InstallationAddress.Text
        c.InstallationPostCode = InstallationPostCode.Text
        c.DescriptionOfTheMinorWork = DescriptionOfWork.Text
        c.DetailsOfDepartures = DetailsOfTheDeparture.Text
        c.CommentsOnExisting = CommentsOnExisting.Text
        c.Date_Completed = DateCompleted.DateTime
        c.RiskAssesment = RiskAssessment.Checked

        ' Each checked radio button assigns in turn. If none is checked, c keeps its earlier
        ' earthing arrangement. If more than one were checked, the later line wins: with TNS and
        ' TT both checked, the result is TT. Note that the PME button maps to TNCS.
        If RadioButtonTNS.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS
        If RadioButtonTNCS_PME.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS
        If RadioButtonTNCS_PMB.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS_PMB
        If RadioButtonTNC.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC
        If RadioButtonTT.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT
        If RadioButtonIT.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT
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
        ' The Tag holds the path stored by the inspector pick handler. If no engineer was picked,
        ' it keeps whatever was there before, possibly Nothing.
        c.Inspection_SignatureFile = Inspector_Name.Tag
        c.Inspection_Name = Inspector_Name.Text
        c.Inspection_Position = Inspector_Position.Text
        c.Inspection_Date = Inspector_Date.DateTime
        c.Inspection_OnBehalfOf = Inspector_for_and_behalf_of.Text
        c.Inspection_Reg = Inspection_Reg.Text
        c.Inspection_Address = Inspector_Address.Text
        c.Inspection_PostCode = Inspector_Post_Code.Text
        ' The review fields below are copied whether or not Use_Review is ticked.
        c.Use_Review = Use_Reviewed.Checked
        c.Review_SignatureUse = Confirmed_Sign_Use.Checked
        c.Review_SignatureFile = Confirmed_Name.Tag
        c.Review_Name = Confirmed_Name.Text
        c.Review_Position = Confirmed_Position.Text
        c.Review_Date = Confirmed_date.DateTime
        c.RCDRating = RCD_Rating.Text
        c.PermittedExceptions = PermittedExceptions.Text
        c.AFDDBEEN = ComboBoxAFDDBSEN.Text
        c.AFDDRating = TextAFDDRating.Text
        c.SPDBESEN = ComboBoxspdBSEN.Text
        c.SPDType = ComboBoxSPDType.Text
        c.SPDFunction = ComboBoxSPD.Text
        c.TestVoltage = ComboBoxTestVoltage.Text
        c.DeviceMaxZs = TextBoxDeviceMaxZs.Text
        c.MaxZsPerc = ComboBoxDeviceMaxZsPer.Text
    End Sub
    Private Sub Use_Reviewed_CheckedChanged(sender As Object, e As EventArgs) Handles Use_Reviewed.CheckedChanged
        ' Panel1 is enabled only while Use_Reviewed is ticked. This does not stop FillCertificate
        ' from copying the review values.
        Panel1.Enabled = Use_Reviewed.Checked
    End Sub
    ''' <summary>
    ''' Each instrument button follows the same pattern: a new dialog per click, selection mode on,
    ''' one filter pre-ticked, and the editor written only when the dialog returns OK. Cancel leaves
    ''' the text as it was.
    ''' </summary>
    Private Sub SimpleButtonTester_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_1.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterMultiFunctional.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_MultiFunctional.Text = List.GetSelection()
        End If
    End Sub
    ''' <summary>
    ''' Pre-ticks the continuity filter and fills the continuity instrument field.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterContinuity.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_Continuity.Text = List.GetSelection()
        End If
    End Sub
    ''' <summary>
    ''' Pre-ticks the insulation filter and fills the insulation resistance instrument field.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterInsulation.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_Instulation.Text = List.GetSelection()
        End If
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterZs.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_Zs.Text = List.GetSelection()
        End If
    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterRCD.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_RCD.Text = List.GetSelection()
        End If
    End Sub
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        ' The client is applied only on OK with a non-null row. Its ID goes onto _cert, and the
        ' address box gets the description on the first line and the formatted address below.
        Dim list As New ClientsList
        list.ActSelection = True
        If list.ShowDialog = DialogResult.OK Then
            Dim x As DataSetUKForms.ClientRow = list.GetSelection
            If x IsNot Nothing Then
                _cert.AssociatedClientID = x.ID
                ClientAddress.Text = x.Description & vbNewLine & UKForms.GetAddress(x)
                ClientPostCode.Text = x.PostCode
            End If
        End If
    End Sub
    ''' <summary>
    ''' Public, and shared by BarButtonItem1 and DropDownButton1. It behaves like the client pick,
    ''' but puts the installation name above the address and sets AssociatedAddressID.
    ''' </summary>
    Public Sub AddInstallationAddress()
        Dim list As New AddressList
        list.ActSelection = True
        If list.ShowDialog = DialogResult.OK Then
            Dim x As DataSetUKForms.AddressesRow = list.GetSelection
            If x IsNot Nothing Then
                _cert.AssociatedAddressID = x.ID
                InstallationAddress.Text = x.Installation & vbNewLine & UKForms.GetAddress(x)
                InstallationPostCode.Text = x.PostCode
            End If
        End If
    End Sub
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        AddInstallationAddress()
    End Sub
    Private Sub DropDownButton1_ItemClick(sender As Object, e As EventArgs) Handles DropDownButton1.Click
        AddInstallationAddress()
    End Sub
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' Copies the client text as shown, including its description line. AssociatedAddressID is
        ' left unchanged.
        InstallationAddress.Text = ClientAddress.Text
        InstallationPostCode.Text = ClientPostCode.Text
    End Sub
    Private Sub SimpleButton_Inspector_Click(sender As Object, e As EventArgs) Handles SimpleButton_Inspector.Click
        Dim List As New EngineersList
        List.ActSelection = True
        ' The company filter is preset only when the certificate already has a company.
        If _cert.AssociatedCompanyID IsNot Nothing Then List.SelectedCompanyID = _cert.AssociatedCompanyID
        If List.ShowDialog = DialogResult.OK Then
            ' The name is written before the row is checked, so it can change even when
            ' GetSelection returns Nothing.
            Inspector_Name.Text = List.GetSelectionFullName()
            Dim s As DataSetUKForms.EngineersRow = List.GetSelection
            If s IsNot Nothing Then
                ' FillCertificate later copies this Tag into Inspection_SignatureFile.
                Inspector_Name.Tag = getRelativeFilePath(s.SignatureFile)
                Inspector_Position.Text = s.Title
                Try
                    ' The sign-use box follows whether the signature file exists. A failing
                    ' check leaves it as it was, possibly still ticked from an
                    ' earlier engineer.
                    Inspector_Sign_Use.Checked = File.Exists(getRelativeFilePath(s.SignatureFile))
                Catch ex As Exception

                End Try
                Try
                    ' SingleOrDefault gives Nothing when the company is not found, which skips the
                    ' block, and throws when more than one row matches. Any exception here is
                    ' swallowed, leaving the company, registration and address fields as they
                    ' were.
                    Dim c As DataSetUKForms.CompanyRow = List.CompanyTableAdapter.GetDataByID(s.CompanyID).SingleOrDefault
                    If c IsNot Nothing Then
                        Inspector_for_and_behalf_of.Text = c.Description
                        Inspection_Reg.Text = c.RegNo
                        Inspector_Address.Text = UKForms.GetAddress(c)
                        Inspector_Post_Code.Text = c.PostCode
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click
        Dim List As New EngineersList
        List.ActSelection = True
        ' Only supervisors are offered by default. Unlike the inspector pick, no company details
        ' are filled.
        List.CheckBoxFilterSupervisor.Checked = True
        If _cert.AssociatedCompanyID IsNot Nothing Then List.SelectedCompanyID = _cert.AssociatedCompanyID
        If List.ShowDialog = DialogResult.OK Then
            Confirmed_Name.Text = List.GetSelectionFullName()
            Dim s As DataSetUKForms.EngineersRow = List.GetSelection
            If s IsNot Nothing Then
                ' FillCertificate later copies this Tag into Review_SignatureFile.
                Confirmed_Name.Tag = getRelativeFilePath(s.SignatureFile)
                Confirmed_Position.Text = s.Title
                Try
                    ' As with the inspector, the box follows whether the file exists, and a failing
                    ' check leaves it unchanged.
                    Confirmed_Sign_Use.Checked = File.Exists(getRelativeFilePath(s.SignatureFile))
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
End Class
