' Copies the first page of an electrical installation certificate from its editors into an
' ElectricalOMCommon.ElectricalInstallationCertificate, and handles that page's buttons, picker
' dialogs and layout. The engineer, client and address pickers fill this page's editors and write
' company details onto the second-page control reached through _ukctrl. They also store each
' engineer's signature path in the Tag of the matching name editor, which FillCertificate later
' copies into the certificate. The OneEngineer flag on _cert decides which editor groups show,
' which editors FillCertificate reads, and how tall the control becomes through FixGroups and
' FixSize.
Imports UKFormsShares
Partial Public Class ElectricalInstalltionCertifiacatePage1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Moves every page-one value from the editors into c. Free text is copied as typed, the
    ''' installation type becomes a set of tick flags, and dates are turned into short date strings
    ''' in the current culture. The signature file fields come from the Tag values set by the picker
    ''' buttons below, so a name that was typed rather than picked keeps whatever Tag it already
    ''' had, possibly Nothing.
    ''' </summary>
    Public Sub FillCertificate(c As ElectricalOMCommon.ElectricalInstallationCertificate)
        'page 1
        c.P1_Client = TextEditClient.Text
        c.P1_ClientAddress = TextEditClientAddress.Text
        c.P1_ClientPostCode = TextEditPostCode.Text

        c.P1_InstallationAddress = TextEditInstallationAddress.Text
        c.P1_InstallationPostcode = TextEditInstallationPostCode.Text

        c.P1_InstallationExtent = MemoEditInstallationExtent.Text


        ' All four installation-type flags start as "N/A" so that exactly one is ticked when a
        ' radio item is chosen. With SelectedIndex = 2, only P1_InstallationAlernation gets the
        ' tick; with no selection (-1), all four stay "N/A".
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
        ' In one-engineer mode the exceptions text and the risk-assessment tick come from the
        ' combined group's editors (the "_One" controls), because the separate design group is
        ' hidden then.
        If c.OneEngineer Then
            c.P1_Design_Reg_411 = MemoEditExceptions_One.Text
        Else
            c.P1_Design_Reg_411 = Design_Reg_411.Text
        End If

        If c.OneEngineer Then
            If CheckEditRiskAssessment_One.Checked Then
                c.RiskAssesment = ElectricalOMCommon.Functions.TickSymbol
            Else
                ' An unticked risk assessment is stored as an empty string rather than "N/A",
                ' unlike the installation-type flags above.
                c.RiskAssesment = ""
            End If
        Else
            If RiskAssessment.Checked = True Then
                c.RiskAssesment = ElectricalOMCommon.Functions.TickSymbol
            Else
                c.RiskAssesment = ""
            End If
        End If
        ' The designer, constructor, inspector and combined sections are all copied whatever the
        ' OneEngineer setting, so the hidden groups still supply their current values.
        c.P1_Designer_1_Date = Designer_1_Date.DateTime.ToShortDateString
        c.P1_Designer_2_Date = Designer_2_Date.DateTime.ToShortDateString
        c.P1_Designer_1 = Designer_1.Text
        c.P1_Designer_2 = Designer_2.Text
        ' Tag holds the signature path set by SimpleButtonEnginner1_Click; it is an Object, so it
        ' is assigned here without conversion.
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

        c.P1_DesignConstructInspect_Reg_120_133 = DesignerConstructorInspector_Reg_120.Text
        c.P1_DesignConstructInspect_1_Date = DesignerConstructorInspector_1_Date.DateTime.ToShortDateString
        c.P1_DesignConstructInspect_2_Date = DesignerConstructorInspector_2_Date.DateTime.ToShortDateString
        c.P1_DesignConstructInspect_1 = DesignerConstructorInspector_1.Text
        c.P1_DesignConstructInspect_2 = DesignerConstructorInspector_2.Text
        c.P1_DesignConstructInspect_1_Sign_File = DesignerConstructorInspector_1.Tag
        c.P1_DesignConstructInspect_2_Sign_File = DesignerConstructorInspector_2.Tag
        c.P1_DesignConstructInspect_1_Sign_use = DesignConstructorInspector_1_Sign_Use.Checked
        c.P1_DesignConstructInspect_2_Sign_use = DesignConstructorInspector_2_Sign_Use.Checked

        c.P1_NextInspection = TextEditNextInspectionYears.Text
    End Sub

#Region "load list"
    ''' <summary>
    ''' Opens the engineer list filtered to designers, limited to the certificate's associated
    ''' company when one is set. On OK it fills designer 1's name, signature path and sign-use box,
    ''' then copies the chosen company's details into the Design_1 fields on page 2.
    ''' </summary>
    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
        Dim list As New EngineersList
        list.ActSelection = True
        list.CheckBoxFilterDesigners.Checked = True
        ' only use selected company design 
        If _cert.AssociatedCompanyID IsNot Nothing Then
            list.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If list.ShowDialog = DialogResult.OK Then
            ' The name is written even when SelectionEngineer is Nothing; only the signature and
            ' company steps depend on an engineer row.
            Designer_1.Text = list.GetSelectionFullName

            If list.SelectionEngineer IsNot Nothing Then
                Designer_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)
                Try
                    ' The sign-use box is ticked when the engineer's signature file exists and
                    ' cleared when it does not. Any
                    ' exception from the check is ignored, and the box is left unchanged.
                    Design_1_Sign_Use.Checked = IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile))
                Catch ex As Exception

                End Try
                If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then
                    Dim comp As DataSetUKForms.CompanyRow = list.SelectionCompany

                    If comp IsNot Nothing Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = comp.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(comp)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = comp.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = comp.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = comp.RegNo
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works like the designer 1 picker but for designer 2 and page 2's Design_2 fields. The
    ''' sign-use box is only ever ticked here: a missing signature file leaves it as it was.
    ''' </summary>
    Private Sub SimpleButtonEnginner2_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner2.Click
        Dim list As New EngineersList
        list.ActSelection = True
        list.CheckBoxFilterDesigners.Checked = True
        ' only use selected company design
        If _cert.AssociatedCompanyID IsNot Nothing Then
            list.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If list.ShowDialog = DialogResult.OK Then
            Designer_2.Text = list.GetSelectionFullName

            If list.SelectionEngineer IsNot Nothing Then
                Designer_2.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)
                Try
                    If IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)) Then Design_2_Sign_Use.Checked = True
                Catch ex As Exception

                End Try

                If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then

                    Dim comp As DataSetUKForms.CompanyRow = list.SelectionCompany

                    If comp IsNot Nothing Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2.Text = comp.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Address.Text = UKForms.GetAddress(comp)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_PostCode.Text = comp.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Tel.Text = comp.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Reg.Text = comp.RegNo
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the constructor using the constructors filter and copies the company into page 2's
    ''' Construction fields. As with designer 2, the sign-use box is ticked when the file exists and
    ''' otherwise left unchanged.
    ''' </summary>
    Private Sub SimpleButtonConstruction_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonConstruction_1.Click
        Dim list As New EngineersList
        list.ActSelection = True
        list.CheckBoxFilterConstructors.Checked = True
        ' only use selected company Construction
        If _cert.AssociatedCompanyID IsNot Nothing Then
            list.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If list.ShowDialog = DialogResult.OK Then
            Constructor_1.Text = list.GetSelectionFullName

            If list.SelectionEngineer IsNot Nothing Then
                Constructor_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)
                Try
                    If IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)) Then Constructor_1_Sign_Use.Checked = True
                Catch ex As Exception

                End Try

                If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then
                    Dim comp As DataSetUKForms.CompanyRow = list.SelectionCompany

                    If comp IsNot Nothing Then

                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction.Text = comp.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_address.Text = UKForms.GetAddress(comp)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_postcode.Text = comp.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_tel.Text = comp.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_reg.Text = comp.RegNo
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks inspector 1 using the tester filter and copies the company into page 2's Inspection
    ''' fields.
    ''' </summary>
    Private Sub SimpleButtonTester_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_1.Click
        Dim list As New EngineersList
        list.ActSelection = True
        list.CheckBoxFilterTester.Checked = True
        ' only use selected company Tester 1
        If _cert.AssociatedCompanyID IsNot Nothing Then
            list.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If list.ShowDialog = DialogResult.OK Then
            Inspector_1.Text = list.GetSelectionFullName
            If list.SelectionEngineer IsNot Nothing Then
                Inspector_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)
                Try
                    If IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)) Then Inspector_1_Sign_Use.Checked = True
                Catch ex As Exception

                End Try

                If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then
                    Dim comp As DataSetUKForms.CompanyRow = list.SelectionCompany

                    If comp IsNot Nothing Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection.Text = comp.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_address.Text = UKForms.GetAddress(comp)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_postcode.Text = comp.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_tel.Text = comp.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_reg.Text = comp.RegNo
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills inspector 2 from the supervisor filter. It sets the name, signature path and sign-use
    ''' box, but copies no company details to page 2.
    ''' </summary>
    Private Sub SimpleButtonTester_2_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_2.Click
        Dim list As New EngineersList
        list.ActSelection = True
        list.CheckBoxFilterSupervisor.Checked = True
        ' only use selected company Supervisor
        If _cert.AssociatedCompanyID IsNot Nothing Then
            list.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If list.ShowDialog = DialogResult.OK Then
            Inspector_2.Text = list.GetSelectionFullName
            If list.SelectionEngineer IsNot Nothing Then
                Inspector_2.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)
                Try
                    If IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)) Then Inspector_2_Sign_Use.Checked = True
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the engineer for the combined one-engineer group. It turns on the designer,
    ''' constructor and tester filters together with an exclusive match, so the list should offer
    ''' only engineers who hold the combined roles.
    ''' </summary>
    Private Sub SimpleButtonDesignConInspSup_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonDesignConInspSup_1.Click
        Dim list As New EngineersList
        list.ActSelection = True
        list.CheckBoxFilterDesigners.Checked = True
        list.CheckBoxFilterConstructors.Checked = True
        list.CheckBoxFilterTester.Checked = True
        list.CheckBoxExclusiveMatch.Checked = True

        ' only use selected company 
        If _cert.AssociatedCompanyID IsNot Nothing Then
            list.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If list.ShowDialog = DialogResult.OK Then
            DesignerConstructorInspector_1.Text = list.GetSelectionFullName

            If list.SelectionEngineer IsNot Nothing Then
                ' No sign-use box is set here. FillCertificate reads
                ' DesignConstructorInspector_1_Sign_Use as the user left it.
                DesignerConstructorInspector_1.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)

                If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then
                    Dim comp As DataSetUKForms.CompanyRow = list.SelectionCompany

                    ' The company goes into the same page-2 Design_1 fields that the designer 1
                    ' button fills, so whichever picker runs last decides those values.
                    If comp IsNot Nothing Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = comp.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(comp)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = comp.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = comp.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = comp.RegNo
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the second person of the combined group from supervisors only, with an exclusive
    ''' match. It stores only the name and signature path.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim list As New EngineersList
        list.ActSelection = True
        list.CheckBoxFilterSupervisor.Checked = True
        list.CheckBoxExclusiveMatch.Checked = True

        ' only use selected company 
        If _cert.AssociatedCompanyID IsNot Nothing Then
            list.SelectedCompanyID = _cert.AssociatedCompanyID
        End If

        If list.ShowDialog = DialogResult.OK Then
            DesignerConstructorInspector_2.Text = list.GetSelectionFullName

            If list.SelectionEngineer IsNot Nothing Then
                DesignerConstructorInspector_2.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(list.SelectionEngineer._row.SignatureFile)

            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Shared spell-check handler for the six free-text editors listed in Handles. When
    ''' UKForms.DisableSpellCheck is set it does nothing.
    ''' </summary>
    Private Sub DesignerConstructorInspector_Reg_120_EditValueChanged(sender As Object, e As EventArgs) Handles DesignerConstructorInspector_Reg_120.EditValueChanged, Constructor_Reg_120.EditValueChanged, Design_Reg_411.EditValueChanged, Design_Reg_120.EditValueChanged, Inspector_Reg_120.EditValueChanged, MemoEditInstallationExtent.EditValueChanged
        If UKForms.DisableSpellCheck Then Exit Sub
        Dim edit As DevExpress.XtraEditors.BaseEdit = sender
        If edit Is Nothing Then Exit Sub
        If General.SpellChecker1.CanCheck(edit) Then
            General.SpellChecker1.SetShowSpellCheckMenu(sender, True)
            ' checkedEditor remembers the editor checked last, so further edits in the same editor
            ' do not start a full check on every change; moving to another editor checks that
            ' editor once.
            If Not ReferenceEquals(Me.checkedEditor, sender) Then
                General.SpellChecker1.Check(edit)
                checkedEditor = sender
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a stored client. It records the client's ID on the certificate and
    ''' overwrites the client name, address and postcode editors; cancelling or choosing nothing
    ''' leaves them as they were.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim list As New ClientsList
        list.ActSelection = True
        If list.ShowDialog() = DialogResult.OK Then
            Dim r As DataSetUKForms.ClientRow = list.GetSelection()
            If r IsNot Nothing Then

                _cert.AssociatedClientID = r.ID
                TextEditClient.Text = r.Description
                TextEditClientAddress.Text = UKForms.GetAddress(r)
                TextEditPostCode.Text = r.PostCode
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public so it can be shared by the toolbar item and the drop-down button below. It records
    ''' the chosen address ID on the certificate and builds the installation address text.
    ''' </summary>
    Public Sub AddInstallationAddress()
        Dim list As New AddressList
        list.ActSelection = True
        If list.ShowDialog() = DialogResult.OK Then
            Dim r As DataSetUKForms.AddressesRow = list.GetSelection()
            If r IsNot Nothing Then
                _cert.AssociatedAddressID = r.ID
                ' The installation name comes first, followed by a space and a line break, and
                ' then the formatted address lines from UKForms.GetAddress.
                TextEditInstallationAddress.Text = r.Installation & " " & vbNewLine & UKForms.GetAddress(r)
                TextEditInstallationPostCode.Text = r.PostCode
            End If
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        AddInstallationAddress()
    End Sub

    Private Sub DropDownButton1_ItemClick(sender As Object, e As EventArgs) Handles DropDownButton1.Click
        AddInstallationAddress()
    End Sub

    ''' <summary>
    ''' Copies the client address and postcode as text only; _cert.AssociatedAddressID is not
    ''' changed, so it may still point to an earlier picked address.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        TextEditInstallationAddress.Text = TextEditClientAddress.Text
        TextEditInstallationPostCode.Text = TextEditPostCode.Text
    End Sub

    ''' <summary>
    ''' Shared by seven preset menu items: the clicked item's caption replaces, rather than appends
    ''' to, the installation extent text.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick, BarButtonItem4.ItemClick, BarButtonItem5.ItemClick, BarButtonItem6.ItemClick, BarButtonItem7.ItemClick, BarButtonItem8.ItemClick, BarButtonItem9.ItemClick
        MemoEditInstallationExtent.Text = e.Item.Caption
    End Sub

    ''' <summary>
    ''' Keeps the certificate's next inspection date in step with the editor. It also runs when
    ''' TextEditNextInspectionYears_SelectedIndexChanged sets the date in code.
    ''' </summary>
    Private Sub DateNextInspection_EditValueChanged(sender As Object, e As EventArgs) Handles DateNextInspection.EditValueChanged
        If _cert IsNot Nothing Then
            _cert.NextInsepctionDate = DateNextInspection.DateTime
        End If
    End Sub

    Private Sub CheckEditSetNextInspectionDate_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEditSetNextInspectionDate.CheckedChanged
        If _cert IsNot Nothing Then
            _cert.SetNextInsepctionDate = CheckEditSetNextInspectionDate.Checked
        End If
    End Sub

    ''' <summary>
    ''' Shows either the combined one-engineer group or the three separate design, construction and
    ''' inspection groups, depending on _cert.OneEngineer, then resizes the control. It reads _cert
    ''' before the null test further down, so it must run only after _cert is assigned.
    ''' </summary>
    Public Sub FixGroups()

        If _cert.OneEngineer Then
            GroupControlAll.Visible = True
            ' Tag = 1 marks a group that FixSize counts in the height and Tag = 0 one it skips.
            ' Every visibility change here needs a matching Tag change, or the control is sized
            ' wrongly.
            GroupControlAll.Tag = 1
            ' The combined group takes the design group's slot, and the next-inspection group is
            ' placed 15 pixels below it, the same gap FixSize adds per group.
            GroupControlAll.Top = GroupControlDesign.Top
            GroupControlNextInspection.Top = GroupControlAll.Top + GroupControlAll.Height + 15
            GroupControlDesign.Visible = False
            GroupControlDesign.Tag = 0
            GroupControlConstruction.Visible = False
            GroupControlConstruction.Tag = 0
            GroupControlInspection.Visible = False
            GroupControlInspection.Tag = 0

            If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then

                ' On page 2 the separate design details panel is disabled and its heading is
                ' relabelled to cover all four roles. The design button is moved to sit 5 pixels
                ' below the now taller label.
                _ukctrl.ElectricalInstalltionCertifiacatePage21.PanelDesign.Enabled = False
                _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Text = "DESIGN" & vbNewLine &
                    "CONSTRUCTION" & vbNewLine &
                    "INSPECTION" & vbNewLine &
                    "AND TESTING"
                _ukctrl.ElectricalInstalltionCertifiacatePage21.SimpleButtonDesign1.Top = _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Top + _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Height + 5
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

            ' In separate mode the next-inspection group goes 15 pixels below the inspection
            ' group, the lowest of the three.
            GroupControlNextInspection.Top = GroupControlInspection.Top + GroupControlInspection.Height + 15

            If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then

                _ukctrl.ElectricalInstalltionCertifiacatePage21.PanelDesign.Enabled = True
                _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Text = "DESIGN (1)"
                _ukctrl.ElectricalInstalltionCertifiacatePage21.SimpleButtonDesign1.Top = _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Top + _ukctrl.ElectricalInstalltionCertifiacatePage21.LabelControl24.Height + 5
            End If
        End If

        ' FixSize must follow the Tag updates above, because it reads those Tags.
        FixSize()
    End Sub

    ''' <summary>
    ''' Sets a fixed height: 50 plus, for each GroupControl with Tag Nothing or Tag 1, its height
    ''' plus 15. Groups with Tag 0 are skipped. Example: three counted groups of heights 200, 150
    ''' and 100 give 50 + 215 + 165 + 115 = 545.
    ''' </summary>
    Public Sub FixSize()
        Dim h As Double = 50
        For Each c As Control In Controls

            If TypeOf c Is DevExpress.XtraEditors.GroupControl Then
                ' Groups that FixGroups never tags (Tag Nothing) always count, so only the four
                ' groups it manages can be left out.
                If c.Tag Is Nothing Then
                    h += c.Height + 15
                Else
                    If c.Tag = 1 Then h += c.Height + 15
                End If
            End If
        Next
        ' Minimum, maximum and current size are all set to the same value, so the parent cannot
        ' stretch or shrink the height; the width stays as it was.
        MinimumSize = New Size(Width, CInt(h))
        MaximumSize = New Size(Width, CInt(h))
        Size = New Size(Width, CInt(h))
    End Sub

    ''' <summary>
    ''' The flag must be stored on _cert before FixGroups runs, since FixGroups decides the layout
    ''' by reading _cert.OneEngineer.
    ''' </summary>
    Private Sub CheckBoxOneEngineer_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOneEngineer.CheckedChanged
        _cert.OneEngineer = CheckBoxOneEngineer.Checked
        FixGroups()
    End Sub

    ''' <summary>
    ''' Handles both picking an item and typing, and only once _isInit is set, so loading values
    ''' does not overwrite a saved date. The date is derived from the entered text and the
    ''' certificate date by General.GetDateFromString. Setting it raises
    ''' DateNextInspection_EditValueChanged when the value changes, which stores it on _cert.
    ''' </summary>
    Private Sub TextEditNextInspectionYears_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TextEditNextInspectionYears.SelectedIndexChanged, TextEditNextInspectionYears.TextChanged
        If _isInit Then
            DateNextInspection.DateTime = CDate(General.GetDateFromString(CStr(TextEditNextInspectionYears.EditValue), _cert.CertificateDate))
        End If
    End Sub
End Class
