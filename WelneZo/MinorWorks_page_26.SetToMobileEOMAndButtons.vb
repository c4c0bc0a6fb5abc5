' Copies this certificate page's control values into an XElement for the mobile format, calculates
' a protective device's maximum Zs when the calculate button is clicked, and fills the
' test-instrument fields from the assigned engineer's default instruments. SetToMobileEOM passes
' each control's value to SetXElementValue under a fixed Report_ key. Check boxes and radio
' buttons go in as Booleans, tick-or-cross combos go through TickOrXSymbolToBool, and dates go in
' as short-date strings. Both click handlers read the shared _cert object. The calculate path
' depends on whether _cert carries a design element that uses its device curve.
Imports ElectricalOMCommon
Imports UKFormsShares
Imports UKFormsShares.UKFormsSharesFirebirdClasses

Partial Public Class MinorWorks_Page_26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Writes the fields one after another inside a Try whose Catch is empty. An exception at any
    ''' call ends the sequence there: elements already set stay in x, later ones are not written,
    ''' and the caller gets no error.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        Try

            SetXElementValue(x, "Report_clientAddress", Nothing, ClientAddress.Text, True)
            SetXElementValue(x, "Report_clientPostcode", Nothing, ClientPostCode.Text, True)
            SetXElementValue(x, "Report_installationAddress", Nothing, InstallationAddress.Text, True)
            SetXElementValue(x, "Report_installationPostcode", Nothing, InstallationPostCode.Text, True)
            SetXElementValue(x, "Report_minorWorksDescription", Nothing, DescriptionOfWork.Text, True)
            SetXElementValue(x, "Report_minorWorksDepartures", Nothing, DetailsOfTheDeparture.Text, True)
            SetXElementValue(x, "Report_minorWorksComments", Nothing, CommentsOnExisting.Text, True)
            ' ToShortDateString uses the current culture's short date pattern, so the same date
            ' can be written differently on machines with different regional settings.
            SetXElementValue(x, "Report_minorWorksDate", Nothing, DateCompleted.DateTime.ToShortDateString(), True)
            SetXElementValue(x, "Report_minorWorkRiskAssessmentAttached", Nothing, RiskAssessment.Checked, True)


            ' Each of the six earthing radio buttons gets its own Boolean element, rather than one
            ' element holding the selected system.
            SetXElementValue(x, "Report_earthingTns", Nothing, RadioButtonTNS.Checked, True)
            SetXElementValue(x, "Report_earthingTncs", Nothing, RadioButtonTNCS_PME.Checked, True)
            SetXElementValue(x, "Report_earthingTnc", Nothing, RadioButtonTNC.Checked, True)
            SetXElementValue(x, "Report_earthingTt", Nothing, RadioButtonTT.Checked, True)
            SetXElementValue(x, "Report_earthingIt", Nothing, RadioButtonIT.Checked, True)
            SetXElementValue(x, "Report_earthingTncs_pmb", Nothing, RadioButtonTNCS_PMB.Checked, True)
            SetXElementValue(x, "Report_earthLoopImpedance", Nothing, TextEditZdb.Text, True)
            SetXElementValue(x, "Report_earthingConductor", Nothing, ComboBoxEarthing.Text, True)
            ' These combo boxes hold tick or cross symbols, so their text goes through
            ' TickOrXSymbolToBool and the element gets the converted value, not the raw symbol.
            SetXElementValue(x, "Report_bondingWater", Nothing, TickOrXSymbolToBool(ComboBoxEditWater.Text), True)
            SetXElementValue(x, "Report_bondingGas", Nothing, TickOrXSymbolToBool(ComboBoxEditGas.Text), True)
            SetXElementValue(x, "Report_bondingOil", Nothing, TickOrXSymbolToBool(ComboBoxEditOil.Text), True)
            SetXElementValue(x, "Report_bondingSteel", Nothing, TickOrXSymbolToBool(ComboBoxEditStructureSteel.Text), True)
            SetXElementValue(x, "Report_bondingOther", Nothing, TextEditOtherBonding.Text, True)
            SetXElementValue(x, "Report_circuitDbCuRef", Nothing, TextEditDBReference.Text, True)
            SetXElementValue(x, "Report_circuitDbCuLocationAndType", Nothing, TextEditDBLocationType.Text, True)
            SetXElementValue(x, "Report_circuitNo", Nothing, TextEditCircuitNo.Text, True)
            SetXElementValue(x, "Report_circuitDescription", Nothing, TextEditCircuitDescription.Text, True)
            SetXElementValue(x, "Report_circuitPdBsEn", Nothing, PD_BSEN.Text, True)
            SetXElementValue(x, "Report_circuitPdType", Nothing, PD_Type.Text, True)
            SetXElementValue(x, "Report_circuitPdRating", Nothing, PD_Rating.Text, True)
            SetXElementValue(x, "Report_residualDeviceBsEn", Nothing, RCD_BSEN.Text, True)
            SetXElementValue(x, "Report_residualDeviceType", Nothing, RCD_Type.Text, True)
            ' Report_residualDeviceRating takes RCD_IDn, while Report_residualDeviceRatingA
            ' further down takes RCD_Rating, so both RCD values are sent under different keys.
            SetXElementValue(x, "Report_residualDeviceRating", Nothing, RCD_IDn.Text, True)
            SetXElementValue(x, "Report_conductorSizesLive", Nothing, Live.Text, True)
            SetXElementValue(x, "Report_conductorSizesCpc", Nothing, CPC.Text, True)
            SetXElementValue(x, "Report_continuityCpcCpc", Nothing, TextBoxRingCPC.Text, True)
            SetXElementValue(x, "Report_continuityNN", Nothing, TextBoxRingNN.Text, True)
            SetXElementValue(x, "Report_continuityLL", Nothing, TextBoxRingLL.Text, True)
            SetXElementValue(x, "Report_afddTestOperation", Nothing, ComboBoxAFDD.Text, True)
            SetXElementValue(x, "Report_necessaryInspectionsUndertaken", Nothing, TickOrXSymbolToBool(P3_NecessaryInspection.Text), True)
            SetXElementValue(x, "Report_earthContinuitySatisfactory", Nothing, TickOrXSymbolToBool(P3_EarthContinuity.Text), True)
            SetXElementValue(x, "Report_circuitR1R2", Nothing, P3_R1_R2.Text, True)
            SetXElementValue(x, "Report_circuitR2", Nothing, P3_R2.Text, True)
            SetXElementValue(x, "Report_protectiveBondingSatisfactory", Nothing, TickOrXSymbolToBool(P3_BondingSatisfactory.Text), True)
            SetXElementValue(x, "Report_polaritySatisfactory", Nothing, TickOrXSymbolToBool(P3_Polarity.Text), True)
            SetXElementValue(x, "Report_maximumMeasuredEarthFaultLoopImpendance", Nothing, P3_MaxZs_Measured.Text, True)
            SetXElementValue(x, "Report_disconnectionTime", Nothing, P3_RCD_TIME.Text, True)
            SetXElementValue(x, "Report_testButtonOperationSatisfactory", Nothing, TickOrXSymbolToBool(P3_RCD_button.Text), True)
            SetXElementValue(x, "Report_insulationLiveLive", Nothing, P3_LL.Text, True)
            SetXElementValue(x, "Report_insulationLiveEarth", Nothing, P3_LE.Text, True)

            SetXElementValue(x, "Report_serialsMultifunctional", Nothing, Instrument_MultiFunctional.Text, True)
            SetXElementValue(x, "Report_serialsContinuity", Nothing, Instrument_Continuity.Text, True)
            SetXElementValue(x, "Report_serialsInsulationResistance", Nothing, Instrument_Instulation.Text, True)
            SetXElementValue(x, "Report_serialsEarthFaultLoopResistance", Nothing, Instrument_Zs.Text, True)
            SetXElementValue(x, "Report_serialsRcd", Nothing, Instrument_RCD.Text, True)

            SetXElementValue(x, "Report_declareName", Nothing, Inspector_Name.Text, True)
            ' Inspector_Position is written twice, once under Test_engineer_possition and once
            ' under Report_declarePosition, so both keys always carry the same text.
            SetXElementValue(x, "Test_engineer_possition", Nothing, Inspector_Position.Text, True)
            SetXElementValue(x, "Report_declarePosition", Nothing, Inspector_Position.Text, True)
            SetXElementValue(x, "Report_declareDate", Nothing, Inspector_Date.DateTime.ToShortDateString(), True)
            SetXElementValue(x, "Report_declareCompany", Nothing, Inspector_for_and_behalf_of.Text, True)
            SetXElementValue(x, "Report_declareAddress", Nothing, Inspector_Address.Text, True)
            SetXElementValue(x, "Report_declarePostcode", Nothing, Inspector_Post_Code.Text, True)

            SetXElementValue(x, "Report_reviewName", Nothing, Confirmed_Name.Text, True)
            SetXElementValue(x, "Report_reviewPosition", Nothing, Confirmed_Position.Text, True)
            SetXElementValue(x, "Report_reviewDate", Nothing, Confirmed_date.DateTime.ToShortDateString(), True)


            SetXElementValue(x, "Report_spdBsEn", Nothing, ComboBoxspdBSEN.Text, True)
            SetXElementValue(x, "Report_spdType", Nothing, ComboBoxSPDType.Text, True)
            SetXElementValue(x, "Report_afddBsEn", Nothing, ComboBoxAFDDBSEN.Text, True)
            SetXElementValue(x, "Report_afddRating", Nothing, TextAFDDRating.Text, True)
            SetXElementValue(x, "Report_minorWorksPermittedExceptions", Nothing, PermittedExceptions.Text, True)
            SetXElementValue(x, "Report_residualDeviceRatingA", Nothing, RCD_Rating.Text, True)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has two paths. If _cert has a referenced design element with useCPD set, the value comes
    ''' from that element's device curve. Otherwise it comes from a BS EN table lookup using the
    ''' page's rating, BS EN and type fields, after the user confirms a dialog.
    ''' </summary>
    Private Sub ButtonCalc_Click(sender As Object, e As EventArgs) Handles ButtonCalc.Click
        If _cert.ReferencedDesignElement IsNot Nothing AndAlso _cert.ReferencedDesignElement.useCPD Then
            Dim C As element = _cert.ReferencedDesignElement
            ' Any combo text containing "80" gives a factor of 0.8; all other text gives 1.
            Dim k As Double = If(ComboBoxDeviceMaxZsPer.Text.Contains("80"), 0.8 / 1, 1 / 1)
            Dim v As Double = getMaxZsofDeviceByCurve(C.t, C.VoltsEarth, C.VoltageStepForFaultLevel, C.TimeAmperesCurve, C.DeviceInSC, C.DeviceSettings)
            ' In this path the curve result is cut to 95% before the factor is applied. For
            ' example, a curve value of 1.00 with an "80" selection gives 1.00 × 0.95 × 0.8 =
            ' 0.76.
            v *= 0.95
            ' The Double is rounded to two decimals and assigned straight to Text through implicit
            ' conversion, so the display follows the current culture's number format.
            TextBoxDeviceMaxZs.Text = Math.Round(v * k, 2)
        Else

            Dim d As Double
            ' The table path needs PD_Rating to parse as a Double and PD_BSEN to be non-empty.
            ' Otherwise only the warning in the Else branch is shown and the field is left as it
            ' was.
            If Double.TryParse(Me.PD_Rating.Text, d) AndAlso Me.PD_BSEN.Text.Length > 0 Then
                Dim M As New MWMaxZsMaxTime
                ' Closing the dialog without OK ends the handler before any lookup, leaving
                ' TextBoxDeviceMaxZs unchanged.
                If M.ShowDialog(Me) <> DialogResult.OK Then
                    Exit Sub
                End If
                Dim p As Double = If(ComboBoxDeviceMaxZsPer.Text.Contains("80"), 0.8 / 1, 1 / 1)
                ' Passes 0.4 when RadioButton1 is checked in the dialog and 5 otherwise, and
                ' always passes the Fuse device-in type. Unlike the curve path, no 0.95 factor is
                ' applied here. A lookup result of 2.0 with "80" selected gives 1.6.
                Dim v As Double = DBRow.getBSENMaxZs(d, PD_BSEN.Text, PD_Type.Text, If(M.RadioButton1.Checked, 0.4, 5), DeviceType.EnumDeviceInType.Fuse) * p
                ' Zero or a negative result counts as a failed lookup, so the field is cleared and
                ' a warning is shown instead of a value.
                If v > 0 Then
                    TextBoxDeviceMaxZs.Text = v
                Else
                    TextBoxDeviceMaxZs.Text = ""
                    MessageBox.Show("Error. Please make sure the device information are defined correctly and also the device type and rating are listed in BS 7671 tables", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            Else
                MessageBox.Show("Please define the protective device details and rating!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the five instrument fields from the default instruments stored on the engineer
    ''' assigned to _cert, after checking that an engineer is assigned and the user confirms.
    ''' </summary>
    Private Sub SimpleButtonAssingedEngineer_Click(sender As Object, e As EventArgs) Handles SimpleButtonAssingedEngineer.Click
        ' Without an assigned engineer ID there is nothing to look up, so the handler warns and
        ' stops before asking for confirmation.
        If _cert.AssociatedEngineerID Is Nothing Then
            MessageBox.Show("Please assign an Engineer to the certificate first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Confirmation comes first because the lookups below overwrite whatever the user has typed
        ' into the instrument fields.
        Dim res = MessageBox.Show("Please confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        If res <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' If no engineer row comes back for the ID, the handler ends silently and every instrument
        ' field stays as it was.
        Dim dt = UKForms.EngineersTA.GetDataByID(_cert.AssociatedEngineerID)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            ' Only the first row returned for the ID is used.
            Dim Er = CType(dt.Rows(0), DataSetUKForms.EngineersRow)

            ' Multifunctional instrument
            If Er.DefaultInstrumentMultiFunction IsNot Nothing Then
                ' Each of the five instrument slots is handled on its own. A field whose default
                ' ID is Nothing, or whose instrument row is not found, keeps its current text
                ' rather than being cleared.
                Dim dtInst = UKForms.InstrumentTA.GetDataByID(Er.DefaultInstrumentMultiFunction)
                If dtInst IsNot Nothing AndAlso dtInst.Rows.Count > 0 Then
                    Dim Ins = CType(dtInst.Rows(0), DataSetUKForms.InstrumentRow)
                    ' The displayed text is whatever getInstrumentString builds from the
                    ' instrument row, and SetToMobileEOM later writes it unchanged under
                    ' Report_serialsMultifunctional.
                    Instrument_MultiFunctional.Text = TestInstrumentDevicesList.getInstrumentString(Ins)
                End If
            End If

            ' Continuity instrument
            If Er.DefaultInstrumentContinuity IsNot Nothing Then
                Dim dtInst = UKForms.InstrumentTA.GetDataByID(Er.DefaultInstrumentContinuity)
                If dtInst IsNot Nothing AndAlso dtInst.Rows.Count > 0 Then
                    Dim Ins = CType(dtInst.Rows(0), DataSetUKForms.InstrumentRow)
                    Instrument_Continuity.Text = TestInstrumentDevicesList.getInstrumentString(Ins)
                End If
            End If

            ' Insulation instrument
            If Er.DefaultInstrumentInsulationResistance IsNot Nothing Then
                Dim dtInst = UKForms.InstrumentTA.GetDataByID(Er.DefaultInstrumentInsulationResistance)
                If dtInst IsNot Nothing AndAlso dtInst.Rows.Count > 0 Then
                    Dim Ins = CType(dtInst.Rows(0), DataSetUKForms.InstrumentRow)
                    Instrument_Instulation.Text = TestInstrumentDevicesList.getInstrumentString(Ins)
                End If
            End If

            ' Earth fault loop (Zs) instrument
            If Er.DefaultInstrumentZs IsNot Nothing Then
                Dim dtInst = UKForms.InstrumentTA.GetDataByID(Er.DefaultInstrumentZs)
                If dtInst IsNot Nothing AndAlso dtInst.Rows.Count > 0 Then
                    Dim Ins = CType(dtInst.Rows(0), DataSetUKForms.InstrumentRow)
                    Instrument_Zs.Text = TestInstrumentDevicesList.getInstrumentString(Ins)
                End If
            End If

            ' RCD instrument
            If Er.DefaultInstrumentRCD IsNot Nothing Then
                Dim dtInst = UKForms.InstrumentTA.GetDataByID(Er.DefaultInstrumentRCD)
                If dtInst IsNot Nothing AndAlso dtInst.Rows.Count > 0 Then
                    Dim Ins = CType(dtInst.Rows(0), DataSetUKForms.InstrumentRow)
                    ' The RCD field is the last of the five, so after a successful run each slot
                    ' with a stored default shows the engineer's instrument, and the rest keep
                    ' their earlier text.
                    Instrument_RCD.Text = TestInstrumentDevicesList.getInstrumentString(Ins)
                End If
            End If

        End If
    End Sub
End Class
