Imports System.IO
Imports ElectricalOMCommon.CertificateBase
' The 2022 minor works page fills its certificate as the 2026 page does (its controls carry the same names).
Partial Public Class MinorWorks_Page_22

    ''' <summary>
    ''' Copies every control on this page into c as entered, with no validation here. It writes to
    ''' the argument, not to _cert, so the caller chooses which certificate is filled.
    ''' </summary>
    Public Sub FillCertificate(c As MinorWorksCertificate_22)
        c.ClientAddress = ClientAddress.Text
        c.ClientPostCode = ClientPostCode.Text
        c.InstallationAddress = InstallationAddress.Text
        c.InstallationPostCode = InstallationPostCode.Text
        c.DescriptionOfTheMinorWork = DescriptionOfWork.Text
        c.DetailsOfDepartures = DetailsOfTheDeparture.Text
        c.CommentsOnExisting = CommentsOnExisting.Text
        c.Date_Completed = DateCompleted.DateTime
        c.RiskAssesment = RiskAssessment.Checked

        ' The arrangement is stored as the position of the item in the radio group, as LoadData reads it.
        c.P2_EarthingArrangement = RadioGroupEarthingArrangments.SelectedIndex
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
        ' The Tag holds the relative signature path stored by the inspector picker. If no engineer
        ' was picked since the page was loaded, whatever the Tag already held is copied.
        c.Inspection_SignatureFile = Inspector_Name.Tag
        c.Inspection_Name = Inspector_Name.Text
        c.Inspection_Position = Inspector_Position.Text
        c.Inspection_Date = Inspector_Date.DateTime
        c.Inspection_OnBehalfOf = Inspector_for_and_behalf_of.Text
        c.Inspection_Reg = Inspection_Reg.Text
        c.Inspection_Address = Inspector_Address.Text
        c.Inspection_PostCode = Inspector_Post_Code.Text
        ' The reviewer fields below are copied even when Use_Reviewed is unchecked. Disabling the
        ' panel does not clear them.
        c.Use_Review = Use_Reviewed.Checked
        c.Review_SignatureUse = Confirmed_Sign_Use.Checked
        ' Same rule as the inspector: the reviewer's signature path comes from the Tag set by the
        ' reviewer picker.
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

End Class
