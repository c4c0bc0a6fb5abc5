' Binds page one of an electrical installation certificate to its editor controls and lets the
' user pick engineers from a shared list. init runs once per instance: it sets date formats,
' copies the next-inspection settings, fills seven engineer combo boxes from the engineers table
' and then hooks their selection events. LoadData copies the certificate fields into the controls
' and registers each control with a readable label in the parent's DicControlDesc. Picking an
' engineer calls SetEngineer, which stores the signature path in the combo's Tag and may tick the
' matching sign box. Once LoadData has set _ukctrl, it also copies the engineer's company details
' onto page two. Close drops the references to the certificate, the engineers data and the tab
' pages.
Partial Class ElectricalInstalltionCertifiacatePage1
    Inherits UserControl

    ''' <summary>
    ''' Applies the short date pattern "d" to display, edit and mask alike, so a date looks the same
    ''' whether or not the editor has focus. The caret-advancing mask moves to the next date part as
    ''' each part is typed.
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
    ''' _isInit is left as it is, so calling init again after Close skips all setup, including
    ''' reloading EngineersData.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        EngineersData = Nothing
        _ukctrl = Nothing
    End Sub
    ''' <summary>
    ''' The _isInit guard stops a second call from adding every engineer name to the combos again
    ''' and from attaching a second SelectedIndexChanged handler.
    ''' </summary>
    Public Sub init(cert As ElectricalOMCommon.CertificateBase)
        If Not _isInit Then
            ' CType throws if cert is not an ElectricalInstallationCertificate, so only that
            ' certificate type can be passed here.
            Me._cert = CType(cert, ElectricalOMCommon.ElectricalInstallationCertificate)


            setDateFormt(Me.Designer_1_Date)
            setDateFormt(Me.Designer_2_Date)
            setDateFormt(Me.Constructor_1_Date)
            setDateFormt(Me.Inspector_1_Date)
            setDateFormt(Me.Inspector_2_Date)
            setDateFormt(Me.DesignerConstructorInspector_1_Date)
            setDateFormt(Me.DesignerConstructorInspector_2_Date)

            setDateFormt(Me.DateNextInspection)
            Me.CheckEditSetNextInspectionDate.Checked = cert.SetNextInsepctionDate
            Me.DateNextInspection.DateTime = cert.NextInsepctionDate
            CheckBoxOneEngineer.Checked = _cert.OneEngineer
            FixGroups()
            ' The row order of this table must stay fixed after the combos are filled, because
            ' SetEngineer maps a combo's selected index straight onto EngineersData.Rows.
            Me.EngineersData = UKForms.EngineersTA.GetData

            ' All seven combos get the same list, so item i in any of them stands for engineer row
            ' i.
            Dim combos = New List(Of DevExpress.XtraEditors.ComboBoxEdit)({
               Me.Designer_1, Me.Designer_2, Me.Constructor_1, Me.Inspector_1, Me.Inspector_2, Me.DesignerConstructorInspector_1, Me.DesignerConstructorInspector_2})

            FillEgnineers(combos, Me.EngineersData)
            _isInit = True
        End If
    End Sub

    ''' <summary>
    ''' The sender is assumed to be one of the combos wired up in FillEgnineers. Its SelectedIndex
    ''' is passed as the row index.
    ''' </summary>
    Private Sub EngineerSelected(sender As Object, e As EventArgs)
        Dim cmb As DevExpress.XtraEditors.ComboBoxEdit = sender
        SetEngineer(cmb, cmb.SelectedIndex)

    End Sub
    ''' <summary>
    ''' Adds exactly one item per row to each combo, which keeps the item index equal to the row
    ''' index as long as the combos start empty. A repeated name gets trailing spaces so that its
    ''' item text differs from the earlier one.
    ''' </summary>
    Public Sub FillEgnineers(combos As List(Of DevExpress.XtraEditors.ComboBoxEdit), data As DataSetUKForms.EngineersDataTable)
        ' fill combos

        Dim samecount = 0


        For Each row As DataSetUKForms.EngineersRow In data.Rows
            For Each cmb In combos

                If cmb.Properties.Items.Contains(row.FullName) Then
                    samecount += 1

                    Dim space = ""
                    ' The loop runs samecount + 1 times, so the first duplicate already gets two
                    ' spaces.
                    For i = 0 To samecount
                        space = space + " "
                    Next
                    cmb.Properties.Items.Add(row.FullName + space)
                Else
                    cmb.Properties.Items.Add(row.FullName)
                End If
            Next
        Next
        ' Handlers are attached only after every combo is filled.
        For Each cmb In combos
            AddHandler cmb.SelectedIndexChanged, AddressOf EngineerSelected
        Next
    End Sub
    ''' <summary>
    ''' An index of -1 (no selection) or missing engineers data does nothing. Otherwise the index
    ''' must be within EngineersData.Rows.
    ''' </summary>
    Public Sub SetEngineer(combo As DevExpress.XtraEditors.ComboBoxEdit, index As Integer)
        If index >= 0 AndAlso EngineersData IsNot Nothing Then
            Dim engineerRow As DataSetUKForms.EngineersRow = EngineersData.Rows(index)
            Dim useSign As DevExpress.XtraEditors.CheckEdit = Nothing
            ' Maps each of the seven combos to its own "use signature" check box. Any other combo
            ' leaves useSign as Nothing, so no Tag is written.
            If combo Is Designer_1 Then
                useSign = Design_1_Sign_Use
            ElseIf combo Is Designer_2 Then
                useSign = Design_2_Sign_Use
            ElseIf combo Is Constructor_1 Then
                useSign = Constructor_1_Sign_Use

            ElseIf combo Is Inspector_1 Then
                useSign = Inspector_1_Sign_Use
            ElseIf combo Is Inspector_2 Then
                useSign = Inspector_2_Sign_Use

            ElseIf combo Is DesignerConstructorInspector_1 Then
                useSign = DesignConstructorInspector_1_Sign_Use
            ElseIf combo Is DesignerConstructorInspector_2 Then
                useSign = DesignConstructorInspector_2_Sign_Use


            End If

            If useSign IsNot Nothing Then
                ' The Tag holds the signature path that LoadData also fills from the certificate.
                ' The box is ticked only when the file exists and is never unticked here. Any
                ' exception from the path lookup or the existence check is swallowed, leaving the
                ' box unchanged.
                combo.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(engineerRow.SignatureFile)
                Try
                    If IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(engineerRow.SignatureFile)) Then
                        useSign.Checked = True
                    End If
                Catch ex As Exception
                End Try

            End If
            ' Company details are copied only after LoadData has supplied the tab pages, so a
            ' selection made between init and LoadData updates only the signature.
            If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then
                ' Only the first company row returned for the engineer's CompanyID is used. No
                ' rows means page two is left unchanged.
                Dim compData As DataSetUKForms.CompanyDataTable = UKForms.CompanyTA.GetDataByID(engineerRow.CompanyID)
                If compData IsNot Nothing AndAlso compData.Rows.Count > 0 Then
                    Dim compRow As DataSetUKForms.CompanyRow = compData.Rows(0)


                    ' Designer_1 and DesignerConstructorInspector_1 both write into the Design_1
                    ' fields on page two. Inspector_2 and DesignerConstructorInspector_2 write
                    ' nothing there.
                    If combo Is Designer_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = compRow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(compRow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = compRow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = compRow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = compRow.RegNo

                    ElseIf combo Is Designer_2 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2.Text = compRow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Address.Text = UKForms.GetAddress(compRow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_PostCode.Text = compRow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Tel.Text = compRow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Reg.Text = compRow.RegNo

                    ElseIf combo Is Constructor_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction.Text = compRow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_address.Text = UKForms.GetAddress(compRow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_postcode.Text = compRow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_tel.Text = compRow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_reg.Text = compRow.RegNo
                    ElseIf combo Is Inspector_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection.Text = compRow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_address.Text = UKForms.GetAddress(compRow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_postcode.Text = compRow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_tel.Text = compRow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_reg.Text = compRow.RegNo
                    ElseIf combo Is Inspector_2 Then

                    ElseIf combo Is DesignerConstructorInspector_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = compRow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(compRow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = compRow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = compRow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = compRow.RegNo
                    ElseIf combo Is DesignerConstructorInspector_2 Then

                    End If

                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Must run after init for the engineer combos to hold their lists. It also sets _ukctrl, which
    ''' SetEngineer needs to fill in company details.
    ''' </summary>
    Public Sub LoadData(c As ElectricalOMCommon.ElectricalInstallationCertificate, ukctrl As EIC_TabPages)
        _cert = c
        _ukctrl = ukctrl
        ' Each control added to d is paired with the label used to describe it.
        Dim d = ukctrl._parent.DicControlDesc



        Me.TextEditClient.Text = c.P1_Client
        d.Add(Me.TextEditClient, "Client name")
        Me.TextEditClientAddress.Text = c.P1_ClientAddress
        d.Add(Me.TextEditClientAddress, "Client address")
        Me.TextEditPostCode.Text = c.P1_ClientPostCode
        d.Add(Me.TextEditPostCode, "Client post code")

        Me.TextEditInstallationAddress.Text = c.P1_InstallationAddress
        d.Add(Me.TextEditInstallationAddress, "Installation address")
        Me.TextEditInstallationPostCode.Text = c.P1_InstallationPostcode
        d.Add(Me.TextEditInstallationPostCode, "Installation post code")
        Me.MemoEditInstallationExtent.Text = c.P1_InstallationExtent
        d.Add(Me.MemoEditInstallationExtent, "Installation extent")
        ' The first of the four tick fields equal to TickSymbol picks the radio index, in the
        ' order new, existing, alteration, addition and alteration. If none is ticked, the current
        ' selection stays.
        If c.P1_InstallationNew = ElectricalOMCommon.Functions.TickSymbol Then
            Me.RadioGroupInstallation.SelectedIndex = 0
        ElseIf c.P1_InstallationExisting = ElectricalOMCommon.Functions.TickSymbol Then
            Me.RadioGroupInstallation.SelectedIndex = 1
        ElseIf c.P1_InstallationAlernation = ElectricalOMCommon.Functions.TickSymbol Then
            Me.RadioGroupInstallation.SelectedIndex = 2
        ElseIf c.P1_InstallationAdditionAndAlernation = ElectricalOMCommon.Functions.TickSymbol Then
            Me.RadioGroupInstallation.SelectedIndex = 3
        End If
        Design_Reg_120.Text = c.P1_Design_Reg_120_133
        d.Add(Design_Reg_120, "Design 1 Departures from Reg")
        Me.Design_Reg_411.Text = c.P1_Design_Reg_411
        d.Add(Me.Design_Reg_411, "Design 1 Permited Exceptions")
        ' same
        MemoEditExceptions_One.Text = c.P1_Design_Reg_411
        d.Add(MemoEditExceptions_One, "Design Permited Exceptions")
        ' The one risk-assessment value drives both check boxes, so the two always load in the
        ' same state.
        If c.RiskAssesment = ElectricalOMCommon.Functions.TickSymbol Then
            Me.RiskAssessment.Checked = True
            Me.CheckEditRiskAssessment_One.Checked = True
        Else
            Me.RiskAssessment.Checked = False
            Me.CheckEditRiskAssessment_One.Checked = False
        End If

        ' Any year below 1800, for example DateTime.MinValue in year 1, is treated as no date, and
        ' the editor is cleared so it shows empty. The same rule is applied to each date below.
        Designer_1_Date.DateTime = c.P1_Designer_1_Date
        d.Add(Designer_1_Date, "Designer 1 date")
        If c.P1_Designer_1_Date.Year < 1800 Then
            Designer_1_Date.EditValue = Nothing
        End If

        Designer_2_Date.DateTime = c.P1_Designer_2_Date
        d.Add(Designer_2_Date, "Designer 2 date")
        If c.P1_Designer_2_Date.Year < 1800 Then
            Designer_2_Date.EditValue = Nothing
        End If
        Designer_1.Text = c.P1_Designer_1
        d.Add(Me.Designer_1, "Designer 1")
        ' Loads the saved signature path into the Tag, where SetEngineer would otherwise write the
        ' engineer's file path.
        Designer_1.Tag = c.P1_Designer_1_Sign_File

        Designer_2.Text = c.P1_Designer_2
        d.Add(Me.Designer_2, "Designer 2")
        Designer_2.Tag = c.P1_Designer_2_Sign_File

        ' The stored sign-use flags are set after the names, so they reflect the certificate and
        ' not the file check in SetEngineer.
        Design_1_Sign_Use.Checked = c.P1_Designer_1_Sign_use
        Design_2_Sign_Use.Checked = c.P1_Designer_2_Sign_use

        Constructor_Reg_120.Text = c.P1_Construction_Reg_120_133
        d.Add(Constructor_Reg_120, "Constructor Departures from Reg")
        Constructor_1_Date.DateTime = c.P1_Construction_1_Date
        d.Add(Constructor_1_Date, "Constructor date")
        If c.P1_Construction_1_Date.Year < 1800 Then
            Constructor_1_Date.EditValue = Nothing
        End If
        Constructor_1.Text = c.P1_Construction_1
        d.Add(Me.Constructor_1, "Constructor")
        Constructor_1.Tag = c.P1_Construction_1_Sign_File

        Constructor_1_Sign_Use.Checked = c.P1_Construction_1_Sign_use

        Inspector_Reg_120.Text = c.P1_Inspection_Reg_120_133
        d.Add(Inspector_Reg_120, " Inspector 1 Departures from Reg")
        Inspector_1_Date.DateTime = c.P1_Inspection_1_Date
        d.Add(Inspector_1_Date, " Inspector 1 date")
        If c.P1_Inspection_1_Date.Year < 1800 Then
            Inspector_1_Date.EditValue = Nothing
        End If
        Inspector_2_Date.DateTime = c.P1_Inspection_2_Date
        d.Add(Inspector_2_Date, " Inspector 2 date")
        If c.P1_Inspection_2_Date.Year < 1800 Then
            Inspector_2_Date.EditValue = Nothing
        End If

        Inspector_1.Text = c.P1_Inspection_1
        d.Add(Me.Inspector_1, "Inspector 1")
        Inspector_1.Tag = c.P1_Inspection_1_Sign_File

        Inspector_2.Text = c.P1_Inspection_2
        d.Add(Me.Inspector_2, "Inspector 2")
        Inspector_2.Tag = c.P1_Inspection_2_Sign_File

        Inspector_1_Sign_Use.Checked = c.P1_Inspection_1_Sign_use
        Inspector_2_Sign_Use.Checked = c.P1_Inspection_2_Sign_use

        Me.DesignerConstructorInspector_Reg_120.Text = c.P1_DesignConstructInspect_Reg_120_133
        d.Add(DesignerConstructorInspector_Reg_120, "Designer, Constructor, Inspector Departures from Reg")
        DesignerConstructorInspector_1_Date.DateTime = c.P1_DesignConstructInspect_1_Date
        d.Add(DesignerConstructorInspector_1_Date, "Designer, Constructor, Inspector date")
        If c.P1_DesignConstructInspect_1_Date.Year < 1800 Then
            DesignerConstructorInspector_1_Date.EditValue = Nothing
        End If
        DesignerConstructorInspector_2_Date.DateTime = c.P1_DesignConstructInspect_2_Date
        d.Add(DesignerConstructorInspector_2_Date, "Designer, Constructor, Inspector date 2")
        If c.P1_DesignConstructInspect_2_Date.Year < 1800 Then
            DesignerConstructorInspector_2_Date.EditValue = Nothing
        End If
        DesignerConstructorInspector_1.Text = c.P1_DesignConstructInspect_1
        d.Add(Me.DesignerConstructorInspector_1, "Designer, Constructor, Inspector 1")
        DesignerConstructorInspector_1.Tag = c.P1_DesignConstructInspect_1_Sign_File


        DesignerConstructorInspector_2.Text = c.P1_DesignConstructInspect_2
        d.Add(Me.DesignerConstructorInspector_2, "Designer, Constructor, Inspector 2")
        DesignerConstructorInspector_2.Tag = c.P1_DesignConstructInspect_2_Sign_File


        DesignConstructorInspector_1_Sign_Use.Checked = c.P1_DesignConstructInspect_1_Sign_use
        DesignConstructorInspector_2_Sign_Use.Checked = c.P1_DesignConstructInspect_2_Sign_use


        ' The next-inspection interval is loaded as plain text into the edit box, without any
        ' conversion.
        TextEditNextInspectionYears.Text = c.P1_NextInspection
        d.Add(TextEditNextInspectionYears, "Next Inspection")
    End Sub

End Class
