' Page 1 of the 2026 EIC fills its certificate and handles its editors as the 2022 page does (its controls carry the same names).
Partial Public Class ElectricalInstalltionCertifiacatePage1_26

    ''' <summary>
    ''' Copies the page's editors into the certificate. Which controls supply the design exceptions
    ''' and risk assessment depends on c.OneEngineer.
    ''' </summary>
    Sub FillCertificate(c As ElectricalOMCommon.ElectricalInstallationCertificate)
        c.P1_Client = TextEditClient.Text
        c.P1_ClientAddress = TextEditClientAddress.Text
        c.P1_ClientPostCode = TextEditPostCode.Text

        c.P1_InstallationAddress = TextEditInstallationAddress.Text
        c.P1_InstallationAddressReference = TextEditInstallationReference.Text
        c.P1_InstallationPostcode = TextEditInstallationPostCode.Text
        c.P1_InstallationExtent = MemoEditInstallationExtent.Text

        ' All four installation types are reset to "N/A" first so only the selected one carries a
        ' tick. A SelectedIndex outside 0 to 3 leaves all four as "N/A".
        c.P1_InstallationNew = "N/A"
        c.P1_InstallationExisting = "N/A"
        c.P1_InstallationAlernation = "N/A"
        c.P1_InstallationAdditionAndAlernation = "N/A"

        If RadioGroupInstallation.SelectedIndex = 0 Then
            c.P1_InstallationNew = ElectricalOMCommon.Functions.TickSymbol
        ElseIf RadioGroupInstallation.SelectedIndex = 1 Then
            c.P1_InstallationExisting = ElectricalOMCommon.Functions.TickSymbol
        ElseIf RadioGroupInstallation.SelectedIndex = 2 Then
            c.P1_InstallationAlernation = ElectricalOMCommon.Functions.TickSymbol
        ElseIf RadioGroupInstallation.SelectedIndex = 3 Then
            c.P1_InstallationAdditionAndAlernation = ElectricalOMCommon.Functions.TickSymbol
        End If

        c.P1_Design_Reg_120_133 = Design_Reg_120.Text
        ' In single engineer mode the exceptions come from the combined group's memo, but they are
        ' still stored in P1_Design_Reg_411.
        If Not c.OneEngineer Then
            c.P1_Design_Reg_411 = Design_Reg_411.Text
        Else
            c.P1_Design_Reg_411 = MemoEditExceptions_One.Text
        End If

        ' The risk assessment is either a tick or an empty string, never "N/A". It is read from
        ' the checkbox of whichever layout is active.
        If Not c.OneEngineer Then
            If RiskAssessment.Checked Then
                c.RiskAssesment = ElectricalOMCommon.Functions.TickSymbol
            Else
                c.RiskAssesment = ""
            End If
        Else
            If CheckEditRiskAssessment_One.Checked Then
                c.RiskAssesment = ElectricalOMCommon.Functions.TickSymbol
            Else
                c.RiskAssesment = ""
            End If
        End If

        ' Dates are stored as text in the current culture's short date format.
        c.P1_Designer_1_Date = Designer_1_Date.DateTime.ToShortDateString
        c.P1_Designer_2_Date = Designer_2_Date.DateTime.ToShortDateString
        c.P1_Designer_1 = Designer_1.Text
        c.P1_Designer_2 = Designer_2.Text
        ' The Tag holds the relative signature file path that the picker buttons set when an
        ' engineer is chosen.
        c.P1_Designer_1_Sign_File = Designer_1.Tag
        c.P1_Designer_2_Sign_File = Designer_2.Tag
        c.P1_Designer_1_Sign_use = Design_1_Sign_Use.Checked
        c.P1_Designer_2_Sign_use = Design_2_Sign_Use.Checked

        c.P1_Construction_Reg_120_133 = Constructor_Reg_120.Text
        c.P1_Construction_1_Date = Constructor_1_Date.DateTime.ToShortDateString
        c.P1_Construction_1 = Constructor_1.Text
        c.P1_Construction_1_Sign_File = Constructor_1.Tag
        c.P1_Construction_1_Sign_use = Constructor_1_Sign_Use.Checked

        c.P1_Inspection_Reg_120_133 = Inspector_Reg_120.Text
        c.P1_Inspection_1_Date = Inspector_1_Date.DateTime.ToShortDateString
        c.P1_Inspection_2_Date = Inspector_2_Date.DateTime.ToShortDateString
        c.P1_Inspection_1 = Inspector_1.Text
        c.P1_Inspection_2 = Inspector_2.Text
        c.P1_Inspection_1_Sign_File = Inspector_1.Tag
        c.P1_Inspection_2_Sign_File = Inspector_2.Tag
        c.P1_Inspection_1_Sign_use = Inspector_1_Sign_Use.Checked
        c.P1_Inspection_2_Sign_use = Inspector_2_Sign_Use.Checked

        'DESIGN CONSTRUCTION INSPECTION AND TESTING
        c.P1_DesignConstructInspect_Reg_120_133 = DesignerConstructorInspector_Reg_120.Text
        c.P1_DesignConstructInspect_1_Date = DesignerConstructorInspector_1_Date.DateTime.ToShortDateString
        c.P1_DesignConstructInspect_2_Date = DesignerConstructorInspector_2_Date.DateTime.ToShortDateString
        c.P1_DesignConstructInspect_1 = DesignerConstructorInspector_1.Text
        c.P1_DesignConstructInspect_2 = DesignerConstructorInspector_2.Text
        c.P1_DesignConstructInspect_1_Sign_File = DesignerConstructorInspector_1.Tag
        c.P1_DesignConstructInspect_2_Sign_File = DesignerConstructorInspector_2.Tag
        c.P1_DesignConstructInspect_1_Sign_use = DesignConstructorInspector_1_Sign_Use.Checked
        c.P1_DesignConstructInspect_2_Sign_use = DesignConstructorInspector_2_Sign_Use.Checked

        ' Stores the interval text from the combo. The calculated date itself goes to the
        ' certificate through DateNextInspection_EditValueChanged.
        c.P1_NextInspection = TextEditNextInspectionYears.Text
    End Sub

    ''' <summary>
    ''' Picks the first designer and copies that engineer's company details into the Design (1)
    ''' fields on page 2.1.
    ''' </summary>
    Private Sub SimpleButtonEnginner1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButtonEnginner1.Click
        Dim FM As New EngineersList
        FM.ActSelection = True
        FM.CheckBoxFilterDesigners.Checked = True
        ' Passes the certificate's associated company to the list, when one is set, as the
        ' preselected company.
        If (_cert.AssociatedCompanyID IsNot Nothing) Then
            FM.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If FM.ShowDialog = DialogResult.OK Then
            ' The name is copied before the check for a selected engineer, so it is set even when
            ' SelectionEngineer is Nothing.
            Designer_1.Text = FM.GetSelectionFullName
            If (FM.SelectionEngineer IsNot Nothing) Then
                ' The path is stored whether or not the file exists. The file's existence only
                ' decides the automatic tick below.
                Designer_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)
                Try
                    ' The tick is only ever switched on here. If the newly chosen engineer has no
                    ' signature file, an existing tick is left unchanged. A failure in this block
                    ' only skips the automatic tick.
                    If System.IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)) Then
                        Design_1_Sign_Use.Checked = True
                    End If
                Catch ex As System.Exception
                End Try
                ' Company details are copied only when the page is attached to a tab control and
                ' the list returned a company.
                If _cert IsNot Nothing Then
                    If _ukctrl IsNot Nothing Then
                        Dim CompanyRow = FM.SelectionCompany
                        If CompanyRow IsNot Nothing Then
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = CompanyRow.Description
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(CompanyRow)
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = CompanyRow.PostCode
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = CompanyRow.Tel
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = CompanyRow.RegNo
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the first designer picker, but fills Designer_2 and the Design (2) fields on page
    ''' 2.1.
    ''' </summary>
    Private Sub SimpleButtonEnginner2_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButtonEnginner2.Click
        Dim FM As New EngineersList
        FM.ActSelection = True
        FM.CheckBoxFilterDesigners.Checked = True
        If (_cert.AssociatedCompanyID IsNot Nothing) Then
            FM.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If FM.ShowDialog = DialogResult.OK Then
            Designer_2.Text = FM.GetSelectionFullName
            If (FM.SelectionEngineer IsNot Nothing) Then
                Designer_2.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)
                Try
                    If System.IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)) Then
                        Design_2_Sign_Use.Checked = True
                    End If
                Catch ex As System.Exception
                End Try
                If _cert IsNot Nothing Then
                    If _ukctrl IsNot Nothing Then
                        Dim CompanyRow = FM.SelectionCompany
                        If CompanyRow IsNot Nothing Then
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2.Text = CompanyRow.Description
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Address.Text = UKForms.GetAddress(CompanyRow)
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_PostCode.Text = CompanyRow.PostCode
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Tel.Text = CompanyRow.Tel
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Reg.Text = CompanyRow.RegNo
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters the list to constructors and fills the construction company fields on page 2.1.
    ''' </summary>
    Private Sub SimpleButtonConstruction_1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButtonConstruction_1.Click
        Dim FM As New EngineersList
        FM.ActSelection = True
        FM.CheckBoxFilterConstructors.Checked = True
        If (_cert.AssociatedCompanyID IsNot Nothing) Then
            FM.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If FM.ShowDialog = DialogResult.OK Then
            Constructor_1.Text = FM.GetSelectionFullName
            If (FM.SelectionEngineer IsNot Nothing) Then
                Constructor_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)
                Try
                    If System.IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)) Then
                        Constructor_1_Sign_Use.Checked = True
                    End If
                Catch ex As System.Exception
                End Try
                If _cert IsNot Nothing Then
                    If _ukctrl IsNot Nothing Then
                        Dim CompanyRow = FM.SelectionCompany
                        If CompanyRow IsNot Nothing Then
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction.Text = CompanyRow.Description
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_address.Text = UKForms.GetAddress(CompanyRow)
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_postcode.Text = CompanyRow.PostCode
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_tel.Text = CompanyRow.Tel
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_reg.Text = CompanyRow.RegNo
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters the list to testers and fills the inspection company fields on page 2.1.
    ''' </summary>
    Private Sub SimpleButtonTester_1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButtonTester_1.Click
        Dim FM As New EngineersList
        FM.ActSelection = True
        FM.CheckBoxFilterTester.Checked = True
        If (_cert.AssociatedCompanyID IsNot Nothing) Then
            FM.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If FM.ShowDialog = DialogResult.OK Then
            Inspector_1.Text = FM.GetSelectionFullName
            If (FM.SelectionEngineer IsNot Nothing) Then
                Inspector_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)
                Try
                    If System.IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)) Then
                        Inspector_1_Sign_Use.Checked = True
                    End If
                Catch ex As System.Exception
                End Try
                If _cert IsNot Nothing Then
                    If _ukctrl IsNot Nothing Then
                        Dim CompanyRow = FM.SelectionCompany
                        If CompanyRow IsNot Nothing Then
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection.Text = CompanyRow.Description
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_address.Text = UKForms.GetAddress(CompanyRow)
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_postcode.Text = CompanyRow.PostCode
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_tel.Text = CompanyRow.Tel
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_reg.Text = CompanyRow.RegNo
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters the list to supervisors. Unlike the other pickers, it copies no company details to
    ''' page 2.1.
    ''' </summary>
    Private Sub SimpleButtonTester_2_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButtonTester_2.Click
        Dim FM As New EngineersList
        FM.ActSelection = True
        FM.CheckBoxFilterSupervisor.Checked = True
        If (_cert.AssociatedCompanyID IsNot Nothing) Then
            FM.SelectedCompanyID = _cert.AssociatedCompanyID
        End If
        If FM.ShowDialog = DialogResult.OK Then
            Inspector_2.Text = FM.GetSelectionFullName
            If (FM.SelectionEngineer IsNot Nothing) Then
                Inspector_2.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)
                Try
                    If System.IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)) Then
                        Inspector_2_Sign_Use.Checked = True
                    End If
                Catch ex As System.Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' For the combined engineer, the list is filtered with the designer, constructor and tester
    ''' flags together with CheckBoxExclusiveMatch. The company details go into the Design (1)
    ''' fields, which FixGroups relabels as the combined block. No signature checkbox is ticked
    ''' automatically.
    ''' </summary>
    Private Sub SimpleButtonDesignConInspSup_1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButtonDesignConInspSup_1.Click
        Dim FM As New EngineersList
        FM.ActSelection = True
        FM.CheckBoxFilterDesigners.Checked = True
        FM.CheckBoxFilterConstructors.Checked = True
        FM.CheckBoxFilterTester.Checked = True
        FM.CheckBoxExclusiveMatch.Checked = True
        If (_cert.AssociatedCompanyID IsNot Nothing) Then
            FM.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If FM.ShowDialog = DialogResult.OK Then
            DesignerConstructorInspector_1.Text = FM.GetSelectionFullName
            If (FM.SelectionEngineer IsNot Nothing) Then
                DesignerConstructorInspector_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)
                If _cert IsNot Nothing Then
                    If _ukctrl IsNot Nothing Then
                        Dim CompanyRow = FM.SelectionCompany
                        If CompanyRow IsNot Nothing Then
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = CompanyRow.Description
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(CompanyRow)
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = CompanyRow.PostCode
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = CompanyRow.Tel
                            _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = CompanyRow.RegNo
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Second combined engineer: filters the list to supervisors with exclusive match. Only the
    ''' name and signature path are set.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton1.Click
        Dim FM As New EngineersList
        FM.ActSelection = True
        FM.CheckBoxFilterSupervisor.Checked = True
        FM.CheckBoxExclusiveMatch.Checked = True
        If (_cert.AssociatedCompanyID IsNot Nothing) Then
            FM.SelectedCompanyID = _cert.AssociatedCompanyID
        End If
        If FM.ShowDialog = DialogResult.OK Then
            DesignerConstructorInspector_2.Text = FM.GetSelectionFullName
            If (FM.SelectionEngineer IsNot Nothing) Then
                DesignerConstructorInspector_2.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(FM.SelectionEngineer._row.SignatureFile)
            End If
        End If
    End Sub

    Private Sub DesignerConstructorInspector_Reg_120_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles DesignerConstructorInspector_Reg_120.EditValueChanged, Inspector_Reg_120.EditValueChanged, Constructor_Reg_120.EditValueChanged, Design_Reg_120.EditValueChanged, Design_Reg_411.EditValueChanged, MemoEditInstallationExtent.EditValueChanged
        If Not UKForms.DisableSpellCheck Then
            Dim be As DevExpress.XtraEditors.BaseEdit = CType(sender, DevExpress.XtraEditors.BaseEdit)
            If be IsNot Nothing Then
                If General.SpellChecker1.CanCheck(be) Then
                    ' The spell check context menu is enabled on every change. The full check runs
                    ' again only after the user edits a different editor, including returning to
                    ' one checked earlier.
                    General.SpellChecker1.SetShowSpellCheckMenu(sender, True)
                    If Not Object.ReferenceEquals(checkedEditor, sender) Then
                        General.SpellChecker1.Check(be)
                        checkedEditor = CType(sender, DevExpress.XtraEditors.BaseEdit)
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Chooses a client from the list. The client ID is written to _cert immediately, while the
    ''' text fields reach the certificate only through FillCertificate.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton2.Click
        Dim f As New ClientsList
        f.ActSelection = True
        Dim dr As DialogResult = f.ShowDialog
        If dr = System.Windows.Forms.DialogResult.OK Then
            Dim selectedClient As DataSetUKForms.ClientRow = f.GetSelection()
            If selectedClient IsNot Nothing Then
                _cert.AssociatedClientID = selectedClient.ID
                TextEditClient.Text = selectedClient.Description
                TextEditClientAddress.Text = UKForms.GetAddress(selectedClient)
                TextEditPostCode.Text = selectedClient.PostCode
            End If
        End If
    End Sub


    ''' <summary>
    ''' Chooses a saved address. The installation name goes on its own line above the address, and
    ''' the occupier goes into the reference field.
    ''' </summary>
    Sub AddInstallationAddress()
        Dim f As New AddressList
        f.ActSelection = True
        Dim dr As DialogResult = f.ShowDialog
        If dr = System.Windows.Forms.DialogResult.OK Then
            Dim selectedAddress As DataSetUKForms.AddressesRow = f.GetSelection
            If selectedAddress IsNot Nothing Then
                _cert.AssociatedAddressID = selectedAddress.ID
                TextEditInstallationAddress.Text = selectedAddress.Installation & " " & ControlChars.NewLine & UKForms.GetAddress(selectedAddress)
                TextEditInstallationReference.Text = selectedAddress.Occupier
                TextEditInstallationPostCode.Text = selectedAddress.PostCode
            End If
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        AddInstallationAddress()
    End Sub

    Private Sub DropDownButton1_ItemClick(sender As System.Object, e As System.EventArgs) Handles DropDownButton1.Click
        AddInstallationAddress()
    End Sub

    ''' <summary>
    ''' Copies only the client address and postcode. The installation reference and the associated
    ''' address ID are left unchanged.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        TextEditInstallationAddress.Text = TextEditClientAddress.Text
        TextEditInstallationPostCode.Text = TextEditPostCode.Text
    End Sub

    ''' <summary>
    ''' Each menu item's caption is a preset extent description, and choosing one replaces the whole
    ''' extent text.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick, BarButtonItem4.ItemClick, BarButtonItem5.ItemClick, BarButtonItem6.ItemClick, BarButtonItem7.ItemClick, BarButtonItem8.ItemClick, BarButtonItem9.ItemClick
        MemoEditInstallationExtent.Text = e.Item.Caption
    End Sub

    ''' <summary>
    ''' Writes straight into the certificate instead of waiting for FillCertificate, so the date
    ''' survives even if FillCertificate never runs. Skipped while _cert is Nothing.
    ''' </summary>
    Private Sub DateNextInspection_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles DateNextInspection.EditValueChanged
        If _cert IsNot Nothing Then
            _cert.NextInsepctionDate = DateNextInspection.DateTime
        End If
    End Sub

    Private Sub CheckEditSetNextInspectionDate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckEditSetNextInspectionDate.CheckedChanged
        If _cert IsNot Nothing Then
            _cert.SetNextInsepctionDate = CheckEditSetNextInspectionDate.Checked
        End If
    End Sub

    ''' <summary>
    ''' Switches between one combined engineer group and separate design, construction and
    ''' inspection groups, then resizes the page. The Tag values set here decide which groups
    ''' FixSize counts, so FixSize must run after them.
    ''' </summary>
    Public Sub FixGroups()
        ' Reads the flag from the certificate, not from CheckBoxOneEngineer, so the flag must
        ' already be set on _cert.
        If _cert.OneEngineer Then
            GroupControlAll.Visible = True
            GroupControlAll.Tag = 1
            ' The combined group takes the design group's place. The next inspection group goes 15
            ' pixels below whichever group is last visible.
            GroupControlAll.Top = GroupControlDesign.Top
            GroupControlNextInspection.Top = GroupControlAll.Top + GroupControlAll.Height + 15

            GroupControlDesign.Visible = False
            GroupControlDesign.Tag = 0
            GroupControlConstruction.Visible = False
            GroupControlConstruction.Tag = 0
            GroupControlInspection.Visible = False
            GroupControlInspection.Tag = 0

            If Not _cert Is Nothing Then
                If Not _ukctrl Is Nothing Then
                    _ukctrl.ElectricalInstalltionCertifiacatePage21.PanelDesign.Enabled = False
                    ' On page 2.1 the first design block becomes the combined block. Its panel is
                    ' disabled and its heading is relabelled over four lines.
                    _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Text = "DESIGN" & Chr(13) & Chr(10) &
                                                                                          "CONSTRUCTION" & Chr(13) & Chr(10) &
                                                                                          "INSPECTION" & Chr(13) & Chr(10) &
                                                                                          "AND TESTING"
                    ' The button's Top is worked out after the label text changes, so it uses the
                    ' label's height at that moment and sits 5 pixels below it.
                    _ukctrl.ElectricalInstalltionCertifiacatePage21.SimpleButtonDesign1.Top = _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Top +
                                                                                             _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Height + 5

                End If
            End If


        Else
            GroupControlDesign.Visible = True
            GroupControlDesign.Tag = 1
            GroupControlConstruction.Visible = True
            GroupControlConstruction.Tag = 1
            GroupControlInspection.Visible = True
            GroupControlInspection.Tag = 1

            GroupControlAll.Visible = False
            GroupControlAll.Tag = 0
            GroupControlNextInspection.Top = GroupControlInspection.Top + GroupControlInspection.Height + 15

            If Not _cert Is Nothing Then
                If Not _ukctrl Is Nothing Then
                    _ukctrl.ElectricalInstalltionCertifiacatePage21.PanelDesign.Enabled = True
                    _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Text = "DESIGN (1)"
                    _ukctrl.ElectricalInstalltionCertifiacatePage21.SimpleButtonDesign1.Top = _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Top +
                                                                                             _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Height + 5
                End If
            End If


        End If


        FixSize()
    End Sub

    Sub FixSize()
        Dim maxHeight As Double

        ' Starts from a 50 pixel allowance and adds each counted group's height plus the same 15
        ' pixel gap FixGroups leaves between groups. For example, three counted groups of 200 give
        ' 50 + 3 × 215 = 695.
        Dim pageHeight As Double = 50
        For Each c As System.Windows.Forms.Control In Me.Controls
            If TypeOf c Is DevExpress.XtraEditors.GroupControl Then
                ' A group with no Tag always counts. A group with Tag 1 counts, and Tag 0 excludes
                ' it. FixGroups sets Tag 0 on the hidden groups so they add no height.
                If c.Tag Is Nothing Then
                    pageHeight += c.Height + 15
                ElseIf c.Tag = 1 Then
                    pageHeight += c.Height + 15
                End If
            End If
        Next
        maxHeight = pageHeight
        ' Minimum, maximum and current size are all set to the same height so the page cannot be
        ' stretched away from the computed value. The width is kept as it is.
        Me.MinimumSize = New System.Drawing.Size(Me.Width, maxHeight)
        Me.MaximumSize = New System.Drawing.Size(Me.Width, maxHeight)
        Me.Size = New System.Drawing.Size(Me.Width, maxHeight)
    End Sub

    Private Sub CheckBoxOneEngineer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxOneEngineer.CheckedChanged
        ' The certificate flag is updated before FixGroups because both FixGroups and
        ' FillCertificate branch on _cert.OneEngineer.
        _cert.OneEngineer = CheckBoxOneEngineer.Checked
        FixGroups()
    End Sub


    ''' <summary>
    ''' Handles TextChanged as well as SelectedIndexChanged so a typed value recalculates the date,
    ''' not only a value picked from the list.
    ''' </summary>
    Private Sub TextEditNextInspectionYears_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TextEditNextInspectionYears.SelectedIndexChanged, TextEditNextInspectionYears.TextChanged
        ' Runs only while _isInit is True. At other times a change to the combo leaves the stored
        ' next inspection date as it is.
        If _isInit Then
            ' Setting the DateEdit fires DateNextInspection_EditValueChanged, which copies the new
            ' date into _cert. Changing the combo therefore updates the certificate in one step.
            DateNextInspection.DateTime = CDate(General.GetDateFromString(CStr(TextEditNextInspectionYears.EditValue), _cert.CertificateDate))
        End If
    End Sub

End Class
