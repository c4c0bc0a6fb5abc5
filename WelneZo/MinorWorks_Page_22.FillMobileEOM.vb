' Loads a report supplied as one XElement, whose data sits entirely in attributes, into the
' controls of the minor-works form. The flag _underBsEnSet is raised for the whole load and
' cleared after the outer Try, so it is reset whether the import succeeds or fails. Attribute text
' is assigned straight to text, date and check properties and relies on implicit conversion. Any
' missing attribute or unconvertible value aborts the rest of the import through the outer
' handler, leaving fields set so far filled and later ones unchanged.
Imports ElectricalOMCommon

Partial Public Class MinorWorks_Page_22
    Inherits System.Windows.Forms.UserControl

    Public Sub FillMobileEOM(ByVal x As XElement)
        Try
            ' Set before any control is written so that code elsewhere reading _underBsEnSet sees
            ' the load in progress; it is cleared below after End Try, so it is reset on success
            ' and on error.
            _underBsEnSet = True
            ' A Nothing element imports nothing and shows no message, but the flag is still
            ' cleared.
            If x IsNot Nothing Then
                ' Reading .Value on an absent attribute throws NullReferenceException, which jumps
                ' to the outer Catch, so each attribute read here is effectively required.
                ClientAddress.Text = x.Attribute("Report_clientAddress").Value
                ClientPostCode.Text = x.Attribute("Report_clientPostcode").Value
                InstallationAddress.Text = x.Attribute("Report_installationAddress").Value
                InstallationPostCode.Text = x.Attribute("Report_installationPostcode").Value
                DescriptionOfWork.Text = x.Attribute("Report_minorWorksDescription").Value
                DetailsOfTheDeparture.Text = x.Attribute("Report_minorWorksDepartures").Value
                CommentsOnExisting.Text = x.Attribute("Report_minorWorksComments").Value

                ' Implicit String to Date conversion; text that cannot be parsed throws
                ' InvalidCastException and ends the import via the outer Catch.
                DateCompleted.DateTime = x.Attribute("Report_minorWorksDate").Value
                ' Implicit String to Boolean conversion, so the attribute must hold text such as
                ' "true" or "false" or the import stops here.
                RiskAssessment.Checked = x.Attribute("Report_minorWorkRiskAssessmentAttached").Value
                ' The first attribute in this order that converts to True decides the index 0 to
                ' 4, e.g. Tns and Tncs false, Tnc false, Tt true gives 3. If all five are false
                ' the selection is left as it was, and each one checked must exist.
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
                ' The raw attribute text is handed to the helper, which chooses the symbol shown
                ' in the combo.
                ComboBoxEarthing.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_earthingConductor").Value)
                ComboBoxEditWater.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingWater").Value)
                ComboBoxEditGas.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingGas").Value)
                ComboBoxEditOil.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingOil").Value)
                ComboBoxEditStructureSteel.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_bondingSteel").Value)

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
                ' Unlike the other yes/no fields, the AFDD result goes through BoolToTickOrNA
                ' instead of BoolToTickOrXSymbol.
                ComboBoxAFDD.Text = Functions.BoolToTickOrNA(x.Attribute("Report_afddTestOperation").Value)

                P3_NecessaryInspection.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_necessaryInspectionsUndertaken").Value)
                P3_EarthContinuity.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_earthContinuitySatisfactory").Value)

                P3_R1_R2.Text = x.Attribute("Report_circuitR1R2").Value
                P3_R2.Text = x.Attribute("Report_circuitR2").Value
                P3_BondingSatisfactory.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_protectiveBondingSatisfactory").Value)
                P3_Polarity.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_polaritySatisfactory").Value)
                P3_MaxZs_Measured.Text = x.Attribute("Report_maximumMeasuredEarthFaultLoopImpendance").Value
                P3_RCD_TIME.Text = x.Attribute("Report_disconnectionTime").Value
                P3_RCD_button.Text = Functions.BoolToTickOrXSymbol(x.Attribute("Report_testButtonOperationSatisfactory").Value)
                P3_LL.Text = x.Attribute("Report_insulationLiveLive").Value
                P3_LE.Text = x.Attribute("Report_insulationLiveEarth").Value
                ComboBoxTestVoltage.Text = x.Attribute("Report_insulationTestVoltage").Value

                Instrument_MultiFunctional.Text = x.Attribute("Report_serialsMultifunctional").Value
                Instrument_Continuity.Text = x.Attribute("Report_serialsContinuity").Value
                Instrument_Instulation.Text = x.Attribute("Report_serialsInsulationResistance").Value
                Instrument_Zs.Text = x.Attribute("Report_serialsEarthFaultLoopResistance").Value
                Instrument_RCD.Text = x.Attribute("Report_serialsRcd").Value

                ' OrElse short-circuits, so an empty name box is filled without asking; the prompt
                ' appears only when a name is already present, and answering No keeps every
                ' inspector field unchanged.
                If Inspector_Name.Text Is Nothing OrElse Inspector_Name.Text.Length = 0 OrElse
               MessageBox.Show("Fill contractor's details from MobileEOM ?", "Message",
               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Inspector_Name.Text = x.Attribute("Report_declareName").Value
                    ' Position is first taken from Test_engineer_possition, which must exist, then
                    ' replaced by Report_declarePosition only when that attribute exists and holds
                    ' non-empty text.
                    Inspector_Position.Text = x.Attribute("Test_engineer_possition").Value
                    If x.Attribute("Report_declarePosition") IsNot Nothing AndAlso
                        x.Attribute("Report_declarePosition").Value IsNot Nothing AndAlso
                        x.Attribute("Report_declarePosition").Value.Length > 0 Then Inspector_Position.Text = x.Attribute("Report_declarePosition").Value
                    ' Same implicit Date conversion as DateCompleted; a bad value stops the import
                    ' after the inspector fields above are already overwritten.
                    Inspector_Date.DateTime = x.Attribute("Report_declareDate").Value
                    Inspector_for_and_behalf_of.Text = x.Attribute("Report_declareCompany").Value
                    Inspector_Address.Text = x.Attribute("Report_declareAddress").Value
                    Inspector_Post_Code.Text = x.Attribute("Report_declarePostcode").Value
                End If

                ' Same ask-only-when-already-filled rule as the inspector block, applied to the
                ' reviewer fields.
                If Confirmed_Name.Text Is Nothing OrElse Confirmed_Name.Text.Length = 0 OrElse
               MessageBox.Show("Fill reviewer's details from MobileEOM ?", "Message",
               MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Confirmed_Name.Text = x.Attribute("Report_reviewName").Value
                    Confirmed_Position.Text = x.Attribute("Report_reviewPosition").Value
                    ' Implicit Date conversion again; failure lands in the outer Catch with the
                    ' reviewer name and position already replaced.
                    Confirmed_date.DateTime = x.Attribute("Report_reviewDate").Value
                End If

                ComboBoxspdBSEN.Text = x.Attribute("Report_spdBsEn").Value
                ComboBoxSPDType.Text = x.Attribute("Report_spdType").Value
                ComboBoxAFDDBSEN.Text = x.Attribute("Report_afddBsEn").Value
                TextAFDDRating.Text = x.Attribute("Report_afddRating").Value
                PermittedExceptions.Text = x.Attribute("Report_minorWorksPermittedExceptions").Value
                ' This attribute alone is optional: its absence is swallowed here, RCD_Rating
                ' keeps its previous text and the import carries on.
                Try
                    RCD_Rating.Text = x.Attribute("Report_residualDeviceRatingA").Value
                Catch ex As Exception

                End Try
                ' Reached only when every required attribute above was present and converted.
                MessageBox.Show("Import completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Only the exception message is shown, without naming the attribute or field that
            ' failed.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after both the success and error paths, so _underBsEnSet is never left True by this
        ' method.
        _underBsEnSet = False
    End Sub
End Class
