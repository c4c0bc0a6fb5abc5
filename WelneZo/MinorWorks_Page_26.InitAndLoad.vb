' Fills a certificate page's editors from a MinorWorksCertificate_22 and keeps the protective
' device and RCD fields consistent with their BS EN dropdowns. init runs once: it attaches the
' certificate and parent, loads dropdown lists from Data, copies every certificate value into the
' controls through LoadData, then applies date formats and the review panel state. The two
' SelectedIndexChanged handlers share the _underBsEnSet flag, and Close drops the references init
' set.
Imports ElectricalOMCommon

Partial Public Class MinorWorks_Page_26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Clears the parent and certificate references. Any later LoadData call would fail at its
    ''' final call through _parent.
    ''' </summary>
    Public Sub Close()
        _parent = Nothing
        _cert = Nothing
    End Sub

    ''' <summary>
    ''' The certificate must be a MinorWorksCertificate_22, or DirectCast throws
    ''' InvalidCastException before any control is touched.
    ''' </summary>
    Public Sub init(cert As CertificateBase, parent As MW_TabPages_26)
        ' Later calls return at once. This keeps the dropdown items below from being added twice,
        ' and it also means the page is not reloaded from a new certificate.
        If _isInit Then Return
        _parent = parent
        _cert = DirectCast(cert, MinorWorksCertificate_22)

        ' The item order must match the parallel Data arrays read by the handlers, because they
        ' index those arrays with SelectedIndex.
        Me.PD_BSEN.Properties.Items.AddRange(Data.bsens.ToArray)
        Me.RCD_BSEN.Properties.Items.AddRange(Data.bsens_RCD.ToArray)
        Me.Live.Properties.Items.AddRange(Data.lives.ToArray)
        Me.CPC.Properties.Items.AddRange(Data.cpcs.ToArray)

        LoadData(DirectCast(cert, MinorWorksCertificate_22))

        EICR_Page1_26.setDateFormt(Me.DateCompleted)
        EICR_Page1_26.setDateFormt(Me.Inspector_Date)
        EICR_Page1_26.setDateFormt(Me.Confirmed_date)

        ' This runs after LoadData because Use_Reviewed.Checked is only set from the certificate
        ' there. The review panel is editable only when review is in use.
        Me.Panel1.Enabled = Me.Use_Reviewed.Checked

        _isInit = True
    End Sub

    ''' <summary>
    ''' Selecting a BS EN fills PD_Type from the same index. The combo text is then replaced with
    ''' the matching Data.bsens_value entry.
    ''' </summary>
    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PD_BSEN.SelectedIndexChanged
        If _underBsEnSet Then Return
        If Me.PD_BSEN.SelectedIndex < 0 Then Return
        ' Setting PD_BSEN.Text below can raise SelectedIndexChanged again. The flag makes that
        ' nested call return at once instead of re-entering.
        _underBsEnSet = True
        Me.PD_Type.Text = Data.bsen_type(Me.PD_BSEN.SelectedIndex)
        Me.PD_BSEN.Text = Data.bsens_value(Me.PD_BSEN.SelectedIndex)
        _underBsEnSet = False
    End Sub


    ''' <summary>
    ''' Works the same way as the protective device handler, but fills three fields (type, IΔn and
    ''' BS EN text) from the index.
    ''' </summary>
    Private Sub TextEditSupplyRCDBSEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RCD_BSEN.SelectedIndexChanged
        If _underBsEnSet Then Return
        If Me.RCD_BSEN.SelectedIndex < 0 Then Return
        _underBsEnSet = True
        Me.RCD_Type.Text = Data.bsen_RCD_type(Me.RCD_BSEN.SelectedIndex)
        Me.RCD_IDn.Text = Data.bsen_RCD_IDn(Me.RCD_BSEN.SelectedIndex)
        Me.RCD_BSEN.Text = Data.bsens_RCD_value(Me.RCD_BSEN.SelectedIndex)
        _underBsEnSet = False
    End Sub

    ''' <summary>
    ''' Copies the certificate into the controls one field at a time. It needs _parent to be set, so
    ''' init must run first.
    ''' </summary>
    Public Sub LoadData(c As MinorWorksCertificate_22)
        Me.ComboBoxEditRefMethod.Text = c.ReferenceMethod
        Me.TextEditDeviceKA.Text = c.DeviceKA
        Me.TextEditRCDDelay.Text = c.RCDDelay

        Me.ClientAddress.Text = c.ClientAddress
        Me.ClientPostCode.Text = c.ClientPostCode
        Me.InstallationAddress.Text = c.InstallationAddress
        Me.InstallationPostCode.Text = c.InstallationPostCode
        Me.DescriptionOfWork.Text = c.DescriptionOfTheMinorWork
        Me.DetailsOfTheDeparture.Text = c.DetailsOfDepartures
        Me.CommentsOnExisting.Text = c.CommentsOnExisting
        Me.DateCompleted.DateTime = c.Date_Completed
        ' Dates with a year before 1800 count as unset, so the editor is left empty. For example,
        ' a default DateTime has year 1, so EditValue becomes Nothing instead of showing
        ' 01/01/0001.
        If c.Date_Completed.Year < 1800 Then Me.DateCompleted.EditValue = Nothing
        Me.RiskAssessment.Checked = c.RiskAssesment

        ' Each radio button compares against the one stored arrangement, so at most one of them
        ' ends up checked.
        Me.RadioButtonTNS.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS
        Me.RadioButtonTNCS_PME.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS
        Me.RadioButtonTNCS_PMB.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS_PMB
        Me.RadioButtonTNC.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC
        Me.RadioButtonTT.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT
        Me.RadioButtonIT.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT

        Me.TextEditZdb.Text = c.Zdb
        Me.ComboBoxEarthing.Text = c.EarthingConductor
        Me.ComboBoxEditWater.Text = c.Bonding_Water
        Me.ComboBoxEditGas.Text = c.Bonding_Gas
        Me.ComboBoxEditOil.Text = c.Bonding_Oil
        Me.ComboBoxEditStructureSteel.Text = c.Bonding_StructuralSteel
        Me.TextEditOtherBonding.Text = c.Bonding_Other

        Me.TextEditDBReference.Text = c.DBRefNo
        Me.TextEditDBLocationType.Text = c.DBLocation
        Me.TextEditCircuitNo.Text = c.CircuitRefNo
        Me.TextEditCircuitDescription.Text = c.CircuitDescription
        Me.PD_BSEN.Text = c.ProtectiveDeviceBSEN
        Me.PD_Type.Text = c.ProtectiveDeviceType
        Me.PD_Rating.Text = c.ProtectiveDeviceRating
        Me.RCD_BSEN.Text = c.RCD_BSEN
        Me.RCD_Type.Text = c.RCD_Type
        Me.RCD_IDn.Text = c.RCD_Idn
        Me.Live.Text = c.Live
        Me.CPC.Text = c.cpc

        Me.TextBoxRingCPC.Text = c.RingCPC
        Me.TextBoxRingNN.Text = c.RingNN
        Me.TextBoxRingLL.Text = c.RingLL

        Me.ComboBoxAFDD.Text = c.AFDD_Test
        Me.P3_NecessaryInspection.Text = c.Test_Necessary
        Me.P3_EarthContinuity.Text = c.Test_EarthContinuity
        Me.P3_R1_R2.Text = c.r1r2
        Me.P3_R2.Text = c.r2
        Me.P3_BondingSatisfactory.Text = c.Test_ProtectiveBonding
        Me.P3_Polarity.Text = c.Test_Polarity
        Me.P3_MaxZs_Measured.Text = c.P3_MeasuredZs
        Me.P3_RCD_TIME.Text = c.P3_RCD_5Idn_time
        Me.P3_RCD_button.Text = c.P3_RCD_TestButton

        Me.P3_LL.Text = c.Insulation_LL
        Me.P3_LE.Text = c.Insulation_LE
        Me.Instrument_MultiFunctional.Text = c.Instrument_Multifactional
        Me.Instrument_Continuity.Text = c.Instrument_Continuily
        Me.Instrument_Instulation.Text = c.Instrument_InsulationResistance
        Me.Instrument_Zs.Text = c.Instrument_Zs
        Me.Instrument_RCD.Text = c.Instrument_RCD

        Me.Inspector_Sign_Use.Checked = c.Inspection_SignatureUse
        ' The Tag holds the signature file path made relative by
        ' CertificateBase.getRelativeFilePath, while Text holds the displayed name.
        Me.Inspector_Name.Tag = CertificateBase.getRelativeFilePath(c.Inspection_SignatureFile)
        Me.Inspector_Name.Text = c.Inspection_Name
        Me.Inspector_Position.Text = c.Inspection_Position
        Me.Inspector_Date.DateTime = c.Inspection_Date
        If c.Inspection_Date.Year < 1800 Then Me.Inspector_Date.EditValue = Nothing
        Me.Inspector_for_and_behalf_of.Text = c.Inspection_OnBehalfOf
        Me.Inspection_Reg.Text = c.Inspection_Reg
        Me.Inspector_Address.Text = c.Inspection_Address
        Me.Inspector_Post_Code.Text = c.Inspection_PostCode

        Me.Use_Reviewed.Checked = c.Use_Review
        Me.Confirmed_Sign_Use.Checked = c.Review_SignatureUse
        ' Follows the same Tag convention as the inspector signature, here for the reviewer.
        Me.Confirmed_Name.Tag = CertificateBase.getRelativeFilePath(c.Review_SignatureFile)
        Me.Confirmed_Name.Text = c.Review_Name
        Me.Confirmed_Position.Text = c.Review_Position
        Me.Confirmed_date.DateTime = c.Review_Date
        If c.Review_Date.Year < 1800 Then Me.Confirmed_date.EditValue = Nothing

        Me.RCD_Rating.Text = c.RCDRating
        Me.PermittedExceptions.Text = c.PermittedExceptions

        Me.ComboBoxAFDDBSEN.Text = c.AFDDBEEN
        Me.TextAFDDRating.Text = c.AFDDRating

        Me.ComboBoxspdBSEN.Text = c.SPDBESEN
        Me.ComboBoxSPDType.Text = c.SPDType
        Me.ComboBoxSPD.Text = c.SPDFunction
        Me.ComboBoxTestVoltage.Text = c.TestVoltage
        Me.TextBoxDeviceMaxZs.Text = c.DeviceMaxZs

        ' Only a Nothing percentage takes the default. When DBRow.DefaultMaxZs80 is True the text
        ' becomes "@80%", otherwise "@100%". Any stored value, even an unusual one, is shown as it
        ' is.
        If c.MaxZsPerc Is Nothing Then
            Me.ComboBoxDeviceMaxZsPer.Text = If(DBRow.DefaultMaxZs80, "@80%", "@100%")
        Else
            Me.ComboBoxDeviceMaxZsPer.Text = c.MaxZsPerc
        End If

        ' This runs last so the parent reads reference and circuit values that are already loaded
        ' into this page.
        Me._parent.setRefreceCircuitText()
    End Sub

End Class
