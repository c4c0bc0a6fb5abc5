' Copies the minor works page's control values into an XElement for the mobile export, and handles
' two buttons that fill in parts of the page. SetToMobileEOM only reads controls, writing each
' value under a fixed key through Functions.SetXElementValue. ButtonCalc_Click writes
' TextBoxDeviceMaxZs, taking its figure from the certificate's referenced design element when that
' element uses a CPD, and otherwise from a BS 7671 table lookup.
' SimpleButtonAssingedEngineer_Click fills the five Instrument_ fields from the assigned
' engineer's default instruments. SetToMobileEOM reads those fields into the Report_serials keys,
' so values filled by the buttons reach the export only if it runs after them.
Imports ElectricalOMCommon

Partial Public Class MinorWorks_Page_22
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Every call passes the key, Nothing, the control's value and True to
    ''' Functions.SetXElementValue. Values go in as strings, as booleans, or as dates converted to
    ''' text, in that same call shape.
    ''' </summary>
    Public Sub SetToMobileEOM(ByVal x As XElement)
        ' An exception from any call stops the remaining assignments. Keys already written stay in
        ' x, and the Catch is empty, so the caller gets no sign that the export was cut short.
        Try
            Functions.SetXElementValue(x, "Report_clientAddress", Nothing, ClientAddress.Text, True)
            Functions.SetXElementValue(x, "Report_clientPostcode", Nothing, ClientPostCode.Text, True)
            Functions.SetXElementValue(x, "Report_installationAddress", Nothing, InstallationAddress.Text, True)
            Functions.SetXElementValue(x, "Report_installationPostcode", Nothing, InstallationPostCode.Text, True)
            Functions.SetXElementValue(x, "Report_minorWorksDescription", Nothing, DescriptionOfWork.Text, True)
            Functions.SetXElementValue(x, "Report_minorWorksDepartures", Nothing, DetailsOfTheDeparture.Text, True)
            Functions.SetXElementValue(x, "Report_minorWorksComments", Nothing, CommentsOnExisting.Text, True)
            ' ToShortDateString formats with the current culture, so the same date can give
            ' different text on machines with different regional settings.
            Functions.SetXElementValue(x, "Report_minorWorksDate", Nothing, DateCompleted.DateTime.ToShortDateString(), True)
            ' The checkbox state is passed as a Boolean rather than as text.
            Functions.SetXElementValue(x, "Report_minorWorkRiskAssessmentAttached", Nothing, RiskAssessment.Checked, True)

            ' Each of the five earthing keys gets the result of comparing SelectedIndex with its
            ' own position, 0 to 4. At most one key is True; for example, index 3 sets only
            ' Report_earthingTt. With nothing selected (index -1), all five are False.
            Functions.SetXElementValue(x, "Report_earthingTns", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 0, True)
            Functions.SetXElementValue(x, "Report_earthingTncs", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 1, True)
            Functions.SetXElementValue(x, "Report_earthingTnc", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 2, True)
            Functions.SetXElementValue(x, "Report_earthingTt", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 3, True)
            Functions.SetXElementValue(x, "Report_earthingIt", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 4, True)
            Functions.SetXElementValue(x, "Report_earthLoopImpedance", Nothing, TextEditZdb.Text, True)
            Functions.SetXElementValue(x, "Report_earthingConductor", Nothing, ComboBoxEarthing.Text, True)

            Functions.SetXElementValue(x, "Report_bondingWater", Nothing, Functions.TickOrXSymbolToBool(ComboBoxEditWater.Text), True)
            Functions.SetXElementValue(x, "Report_bondingGas", Nothing, Functions.TickOrXSymbolToBool(ComboBoxEditGas.Text), True)
            Functions.SetXElementValue(x, "Report_bondingOil", Nothing, Functions.TickOrXSymbolToBool(ComboBoxEditOil.Text), True)
            Functions.SetXElementValue(x, "Report_bondingSteel", Nothing, Functions.TickOrXSymbolToBool(ComboBoxEditStructureSteel.Text), True)
            Functions.SetXElementValue(x, "Report_bondingOther", Nothing, TextEditOtherBonding.Text, True)

            Functions.SetXElementValue(x, "Report_circuitDbCuRef", Nothing, TextEditDBReference.Text, True)
            Functions.SetXElementValue(x, "Report_circuitDbCuLocationAndType", Nothing, TextEditDBLocationType.Text, True)
            Functions.SetXElementValue(x, "Report_circuitNo", Nothing, TextEditCircuitNo.Text, True)
            Functions.SetXElementValue(x, "Report_circuitDescription", Nothing, TextEditCircuitDescription.Text, True)

            Functions.SetXElementValue(x, "Report_circuitPdBsEn", Nothing, PD_BSEN.Text, True)
            Functions.SetXElementValue(x, "Report_circuitPdType", Nothing, PD_Type.Text, True)
            Functions.SetXElementValue(x, "Report_circuitPdRating", Nothing, PD_Rating.Text, True)
            Functions.SetXElementValue(x, "Report_residualDeviceBsEn", Nothing, RCD_BSEN.Text, True)
            Functions.SetXElementValue(x, "Report_residualDeviceType", Nothing, RCD_Type.Text, True)
            Functions.SetXElementValue(x, "Report_residualDeviceRating", Nothing, RCD_IDn.Text, True)

            Functions.SetXElementValue(x, "Report_conductorSizesLive", Nothing, Live.Text, True)
            Functions.SetXElementValue(x, "Report_conductorSizesCpc", Nothing, CPC.Text, True)

            Functions.SetXElementValue(x, "Report_continuityCpcCpc", Nothing, TextBoxRingCPC.Text, True)
            Functions.SetXElementValue(x, "Report_continuityNN", Nothing, TextBoxRingNN.Text, True)
            Functions.SetXElementValue(x, "Report_continuityLL", Nothing, TextBoxRingLL.Text, True)
            Functions.SetXElementValue(x, "Report_afddTestOperation", Nothing, ComboBoxAFDD.Text, True)

            ' These inspection results use the same tick-or-cross conversion as the bonding
            ' fields. The measured values between them are passed as raw text.
            Functions.SetXElementValue(x, "Report_necessaryInspectionsUndertaken", Nothing, Functions.TickOrXSymbolToBool(P3_NecessaryInspection.Text), True)
            Functions.SetXElementValue(x, "Report_earthContinuitySatisfactory", Nothing, Functions.TickOrXSymbolToBool(P3_EarthContinuity.Text), True)

            Functions.SetXElementValue(x, "Report_circuitR1R2", Nothing, P3_R1_R2.Text, True)
            Functions.SetXElementValue(x, "Report_circuitR2", Nothing, P3_R2.Text, True)
            Functions.SetXElementValue(x, "Report_protectiveBondingSatisfactory", Nothing, Functions.TickOrXSymbolToBool(P3_BondingSatisfactory.Text), True)

            Functions.SetXElementValue(x, "Report_polaritySatisfactory", Nothing, Functions.TickOrXSymbolToBool(P3_Polarity.Text), True)
            Functions.SetXElementValue(x, "Report_maximumMeasuredEarthFaultLoopImpendance", Nothing, P3_MaxZs_Measured.Text, True)

            Functions.SetXElementValue(x, "Report_disconnectionTime", Nothing, P3_RCD_TIME.Text, True)
            Functions.SetXElementValue(x, "Report_testButtonOperationSatisfactory", Nothing, Functions.TickOrXSymbolToBool(P3_RCD_button.Text), True)

            Functions.SetXElementValue(x, "Report_insulationLiveLive", Nothing, P3_LL.Text, True)
            Functions.SetXElementValue(x, "Report_insulationLiveEarth", Nothing, P3_LE.Text, True)

            Functions.SetXElementValue(x, "Report_serialsMultifunctional", Nothing, Instrument_MultiFunctional.Text, True)
            Functions.SetXElementValue(x, "Report_serialsContinuity", Nothing, Instrument_Continuity.Text, True)
            Functions.SetXElementValue(x, "Report_serialsInsulationResistance", Nothing, Instrument_Instulation.Text, True)
            Functions.SetXElementValue(x, "Report_serialsEarthFaultLoopResistance", Nothing, Instrument_Zs.Text, True)
            Functions.SetXElementValue(x, "Report_serialsRcd", Nothing, Instrument_RCD.Text, True)
            Functions.SetXElementValue(x, "Report_declareName", Nothing, Inspector_Name.Text, True)
            ' Inspector_Position is written twice, here under Test_engineer_possition and again
            ' under Report_declarePosition, so both keys always carry the same text.
            Functions.SetXElementValue(x, "Test_engineer_possition", Nothing, Inspector_Position.Text, True)


            Functions.SetXElementValue(x, "Report_declarePosition", Nothing, Inspector_Position.Text, True)
            Functions.SetXElementValue(x, "Report_declareDate", Nothing, Inspector_Date.DateTime.ToShortDateString(), True)
            Functions.SetXElementValue(x, "Report_declareCompany", Nothing, Inspector_for_and_behalf_of.Text, True)
            Functions.SetXElementValue(x, "Report_declareAddress", Nothing, Inspector_Address.Text, True)
            Functions.SetXElementValue(x, "Report_declarePostcode", Nothing, Inspector_Post_Code.Text, True)
            Functions.SetXElementValue(x, "Report_reviewName", Nothing, Confirmed_Name.Text, True)
            Functions.SetXElementValue(x, "Report_reviewPosition", Nothing, Confirmed_Position.Text, True)
            ' Written without parentheses, ToShortDateString is still the same method call as on
            ' the earlier date lines.
            Functions.SetXElementValue(x, "Report_reviewDate", Nothing, Confirmed_date.DateTime.ToShortDateString, True)

            Functions.SetXElementValue(x, "Report_spdBsEn", Nothing, ComboBoxspdBSEN.Text, True)
            Functions.SetXElementValue(x, "Report_spdType", Nothing, ComboBoxSPDType.Text, True)
            Functions.SetXElementValue(x, "Report_afddBsEn", Nothing, ComboBoxAFDDBSEN.Text, True)
            Functions.SetXElementValue(x, "Report_afddRating", Nothing, TextAFDDRating.Text, True)


            Functions.SetXElementValue(x, "Report_minorWorksPermittedExceptions", Nothing, PermittedExceptions.Text, True)
            Functions.SetXElementValue(x, "Report_residualDeviceRatingA", Nothing, RCD_Rating.Text, True)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Fills TextBoxDeviceMaxZs using one of two paths. When the certificate's referenced design
    ''' element uses a CPD, the value comes from that element's device curve and no dialog is shown.
    ''' Otherwise the value comes from a table lookup on the page's protective device fields, after
    ''' the user picks an option in MWMaxZsMaxTime.
    ''' </summary>
    Private Sub ButtonCalc_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCalc.Click
        If _cert.ReferencedDesignElement IsNot Nothing Then
            If _cert.ReferencedDesignElement.useCPD Then
                Dim d = _cert.ReferencedDesignElement
                ' Fac_80 becomes 0.8 whenever the combo text contains "80", anywhere in the text;
                ' otherwise it stays 1. The table path applies the same check.
                Dim Fac_80 As Double = 1
                If ComboBoxDeviceMaxZsPer.Text.Contains("80") Then
                    Fac_80 = 0.8
                End If
                Dim maxZS As Double = Electrical2OMeditionPDFunctions.getMaxZsofDeviceByCurve(d.t, d.VoltsEarth, d.VoltageStepForFaultLevel, d.TimeAmperesCurve, d.DeviceInSC, d.DeviceSettings)
                ' The curve result is scaled by 0.95, then by Fac_80, then rounded to two places.
                ' For example, a curve value of 2.0 becomes 1.9, or 1.52 with the 80 factor.
                maxZS = maxZS * 0.95
                TextBoxDeviceMaxZs.Text = Math.Round(maxZS * Fac_80, 2)
                ' Returning here keeps the table path from overwriting the curve result.
                Exit Sub
            End If
        End If

        Dim ratingValue As Double
        ' The table path needs PD_Rating to parse as a number and PD_BSEN to be non-empty. PD_Type
        ' is not checked here and goes to the lookup as it stands.
        If Double.TryParse(PD_Rating.Text, ratingValue) AndAlso PD_BSEN.Text.Length > 0 Then
            Using b As New MWMaxZsMaxTime
            ' Cancelling the dialog exits without touching TextBoxDeviceMaxZs. The Using block
            ' disposes the dialog on both paths.
            If b.ShowDialog(Me) = DialogResult.OK Then

                Dim Fac_80 As Double = 1
                If ComboBoxDeviceMaxZsPer.Text.Contains("80") Then
                    Fac_80 = 0.8
                End If
                ' The last argument is 0.4 when RadioButton1 is checked and 5 otherwise. It
                ' selects which table value getBSENMaxZs returns.
                Dim maxZs As Double = DBRow.getBSENMaxZs(ratingValue, PD_BSEN.Text, PD_Type.Text, If(b.RadioButton1.Checked, 0.4, 5))
                ' Unlike the curve path, this path applies no 0.95 factor and no rounding. For
                ' example, a table value of 1.37 with the 80 factor shows as 1.096.
                maxZs = maxZs * Fac_80

                ' A result of zero or less counts as a failed lookup, so the box is cleared and a
                ' warning is shown instead of a meaningless value.
                If maxZs > 0 Then
                    TextBoxDeviceMaxZs.Text = maxZs
                Else
                    TextBoxDeviceMaxZs.Text = ""
                    MessageBox.Show("Error. Please make sure the device information are defined correctly and also the device type and rating are listed in BS 7671 tables", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If
            Else
                Exit Sub
            End If
            End Using
        Else
            MessageBox.Show("Please define the protective device details and rating!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Needs an engineer already linked to the certificate and asks for confirmation first. It then
    ''' loads the engineer by ID and, for each of the five default instrument IDs, loads that
    ''' instrument and writes its formatted string into the matching Instrument_ field. A field
    ''' keeps its current text when the default is Nothing or the lookup returns no rows.
    ''' </summary>
    Private Sub SimpleButtonAssingedEngineer_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButtonAssingedEngineer.Click
        If _cert.AssociatedEngineerID IsNot Nothing Then
            If MessageBox.Show("Please confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                Dim _eng As DataSetUKForms.EngineersDataTable = EngineersTA.GetDataByID(_cert.AssociatedEngineerID)
                If _eng IsNot Nothing Then
                    ' Only the first returned row is used; any further rows with the same ID are
                    ' ignored.
                    If _eng.Rows.Count > 0 Then
                        Dim cEng As DataSetUKForms.EngineersRow = _eng.Rows(0)

                        ' The same lookup-and-format block repeats for each default:
                        ' multifunction, continuity, insulation resistance, Zs and RCD, each with
                        ' its own target field.
                        If cEng.DefaultInstrumentMultiFunction IsNot Nothing Then
                            Dim i As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(cEng.DefaultInstrumentMultiFunction)
                            If i IsNot Nothing Then
                                If i.Rows.Count > 0 Then
                                    Dim c As DataSetUKForms.InstrumentRow = i.Rows(0)
                                    Instrument_MultiFunctional.Text = TestInstrumentDevicesList.getInstrumentString(c)
                                End If
                            End If
                        End If

                        If cEng.DefaultInstrumentContinuity IsNot Nothing Then
                            Dim i As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(cEng.DefaultInstrumentContinuity)
                            If i IsNot Nothing Then
                                If i.Rows.Count > 0 Then
                                    Dim c As DataSetUKForms.InstrumentRow = i.Rows(0)
                                    Instrument_Continuity.Text = TestInstrumentDevicesList.getInstrumentString(c)
                                End If
                            End If
                        End If

                        If cEng.DefaultInstrumentInsulationResistance IsNot Nothing Then
                            Dim i As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(cEng.DefaultInstrumentInsulationResistance)
                            If i IsNot Nothing Then
                                If i.Rows.Count > 0 Then
                                    Dim c As DataSetUKForms.InstrumentRow = i.Rows(0)
                                    Instrument_Instulation.Text = TestInstrumentDevicesList.getInstrumentString(c)
                                End If
                            End If
                        End If

                        If cEng.DefaultInstrumentZs IsNot Nothing Then
                            Dim i As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(cEng.DefaultInstrumentZs)
                            If i IsNot Nothing Then
                                If i.Rows.Count > 0 Then
                                    Dim c As DataSetUKForms.InstrumentRow = i.Rows(0)
                                    Instrument_Zs.Text = TestInstrumentDevicesList.getInstrumentString(c)
                                End If
                            End If
                        End If

                        If cEng.DefaultInstrumentRCD IsNot Nothing Then
                            Dim i As DataSetUKForms.InstrumentDataTable = InstrumentTA.GetDataByID(cEng.DefaultInstrumentRCD)
                            If i IsNot Nothing Then
                                If i.Rows.Count > 0 Then
                                    Dim c As DataSetUKForms.InstrumentRow = i.Rows(0)
                                    Instrument_RCD.Text = TestInstrumentDevicesList.getInstrumentString(c)
                                End If
                            End If
                        End If

                    End If
                End If
            End If
        Else
            ' Reached only when no engineer ID is set. A cancelled confirmation above returns
            ' silently instead.
            MessageBox.Show("Please assign an Engineer to the certificate first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
