' A form page that edits the client, installation, premises, extent and summary fields of a
' condition report. It also moves the same fields to and from a report object and XML attributes.
' init must run first: it stores the report and the `_ukctrl` object, calls LoadData to fill the
' editors and register their descriptions, adjusts two labels by certificate category, and builds
' two drop-down menus from the fixed phrase arrays. FillCertificate writes the editors back into a
' report object. FillMobileEOM and SetToMobileEOM exchange the same values with named attributes
' of an XElement. `_cert` and `_ukctrl` are shared by the pickers and loaders until Close clears
' them.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports DataSetUKForms
Imports DevExpress.XtraReports.UI

Public Class EICR_Page1_26

    ''' <summary>
    ''' Set only as the last step of init, so later init calls return at once and LoadData's
    ''' dicDesc.Add calls and the menu building run once per instance, unless an earlier step
    ''' throws.
    ''' </summary>
    Private _isInit As Boolean = False
    ''' <summary>
    ''' The report being edited, set by init and LoadData; the client and address pickers write
    ''' their selected IDs straight into it without waiting for FillCertificate.
    ''' </summary>
    Private _cert As ElectricalInstallationConditionReport
    ''' <summary>
    ''' Each phrase becomes one item of the purpose drop-down built in init; clicking an item
    ''' replaces the whole purpose text with that phrase.
    ''' </summary>
    Private PurItems() As String = {"Safety assessment requested by client.",
        "Insurance company request.",
        "Change of occupancy.",
        "Inspection after water damage.",
        "Inspection after fire / heat damage.",
        "Landlords safety report.",
        "Mortgage lender request.",
        "To assess compliance with BS 7671.",
        "Change of use of premises.",
        "Alterations and additions have been made to the installation.",
        "Significant change in loading of the installation.",
        "Reason to believe other damage has occurred to the installation.",
        "Absence of an installation certificate.",
        "HMO licence.",
        "Public entertainment licence.",
        "Other licence.",
        "Contractor no longer in business/available.",
        "Certification body request.",
        "Local Authority request.",
        "Other legal request.",
        "Part of a complaint investigation."}
    ''' <summary>
    ''' Each phrase becomes one item of the extent drop-down built in init; a click replaces the
    ''' extent text with the phrase rather than appending it.
    ''' </summary>
    Private ExtItems() As String = {"100% of the installation.",
                                   "50% of the installation in accordance with item 3.8.4 of Guidance Note 3.",
                                   "25% of the installation in accordance with item 3.8.4 of Guidance Note 3.",
                                   "Sub mains only as agreed.",
                                   "Sub mains and all associated circuits.",
                                   "Visual inspection only.",
                                   "None."}

    ''' <summary>
    ''' Late-bound, so LoadData's access to `_parent.DicControlDesc` is resolved only at run time
    ''' and fails there, not at compile time, if the member is absent.
    ''' </summary>
    Private _ukctrl As Object

    ''' <summary>
    ''' Makes display, edit and input mask all use the culture's short date pattern "d", so typed
    ''' and shown dates have the same form; LoadData applies it before assigning the stored date.
    ''' </summary>
    Public Shared Sub setDateFormt(dateEd As DevExpress.XtraEditors.DateEdit)
        dateEd.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        dateEd.Properties.DisplayFormat.FormatString = "d"
        dateEd.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        dateEd.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        dateEd.Properties.EditFormat.FormatString = "d"
        dateEd.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        dateEd.Properties.Mask.EditMask = "d"
        dateEd.Properties.Mask.UseMaskAsDisplayFormat = True
    End Sub

    ''' <summary>
    ''' Spell-checks a text editor when its value changes, but only when the change comes from a
    ''' different editor than the last one checked, so repeated edits in one memo do not restart the
    ''' check on every change.
    ''' </summary>
    Private Sub MemoEditInstallationExtent_EditValueChanged(sender As Object, e As EventArgs) _
            Handles D_ExtentOfTheInstallation.EditValueChanged, E_Summary.EditValueChanged, D_OperationalLimitations.EditValueChanged, PurposeOfTheInstallation.EditValueChanged, D_AgreedLimitations.EditValueChanged, E_Summary.EditValueChanged
        If UKForms.DisableSpellCheck Then
            Exit Sub
        End If
        ' The implicit conversion relies on every control in the Handles list being a BaseEdit.
        Dim te As DevExpress.XtraEditors.BaseEdit = sender
        If te IsNot Nothing AndAlso General.SpellChecker1.CanCheck(te) Then
            General.SpellChecker1.SetShowSpellCheckMenu(sender, True)

            If Not Object.ReferenceEquals(checkedEditor, sender) Then
                General.SpellChecker1.Check(te)
                checkedEditor = sender
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing until the first check, so the first change in any handled editor triggers a check.
    ''' </summary>
    Private checkedEditor As DevExpress.XtraEditors.BaseEdit
    ''' <summary>
    ''' Re-entrancy guard: changing Checked inside the handler below raises CheckedChanged again for
    ''' the other boxes, and the flag makes those nested calls return at once.
    ''' </summary>
    Private _under_checks As Boolean
    ''' <summary>
    ''' Makes the four premises boxes act like radio buttons. Checking one clears all four and
    ''' re-checks the sender. For example, with Domestic checked, a click on Commercial leaves only
    ''' Commercial. Unchecking is refused when it would leave none checked. LoadData and
    ''' FillMobileEOM assign these boxes one at a time, so their assignments also pass through here.
    ''' </summary>
    Private Sub Check_Domestic_CheckedChanged(sender As Object, e As EventArgs) Handles _
        Check_Domestic.CheckedChanged, Check_Other.CheckedChanged, Check_Industrial.CheckedChanged, Check_Commercial.CheckedChanged
        If _under_checks Then Return
        _under_checks = True
        If DirectCast(sender, DevExpress.XtraEditors.CheckEdit).Checked Then
            Check_Domestic.Checked = False
            Check_Commercial.Checked = False
            Check_Industrial.Checked = False
            Check_Other.Checked = False
            DirectCast(sender, DevExpress.XtraEditors.CheckEdit).Checked = True
        Else
            ' At least one other box is still checked, so the uncheck is accepted as is.
            If Check_Domestic.Checked Or Check_Commercial.Checked Or Check_Industrial.Checked Or Check_Other.Checked Then

            Else
                ' The last checked box cannot be cleared; the sender is checked again.
                DirectCast(sender, DevExpress.XtraEditors.CheckEdit).Checked = True
            End If
        End If
        _under_checks = False
    End Sub

    ''' <summary>
    ''' Opens the client list in selection mode. On OK with a selection, it stores the client ID in
    ''' `_cert` and fills name, address as "Address1, City" and post code. Cancel or an empty
    ''' selection changes nothing.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim f As New ClientsList
        f.ActSelection = True

        If f.ShowDialog() = DialogResult.OK Then
            Dim sel = f.GetSelection()
            If sel Is Nothing Then Exit Sub
            _cert.AssociatedClientID = sel.ID
            TextEditClient.Text = sel.Description
            TextEditClientAddress.Text = sel.Address1 & ", " & sel.City
            TextEditPostCode.Text = sel.PostCode
        End If

    End Sub

    ''' <summary>
    ''' Opens the address list in selection mode and, on OK with a selection, stores its ID in
    ''' `_cert`. The installation address becomes the Installation value, a space, a line break,
    ''' then `UKForms.GetAddress(sel)`, followed by post code and occupier. Both handlers below call
    ''' this.
    ''' </summary>
    Public Sub AddInstallationAddress()
        Dim f As New AddressList
        f.ActSelection = True

        If f.ShowDialog() = DialogResult.OK Then
            Dim sel = f.GetSelection()
            If sel Is Nothing Then Exit Sub
            _cert.AssociatedAddressID = sel.ID
            C_Address.Text = sel.Installation & " " & vbCrLf & UKForms.GetAddress(sel)
            C_PostCode.Text = sel.PostCode
            C_Occupier.Text = sel.Occupier
        End If

    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        AddInstallationAddress()
    End Sub

    Private Sub DropDownButton1_ItemClick(sender As Object, e As EventArgs) Handles DropDownButton1.Click
        AddInstallationAddress()
    End Sub

    ''' <summary>
    ''' Copies only the client address and post code into the installation fields; the occupier and
    ''' the address ID in `_cert` are left unchanged.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        C_Address.Text = TextEditClientAddress.Text
        C_PostCode.Text = TextEditPostCode.Text
    End Sub

    ''' <summary>
    ''' Wired by AddHandler in init, not by Handles; the clicked item's caption replaces the extent
    ''' text.
    ''' </summary>
    Private Sub ExtentOfTheInstallation_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        D_ExtentOfTheInstallation.Text = e.Item.Caption
    End Sub

    ''' <summary>
    ''' Wired by AddHandler in init; the clicked caption replaces the purpose text.
    ''' </summary>
    Private Sub Purpose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        PurposeOfTheInstallation.Text = e.Item.Caption
    End Sub

    ''' <summary>
    ''' Drops the references to the report and `_ukctrl` but leaves `_isInit` set, so a later init
    ''' call on this instance does not reload.
    ''' </summary>
    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
    End Sub

    ''' <summary>
    ''' LoadData's parameter is an ElectricalInstallationConditionReport, so the CertificateBase
    ''' passed here must be that type at run time.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As Object)
        If _isInit Then Exit Sub
        _ukctrl = ukctrl
        _cert = cert
        Me.LoadData(cert, ukctrl)

        ' For the two minor works categories and the two 5_1_X categories, the limitations prompt
        ' and the standard note are replaced; the two notes differ only in the amendment cited.
        ' Other categories keep the labels' existing text.
        If cert.Category = CertificateBase.EnumCertificateCategory.EIC_Minor_Works Or
            cert.Category = CertificateBase.EnumCertificateCategory.EIC_Minor_Works_With_Mobile Then
            LabelControl2.Text = "Agreed limitations (including the reasons, see reg. 653.2), if any, on the inspection and testing:"
            Label1.Text = "The inspection has been carried out in accordance with BS 7671:2018 + A2:2022. " +
            "Cables concealed within trunking and conduits, under floors, in roof spaces and generally within the fabric of the building or underground, have not been inspected unless specifically agreed between the client and inspector prior to the inspection." +
            vbCrLf + "An inspection should be made within an accessible roof space housing other electrical equipment."
        ElseIf cert.Category = CertificateBase.EnumCertificateCategory.EIC_BS7671_5_1_X Or
            cert.Category = CertificateBase.EnumCertificateCategory.EIC_BS7671_5_1_X_With_Mobile Then
            LabelControl2.Text = "Agreed limitations (including the reasons, see reg. 653.2), if any, on the inspection and testing:"
            Label1.Text = "The inspection has been carried out in accordance with BS 7671:2018 + A3:2024. " +
            "Cables concealed within trunking and conduits, under floors, in roof spaces and generally within the fabric of the building or underground, have not been inspected unless specifically agreed between the client and inspector prior to the inspection." +
            vbCrLf + "An inspection should be made within an accessible roof space housing other electrical equipment."
        End If


        ' BeginUpdate and EndUpdate bracket all item and menu changes so the bar manager applies
        ' them as one batch.
        BarManager1.BeginUpdate()

        ' The If True blocks give each menu its own scope, so both can declare i and their loop
        ' variables separately.
        If True Then
            Dim popupMenu As DevExpress.XtraBars.PopupMenu = New DevExpress.XtraBars.PopupMenu()
            popupMenu.Manager = BarManager1

            Dim i = 0
            For Each item In PurItems
                ' Each phrase gets its own BarButtonItem, registered with BarManager1 and given
                ' the click handler that copies its caption.
                Dim bci As DevExpress.XtraBars.BarButtonItem = New DevExpress.XtraBars.BarButtonItem(BarManager1, item)
                BarManager1.Items.Add(bci)
                AddHandler bci.ItemClick, AddressOf Purpose_ItemClick

                popupMenu.AddItem(bci)
                popupMenu.Name = "pp1_" & i
                BarManager1.Items.Add(bci)
                i += 1
            Next

            ' The purpose menu goes to DropDownButton3, while the extent menu below goes to
            ' DropDownButton2.
            DropDownButton3.DropDownControl = popupMenu
        End If

        If True Then
            Dim extentMenu = New DevExpress.XtraBars.PopupMenu()
            extentMenu.Manager = BarManager1
            Dim i = 0
            For Each item In ExtItems
                Dim bci As DevExpress.XtraBars.BarButtonItem = New DevExpress.XtraBars.BarButtonItem(BarManager1, item)
                BarManager1.Items.Add(bci)
                AddHandler bci.ItemClick, AddressOf ExtentOfTheInstallation_ItemClick

                extentMenu.AddItem(bci)
                extentMenu.Name = "pp2_" & i
                BarManager1.Items.Add(bci)
                i += 1
            Next

            DropDownButton2.DropDownControl = extentMenu
        End If

        BarManager1.EndUpdate()
        ' Reached only if every step above succeeded; if any step throws, a later init call runs
        ' again from the start.
        _isInit = True
    End Sub

    ''' <summary>
    ''' Disables the previous inspection date while N/A is checked; the date value itself is kept
    ''' and still saved by FillCertificate.
    ''' </summary>
    Private Sub CheckEditNAPrevInspectionDate_CheckedChanged(sender As Object, e As EventArgs) _
        Handles CheckEditNAPrevInspectionDate.CheckedChanged
        C_Date_Prev_Inspection.Enabled = Not CheckEditNAPrevInspectionDate.Checked
    End Sub

    ''' <summary>
    ''' Copies each report field into its editor and registers most editors with a readable
    ''' description in `_ukctrl._parent.DicControlDesc`. The premises, Text_Other, records-available
    ''' and N/A boxes get no description.
    ''' </summary>
    Public Sub LoadData(c As ElectricalInstallationConditionReport, ukctrl As Object)
        _cert = c
        _ukctrl = ukctrl
        Dim dicDesc = ukctrl._parent.DicControlDesc
        TextEditClient.Text = c.P1_Client
        dicDesc.Add(TextEditClient, "Client name")
        TextEditClientAddress.Text = c.P1_ClientAddress
        dicDesc.Add(TextEditClientAddress, "Client address")
        TextEditPostCode.Text = c.P1_ClientPostCode
        dicDesc.Add(TextEditPostCode, "Client post code")

        PurposeOfTheInstallation.Text = c.P1_B_Purpose
        dicDesc.Add(PurposeOfTheInstallation, "Purpose of the report")
        B_DatesInspection.Text = c.P1_B_Purpose_date
        dicDesc.Add(B_DatesInspection, "Date(s) of inspection")

        C_Occupier.Text = c.P1_C_Occupier
        dicDesc.Add(C_Occupier, "Occupier")
        C_Address.Text = c.P1_C_OccupierAddress
        dicDesc.Add(C_Address, "Occupier address")
        C_PostCode.Text = c.P1_C_OccupierPostCode
        dicDesc.Add(C_PostCode, "Occupier post code")

        Check_Domestic.Checked = c.P1_C_Premises_Domestic
        Check_Commercial.Checked = c.P1_C_Premises_Commercial
        Check_Industrial.Checked = c.P1_C_Premises_Industrial
        Check_Other.Checked = c.P1_C_Premises_Other
        Text_Other.Text = c.P1_C_Premises_Other_Description

        C_AgeYears.Text = c.P1_C_AgeOfInstallation
        dicDesc.Add(C_AgeYears, "Age of the installation")
        C_Evidence.Checked = c.P1_C_EvidenceOfAletrnation
        dicDesc.Add(C_Evidence, "Evidence of aletrnation")
        C_EvidenceYears.Text = c.P1_C_EvidenceOfAletrnation_Years
        dicDesc.Add(C_EvidenceYears, "Aletrnation age estimation")
        setDateFormt(C_Date_Prev_Inspection)
        ' The date is assigned after setDateFormt, so it is shown with the short date format.
        C_Date_Prev_Inspection.DateTime = c.P1_C_Date_Prev_Inspection
        dicDesc.Add(C_Date_Prev_Inspection, "Date of prev. inspection")
        ' A year below 1800 counts as no date, such as an unset DateTime value, and the editor is
        ' cleared so it shows blank.
        If c.P1_C_Date_Prev_Inspection.Year < 1800 Then
            C_Date_Prev_Inspection.EditValue = Nothing
        End If
        ' Set after the date; the CheckedChanged handler then enables or disables the date editor
        ' to match.
        CheckEditNAPrevInspectionDate.Checked = c.NAPrevInspectionDate
        C_Prev_Installation_No.Text = c.P1_C_Prev_Cert_No
        dicDesc.Add(C_Prev_Installation_No, "Prev. inspection or EIC no.")

        C_RecordsAvailable.Checked = c.P1_C_Records_Available
        C_Records_Heldby.Text = c.P1_C_Records_HeldBy
        dicDesc.Add(C_Records_Heldby, "Records held by")

        D_ExtentOfTheInstallation.Text = c.P1_D_Extend
        dicDesc.Add(D_ExtentOfTheInstallation, "Extend of the installation")
        D_AgreedLimitations.Text = c.P1_D_AgreedLimitations
        dicDesc.Add(D_AgreedLimitations, "Agreed limitations")
        D_AgreedWith.Text = c.P1_D_AgreedWith
        dicDesc.Add(D_AgreedWith, "Agreed limitations with")
        D_OperationalLimitations.Text = c.P1_D_OperationalLimitations
        dicDesc.Add(D_OperationalLimitations, "Operational limitations")
        E_Summary.Text = c.P1_E_Summary
        dicDesc.Add(E_Summary, "Summary of the condition of the installation")

    End Sub

    ''' <summary>
    ''' Reverse of LoadData: writes every editor into the given object, which need not be `_cert`.
    ''' The date is written even when N/A is checked, because the N/A flag is stored separately.
    ''' </summary>
    Public Sub FillCertificate(c As ElectricalInstallationConditionReport)
        c.P1_Client = TextEditClient.Text
        c.P1_ClientAddress = TextEditClientAddress.Text
        c.P1_ClientPostCode = TextEditPostCode.Text
        c.P1_B_Purpose = PurposeOfTheInstallation.Text
        c.P1_B_Purpose_date = B_DatesInspection.Text
        c.P1_C_Occupier = C_Occupier.Text
        c.P1_C_OccupierAddress = C_Address.Text
        c.P1_C_OccupierPostCode = C_PostCode.Text

        c.P1_C_Premises_Domestic = Check_Domestic.Checked
        c.P1_C_Premises_Commercial = Check_Commercial.Checked
        c.P1_C_Premises_Industrial = Check_Industrial.Checked
        c.P1_C_Premises_Other = Check_Other.Checked
        c.P1_C_Premises_Other_Description = Text_Other.Text

        c.P1_C_AgeOfInstallation = C_AgeYears.Text
        c.P1_C_EvidenceOfAletrnation = C_Evidence.Checked
        c.P1_C_EvidenceOfAletrnation_Years = C_EvidenceYears.Text
        c.P1_C_Date_Prev_Inspection = C_Date_Prev_Inspection.DateTime
        c.NAPrevInspectionDate = CheckEditNAPrevInspectionDate.Checked
        c.P1_C_Prev_Cert_No = C_Prev_Installation_No.Text

        c.P1_C_Records_Available = C_RecordsAvailable.Checked
        c.P1_C_Records_HeldBy = C_Records_Heldby.Text

        c.P1_D_Extend = D_ExtentOfTheInstallation.Text
        c.P1_D_AgreedLimitations = D_AgreedLimitations.Text
        c.P1_D_AgreedWith = D_AgreedWith.Text
        c.P1_D_OperationalLimitations = D_OperationalLimitations.Text
        c.P1_E_Summary = E_Summary.Text
    End Sub

    ''' <summary>
    ''' Fills the editors from XElement attributes. Each `.Value` read throws if its attribute is
    ''' missing; the outer Catch then shows the message, and fields set before the failure keep
    ''' their new values. Only Report_lastInspectionDateNA is tested for presence.
    ''' </summary>
    Public Sub FillMobileEOM(x As XElement)
        Try
            TextEditClient.Text = x.Attribute("Report_client").Value
            TextEditClientAddress.Text = x.Attribute("Report_clientAddress").Value
            TextEditPostCode.Text = x.Attribute("Report_clientPostcode").Value
            PurposeOfTheInstallation.Text = x.Attribute("Report_purpose").Value
            B_DatesInspection.Text = x.Attribute("Report_inspectionDate").Value
            ' CBool parses the attribute text; when the flag is true the date text becomes
            ' "Unknown", the same text SetToMobileEOM tests when writing the flag back.
            If CBool(x.Attribute("Report_inspectionDateUnknown").Value) Then
                B_DatesInspection.Text = "Unknown"
            End If
            C_Occupier.Text = x.Attribute("Report_installationOccupier").Value
            C_Address.Text = x.Attribute("Report_installationAddress").Value
            C_PostCode.Text = x.Attribute("Report_installationPostcode").Value
            ' Other is checked only when none of Domestic, Commercial and Industrial is true; for
            ' example, Domestic "True" gives Other unchecked. The three assignments below also
            ' pass through the exclusivity handler.
            Check_Other.Checked = Not CBool(x.Attribute("Report_premiseDomestic").Value) AndAlso Not CBool(x.Attribute("Report_premiseCommercial").Value) AndAlso
                                  Not CBool(x.Attribute("Report_premiseIndustrial").Value)
            Check_Domestic.Checked = CBool(x.Attribute("Report_premiseDomestic").Value)
            Check_Commercial.Checked = CBool(x.Attribute("Report_premiseCommercial").Value)
            Check_Industrial.Checked = CBool(x.Attribute("Report_premiseIndustrial").Value)
            Check_Other.Checked = Not Check_Domestic.Checked AndAlso Not Check_Commercial.Checked AndAlso
                                  Not Check_Industrial.Checked
            Text_Other.Text = x.Attribute("Report_premiseOther").Value
            C_AgeYears.Text = x.Attribute("Report_installationYears").Value
            C_Evidence.Checked = CBool(x.Attribute("Report_alterations").Value)
            C_EvidenceYears.Text = x.Attribute("Report_alterationYears").Value
            ' A missing or unparseable date leaves the date editor unchanged and lets the rest of
            ' the import continue.
            Try
                C_Date_Prev_Inspection.DateTime = CDate(x.Attribute("Report_lastInspectionDate").Value)
            Catch ex As Exception

            End Try
            C_Prev_Installation_No.Text = x.Attribute("Report_installationDocument").Value
            C_Records_Heldby.Text = x.Attribute("Report_recordsHeldBy").Value
            C_RecordsAvailable.Checked = CBool(x.Attribute("Report_records").Value)
            C_Prev_Installation_No.Text = x.Attribute("Report_recordsNo").Value
            D_ExtentOfTheInstallation.Text = x.Attribute("Report_installationExtent").Value
            D_AgreedLimitations.Text = x.Attribute("Report_agreedLimitations").Value
            D_AgreedWith.Text = x.Attribute("Report_agreedWith").Value
            D_OperationalLimitations.Text = x.Attribute("Report_operationalLimitations").Value
            E_Summary.Text = x.Attribute("Report_installationCondition").Value
            ' The only optional attribute; when it is absent, the N/A box keeps its current state.
            If x.Attribute("Report_lastInspectionDateNA") IsNot Nothing Then CheckEditNAPrevInspectionDate.Checked = CBool(x.Attribute("Report_lastInspectionDateNA").Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the editor values into attributes of the XElement, using the same names FillMobileEOM
    ''' reads. The Other flag is not written; FillMobileEOM rebuilds it from the three premises
    ''' flags. Any exception ends the export without a message, leaving the attributes written so
    ''' far.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        Try
            SetXElementValue(x, "Report_client", Nothing, TextEditClient.Text, True)
            SetXElementValue(x, "Report_clientAddress", Nothing, TextEditClientAddress.Text, True)
            SetXElementValue(x, "Report_clientPostcode", Nothing, TextEditPostCode.Text, True)
            SetXElementValue(x, "Report_purpose", Nothing, PurposeOfTheInstallation.Text, True)
            SetXElementValue(x, "Report_inspectionDate", Nothing, B_DatesInspection.Text, True)
            ' Writes True only when the date text is exactly "Unknown", which FillMobileEOM turns
            ' back into "Unknown".
            SetXElementValue(x, "Report_inspectionDateUnknown", Nothing, B_DatesInspection.Text = "Unknown", True)
            SetXElementValue(x, "Report_installationOccupier", Nothing, C_Occupier.Text, True)
            SetXElementValue(x, "Report_installationAddress", Nothing, C_Address.Text, True)
            SetXElementValue(x, "Report_installationPostcode", Nothing, C_PostCode.Text, True)

            SetXElementValue(x, "Report_premiseDomestic", Nothing, Check_Domestic.Checked, True)
            SetXElementValue(x, "Report_premiseCommercial", Nothing, Check_Commercial.Checked, True)
            SetXElementValue(x, "Report_premiseIndustrial", Nothing, Check_Industrial.Checked, True)
            SetXElementValue(x, "Report_premiseOther", Nothing, Text_Other.Text, True)
            SetXElementValue(x, "Report_installationYears", Nothing, C_AgeYears.Text, True)
            SetXElementValue(x, "Report_alterations", Nothing, C_Evidence.Checked, True)
            SetXElementValue(x, "Report_alterationYears", Nothing, C_EvidenceYears.Text, True)
            Try
                ' ToShortDateString uses the current culture and FillMobileEOM parses the value
                ' back with CDate, also culture-dependent, so both sides must use the same date
                ' format; a failure here skips only the date.
                SetXElementValue(x, "Report_lastInspectionDate", Nothing, C_Date_Prev_Inspection.DateTime.ToShortDateString, True)
            Catch ex As Exception

            End Try
            SetXElementValue(x, "Report_recordsHeldBy", Nothing, C_Records_Heldby.Text, True)
            SetXElementValue(x, "Report_records", Nothing, C_RecordsAvailable.Checked, True)
            SetXElementValue(x, "Report_recordsNo", Nothing, C_Prev_Installation_No.Text, True)
            SetXElementValue(x, "Report_installationExtent", Nothing, D_ExtentOfTheInstallation.Text, True)
            SetXElementValue(x, "Report_agreedLimitations", Nothing, D_AgreedLimitations.Text, True)
            SetXElementValue(x, "Report_agreedWith", Nothing, D_AgreedWith.Text, True)
            SetXElementValue(x, "Report_operationalLimitations", Nothing, D_OperationalLimitations.Text, True)
            SetXElementValue(x, "Report_installationCondition", Nothing, E_Summary.Text, True)
            ' The N/A flag is always written, so a later import restores the box instead of
            ' leaving it unchanged.
            SetXElementValue(x, "Report_lastInspectionDateNA", Nothing, CheckEditNAPrevInspectionDate.Checked, True)
        Catch ex As Exception

        End Try

    End Sub
End Class
