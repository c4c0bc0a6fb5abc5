' Report page for an electrical installation condition report that is bound once to a certificate
' and form and then filled from the active project's supply. init casts the certificate, fills the
' BS EN drop-downs, prefixes the embedded supply group title and calls Loaddata, all guarded by
' _isInit. FillFromProject copies values from the supply and its first board into the main switch,
' RCD, conductor and bonding fields, then passes the supply to ExtraSupplySettings1. Close clears
' the certificate and form references held here and in the embedded control.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DeviceIn
Imports ElectricalOMCommon.Electrical2OMeditionPDFunctions
Imports ElectricalOMCommon.Functions
Partial Public Class EICR_Page3_26
    Inherits System.Windows.Forms.UserControl

    Public Sub Close()

        _cert = Nothing
        ExtraSupplySettings1.cert_form = Nothing
        cert_form = Nothing
    End Sub
    Public Sub init(cert As CertificateBase, _cert_form As CertificateForm)

        ' The guard stops a second call from adding the combo box items again and from prepending
        ' "SECTION K. " to the title twice.
        If not _isInit Then


            ' The cast needs the certificate to be an ElectricalInstallationConditionReport; for
            ' any other type, CType throws InvalidCastException.
            _cert = CType(cert, ElectricalInstallationConditionReport)
            ExtraSupplySettings1._cert = cert
            ExtraSupplySettings1.TextEditSupplyBSEN.Properties.Items.AddRange(Data.bsens.ToArray)
            ExtraSupplySettings1.GroupControlClient.Text = "SECTION K. " & ExtraSupplySettings1.GroupControlClient.Text
            ExtraSupplySettings1.MakeMain()
            ComboBoxEditMainSwitchBSEN.Properties.Items.AddRange(Data.bsens_withSwitch.ToArray)
            Loaddata(CType(cert, ElectricalInstallationConditionReport),_cert_form)

            ' Any category other than the two multiple-installation ones hides the maximum demand
            ' panel and shows the main switch location field. For those two categories the
            ' designer's visibility stays as it is.
            If cert.Category <> CertificateBase.EnumCertificateCategory.MultipleInstallationCertificateSameCircuitDetails AndAlso cert.Category <> CertificateBase.EnumCertificateCategory.MultipleInstallationCertificateDifferentCircuitDetails Then
                PanelMaxDemand.Visible = False
                LabelMainSwLoc.Visible = True
                TextEditMainSwitchLocation.Visible = True
            End If


            _isInit = True

        End If
    End Sub

    Public Sub FillFromProject()

        ' Only the supply's first node is used as the board. With no active supply or an empty
        ' node list, every board-derived field is left untouched.
        Dim db As db = Nothing
        Dim supply = Functions._ActiveMain().ActiveSupply
        If supply IsNot Nothing Then

            If supply.Nodes.Count > 0 Then
                db = CType(supply.Nodes(0), db)
            End If
        End If

        If db IsNot Nothing Then
            ' Maximum demand is the board's Ib rounded to two places, so 63.456 shows as 63.46,
            ' and it is always marked as amperes.
            TextEditMaxDemand.Text = Math.Round(db.Ib, 2)
            RadioButtonMaxDemandInAmperes.Checked = True

            ' The short-circuit incomer takes priority, then the RCD incomer, then the isolating
            ' switch. Only the first of these that is enabled fills the main switch fields.
            If db.useIncomerSC Or db.useIncomerEarth Or db.use_isolating_switch Then

                ' The pole count starts from the board's CPD poles. P3 is tested after P5, so when
                ' both flags are set the result is "3".
                ComboBoxEditMainSwitchPoles.Text = db._CPDPoles


                If db.useIncomerSC Then
                    If db.DeviceInIncomerSC.P5 Then ComboBoxEditMainSwitchPoles.Text = "5"
                    If db.DeviceInIncomerSC.P3 Then ComboBoxEditMainSwitchPoles.Text = "3"
                    ComboBoxEditMainSwitchBSEN.Text = db.DeviceInIncomerSC.DeviceFamelyType.ToString & " " & db.DeviceInIncomerSC.DeviceFamelyParent.Compliance


                    TextEditMainSwitchRating.Text = db.DeviceInIncomerSC.getEffectiveRating(db.DeviceSettingsIncomer)
                    TextEditMainSwitchSetting.Text = db.IncomerInn
                    ' The voltage is taken from the device's first breaking-capacity point, and
                    ' "415" is shown as "415/240". With no points, it falls back to the rounded
                    ' three-phase or phase voltage, depending on the board type.
                    If db.DeviceInIncomerSC.BreakingCapacityPoints.Count > 0 Then
                        TextEditMainSwitchVoltage.Text = db.DeviceInIncomerSC.BreakingCapacityPoints(0).Volts
                        If TextEditMainSwitchVoltage.Text = "415" Then TextEditMainSwitchVoltage.Text = "415/240"
                    Else
                        If db.type = ElectricalOMCommon.element.enumType.ThreePhase Then
                            TextEditMainSwitchVoltage.Text = Math.Round(db.VoltsThreePhase)
                        Else
                            TextEditMainSwitchVoltage.Text = Math.Round(db.VoltsPhase)
                        End If
                    End If

                ElseIf db.useIncomerEarth Then
                    ComboBoxEditMainSwitchBSEN.Text = db.DeviceInIncomerRCD.DeviceFamelyType.ToString & " " & db.DeviceInIncomerRCD.DeviceFamelyParent.Compliance

                    TextEditMainSwitchRating.Text = db.IncomerInn_RCD
                    TextEditMainSwitchSetting.Text = ""
                    If db.type = ElectricalOMCommon.element.enumType.ThreePhase Then
                        TextEditMainSwitchVoltage.Text = Math.Round(db.VoltsThreePhase)
                    Else
                        TextEditMainSwitchVoltage.Text = Math.Round(db.VoltsPhase)
                    End If

                ElseIf db.use_isolating_switch Then

                    ComboBoxEditMainSwitchBSEN.Text = "BS EN 60947-3"
                    TextEditMainSwitchRating.Text = db._isolating_switch_ampare
                    TextEditMainSwitchSetting.Text = ""
                    If db.type = ElectricalOMCommon.element.enumType.ThreePhase Then
                        TextEditMainSwitchVoltage.Text = Math.Round(db.VoltsThreePhase)
                    Else
                        TextEditMainSwitchVoltage.Text = Math.Round(db.VoltsPhase)
                    End If

                End If
            End If


            ' A visible board conductor gives its material and CSA. When the conductor is hidden
            ' and meter tails are used, the tails are reported as copper with their selected size.
            ' Otherwise the fields keep their values.
            If Not db.HideConductor Then
                If db.cable_element = enumElementType.Copper Then
                    ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                Else
                    ComboBoxEditSupplyConductorMaterial.Text = "Aluminium"
                End If
                ComboBoxEditSupplyConductorCSA.Text = db.s1
            Else
                If supply.usemeterTails2 Then
                    ComboBoxEditSupplyConductorMaterial.Text = "Copper"
                    ComboBoxEditSupplyConductorCSA.Text = supply.CableSelectionMeterTail.S
                End If
            End If


            ' RCD values come from the incomer RCD first, or from the board's own RCD when its
            ' conductor is hidden. Otherwise all three RCD fields are cleared.
            If db.useIncomerEarth Then
                ComboBoxEditMainSwitchRCDType.Text = db.incomer_rcd_classification_type
                ComboBoxEditMainSwitchRCDIdn.Text = Math.Round(db.IncomerIDn_RCD, 2)
                If (db.DeviceInIncomerRCD.RCD_Adjustable) Then
                    ' An adjustable RCD reports its set delay in milliseconds, so 0.3 s gives 300.
                    ' A fixed RCD uses getRCDTime at Ief, scaled the same way and rounded to two
                    ' places.
                    MainSwitchRCDmS.Text = (db.IncomerRCDAdjustableSec * 1000)
                Else
                    MainSwitchRCDmS.Text = Math.Round(getRCDTime(db.DeviceInIncomerRCD, db.Ief, Nothing) * 1000, 2)
                End If
            ElseIf db.HideConductor AndAlso db.use_rcd Then

                ComboBoxEditMainSwitchRCDType.Text = db.rcd_classification_type
                ComboBoxEditMainSwitchRCDIdn.Text = Math.Round(db.IDn_RCD, 2)
                If db.DeviceInRCD.RCD_Adjustable Then
                    MainSwitchRCDmS.Text = db.RCDAdjustableSec * 1000
                Else
                    MainSwitchRCDmS.Text = Math.Round(ElectricalOMCommon.Electrical2OMeditionPDFunctions.getRCDTime(db.DeviceInRCD, db.Ief, Nothing) * 1000, 2)
                End If
            Else

                ComboBoxEditMainSwitchRCDType.Text = ""
                MainSwitchRCDmS.Text = ""
                ComboBoxEditMainSwitchRCDIdn.Text = ""
            End If

            ' When the board has a CPD, its compliance, curve, effective rating and kA value fill
            ' the embedded control's supply device fields.
            If db.useCPD Then
                ExtraSupplySettings1.TextEditSupplyBSEN.Text = db.DeviceInSC.DeviceFamelyParent.Compliance
                ExtraSupplySettings1.TextEditSupplyPDType.Text = db.DeviceInSC.MCBCurveType
                ExtraSupplySettings1.TextEditSupplyPDRating.Text = db.DeviceInSC.getEffectiveRating(db.DeviceSettings)
                ExtraSupplySettings1.TextEditSupplyPDkA.Text = db.protection_KA
            End If
        End If

        ' This runs even when no board was found. Earthing and bonding conductors are always
        ' reported as copper, with CSA taken from the supply's selections.
        If supply IsNot Nothing Then
            If supply.useEarthingConductor Then
                ComboBoxEditBondingEarthingConductorMaterial.Text = "Copper"
                TextEditBondingEarthingCSA.Text = supply.CableSelectionEartingConductor.S
            End If

            If supply.useBondingConductor Then
                ComboBoxEditBondingConductorMaterial.Text = "Copper"
                TextEditBondingCSA.Text = supply.BondingConductor_CSA
            End If

            ' The embedded control receives the supply last, after this page's own fields have
            ' been set.
            ExtraSupplySettings1.FillFromProject(supply)
        End If
    End Sub


End Class
