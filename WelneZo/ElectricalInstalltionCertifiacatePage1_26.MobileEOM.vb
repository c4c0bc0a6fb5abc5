' Moves the first page of an electrical installation certificate between this control's editors
' and an XElement whose Report_ attributes hold the MobileEOM record. FillMobileEOM copies
' attribute values into the text, memo, radio, check and date editors. SetToMobileEOM writes the
' same editors back under the same attribute names, so the two methods must change together. Dates
' travel as strings made by DateTime.ToString and are read back by Date.TryParse.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon
Imports UKFormsShares.UKForms

Partial Public Class ElectricalInstalltionCertifiacatePage1_26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Filling stops at the first missing attribute. Attribute returns Nothing, so .Value throws,
    ''' the outer handler shows the message, and every later editor keeps its previous contents.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            TextEditClient.Text = x.Attribute("Report_client").Value
            TextEditClientAddress.Text = x.Attribute("Report_clientAddress").Value
            TextEditPostCode.Text = x.Attribute("Report_clientPostcode").Value
            TextEditInstallationAddress.Text = x.Attribute("Report_installationAddress").Value
            TextEditInstallationPostCode.Text = x.Attribute("Report_installationPostcode").Value
            MemoEditInstallationExtent.Text = x.Attribute("Report_installationExtent").Value

            ' This has its own handler so that a missing or non-Boolean installation flag leaves
            ' the radio group as it was and filling continues. Each string Value is converted to
            ' Boolean for the comparison, so "true" matches. The first true flag wins, and if all
            ' three are false the SelectedIndex is unchanged.
            Try
                If x.Attribute("Report_installationNew").Value = True Then
                    RadioGroupInstallation.SelectedIndex = 0
                ElseIf x.Attribute("Report_installationAddition").Value = True Then
                    RadioGroupInstallation.SelectedIndex = 1
                ElseIf x.Attribute("Report_installationAlternation").Value = True Then
                    RadioGroupInstallation.SelectedIndex = 2
                End If
            Catch ex As Exception

            End Try

            ' This relies on implicit string-to-Boolean conversion. Text other than true or false
            ' throws and ends the fill here.
            CheckBoxOneEngineer.Checked = x.Attribute("Report_eicOnePerson").Value

            Design_Reg_120.Text = x.Attribute("Report_designDepartures").Value
            Design_Reg_411.Text = x.Attribute("Report_designExceptions").Value

            Constructor_Reg_120.Text = x.Attribute("Report_constructionDepartures").Value

            Inspector_Reg_120.Text = x.Attribute("Report_inspectionDepartures").Value

            ' Only some fields pass through getFixedMobileEOMText. The others take the attribute
            ' text unchanged.
            DesignerConstructorInspector_Reg_120.Text = getFixedMobileEOMText(x.Attribute("Report_designConstructionInspectionTestingDepartures").Value)
            MemoEditExceptions_One.Text = getFixedMobileEOMText(x.Attribute("Report_designConstructionInspectionTestingExceptions").Value)

            TextEditNextInspectionYears.Text = x.Attribute("Report_nextInspectionEIC").Value

            Designer_1.Text = getFixedMobileEOMText(x.Attribute("Report_designerName1").Value)
            ' The DateTime property is passed ByRef, so VB writes the result back even when
            ' parsing fails. An unparseable date therefore sets the editor to Date.MinValue.
            Date.TryParse(getFixedMobileEOMText(x.Attribute("Report_designerDate1").Value), Designer_1_Date.DateTime)
            Designer_2.Text = getFixedMobileEOMText(x.Attribute("Report_designerName2").Value)
            Date.TryParse(getFixedMobileEOMText(x.Attribute("Report_designerDate2").Value), Designer_2_Date.DateTime)

            Constructor_1.Text = getFixedMobileEOMText(x.Attribute("Report_constructorName").Value)
            Date.TryParse(getFixedMobileEOMText(x.Attribute("Report_constructorDate").Value), Constructor_1_Date.DateTime)

            Inspector_1.Text = getFixedMobileEOMText(x.Attribute("Report_inspectorName").Value)
            Date.TryParse(getFixedMobileEOMText(x.Attribute("Report_inspectorDate").Value), Inspector_1_Date.DateTime)

            Inspector_2.Text = getFixedMobileEOMText(x.Attribute("Report_supervisorName").Value)
            Date.TryParse(getFixedMobileEOMText(x.Attribute("Report_supervisorDate").Value), Inspector_2_Date.DateTime)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This mirrors FillMobileEOM: each editor is written back under the attribute name it was read
    ''' from. Any exception is swallowed without a message, so a failure part-way leaves the earlier
    ''' attributes updated and the later ones untouched.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        Try
            Functions.SetXElementValue(x, "Report_client", , TextEditClient.Text, True)
            Functions.SetXElementValue(x, "Report_clientAddress", , TextEditClientAddress.Text, True)
            Functions.SetXElementValue(x, "Report_clientPostcode", , TextEditPostCode.Text, True)
            Functions.SetXElementValue(x, "Report_installationAddress", , TextEditInstallationAddress.Text, True)
            Functions.SetXElementValue(x, "Report_installationPostcode", , TextEditInstallationPostCode.Text, True)
            Functions.SetXElementValue(x, "Report_installationExtent", , MemoEditInstallationExtent.Text, True)
            ' The radio group is stored as three flags. Index 1 writes False, True, False, while
            ' index -1 (no choice) writes all three False, which FillMobileEOM reads back as
            ' leaving the selection alone.
            Functions.SetXElementValue(x, "Report_installationNew", , RadioGroupInstallation.SelectedIndex = 0, True)
            Functions.SetXElementValue(x, "Report_installationAddition", , RadioGroupInstallation.SelectedIndex = 1, True)
            Functions.SetXElementValue(x, "Report_installationAlternation", , RadioGroupInstallation.SelectedIndex = 2, True)
            Functions.SetXElementValue(x, "Report_eicOnePerson", , CheckBoxOneEngineer.Checked, True)

            'Regs
            Functions.SetXElementValue(x, "Report_designDepartures", , Design_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designExceptions", , Design_Reg_411.Text, True)
            Functions.SetXElementValue(x, "Report_constructionDepartures", , Constructor_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_inspectionDepartures", , Inspector_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designConstructionInspectionTestingDepartures", , DesignerConstructorInspector_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designConstructionInspectionTestingExceptions", , MemoEditExceptions_One.Text, True)

            Functions.SetXElementValue(x, "Report_nextInspectionEIC", , TextEditNextInspectionYears.Text, True)

            Functions.SetXElementValue(x, "Report_designerName1", , Designer_1.Text, True)
            ' ToString uses the current culture's general date format. Date.TryParse in
            ' FillMobileEOM reads the value back reliably only when both methods run under the
            ' same culture.
            Functions.SetXElementValue(x, "Report_designerDate1", , Designer_1_Date.DateTime.ToString, True)
            Functions.SetXElementValue(x, "Report_designerName2", , Designer_2.Text, True)
            Functions.SetXElementValue(x, "Report_designerDate2", , Designer_2_Date.DateTime.ToString, True)

            Functions.SetXElementValue(x, "Report_constructorName", , Constructor_1.Text, True)
            Functions.SetXElementValue(x, "Report_constructorDate", , Constructor_1_Date.DateTime.ToString, True)

            Functions.SetXElementValue(x, "Report_inspectorName", , Inspector_1.Text, True)
            Functions.SetXElementValue(x, "Report_inspectorDate", , Inspector_1_Date.DateTime.ToString, True)

            Functions.SetXElementValue(x, "Report_supervisorName", , Inspector_2.Text, True)
            Functions.SetXElementValue(x, "Report_supervisorDate", , Inspector_2_Date.DateTime.ToString, True)


        Catch ex As Exception
        End Try

    End Sub
End Class
