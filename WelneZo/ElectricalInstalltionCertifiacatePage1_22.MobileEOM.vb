' Copies the first page of an installation certificate between this user control and the
' attributes of an XML element holding the mobile report data. FillMobileEOM reads the attributes
' into text boxes, a radio group, a checkbox and date editors, and SetToMobileEOM writes the same
' controls back under the same attribute names. A renamed attribute must change in both methods.
' Several values pass through UKForms.getFixedMobileEOMText on the way in but are written back as
' the raw control text.
Imports ElectricalOMCommon
Partial Public Class ElectricalInstalltionCertifiacatePage1_22
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills the controls in the order shown. XElement.Attribute returns Nothing for a missing
    ''' name, so reading .Value on it throws. The outer handler then reports it, and every control
    ''' after that point keeps its old content.
    ''' </summary>
    Public Sub FillMobileEOM(ByVal x As System.Xml.Linq.XElement)
        Try

            Me.TextEditClient.Text = x.Attribute("Report_client").Value
            Me.TextEditClientAddress.Text = x.Attribute("Report_clientAddress").Value
            Me.TextEditPostCode.Text = x.Attribute("Report_clientPostcode").Value
            Me.TextEditInstallationAddress.Text = x.Attribute("Report_installationAddress").Value
            Me.TextEditInstallationPostCode.Text = x.Attribute("Report_installationPostcode").Value
            Me.MemoEditInstallationExtent.Text = x.Attribute("Report_installationExtent").Value
            ' Has its own handler so that a missing or non-boolean installation flag does not stop
            ' the later fields from loading.
            Try
                ' The first flag that is True wins. With New "False" and Addition "True" the index
                ' becomes 1. If all three are False, the index is left as it was.
                If CBool(x.Attribute("Report_installationNew").Value) Then
                    Me.RadioGroupInstallation.SelectedIndex = 0
                ElseIf CBool(x.Attribute("Report_installationAddition").Value) Then
                    Me.RadioGroupInstallation.SelectedIndex = 1
                ElseIf CBool(x.Attribute("Report_installationAlternation").Value) Then
                    Me.RadioGroupInstallation.SelectedIndex = 2
                End If
            Catch ex As Exception

            End Try
            ' This CBool is outside the inner handler, so text other than a boolean here aborts
            ' the rest of the fill.
            Me.CheckBoxOneEngineer.Checked = CBool(x.Attribute("Report_eicOnePerson").Value)
            Me.Design_Reg_120.Text = x.Attribute("Report_designDepartures").Value
            Me.Design_Reg_411.Text = x.Attribute("Report_designExceptions").Value
            Me.Constructor_Reg_120.Text = x.Attribute("Report_constructionDepartures").Value
            Me.Inspector_Reg_120.Text = x.Attribute("Report_inspectionDepartures").Value
            Me.DesignerConstructorInspector_Reg_120.Text = UKForms.getFixedMobileEOMText((x.Attribute("Report_designConstructionInspectionTestingDepartures").Value))
            Me.MemoEditExceptions_One.Text = UKForms.getFixedMobileEOMText((x.Attribute("Report_designConstructionInspectionTestingExceptions").Value))
            ' Stored and shown as plain text, with no check that it is a number.
            Me.TextEditNextInspectionYears.Text = x.Attribute("Report_nextInspectionEIC").Value
            Me.Designer_1.Text = UKForms.getFixedMobileEOMText((x.Attribute("Report_designerName1").Value))
            ' The DateTime property is passed ByRef, so VB copies the result back into the editor
            ' even when parsing fails. A failed parse therefore sets the editor to
            ' DateTime.MinValue rather than leaving it unchanged.
            Date.TryParse(UKForms.getFixedMobileEOMText(x.Attribute("Report_designerDate1").Value), Me.Designer_1_Date.DateTime)
            Me.Designer_2.Text = UKForms.getFixedMobileEOMText((x.Attribute("Report_designerName2").Value))
            Date.TryParse(UKForms.getFixedMobileEOMText(x.Attribute("Report_designerDate2").Value), Me.Designer_2_Date.DateTime)
            Me.Constructor_1.Text = UKForms.getFixedMobileEOMText((x.Attribute("Report_constructorName").Value))
            Date.TryParse(UKForms.getFixedMobileEOMText(x.Attribute("Report_constructorDate").Value), Me.Constructor_1_Date.DateTime)
            Me.Inspector_1.Text = UKForms.getFixedMobileEOMText((x.Attribute("Report_inspectorName").Value))
            Date.TryParse(UKForms.getFixedMobileEOMText(x.Attribute("Report_inspectorDate").Value), Me.Inspector_1_Date.DateTime)
            Me.Inspector_2.Text = UKForms.getFixedMobileEOMText((x.Attribute("Report_supervisorName").Value))
            Date.TryParse(UKForms.getFixedMobileEOMText(x.Attribute("Report_supervisorDate").Value), Me.Inspector_2_Date.DateTime)
        Catch ex As Exception
            ' Reports the first failure to the user without rethrowing, so the caller cannot tell
            ' that the fill was partial.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes each control back under the attribute name FillMobileEOM reads. Any exception is
    ''' swallowed silently, so a failure leaves the later attributes unwritten with no notice to the
    ''' user or caller.
    ''' </summary>
    Public Sub SetToMobileEOM(ByVal x As System.Xml.Linq.XElement)
        Try
            Functions.SetXElementValue(x, "Report_client", Nothing, Me.TextEditClient.Text, True)
            Functions.SetXElementValue(x, "Report_clientAddress", Nothing, Me.TextEditClientAddress.Text, True)
            Functions.SetXElementValue(x, "Report_clientPostcode", Nothing, Me.TextEditPostCode.Text, True)
            Functions.SetXElementValue(x, "Report_installationAddress", Nothing, Me.TextEditInstallationAddress.Text, True)
            Functions.SetXElementValue(x, "Report_installationPostcode", Nothing, Me.TextEditInstallationPostCode.Text, True)
            Functions.SetXElementValue(x, "Report_installationExtent", Nothing, Me.MemoEditInstallationExtent.Text, True)
            ' The three flags come from one index, so at most one is True. Index 2 writes New
            ' False, Addition False and Alternation True. With nothing selected (index -1) all
            ' three are False.
            Functions.SetXElementValue(x, "Report_installationNew", Nothing, Me.RadioGroupInstallation.SelectedIndex = 0, True)
            Functions.SetXElementValue(x, "Report_installationAddition", Nothing, Me.RadioGroupInstallation.SelectedIndex = 1, True)
            Functions.SetXElementValue(x, "Report_installationAlternation", Nothing, Me.RadioGroupInstallation.SelectedIndex = 2, True)
            Functions.SetXElementValue(x, "Report_eicOnePerson", Nothing, Me.CheckBoxOneEngineer.Checked, True)
            Functions.SetXElementValue(x, "Report_designDepartures", Nothing, Me.Design_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designExceptions", Nothing, Me.Design_Reg_411.Text, True)
            Functions.SetXElementValue(x, "Report_constructionDepartures", Nothing, Me.Constructor_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_inspectionDepartures", Nothing, Me.Inspector_Reg_120.Text, True)
            ' Written as the raw control text, without the getFixedMobileEOMText step applied when
            ' it was read.
            Functions.SetXElementValue(x, "Report_designConstructionInspectionTestingDepartures", Nothing, Me.DesignerConstructorInspector_Reg_120.Text, True)
            Functions.SetXElementValue(x, "Report_designConstructionInspectionTestingExceptions", Nothing, Me.MemoEditExceptions_One.Text, True)
            Functions.SetXElementValue(x, "Report_nextInspectionEIC", Nothing, Me.TextEditNextInspectionYears.Text, True)
            Functions.SetXElementValue(x, "Report_designerName1", Nothing, Me.Designer_1.Text, True)
            ' DateTime.ToString uses the current culture's general format, and FillMobileEOM
            ' parses it back with Date.TryParse in the current culture. The two machines must
            ' therefore share a culture for the date to read back the same. An untouched editor
            ' writes its default date as well.
            Functions.SetXElementValue(x, "Report_designerDate1", Nothing, Me.Designer_1_Date.DateTime.ToString, True)
            Functions.SetXElementValue(x, "Report_designerName2", Nothing, Me.Designer_2.Text, True)
            Functions.SetXElementValue(x, "Report_designerDate2", Nothing, Me.Designer_2_Date.DateTime.ToString, True)
            Functions.SetXElementValue(x, "Report_constructorName", Nothing, Me.Constructor_1.Text, True)
            Functions.SetXElementValue(x, "Report_constructorDate", Nothing, Me.Constructor_1_Date.DateTime.ToString, True)
            Functions.SetXElementValue(x, "Report_inspectorName", Nothing, Me.Inspector_1.Text, True)
            Functions.SetXElementValue(x, "Report_inspectorDate", Nothing, Me.Inspector_1_Date.DateTime.ToString, True)
            Functions.SetXElementValue(x, "Report_supervisorName", Nothing, Me.Inspector_2.Text, True)
            Functions.SetXElementValue(x, "Report_supervisorDate", Nothing, Me.Inspector_2_Date.DateTime.ToString, True)

        Catch ex As Exception

        End Try
    End Sub
End Class
