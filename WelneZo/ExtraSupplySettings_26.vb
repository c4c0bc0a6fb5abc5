' Shows and edits the settings of one electrical supply for a certificate: earthing arrangement,
' AC or DC live conductors, supply parameters and the supply's protective device. Values reach the
' controls from a SupplySettings (LoadData), from a project supply (FillFromProject) or from a
' mobile XML element (FillMobileEOM). They go back out through Fill into a SupplySettings, or
' through SetToMobileEOM into XML. LoadData stores the settings object and cert_form that
' Fill(_setting) and the extra-supplies button later depend on. When more than one supply is
' counted, the button opens a dialog that stacks further instances of this same control, one per
' additional supply, and writes them into the certificate's ExtraSupplies list.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DeviceType
Imports MimeKit.Tnef
Public Class ExtraSupplySettings_26
    ''' <summary>
    ''' Certificate whose ExtraSupplies list the extra-supplies button reads and grows. It is not
    ''' assigned here. If it is neither of the two certificate types tested there, the button does
    ''' nothing.
    ''' </summary>
    Public _cert As CertificateBase
    ''' <summary>
    ''' The SupplySettings last given to LoadData; the extra-supplies dialog writes each stacked
    ''' control's edits back into its own _setting.
    ''' </summary>
    Public _setting As SupplySettings
    ''' <summary>
    ''' Stored by LoadData and handed on to each extra control, so their fields are registered in
    ''' the same form's DicControlDesc.
    ''' </summary>
    Friend cert_form As CertificateForm
    ''' <summary>
    ''' Hides the description editor and LabelControl8, leaving the description field out of this
    ''' instance.
    ''' </summary>
    Public Sub MakeMain()
        LabelControl8.Visible = False
        TextEditSupplyDescription.Visible = False
    End Sub

    Public Sub FillFromProject(s As supply)
        ' All earthing radios are cleared first so that only the one chosen below stays checked;
        ' this method never selects TNC.
        RadioButtonTNS.Checked = False
        RadioButtonTNCS_PME.Checked = False
        RadioButtonTNCS_PMB.Checked = False
        RadioButtonTNC.Checked = False
        RadioButtonTT.Checked = False
        RadioButtonIT.Checked = False
        ' Precedence: the IT flag wins, then systima_paroxis_index 1 means TT, otherwise TN. A
        ' TNCS type chooses PME or PMB by TNCStype, and any other TN_Type falls to TN-S.
        If s._ITSystem Then
            RadioButtonIT.Checked = True
        ElseIf s.systima_paroxis_index = 1 Then
            RadioButtonTT.Checked = True
        Else
            If s.TN_Type = supply.EnumTN_Type.TNCS Then
                If s.TNCStype = supply.EnumTNCSType.PME Then
                    RadioButtonTNCS_PME.Checked = True
                Else
                    RadioButtonTNCS_PMB.Checked = True
                End If
            Else
                RadioButtonTNS.Checked = True
            End If
        End If
        ' DC also picks the 2-wire DC count. For AC, type 1 picks the 1-phase 2-wire count and
        ' every other type, 3 included, picks 3-phase 4-wire.
        If s._TransformerDC Then
            RadioButtonDC.Checked = True
            RadioButtonDC2.Checked = True
        Else
            RadioButtonAC.Checked = True
            If s.type = 1 Then
                RadioButtonAC1.Checked = True
            Else
                RadioButtonAC3_4.Checked = True
            End If
        End If
        TextEditSupplyDescription.Text = s.Text
        ' U and Uo both start as the phase voltage; for type 3 supplies U is then replaced by
        ' getVolts(s, 2, False).
        TextEditVoltage.Text = s.VoltsPhase
        TextEditUo.Text = s.VoltsPhase
        If s.type = 3 Then
            TextEditVoltage.Text = Electrical2OMeditionFunctions.getVolts(s, 2, False)
        End If
        TextEditFrequency.Text = s.Frequency
        ' Uses the larger of the two limited fault currents, rounded to 2 places: IpLimited 1.234
        ' and IpnLimited 2.5678 give 2.57.
        TextEditIpf.Text = Math.Round(Math.Max(s.IpLimited, s.IpnLimited), 2)
        Dim za As Double
        ' Ze is rounded only when it parses as a number ("0.356" becomes 0.36); any other text is
        ' copied unchanged.
        If Double.TryParse(s._ze_for_property, za) Then
            TextEditZe.Text = Math.Round(za, 2)
        Else
            TextEditZe.Text = s._ze_for_property
        End If
        ' Protective-device fields are written only when EAC protection is used; otherwise they
        ' keep their earlier text.
        If s.UseEACProtection Then
            TextEditSupplyBSEN.Text = s.EACProtectionDeviceIn.DeviceFamelyParent.Compliance
            TextEditSupplyPDType.Text = s.EACProtectionDeviceIn.DeviceFamelyParent.MCBCurveType
            TextEditSupplyPDRating.Text = s.EACProtectionDeviceIn.getEffectiveRating(s.EACdeviceSettings)
            ' Breaking capacity comes from Icu415 for type 3 supplies and from Icu240 for all
            ' others.
            If s.type = 3 Then
                TextEditSupplyPDkA.Text = s.EACProtectionDeviceIn.Icu415
            Else
                TextEditSupplyPDkA.Text = s.EACProtectionDeviceIn.Icu240
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both AC and DC changes. The chosen type's panel is enabled and the other type's
    ''' count radios are cleared, so Fill never finds a leftover count of the disabled type. After
    ''' switching, no count of the new type is selected until one is picked.
    ''' </summary>
    Private Sub RadioButtonAC_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonAC.CheckedChanged, RadioButtonDC.CheckedChanged
        If RadioButtonAC.Checked = True Then
            PanelAC.Enabled = True
            PanelDC.Enabled = False
            RadioButtonDC2.Checked = False
            RadioButtonDC3.Checked = False
            RadioButtonDC_OTHER.Checked = False
        Else
            PanelDC.Enabled = True
            PanelAC.Enabled = False
            RadioButtonAC1.Checked = False
            RadioButtonAC2.Checked = False
            RadioButtonAC1_3.Checked = False
            RadioButtonAC3.Checked = False
            RadioButtonAC3_4.Checked = False
            RadioButtonAC_OTHER.Checked = False
        End If
    End Sub

    Public Sub Fill(c As SupplySettings)
        ' Each checked earthing radio overwrites the value; if none is checked,
        ' P2_EarthingArrangement keeps what c already held.
        If RadioButtonTNS.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS
        If RadioButtonTNCS_PME.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS
        If RadioButtonTNCS_PMB.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS_PMB
        If RadioButtonTNC.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC
        If RadioButtonTT.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT
        If RadioButtonIT.Checked Then c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT
        ' Anything other than a checked AC radio, including neither being checked, is stored as
        ' DC.
        If RadioButtonAC.Checked Then
            c.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC
        Else
            c.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.DC
        End If
        ' Only the count for the chosen type is written; the other type's count in c keeps its
        ' previous value, and with no count radio checked neither changes.
        If c.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC Then
            If RadioButtonAC1.Checked Then
                c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._1_2
            ElseIf RadioButtonAC1_3.Checked Then
                c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._1_3
            ElseIf RadioButtonAC2.Checked Then
                c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._2_3
            ElseIf RadioButtonAC3.Checked Then
                c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._3_3
            ElseIf RadioButtonAC3_4.Checked Then
                c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._3_4
            ElseIf RadioButtonAC_OTHER.Checked Then
                c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC.Other
            End If
        Else
            If RadioButtonDC2.Checked Then
                c.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC._2
            ElseIf RadioButtonDC3.Checked Then
                c.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC._3
            ElseIf RadioButtonDC_OTHER.Checked Then
                c.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC.Other
            End If
        End If
        ' Both "other" texts are stored whatever type or count is selected.
        c.P2_AC_Other_text = TextBoxAC_OTHER_TEXT.Text
        c.P2_DC_Other_text = TextBoxDC_OTHER_TEXT.Text
        c.Description = TextEditSupplyDescription.Text
        c.P2_SupplyPolarity = ComboBoxSupplyPolarity.Text
        c.P2_Nature_of_Supply_Parameters_U = TextEditVoltage.Text
        c.P2_Nature_of_Supply_Parameters_Uo = TextEditUo.Text
        c.P2_Nature_of_Supply_Parameters_Freq = TextEditFrequency.Text
        c.P2_Nature_of_Supply_Parameters_Prospective_fault = TextEditIpf.Text
        c.P2_Nature_of_Supply_Parameters_Ze = TextEditZe.Text
        c.P2_Nature_of_Supply_Parameters_NoOfSupplies = Convert.ToInt32(NumericUpDownnNumnberOfSupplies.Value)

        c.P2_Supply_Protective_Device_BSEN = TextEditSupplyBSEN.Text
        c.P2_Supply_Protective_Device_Type = TextEditSupplyPDType.Text
        c.P2_Supply_Protective_Device_RatedCurrent = TextEditSupplyPDRating.Text
        c.P2_Supply_Protective_Device_ShortCapacity = TextEditSupplyPDkA.Text
    End Sub

    ''' <summary>
    ''' Puts c into the controls and records c and the form for later Fill(_setting) calls and for
    ''' the extra-supplies dialog.
    ''' </summary>
    Public Sub LoadData(c As SupplySettings, _cert_form As CertificateForm)
        cert_form = _cert_form
        ' Each text field below is added to the form's control-description map with a readable
        ' label. The extra-supply dialog creates new control instances, so their fields become
        ' separate entries.
        Dim dic = _cert_form.DicControlDesc
        _setting = c
        TextEditSupplyDescription.Text = c.Description
        ' Each radio is set from its own comparison, so at most the one matching arrangement ends
        ' up checked.
        RadioButtonTNS.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNS
        RadioButtonTNCS_PME.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS
        RadioButtonTNCS_PMB.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNCS_PMB
        RadioButtonTNC.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TNC
        RadioButtonTT.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.TT
        RadioButtonIT.Checked = c.P2_EarthingArrangement = CertificateBase.EarthingArrangement.IT
        ' Any conductor type other than AC is shown as DC. Checking RadioButtonAC or RadioButtonDC
        ' can raise the shared handler, which clears the other type's counts before the count
        ' radio below is set.
        If c.P2_TypeOfLiveConductor = CertificateBase.TypeOfLiveConductor.AC Then
            RadioButtonAC.Checked = True
            If c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._1_2 Then
                RadioButtonAC1.Checked = True
            ElseIf c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._1_3 Then
                RadioButtonAC1_3.Checked = True
            ElseIf c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._2_3 Then
                RadioButtonAC2.Checked = True
            ElseIf c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._3_3 Then
                RadioButtonAC3.Checked = True
            ElseIf c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC._3_4 Then
                RadioButtonAC3_4.Checked = True
            ElseIf c.P2_NumberOfLiveConductorAC = CertificateBase.NumberOfLiveConductorAC.Other Then
                RadioButtonAC_OTHER.Checked = True
            End If
        Else
            RadioButtonDC.Checked = True
            If c.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC._2 Then
                RadioButtonDC2.Checked = True
            ElseIf c.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC._3 Then
                RadioButtonDC3.Checked = True
            ElseIf c.P2_NumberOfLiveConductorDC = CertificateBase.NumberOfLiveConductorDC.Other Then
                RadioButtonDC_OTHER.Checked = True
            End If
        End If
        TextBoxAC_OTHER_TEXT.Text = c.P2_AC_Other_text
        TextBoxDC_OTHER_TEXT.Text = c.P2_DC_Other_text
        ComboBoxSupplyPolarity.Text = c.P2_SupplyPolarity
        dic.Add(ComboBoxSupplyPolarity, "Supply Polarity")
        TextEditVoltage.Text = c.P2_Nature_of_Supply_Parameters_U
        dic.Add(TextEditVoltage, "Supply Voltage")
        TextEditUo.Text = c.P2_Nature_of_Supply_Parameters_Uo
        dic.Add(TextEditUo, "Supply Uo")
        TextEditFrequency.Text = c.P2_Nature_of_Supply_Parameters_Freq
        dic.Add(TextEditFrequency, "Supply Frequency")
        TextEditIpf.Text = c.P2_Nature_of_Supply_Parameters_Prospective_fault
        dic.Add(TextEditIpf, "Supply PFC")
        TextEditZe.Text = c.P2_Nature_of_Supply_Parameters_Ze
        dic.Add(TextEditZe, "Supply Ze")
        ' The NumericUpDown throws if the stored count lies outside its Minimum..Maximum; the
        ' change also raises ValueChanged, which shows or hides the extra-supplies button.
        NumericUpDownnNumnberOfSupplies.Value = c.P2_Nature_of_Supply_Parameters_NoOfSupplies

        TextEditSupplyBSEN.Text = c.P2_Supply_Protective_Device_BSEN
        dic.Add(TextEditSupplyBSEN, "Supply CPD BSEN")
        TextEditSupplyPDType.Text = c.P2_Supply_Protective_Device_Type
        dic.Add(TextEditSupplyPDType, "Supply CPD Type")
        TextEditSupplyPDRating.Text = c.P2_Supply_Protective_Device_RatedCurrent
        dic.Add(TextEditSupplyPDRating, "Supply CPD Rating")
        TextEditSupplyPDkA.Text = c.P2_Supply_Protective_Device_ShortCapacity
        dic.Add(TextEditSupplyPDkA, "Supply CPD Short-circuit capacity")
    End Sub

    ''' <summary>
    ''' The AC "other" text box is editable only while the AC "other" count is selected.
    ''' </summary>
    Private Sub RadioButtonAC_OTHER_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonAC_OTHER.CheckedChanged
        TextBoxAC_OTHER_TEXT.Enabled = RadioButtonAC_OTHER.Checked
    End Sub

    ''' <summary>
    ''' Same rule for the DC "other" text box.
    ''' </summary>
    Private Sub RadioButtonDC_OTHER_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonDC_OTHER.CheckedChanged
        TextBoxDC_OTHER_TEXT.Enabled = RadioButtonDC_OTHER.Checked
    End Sub
    ''' <summary>
    ''' Re-entry guard: writing TextEditSupplyBSEN.Text inside the handler can raise
    ''' SelectedIndexChanged again, and the flag makes that nested call do nothing.
    ''' </summary>
    Dim _underBsEnSet As Boolean
    Private Sub TextEditSupplyBSEN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TextEditSupplyBSEN.SelectedIndexChanged
        If _underBsEnSet = False Then
            _underBsEnSet = True
            Try
                ' The index is checked only against bsen_type; any exception from the three
                ' lookups is caught and ignored, leaving whichever fields were already set.
                If Data.bsen_type.Count > TextEditSupplyBSEN.SelectedIndex AndAlso TextEditSupplyBSEN.SelectedIndex >= 0 Then
                    TextEditSupplyPDType.Text = Data.bsen_type.Item(TextEditSupplyBSEN.SelectedIndex)
                    TextEditSupplyPDkA.Text = Data.bsen_kA.Item(TextEditSupplyBSEN.SelectedIndex)
                    ' The displayed standard text is replaced with the bsens_value entry at the
                    ' same index as the chosen item.
                    TextEditSupplyBSEN.Text = Data.bsens_value.Item(TextEditSupplyBSEN.SelectedIndex)
                End If
            Catch ex As Exception

            End Try
            ' Cleared after the Try block so the next user selection is handled again.
            _underBsEnSet = False
        End If

    End Sub

    Private Sub ButtonExtraSupplies_Click(sender As Object, e As EventArgs) Handles ButtonExtraSupplies.Click
        ' Extra supplies exist only when the count is above 1; with one supply the click does
        ' nothing.
        If NumericUpDownnNumnberOfSupplies.Value > 1 Then
            Using eds As New EditExtraSupplies
            Dim settings As List(Of SupplySettings) = Nothing
            ' Gets the certificate's ExtraSupplies list, creating and attaching an empty one if
            ' needed. Entries added below therefore stay on the certificate even if the dialog is
            ' cancelled.
            If TypeOf (_cert) Is ElectricalInstallationCertificate Then
                With CType(_cert, ElectricalInstallationCertificate)
                    If .ExtraSupplies Is Nothing Then
                        settings = New List(Of SupplySettings)
                        .ExtraSupplies = settings
                    Else
                        settings = .ExtraSupplies
                    End If
                End With
            ElseIf TypeOf (_cert) Is ElectricalInstallationConditionReport Then
                With CType(_cert, ElectricalInstallationConditionReport)
                    If .ExtraSupplies Is Nothing Then
                        settings = New List(Of SupplySettings)
                        .ExtraSupplies = settings
                    Else
                        settings = .ExtraSupplies
                    End If
                End With
            End If

            If settings IsNot Nothing Then
                ' One control per extra supply: a count of 3 runs i = 0 and 1, giving "Supply #2"
                ' and "Supply #3". Stored entries beyond that index are kept but not shown.
                For i = 0 To Convert.ToInt32(NumericUpDownnNumnberOfSupplies.Value - 2)
                    Dim frm As New ExtraSupplySettings_26
                    ' Each extra control gets the standards list so its own BSEN selection handler
                    ' can fill type and kA.
                    frm.TextEditSupplyBSEN.Properties.Items.AddRange(Data.bsens.ToArray())
                    frm.GroupControlClient.Text = "EXTRA - " & frm.GroupControlClient.Text
                    ' The count field, its label and (below) the button are hidden so an extra
                    ' control cannot open a further dialog.
                    frm.NumericUpDownnNumnberOfSupplies.Visible = False
                    frm.LabelControl16.Visible = False
                    Dim sett As SupplySettings
                    ' Reuses the stored entry at index i. A missing one is created from this
                    ' control's current values via Fill, then given its own description and a
                    ' supply count of 1.
                    If settings.Count > i Then
                        sett = settings.Item(i)
                    Else
                        sett = New SupplySettings
                        settings.Add(sett)
                        Fill(sett)
                        sett.Description = "Supply #" & i + 2
                        sett.P2_Nature_of_Supply_Parameters_NoOfSupplies = 1
                    End If
                    ' Registers the extra control's fields with the same certificate form and
                    ' binds it to sett.
                    frm.LoadData(sett, cert_form)
                    frm.ButtonExtraSupplies.Visible = False
                    eds.Panel1.Controls.Add(frm)
                    ' Stacks each control under the previous one: with a height of 400, the next
                    ' Top is the previous Top plus 410.
                    If eds.Panel1.Controls.Count > 1 Then
                        frm.Top = eds.Panel1.Controls.Item(eds.Panel1.Controls.Count - 2).Top + frm.Height + 10
                    End If
                Next
                If eds.Panel1.Controls.Count > 0 Then
                    If eds.ShowDialog() = DialogResult.OK Then
                        ' On OK each control writes back into its own SupplySettings, which are
                        ' the certificate's list entries. The loop casts every panel control, so
                        ' the panel must hold only these controls.
                        For Each f As ExtraSupplySettings_26 In eds.Panel1.Controls
                            f.Fill(f._setting)
                        Next
                    End If
                End If
            End If
            End Using
        End If
    End Sub

    Private Sub NumericUpDownnNumnberOfSupplies_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownnNumnberOfSupplies.ValueChanged
        ' The extra-supplies button is shown only while more than one supply is counted.
        ButtonExtraSupplies.Visible = NumericUpDownnNumnberOfSupplies.Value > 1
    End Sub

    ''' <summary>
    ''' Builds a report over a single-item list holding s and passes the certificate's colour as an
    ''' ARGB integer in the "Color" parameter.
    ''' </summary>
    Public Shared Function getReport(s As SupplySettings, c As CertificateBase) As ExtraSupplyReport
        Dim r As New ExtraSupplyReport
        Dim l As New List(Of SupplySettings)
        l.Add(s)
        r.DataSource = l
        r.Parameters.Item("Color").Value = c.Color.ToArgb
        Return r
    End Function

    Public Sub FillMobileEOM(x As XElement)
        ' Attribute strings are converted implicitly to Boolean, and every attribute read here
        ' must exist. The first true earthing flag wins, TNCS maps to the PME radio, and with no
        ' flag true the earthing radios are left as they were.
        If x.Attribute("Report_earthingTns").Value Then
            RadioButtonTNS.Checked = True
        ElseIf x.Attribute("Report_earthingTncs").Value Then
            RadioButtonTNCS_PME.Checked = True
        ElseIf x.Attribute("Report_earthingTnc").Value Then
            RadioButtonTNC.Checked = True
        ElseIf x.Attribute("Report_earthingTt").Value Then
            RadioButtonTT.Checked = True
        ElseIf x.Attribute("Report_earthingIt").Value Then
            RadioButtonIT.Checked = True
        End If

        ' Unlike LoadData, a count that matches no flag falls to "other" for both AC and DC.
        If x.Attribute("Report_conductorAc").Value Then
            RadioButtonAC.Checked = True
            If x.Attribute("Report_conductorAc12").Value Then
                RadioButtonAC1.Checked = True
            ElseIf x.Attribute("Report_conductorAc13").Value Then
                RadioButtonAC1_3.Checked = True
            ElseIf x.Attribute("Report_conductorAc23").Value Then
                RadioButtonAC2.Checked = True
            ElseIf x.Attribute("Report_conductorAc33").Value Then
                RadioButtonAC3.Checked = True
            ElseIf x.Attribute("Report_conductorAc34").Value Then
                RadioButtonAC3_4.Checked = True
            Else
                RadioButtonAC_OTHER.Checked = True
            End If
            TextBoxAC_OTHER_TEXT.Text = x.Attribute("Report_conductorAcOther").Value
        Else
            RadioButtonDC.Checked = True
            If x.Attribute("Report_conductorDc2").Value Then
                RadioButtonDC2.Checked = True
            ElseIf x.Attribute("Report_conductorDc3").Value Then
                RadioButtonDC3.Checked = True
            Else
                RadioButtonDC_OTHER.Checked = True
            End If
            TextBoxDC_OTHER_TEXT.Text = x.Attribute("Report_conductorDcOther").Value
        End If

        TextEditSupplyDescription.Text = x.Attribute("Description").Value
        ' Polarity is stored as a boolean and shown as a tick or X symbol; SetToMobileEOM converts
        ' it back with TickOrXSymbolToBool.
        ComboBoxSupplyPolarity.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_supplyPolarity").Value)
        TextEditVoltage.Text = x.Attribute("Report_supplyU").Value
        TextEditUo.Text = x.Attribute("Report_supplyUo").Value
        TextEditFrequency.Text = x.Attribute("Report_supplyF").Value
        TextEditIpf.Text = x.Attribute("Report_supplyFault").Value
        TextEditZe.Text = x.Attribute("Report_supplyFaultImpedance").Value
        ' The attribute text is converted implicitly to the NumericUpDown's Decimal value and must
        ' fall within its range.
        NumericUpDownnNumnberOfSupplies.Value = x.Attribute("Report_supplyNumber").Value

        TextEditSupplyBSEN.Text = x.Attribute("Report_spdBs").Value
        TextEditSupplyPDType.Text = x.Attribute("Report_spdType").Value
        TextEditSupplyPDRating.Text = x.Attribute("Report_spdRelatedCurrent").Value
        TextEditSupplyPDkA.Text = x.Attribute("Report_spdCapacity").Value
    End Sub
    Public Sub SetToMobileEOM(x As XElement)
        ' Writes the same attributes FillMobileEOM reads. There is no PMB flag, so a TNCS PMB
        ' selection is saved with all five earthing flags false, and reading it back leaves the
        ' earthing radios unchanged.
        Functions.SetXElementValue(x, "Report_earthingTns", Nothing, (RadioButtonTNS.Checked), True)
        Functions.SetXElementValue(x, "Report_earthingTncs", Nothing, (RadioButtonTNCS_PME.Checked), True)
        Functions.SetXElementValue(x, "Report_earthingTnc", Nothing, (RadioButtonTNC.Checked), True)
        Functions.SetXElementValue(x, "Report_earthingTt", Nothing, (RadioButtonTT.Checked), True)
        Functions.SetXElementValue(x, "Report_earthingIt", Nothing, (RadioButtonIT.Checked), True)

        Functions.SetXElementValue(x, "Report_conductorAc", Nothing, (RadioButtonAC.Checked), True)
        ' AC and DC counts are all written whatever the conductor type. With no DC "other" flag, a
        ' read treats any DC count that is neither 2 nor 3 as "other".
        Functions.SetXElementValue(x, "Report_conductorAc12", Nothing, (RadioButtonAC1.Checked), True)
        Functions.SetXElementValue(x, "Report_conductorAc13", Nothing, (RadioButtonAC1_3.Checked), True)
        Functions.SetXElementValue(x, "Report_conductorAc23", Nothing, (RadioButtonAC2.Checked), True)
        Functions.SetXElementValue(x, "Report_conductorAc33", Nothing, (RadioButtonAC3.Checked), True)
        Functions.SetXElementValue(x, "Report_conductorAc34", Nothing, (RadioButtonAC3_4.Checked), True)
        Functions.SetXElementValue(x, "Report_conductorAcOther", Nothing, (TextBoxAC_OTHER_TEXT.Text), True)
        Functions.SetXElementValue(x, "Report_conductorDc2", Nothing, (RadioButtonDC2.Checked), True)
        Functions.SetXElementValue(x, "Report_conductorDc3", Nothing, (RadioButtonDC3.Checked), True)
        Functions.SetXElementValue(x, "Report_conductorDcOther", Nothing, (TextBoxDC_OTHER_TEXT.Text), True)

        Functions.SetXElementValue(x, "Description", Nothing, (TextEditSupplyDescription.Text), True)
        Functions.SetXElementValue(x, "Report_supplyPolarity", Nothing, Functions.TickOrXSymbolToBool(ComboBoxSupplyPolarity.Text), True)
        Functions.SetXElementValue(x, "Report_supplyU", Nothing, (TextEditVoltage.Text), True)
        Functions.SetXElementValue(x, "Report_supplyUo", Nothing, (TextEditUo.Text), True)
        Functions.SetXElementValue(x, "Report_supplyF", Nothing, (TextEditFrequency.Text), True)
        Functions.SetXElementValue(x, "Report_supplyFault", Nothing, (TextEditIpf.Text), True)
        Functions.SetXElementValue(x, "Report_supplyFaultImpedance", Nothing, (TextEditZe.Text), True)
        Functions.SetXElementValue(x, "Report_supplyNumber", Nothing, (NumericUpDownnNumnberOfSupplies.Value), True)

        Functions.SetXElementValue(x, "Report_spdBs", Nothing, (TextEditSupplyBSEN.Text), True)
        Functions.SetXElementValue(x, "Report_spdType", Nothing, (TextEditSupplyPDType.Text), True)
        Functions.SetXElementValue(x, "Report_spdRelatedCurrent", Nothing, (TextEditSupplyPDRating.Text), True)
        Functions.SetXElementValue(x, "Report_spdCapacity", Nothing, (TextEditSupplyPDkA.Text), True)
    End Sub
End Class
