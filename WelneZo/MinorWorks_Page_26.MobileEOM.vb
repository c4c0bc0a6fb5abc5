' Copies the values of one report, held as attributes of a single XElement, into the controls of
' this minor works page. Text fields take attribute strings directly. Dates are converted with
' CDate. Boolean flags either choose one earthing radio button or become combo box text through
' the shared Functions helpers. All attributes are read in a fixed order inside one Try, so the
' first missing or unconvertible attribute stops the import, and the fields already filled keep
' their new values.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

Partial Public Class MinorWorks_Page_26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Expects every attribute named below to be present, except Report_declarePosition and
    ''' Report_residualDeviceRatingA. The inspector and reviewer blocks may be skipped when the user
    ''' declines to overwrite them.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            ' The flag stays True for every control assignment below, including any change
            ' handlers those assignments raise, and is cleared only after the outer Try finishes.
            _underBsEnSet = True
            ' With a null element no control changes and no completion message appears, but the
            ' flag is still set and reset.
            If x IsNot Nothing Then

                ' XElement.Attribute returns Nothing for an absent name, so reading .Value on it
                ' throws NullReferenceException. That exception jumps to the outer Catch and
                ' abandons every later field.
                ClientAddress.Text = x.Attribute("Report_clientAddress").Value

                ClientPostCode.Text = x.Attribute("Report_clientPostcode").Value

                InstallationAddress.Text = x.Attribute("Report_installationAddress").Value

                InstallationPostCode.Text = x.Attribute("Report_installationPostcode").Value

                DescriptionOfWork.Text = x.Attribute("Report_minorWorksDescription").Value

                DetailsOfTheDeparture.Text = x.Attribute("Report_minorWorksDepartures").Value

                CommentsOnExisting.Text = x.Attribute("Report_minorWorksComments").Value

                ' CDate parses the attribute text using the current culture, and text it cannot
                ' parse throws InvalidCastException, which aborts the rest of the import.
                DateCompleted.DateTime = CDate(x.Attribute("Report_minorWorksDate").Value)

                ' CBool accepts strings such as "True" or "false" and throws on other text.
                RiskAssessment.Checked = CBool(x.Attribute("Report_minorWorkRiskAssessmentAttached").Value)
                ' The first attribute that is True, taken in this order, decides the earthing
                ' radio button. If all six are False, no radio button is touched and the previous
                ' selection remains.
                If CBool(x.Attribute("Report_earthingTns").Value) Then
                    RadioButtonTNS.Checked = True
                ElseIf CBool(x.Attribute("Report_earthingTncs").Value) Then
                    RadioButtonTNCS_PME.Checked = True
                ElseIf CBool(x.Attribute("Report_earthingTnc").Value) Then
                    RadioButtonTNC.Checked = True
                ElseIf CBool(x.Attribute("Report_earthingTt").Value) Then
                    RadioButtonTT.Checked = True
                ElseIf CBool(x.Attribute("Report_earthingIt").Value) Then
                    RadioButtonIT.Checked = True
                ElseIf CBool(x.Attribute("Report_earthingTncs_pmb").Value) Then
                    RadioButtonTNCS_PMB.Checked = True
                End If
                TextEditZdb.Text = x.Attribute("Report_earthLoopImpedance").Value
                ' The earthing conductor and bonding flags go through BoolToTickOrXSymbol. The
                ' AFDD test flag further down uses BoolToTickOrNA instead.
                ComboBoxEarthing.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_earthingConductor").Value))
                ComboBoxEditWater.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_bondingWater").Value))
                ComboBoxEditGas.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_bondingGas").Value))
                ComboBoxEditOil.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_bondingOil").Value))
                ComboBoxEditStructureSteel.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_bondingSteel").Value))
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

                ComboBoxAFDD.Text = Functions.BoolToTickOrNA(CBool(x.Attribute("Report_afddTestOperation").Value))

                'Page 3
                P3_NecessaryInspection.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_necessaryInspectionsUndertaken").Value))
                P3_EarthContinuity.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_earthContinuitySatisfactory").Value))
                P3_R1_R2.Text = x.Attribute("Report_circuitR1R2").Value
                P3_R2.Text = x.Attribute("Report_circuitR2").Value
                P3_BondingSatisfactory.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_protectiveBondingSatisfactory").Value))
                P3_Polarity.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_polaritySatisfactory").Value))
                P3_MaxZs_Measured.Text = x.Attribute("Report_maximumMeasuredEarthFaultLoopImpendance").Value
                P3_RCD_TIME.Text = x.Attribute("Report_disconnectionTime").Value
                P3_RCD_button.Text = Functions.BoolToTickOrXSymbol(CBool(x.Attribute("Report_testButtonOperationSatisfactory").Value))
                P3_LL.Text = x.Attribute("Report_insulationLiveLive").Value
                P3_LE.Text = x.Attribute("Report_insulationLiveEarth").Value
                ComboBoxTestVoltage.Text = x.Attribute("Report_insulationTestVoltage").Value

                Instrument_MultiFunctional.Text = x.Attribute("Report_serialsMultifunctional").Value
                Instrument_Continuity.Text = x.Attribute("Report_serialsContinuity").Value
                Instrument_Instulation.Text = x.Attribute("Report_serialsInsulationResistance").Value
                Instrument_Zs.Text = x.Attribute("Report_serialsEarthFaultLoopResistance").Value
                Instrument_RCD.Text = x.Attribute("Report_serialsRcd").Value

                ' OrElse short-circuits, so an empty inspector name is filled without asking. The
                ' Yes/No prompt appears only when a name is already present, and answering No
                ' leaves all seven inspector fields unchanged.
                If Inspector_Name.Text Is Nothing OrElse Inspector_Name.Text.Length = 0 OrElse MessageBox.Show("Fill contractor's details from MobileEOM ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Inspector_Name.Text = x.Attribute("Report_declareName").Value
                    ' Test_engineer_possition must exist, because its value is read before the
                    ' optional override. Report_declarePosition replaces it only when that
                    ' attribute exists and is non-empty.
                    Inspector_Position.Text = x.Attribute("Test_engineer_possition").Value
                    If x.Attribute("Report_declarePosition") IsNot Nothing AndAlso x.Attribute("Report_declarePosition").Value IsNot Nothing AndAlso x.Attribute("Report_declarePosition").Value.Length > 0 Then Inspector_Position.Text = x.Attribute("Report_declarePosition").Value
                    ' As with the completion date, an unparsable declaration date aborts the
                    ' import after the name and position have already been written.
                    Inspector_Date.DateTime = CDate(x.Attribute("Report_declareDate").Value)
                    Inspector_for_and_behalf_of.Text = x.Attribute("Report_declareCompany").Value
                    Inspector_Address.Text = x.Attribute("Report_declareAddress").Value
                    Inspector_Post_Code.Text = x.Attribute("Report_declarePostcode").Value
                End If

                ' This follows the same rule as the inspector block: the reviewer is filled
                ' silently when the name is empty, and only after a Yes when a name exists.
                If Confirmed_Name.Text Is Nothing OrElse Confirmed_Name.Text.Length = 0 OrElse MessageBox.Show("Fill reviewer's details from MobileEOM ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Confirmed_Name.Text = x.Attribute("Report_reviewName").Value
                    Confirmed_Position.Text = x.Attribute("Report_reviewPosition").Value
                    Confirmed_date.DateTime = CDate(x.Attribute("Report_reviewDate").Value)
                End If

                ComboBoxspdBSEN.Text = x.Attribute("Report_spdBsEn").Value
                ComboBoxSPDType.Text = x.Attribute("Report_spdType").Value
                ComboBoxAFDDBSEN.Text = x.Attribute("Report_afddBsEn").Value
                TextAFDDRating.Text = x.Attribute("Report_afddRating").Value
                PermittedExceptions.Text = x.Attribute("Report_minorWorksPermittedExceptions").Value
                ' This attribute alone is optional. A missing Report_residualDeviceRatingA throws
                ' inside this inner Try and is swallowed, so RCD_Rating keeps its old text and the
                ' import still reports success.
                Try
                    RCD_Rating.Text = x.Attribute("Report_residualDeviceRatingA").Value
                Catch ex As Exception

                End Try

                ' The message is reached only when every required attribute was read and converted
                ' without error.
                MessageBox.Show("Import completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Only the exception message is shown. The partially filled page is left as it is, and
            ' execution continues to the flag reset.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' This reset sits outside the Try, so it runs whether the import succeeded, failed, or
        ' received a null element.
        _underBsEnSet = False
    End Sub

End Class
