' Moves a mobile EOM report between an XElement's Report_* attributes and this certificate page's
' controls. FillMobileEOM reads each attribute into its control, and SetToMobileEOM writes the
' same attribute names back from those controls, so the two name lists must be kept in step when a
' field is added or renamed. Fill reports a failure in a message box, while Set discards failures
' silently.
Imports ElectricalOMCommon

Partial Public Class ElectricalInstalltionCertifiacatePage1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Loads the controls in the listed order. A missing attribute makes Attribute return Nothing,
    ''' and reading .Value on it then throws. The message box appears and every control after that
    ''' point keeps its previous content.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            TextEditClient.Text = x.Attribute("Report_client").Value
            TextEditClientAddress.Text = x.Attribute("Report_clientAddress").Value
            TextEditPostCode.Text = x.Attribute("Report_clientPostcode").Value

            TextEditInstallationAddress.Text = x.Attribute("Report_installationAddress").Value
            TextEditInstallationPostCode.Text = x.Attribute("Report_installationPostcode").Value
            MemoEditInstallationExtent.Text = x.Attribute("Report_installationExtent").Value
            ' The inner Try isolates the installation-type flags. If a flag cannot be converted to
            ' Boolean, the radio group keeps its old selection and loading carries on with the
            ' next field.
            Try
                ' Each string value is implicitly converted to Boolean and the first flag that is
                ' True wins. If all three are False, the selection is left unchanged.
                If x.Attribute("Report_installationNew").Value Then
                    RadioGroupInstallation.SelectedIndex = 0
                ElseIf x.Attribute("Report_installationAddition").Value Then
                    RadioGroupInstallation.SelectedIndex = 1

                ElseIf x.Attribute("Report_installationAlternation").Value Then
                    RadioGroupInstallation.SelectedIndex = 2
                End If
            Catch ex As Exception
            End Try
            ' The attribute text is implicitly converted to Boolean. Text that is not a Boolean
            ' string throws and ends loading through the outer Catch.
            CheckBoxOneEngineer.Checked = x.Attribute("Report_eicOnePerson").Value
            Design_Reg_120.Text = x.Attribute("Report_designDepartures").Value
            Design_Reg_411.Text = x.Attribute("Report_designExceptions").Value
            Constructor_Reg_120.Text = x.Attribute("Report_constructionDepartures").Value
            Inspector_Reg_120.Text = x.Attribute("Report_inspectionDepartures").Value
            ' Only this field and the ones after it go through getFixedMobileEOMText, except the
            ' next-inspection years; the earlier fields are copied raw.
            DesignerConstructorInspector_Reg_120.Text = getFixedMobileEOMText(x.Attribute("Report_designConstructionInspectionTestingDepartures").Value)

            MemoEditExceptions_One.Text = getFixedMobileEOMText(x.Attribute("Report_designConstructionInspectionTestingExceptions").Value)

            TextEditNextInspectionYears.Text = x.Attribute("Report_nextInspectionEIC").Value
            Designer_1.Text = getFixedMobileEOMText(x.Attribute("Report_designerName1").Value)
            ' The control's DateTime property is passed ByRef, so the parse result is copied back
            ' into it after the call. A string that fails to parse sets it to DateTime.MinValue
            ' rather than leaving its old value.
            DateTime.TryParse(getFixedMobileEOMText(x.Attribute("Report_designerDate1").Value), Designer_1_Date.DateTime)
            Designer_2.Text = getFixedMobileEOMText(x.Attribute("Report_designerName2").Value)
            DateTime.TryParse(getFixedMobileEOMText(x.Attribute("Report_designerDate2").Value), Designer_2_Date.DateTime)

            Constructor_1.Text = getFixedMobileEOMText(x.Attribute("Report_constructorName").Value)
            DateTime.TryParse(getFixedMobileEOMText(x.Attribute("Report_constructorDate").Value), Constructor_1_Date.DateTime)

            Inspector_1.Text = getFixedMobileEOMText(x.Attribute("Report_inspectorName").Value)
            DateTime.TryParse(getFixedMobileEOMText(x.Attribute("Report_inspectorDate").Value), Inspector_1_Date.DateTime)

            Inspector_2.Text = getFixedMobileEOMText(x.Attribute("Report_supervisorName").Value)
            DateTime.TryParse(getFixedMobileEOMText(x.Attribute("Report_supervisorDate").Value), Inspector_2_Date.DateTime)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the controls back in the same order and under the same names that FillMobileEOM
    ''' reads. Any exception is swallowed, so whatever was done to x before the failure is not
    ''' undone and the remaining fields are skipped.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        Try
            Functions.SetXElementValue(x, "Report_client", Nothing, TextEditClient.Text, True)
            Functions.SetXElementValue(x, "Report_clientAddress", Nothing, TextEditClientAddress.Text, True)
            Functions.SetXElementValue(x, "Report_clientPostcode", Nothing, TextEditPostCode.Text, True)


            Functions.SetXElementValue(x, "Report_installationAddress", Nothing, TextEditInstallationAddress.Text, True)
            Functions.SetXElementValue(x, "Report_installationPostcode", Nothing, TextEditInstallationPostCode.Text, True)
            Functions.SetXElementValue(x, "Report_installationExtent", Nothing, MemoEditInstallationExtent.Text, True)

            ' All three flags come from one SelectedIndex. For example, index 1 gives False, True,
            ' False. An index of -1 (nothing selected) gives all three False, which FillMobileEOM
            ' then treats as no selection.
            Functions.SetXElementValue(x, "Report_installationNew", Nothing, RadioGroupInstallation.SelectedIndex = 0, True)
            Functions.SetXElementValue(x, "Report_installationAddition", Nothing, RadioGroupInstallation.SelectedIndex = 1, True)
            Functions.SetXElementValue(x, "Report_installationAlternation", Nothing, RadioGroupInstallation.SelectedIndex = 2, True)
            ' A Boolean is passed here, matching the implicit Boolean conversion FillMobileEOM
            ' applies when reading this attribute back.
            Functions.SetXElementValue(x, "Report_eicOnePerson", Nothing, CheckBoxOneEngineer.Checked, True)
            Functions.SetXElementValue(x, "Report_designDepartures", Nothing, Design_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designExceptions", Nothing, Design_Reg_411.Text, True)
            Functions.SetXElementValue(x, "Report_constructionDepartures", Nothing, Constructor_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_inspectionDepartures", Nothing, Inspector_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designConstructionInspectionTestingDepartures", Nothing, DesignerConstructorInspector_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designConstructionInspectionTestingExceptions", Nothing, MemoEditExceptions_One.Text, True)

            Functions.SetXElementValue(x, "Report_nextInspectionEIC", Nothing, TextEditNextInspectionYears.Text, True)

            Functions.SetXElementValue(x, "Report_designerName1", Nothing, Designer_1.Text, True)
            ' Dates are written with the parameterless ToString, which formats in the current
            ' culture. DateTime.TryParse reads them back in the current culture, so a report read
            ' under a different date format can fail to parse.
            Functions.SetXElementValue(x, "Report_designerDate1", Nothing, Designer_1_Date.DateTime.ToString, True)

            Functions.SetXElementValue(x, "Report_designerName2", Nothing, Designer_2.Text, True)
            Functions.SetXElementValue(x, "Report_designerDate2", Nothing, Designer_2_Date.DateTime.ToString, True)

            Functions.SetXElementValue(x, "Report_constructorName", Nothing, Constructor_1.Text, True)
            Functions.SetXElementValue(x, "Report_constructorDate", Nothing, Constructor_1_Date.DateTime.ToString, True)

            Functions.SetXElementValue(x, "Report_inspectorName", Nothing, Inspector_1.Text, True)
            Functions.SetXElementValue(x, "Report_inspectorDate", Nothing, Inspector_1_Date.DateTime.ToString, True)

            Functions.SetXElementValue(x, "Report_supervisorName", Nothing, Inspector_2.Text, True)
            Functions.SetXElementValue(x, "Report_supervisorDate", Nothing, Inspector_2_Date.DateTime.ToString, True)

        Catch ex As Exception
        End Try

    End Sub
End Class
