' Copies the values of the Minor Works page controls into child elements of an XElement, one
' SetXElementValue call per element, with the element name as the first argument and the control
' value as the third. Most values are the controls' Text, written as typed. Checkbox and tick-or-X
' combo values become Booleans, the earthing radio group becomes five Boolean elements, and the
' three date editors become short date strings. The calls run in one fixed sequence inside a
' single Try.
Imports System.Xml.Serialization
Imports UKForms
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit.API.Native
Imports ElectricalOMCommon

Partial Public Class MinorWorks_Page1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Copies each form field into its own named child of x, in order. If any step throws, the
    ''' elements already written stay in x and the rest are skipped.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        ' The empty Catch returns normally after any exception, so a caller gets no signal that x
        ' was only partly filled.
        Try
            ' Every call in this method passes Nothing as the second argument and True as the
            ' last, so elements differ only in name and value.
            x.SetXElementValue("Report_clientAddress", Nothing, ClientAddress.Text, True)
            x.SetXElementValue("Report_clientPostcode", Nothing, ClientPostCode.Text, True)
            x.SetXElementValue("Report_installationAddress", Nothing, InstallationAddress.Text, True)
            x.SetXElementValue("Report_installationPostcode", Nothing, InstallationPostCode.Text, True)
            ' The three free-text description, departure and comment boxes are written whole,
            ' including any line breaks they hold.
            x.SetXElementValue("Report_minorWorksDescription", Nothing, DescriptionOfWork.Text, True)
            x.SetXElementValue("Report_minorWorksDepartures", Nothing, DetailsOfTheDeparture.Text, True)
            x.SetXElementValue("Report_minorWorksComments", Nothing, CommentsOnExisting.Text, True)
            ' ToShortDateString follows the current thread culture, so the written date format
            ' depends on the machine running the form.
            x.SetXElementValue("Report_minorWorksDate", Nothing, DateCompleted.DateTime.ToShortDateString, True)
            ' Checked passes a Boolean rather than text, so an unticked box is still written, as
            ' False.
            x.SetXElementValue("Report_minorWorkRiskAssessmentAttached", Nothing, RiskAssessment.Checked, True)
            ' Exactly one earthing element is written as True when SelectedIndex is 0 to 4. With
            ' no item selected (SelectedIndex = -1), all five are False. For example,
            ' SelectedIndex = 3 gives Report_earthingTt True and the other four False.
            x.SetXElementValue("Report_earthingTns", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 0, True)
            ' Index 1 means the second radio item. Reordering the items in
            ' RadioGroupEarthingArrangments changes which element becomes True.
            x.SetXElementValue("Report_earthingTncs", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 1, True)
            x.SetXElementValue("Report_earthingTnc", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 2, True)
            x.SetXElementValue("Report_earthingTt", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 3, True)
            x.SetXElementValue("Report_earthingIt", Nothing, RadioGroupEarthingArrangments.SelectedIndex = 4, True)
            ' The loop impedance is passed as raw text with no numeric parsing, so a blank box or
            ' typed units reach x unchanged.
            x.SetXElementValue("Report_earthLoopImpedance", Nothing, TextEditZdb.Text, True)
            x.SetXElementValue("Report_earthingConductor", Nothing, ComboBoxEarthing.Text, True)
            ' TickOrXSymbolToBool turns each combo's displayed symbol into a Boolean before
            ' writing; which texts count as True is decided by that extension.
            x.SetXElementValue("Report_bondingWater", Nothing, ComboBoxEditWater.Text.TickOrXSymbolToBool, True)
            x.SetXElementValue("Report_bondingGas", Nothing, ComboBoxEditGas.Text.TickOrXSymbolToBool, True)
            x.SetXElementValue("Report_bondingOil", Nothing, ComboBoxEditOil.Text.TickOrXSymbolToBool, True)
            x.SetXElementValue("Report_bondingSteel", Nothing, ComboBoxEditStructureSteel.Text.TickOrXSymbolToBool, True)
            ' Other bonding is free text, unlike the four bonding combos above it, which are
            ' converted to Booleans.
            x.SetXElementValue("Report_bondingOther", Nothing, TextEditOtherBonding.Text, True)
            x.SetXElementValue("Report_circuitDbCuRef", Nothing, TextEditDBReference.Text, True)
            x.SetXElementValue("Report_circuitDbCuLocationAndType", Nothing, TextEditDBLocationType.Text, True)
            x.SetXElementValue("Report_circuitNo", Nothing, TextEditCircuitNo.Text, True)
            x.SetXElementValue("Report_circuitDescription", Nothing, TextEditCircuitDescription.Text, True)
            ' The protective device and residual device fields are plain text boxes, written as
            ' entered with no check on rating or type values.
            x.SetXElementValue("Report_circuitPdBsEn", Nothing, PD_BSEN.Text, True)
            x.SetXElementValue("Report_circuitPdType", Nothing, PD_Type.Text, True)
            x.SetXElementValue("Report_circuitPdRating", Nothing, PD_Rating.Text, True)
            x.SetXElementValue("Report_residualDeviceBsEn", Nothing, RCD_BSEN.Text, True)
            x.SetXElementValue("Report_residualDeviceType", Nothing, RCD_Type.Text, True)
            x.SetXElementValue("Report_residualDeviceRating", Nothing, RCD_IDn.Text, True)
            x.SetXElementValue("Report_conductorSizesLive", Nothing, Live.Text, True)
            x.SetXElementValue("Report_conductorSizesCpc", Nothing, CPC.Text, True)
            ' The three continuity readings are copied as text, so any unit or blank entry is kept
            ' exactly as typed.
            x.SetXElementValue("Report_continuityCpcCpc", Nothing, TextBoxRingCPC.Text, True)
            x.SetXElementValue("Report_continuityNN", Nothing, TextBoxRingNN.Text, True)
            x.SetXElementValue("Report_continuityLL", Nothing, TextBoxRingLL.Text, True)
            ' ComboBoxAFDD is written from Text without TickOrXSymbolToBool, so its element holds
            ' the combo's string and not a Boolean.
            x.SetXElementValue("Report_afddTestOperation", Nothing, ComboBoxAFDD.Text, True)
            ' The P3 tick fields use the same symbol-to-Boolean conversion as the bonding combos.
            x.SetXElementValue("Report_necessaryInspectionsUndertaken", Nothing, P3_NecessaryInspection.Text.TickOrXSymbolToBool, True)
            x.SetXElementValue("Report_earthContinuitySatisfactory", Nothing, P3_EarthContinuity.Text.TickOrXSymbolToBool, True)
            ' The R1 plus R2, R2, Zs, disconnection time and insulation readings from P3 controls
            ' all go out as text, not numbers.
            x.SetXElementValue("Report_circuitR1R2", Nothing, P3_R1_R2.Text, True)
            x.SetXElementValue("Report_circuitR2", Nothing, P3_R2.Text, True)
            x.SetXElementValue("Report_protectiveBondingSatisfactory", Nothing, P3_BondingSatisfactory.Text.TickOrXSymbolToBool, True)
            x.SetXElementValue("Report_polaritySatisfactory", Nothing, P3_Polarity.Text.TickOrXSymbolToBool, True)
            x.SetXElementValue("Report_maximumMeasuredEarthFaultLoopImpendance", Nothing, P3_MaxZs_Measured.Text, True)
            x.SetXElementValue("Report_disconnectionTime", Nothing, P3_RCD_TIME.Text, True)
            x.SetXElementValue("Report_testButtonOperationSatisfactory", Nothing, P3_RCD_button.Text.TickOrXSymbolToBool, True)
            x.SetXElementValue("Report_insulationLiveLive", Nothing, P3_LL.Text, True)
            x.SetXElementValue("Report_insulationLiveEarth", Nothing, P3_LE.Text, True)
            ' Five instrument serial numbers are written from separate text boxes, one element per
            ' instrument.
            x.SetXElementValue("Report_serialsMultifunctional", Nothing, Instrument_MultiFunctional.Text, True)
            x.SetXElementValue("Report_serialsContinuity", Nothing, Instrument_Continuity.Text, True)
            x.SetXElementValue("Report_serialsInsulationResistance", Nothing, Instrument_Instulation.Text, True)
            x.SetXElementValue("Report_serialsEarthFaultLoopResistance", Nothing, Instrument_Zs.Text, True)
            x.SetXElementValue("Report_serialsRcd", Nothing, Instrument_RCD.Text, True)
            ' The declaration group takes its name, position, date, company, address and postcode
            ' from the Inspector controls.
            x.SetXElementValue("Report_declareName", Nothing, Inspector_Name.Text, True)
            ' Inspector_Position is written under two element names. Test_engineer_possition and
            ' Report_declarePosition always carry the same value.
            x.SetXElementValue("Test_engineer_possition", Nothing, Inspector_Position.Text, True)
            x.SetXElementValue("Report_declarePosition", Nothing, Inspector_Position.Text, True)
            ' This date follows the same culture-dependent format as Report_minorWorksDate.
            x.SetXElementValue("Report_declareDate", Nothing, Inspector_Date.DateTime.ToShortDateString, True)
            x.SetXElementValue("Report_declareCompany", Nothing, Inspector_for_and_behalf_of.Text, True)
            x.SetXElementValue("Report_declareAddress", Nothing, Inspector_Address.Text, True)
            x.SetXElementValue("Report_declarePostcode", Nothing, Inspector_Post_Code.Text, True)
            ' The review group is filled from the Confirmed controls and has no company, address
            ' or postcode elements.
            x.SetXElementValue("Report_reviewName", Nothing, Confirmed_Name.Text, True)
            x.SetXElementValue("Report_reviewPosition", Nothing, Confirmed_Position.Text, True)
            ' Like the two earlier dates, only the date part of DateTime is written, because
            ' ToShortDateString drops the time.
            x.SetXElementValue("Report_reviewDate", Nothing, Confirmed_date.DateTime.ToShortDateString, True)
        Catch ex As Exception

        End Try
    End Sub
End Class
