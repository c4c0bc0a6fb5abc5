' Hosts the minor works certificate page, copying a certificate's fields into its editors. init
' runs once: it stores the certificate and parent tab control, fills the BS EN, live and CPC
' dropdowns, loads the data, formats the three date editors and ties Panel1's enabled state to the
' review checkbox. Picking a listed protective device or RCD standard fills its type and related
' fields from parallel tables in Data. LoadData blanks any date before 1800 as unset, then asks
' the parent to refresh its circuit reference text, so _parent must be set first.
Partial Public Class MinorWorks_Page_22
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Drops both references; LoadData calls _parent at its end, so it fails if run after Close.
    ''' </summary>
    Sub Close()
        _parent = Nothing
        _cert = Nothing
    End Sub

    Sub init(cert As ElectricalOMCommon.CertificateBase, parent As MW_TabPages_22)
        ' The guard stops the dropdowns from gaining duplicate items on a second call. A second
        ' call also does not reload a different certificate.
        If _isInit Then Exit Sub

        _parent = parent
        _cert = cert

        ' List positions must match the parallel Data tables, because the selection handlers look
        ' up by SelectedIndex.
        PD_BSEN.Properties.Items.AddRange(Data.bsens.ToArray())
        RCD_BSEN.Properties.Items.AddRange(Data.bsens_RCD.ToArray())
        Live.Properties.Items.AddRange(Data.lives.ToArray())
        CPC.Properties.Items.AddRange(Data.cpcs.ToArray())

        ' LoadData takes a MinorWorksCertificate_22, so cert must be one at run time for this
        ' conversion to succeed.
        LoadData(cert)


        EICR_Page1_26.setDateFormt(DateCompleted)
        EICR_Page1_26.setDateFormt(Inspector_Date)
        EICR_Page1_26.setDateFormt(Confirmed_date)

        ' Runs after LoadData so the panel matches the stored Use_Review value.
        Panel1.Enabled = Use_Reviewed.Checked
        _isInit = True
    End Sub

    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PD_BSEN.SelectedIndexChanged
        ' Assigning PD_BSEN.Text below can raise this event again, and the flag stops that nested
        ' run. For example, picking index 2 sets PD_Type to bsen_type(2), then replaces the text
        ' with bsens_value(2).
        If _underBsEnSet Then Exit Sub
        ' A negative index means the text is not one of the listed items, so there is nothing to
        ' look up.
        If PD_BSEN.SelectedIndex < 0 Then Exit Sub
        _underBsEnSet = True

        PD_Type.Text = Data.bsen_type(PD_BSEN.SelectedIndex)
        PD_BSEN.Text = Data.bsens_value(PD_BSEN.SelectedIndex)

        _underBsEnSet = False
    End Sub

    Private Sub TextEditSupplyRCDBSEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RCD_BSEN.SelectedIndexChanged
        ' Uses the same re-entry guard as the protective device handler, since RCD_BSEN.Text is
        ' rewritten below.
        If _underBsEnSet Then Exit Sub
        If RCD_BSEN.SelectedIndex < 0 Then Exit Sub
        _underBsEnSet = True

        RCD_Type.Text = Data.bsen_RCD_type(RCD_BSEN.SelectedIndex)
        RCD_IDn.Text = Data.bsen_RCD_IDn(RCD_BSEN.SelectedIndex)
        RCD_BSEN.Text = Data.bsens_RCD_value(RCD_BSEN.SelectedIndex)

        _underBsEnSet = False
    End Sub

    Sub LoadData(c As ElectricalOMCommon.MinorWorksCertificate_22)
        ClientAddress.Text = c.ClientAddress
        ClientPostCode.Text = c.ClientPostCode

        InstallationAddress.Text = c.InstallationAddress
        InstallationPostCode.Text = c.InstallationPostCode

        DescriptionOfWork.Text = c.DescriptionOfTheMinorWork
        DetailsOfTheDeparture.Text = c.DetailsOfDepartures
        CommentsOnExisting.Text = c.CommentsOnExisting
        DateCompleted.DateTime = c.Date_Completed
        ' A year below 1800, such as that of a default DateTime, is treated as no date, so the
        ' editor is left empty.
        If c.Date_Completed.Year < 1800 Then
            DateCompleted.EditValue = Nothing
        End If
        RiskAssessment.Checked = c.RiskAssesment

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
        ' Type is assigned after the BS EN text, so if setting that text fires the selection
        ' handler, the stored type still wins.
        PD_Type.Text = c.ProtectiveDeviceType
        PD_Rating.Text = c.ProtectiveDeviceRating

        RCD_BSEN.Text = c.RCD_BSEN
        ' Assigned after RCD_BSEN for the same reason, so saved type and IDn values override the
        ' table lookup.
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

        '------------------- Instruments
        Instrument_MultiFunctional.Text = c.Instrument_Multifactional
        Instrument_Continuity.Text = c.Instrument_Continuily
        Instrument_Instulation.Text = c.Instrument_InsulationResistance
        Instrument_Zs.Text = c.Instrument_Zs
        Instrument_RCD.Text = c.Instrument_RCD

        '------------------Inspection
        Inspector_Sign_Use.Checked = c.Inspection_SignatureUse
        ' The Tag holds the signature file path, made relative by CertificateBase.
        Inspector_Name.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(c.Inspection_SignatureFile)
        Inspector_Name.Text = c.Inspection_Name
        Inspector_Position.Text = c.Inspection_Position
        Inspector_Date.DateTime = c.Inspection_Date
        If c.Inspection_Date.Year < 1800 Then
            Inspector_Date.EditValue = Nothing
        End If
        Inspector_for_and_behalf_of.Text = c.Inspection_OnBehalfOf
        Inspection_Reg.Text = c.Inspection_Reg
        Inspector_Address.Text = c.Inspection_Address
        Inspector_Post_Code.Text = c.Inspection_PostCode

        '---------------------Review
        Use_Reviewed.Checked = c.Use_Review
        Confirmed_Sign_Use.Checked = c.Review_SignatureUse
        Confirmed_Name.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(c.Review_SignatureFile)
        Confirmed_Name.Text = c.Review_Name
        Confirmed_Position.Text = c.Review_Position
        Confirmed_date.DateTime = c.Review_Date
        If c.Review_Date.Year < 1800 Then
            Confirmed_date.EditValue = Nothing
        End If

        '----------------------
        RCD_Rating.Text = c.RCDRating
        PermittedExceptions.Text = c.PermittedExceptions

        ComboBoxAFDDBSEN.Text = c.AFDDBEEN
        TextAFDDRating.Text = c.AFDDRating

        ComboBoxspdBSEN.Text = c.SPDBESEN
        ComboBoxSPDType.Text = c.SPDType
        ComboBoxSPD.Text = c.SPDFunction

        ComboBoxTestVoltage.Text = c.TestVoltage

        TextBoxDeviceMaxZs.Text = c.DeviceMaxZs

        ' With no stored percentage, the shared DBRow default chooses between "@80%" and "@100%".
        If c.MaxZsPerc Is Nothing Then
            ComboBoxDeviceMaxZsPer.Text = If(ElectricalOMCommon.DBRow.DefaultMaxZs80, "@80%", "@100%")
        Else
            ComboBoxDeviceMaxZsPer.Text = c.MaxZsPerc
        End If

        ' Runs last so the parent reads the circuit fields already filled in above.
        _parent.setRefreceCircuitText()
    End Sub

End Class
