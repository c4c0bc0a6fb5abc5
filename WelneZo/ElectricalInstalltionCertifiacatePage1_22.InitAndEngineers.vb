' Page 1 of an electrical installation certificate editor. init runs once: it sets up the date
' editors, fills the seven engineer combos and attaches their handler. LoadData copies a
' certificate's page 1 fields into the controls and registers each control with a readable
' description in the parent's DicControlDesc. Close drops the held references. Each engineer combo
' gets one item per EngineersData row, in row order, so a combo's SelectedIndex is also a row
' index. Picking an engineer goes through EngineerSelected to SetEngineer, which records the
' signature path and, after LoadData has supplied _cert and _ukctrl, copies the engineer's company
' details onto page 2.1.
Imports ElectricalOMCommon
''' <summary>
''' Inherits from base control for EIC specifics
''' </summary>
''' <remarks></remarks>
Partial Public Class ElectricalInstalltionCertifiacatePage1_22
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Gives a DateEdit the culture's short date pattern ("d") for display, editing and its input
    ''' mask, with the mask also used as the display format, so typed and shown dates follow the
    ''' same layout; init applies it to all eight date editors of the page.
    ''' </summary>
    Public Shared Sub setDateFormt(ByVal dateEd As DevExpress.XtraEditors.DateEdit)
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
    ''' Releases the certificate, the engineer table and the parent control; _isInit is left as it
    ''' is, so a later init call skips its whole body.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        EngineersData = Nothing
        _ukctrl = Nothing
    End Sub

    ''' <summary>
    ''' Because of the _isInit guard, the combo items, the selection handlers and the label edits
    ''' below are only added on the first call; later calls, even with another certificate, change
    ''' nothing.
    ''' </summary>
    Public Sub init(ByVal cert As CertificateBase)
        If (Not _isInit) Then
            _cert = cert

            setDateFormt(Designer_1_Date)
            setDateFormt(Designer_2_Date)
            setDateFormt(Constructor_1_Date)
            setDateFormt(Inspector_1_Date)
            setDateFormt(Inspector_2_Date)
            setDateFormt(DesignerConstructorInspector_1_Date)
            setDateFormt(DesignerConstructorInspector_2_Date)
            setDateFormt(DateNextInspection)

            ' The next inspection settings are read from the cert argument, while the rest of the
            ' method reads the same object through _cert.
            Me.CheckEditSetNextInspectionDate.Checked = cert.SetNextInsepctionDate
            Me.DateNextInspection.DateTime = cert.NextInsepctionDate


            Me.CheckBoxOneEngineer.Checked = _cert.OneEngineer
            ' FixGroups runs only after the one engineer flag has been set from the certificate,
            ' so it sees that value.
            FixGroups()
            ' The table is kept in EngineersData because SetEngineer later looks up the chosen
            ' engineer by combo index in these same rows.
            EngineersData = UKForms.EngineersTA.GetData()
            ' The order of this list decides which combo gets the shorter trailing padding when
            ' FillEgnineers meets a repeated engineer name.
            Dim lstComboEng = New List(Of DevExpress.XtraEditors.ComboBoxEdit)({Me.Designer_1, Me.Designer_2, Me.Constructor_1, Inspector_1, Inspector_2, DesignerConstructorInspector_1, DesignerConstructorInspector_2})
            FillEgnineers(lstComboEng, EngineersData)

            ' For the two listed categories, the four label captions have the text "3:2024"
            ' swapped for "2:2022"; since the guard lets this run once, a caption is never
            ' replaced twice.
            If (cert.Category = CertificateBase.EnumCertificateCategory.IEC_60335_1_AUG_2012 OrElse cert.Category = CertificateBase.EnumCertificateCategory.IEC_60335_AUG_2006) Then
                Label2.Text = Label2.Text.Replace("3:2024", "2:2022")
                Label3.Text = Label3.Text.Replace("3:2024", "2:2022")
                Label4.Text = Label4.Text.Replace("3:2024", "2:2022")
                Label5.Text = Label5.Text.Replace("3:2024", "2:2022")
            End If
            _isInit = True
        End If
    End Sub

    ''' <summary>
    ''' Shared SelectedIndexChanged handler for all seven engineer combos; the sender identifies
    ''' which combo changed, and a SelectedIndex of -1 (nothing chosen) is passed on and ignored by
    ''' SetEngineer.
    ''' </summary>
    Private Sub EngineerSelected(ByVal sender As Object, ByVal e As EventArgs)
        Dim combo As DevExpress.XtraEditors.ComboBoxEdit
        combo = CType(sender, DevExpress.XtraEditors.ComboBoxEdit)
        SetEngineer(combo, combo.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Add all the engineers to the combobox and link them to the combo to process theri properties on selection
    ''' </summary>
    ''' <param name="combos">Combobox controls to attach events to</param>
    ''' <param name="data">Data from db</param>
    ''' <remarks></remarks>
    Public Sub FillEgnineers(ByVal combos As List(Of DevExpress.XtraEditors.ComboBoxEdit), ByVal data As DataSetUKForms.EngineersDataTable)
        ' nameCount is shared by all rows and combos, so each repeat of a full name already
        ' present in a combo gets a longer run of trailing spaces. This keeps the items distinct
        ' while item order still matches row order. Example with two rows both named "A B" and
        ' seven combos: the first row adds "A B" to every combo. For the second row, the first
        ' combo raises nameCount to 1 and the loop from 0 to 1 adds two spaces; the second combo
        ' gets three spaces, and so on up to eight for the last combo.
        Dim nameCount As Integer = 0
        For Each row As DataSetUKForms.EngineersRow In data.Rows
            For Each combo In combos
                If combo.Properties.Items.Contains(row.FullName) Then
                    nameCount = nameCount + 1
                    Dim spc = ""
                    For index = 0 To nameCount
                        spc = spc + " "
                    Next
                    combo.Properties.Items.Add(row.FullName + spc)
                Else
                    combo.Properties.Items.Add(row.FullName)
                End If
            Next
        Next
        ' Each combo is given the single shared EngineerSelected handler only after all its items
        ' are in place.
        For Each combo In combos
            AddHandler combo.SelectedIndexChanged, AddressOf EngineerSelected
        Next
    End Sub
    ''' <summary>
    ''' Set the engineer and radio selections to the page 1 of the cert
    ''' </summary>
    ''' <param name="combo">Combo selected</param>
    ''' <param name="index">Index of the item</param>
    ''' <remarks></remarks>
    Public Sub SetEngineer(ByVal combo As DevExpress.XtraEditors.ComboBoxEdit, ByVal index As Integer)
        'We can't get the index from the sender object so we have to work out which combo it is and pass the index as the parentID.
        If (index >= 0) Then
            ' index is used directly as a row number in EngineersData. This holds because
            ' FillEgnineers added one item per row, in row order, to every combo; a negative index
            ' skips the whole method.
            Dim Engineer As DataSetUKForms.EngineersRow
            Engineer = EngineersData.Rows(index)
            Dim chkBox As DevExpress.XtraEditors.CheckEdit = Nothing
            ' Each engineer combo is matched to its own signature checkbox by reference; a combo
            ' not in this chain leaves chkBox as Nothing and skips the signature step.
            If combo Is Designer_1 Then
                chkBox = Design_1_Sign_Use
            ElseIf combo Is Designer_2 Then
                chkBox = Design_2_Sign_Use
            ElseIf combo Is Constructor_1 Then
                chkBox = Constructor_1_Sign_Use
            ElseIf combo Is Inspector_1 Then
                chkBox = Inspector_1_Sign_Use
            ElseIf combo Is Inspector_2 Then
                chkBox = Inspector_2_Sign_Use
            ElseIf combo Is DesignerConstructorInspector_1 Then
                chkBox = DesignConstructorInspector_1_Sign_Use
            ElseIf combo Is DesignerConstructorInspector_2 Then
                chkBox = DesignConstructorInspector_2_Sign_Use
            End If
            If Not chkBox Is Nothing Then
                'Store the file path in the tag property
                combo.Tag = CertificateBase.getRelativeFilePath(Engineer.SignatureFile)
                ' The checkbox is only ever ticked here, never cleared, so choosing an engineer
                ' without a signature file keeps its previous state. An exception from the
                ' existence check is caught and ignored, leaving the checkbox unchanged.
                Try
                    If System.IO.File.Exists(CertificateBase.getRelativeFilePath(Engineer.SignatureFile)) Then
                        chkBox.Checked = True
                    End If
                Catch ex As Exception

                End Try
            End If

            'Now fill the staff designations
            If (Not _cert Is Nothing) AndAlso (Not _ukctrl Is Nothing) Then
                ' Company details are copied only after LoadData has set _cert and _ukctrl; a
                ' selection made before that updates just the Tag and signature checkbox.
                Dim CompanyData As DataSetUKForms.CompanyDataTable
                ' The company is looked up by the engineer's CompanyID, and only the first
                ' returned row is used below.
                CompanyData = UKForms.CompanyTA.GetDataByID(Engineer.CompanyID)

                'Check first that the company exists otherwise it will crash
                If CompanyData IsNot Nothing AndAlso CompanyData.Rows.Count > 0 Then
                    Dim company As DataSetUKForms.CompanyRow
                    company = CompanyData.Rows.Item(0)
                    ' Each role writes its company's description, address (built by
                    ' UKForms.GetAddress), post code, phone and registration number into its own
                    ' block on page 2.1. DesignerConstructorInspector_1 fills the same Design_1
                    ' block as Designer_1, so whichever of the two is chosen later decides what
                    ' that block shows. Inspector_2 and DesignerConstructorInspector_2 leave page
                    ' 2.1 untouched.
                    If combo Is Designer_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = company.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(company)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = company.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = company.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = company.RegNo
                    ElseIf combo Is Designer_2 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2.Text = company.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Address.Text = UKForms.GetAddress(company)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_PostCode.Text = company.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Tel.Text = company.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Reg.Text = company.RegNo
                    ElseIf combo Is Constructor_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction.Text = company.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_address.Text = UKForms.GetAddress(company)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_postcode.Text = company.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_tel.Text = company.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_reg.Text = company.RegNo
                    ElseIf combo Is Inspector_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection.Text = company.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_address.Text = UKForms.GetAddress(company)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_postcode.Text = company.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_tel.Text = company.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_reg.Text = company.RegNo
                    ElseIf combo Is Inspector_2 Then
                        'do nothing
                    ElseIf combo Is DesignerConstructorInspector_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = company.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(company)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = company.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = company.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = company.RegNo
                    ElseIf combo Is DesignerConstructorInspector_2 Then
                        'do nothing
                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Load all the data associated with page 1
    ''' </summary>
    ''' <param name="c">Cert file to load data for</param>
    ''' <param name="ukctrl">Main control which holds all the pages</param>
    ''' <remarks></remarks>
    Public Sub LoadData(ByVal c As ElectricalOMCommon.ElectricalInstallationCertificate, ByVal ukctrl As EIC_TabPages_22)
        ' The certificate and parent control are stored first; SetEngineer needs both of them
        ' before it will fill company details.
        _cert = c
        _ukctrl = ukctrl

        ' Every control filled below is also added, with a human-readable description, to the
        ' DicControlDesc owned by the parent's _parent.
        Dim DicControlDesc = ukctrl._parent.DicControlDesc

        TextEditClient.Text = c.P1_Client
        DicControlDesc.Add(TextEditClient, "Client name")
        TextEditClientAddress.Text = c.P1_ClientAddress
        DicControlDesc.Add(TextEditClientAddress, "Client address")
        TextEditPostCode.Text = c.P1_ClientPostCode
        DicControlDesc.Add(TextEditPostCode, "Client post code")
        TextEditInstallationAddress.Text = c.P1_InstallationAddress
        DicControlDesc.Add(TextEditInstallationAddress, "Installation address")
        TextEditInstallationReference.Text = c.P1_InstallationAddressReference
        DicControlDesc.Add(TextEditInstallationReference, "Installation address reference")
        TextEditInstallationPostCode.Text = c.P1_InstallationPostcode
        DicControlDesc.Add(TextEditInstallationPostCode, "Installation post code")
        MemoEditInstallationExtent.Text = c.P1_InstallationExtent
        DicControlDesc.Add(MemoEditInstallationExtent, "Installation extent")

        ' The first field equal to Functions.TickSymbol(), checked in the order new, existing,
        ' alteration, then addition and alteration, picks radio item 0 to 3. If none of them is
        ' ticked, the radio group keeps its current selection.
        If c.P1_InstallationNew = Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 0
        ElseIf c.P1_InstallationExisting = Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 1
        ElseIf c.P1_InstallationAlernation = Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 2
        ElseIf c.P1_InstallationAdditionAndAlernation = Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 3
        End If

        ' Design_Reg_411 and MemoEditExceptions_One are both filled from P1_Design_Reg_411, so the
        ' two editors start with the same text.
        Design_Reg_120.Text = c.P1_Design_Reg_120_133
        DicControlDesc.Add(Design_Reg_120, "Design 1 Departures from Reg")

        Design_Reg_411.Text = c.P1_Design_Reg_411
        DicControlDesc.Add(Design_Reg_411, "Design 1 Permited Exceptions")

        MemoEditExceptions_One.Text = c.P1_Design_Reg_411
        DicControlDesc.Add(MemoEditExceptions_One, "Design Permited Exceptions")

        ' Both risk assessment checkboxes mirror the certificate's RiskAssesment field and are
        ' ticked only when it equals the tick symbol.
        If c.RiskAssesment = Functions.TickSymbol() Then
            RiskAssessment.Checked = True
            CheckEditRiskAssessment_One.Checked = True
        Else
            RiskAssessment.Checked = False
            CheckEditRiskAssessment_One.Checked = False
        End If

        ' Each date is assigned first and then cleared when its year is before 1800. A value such
        ' as DateTime.MinValue (year 1) is treated as unset and shows an empty editor instead of
        ' that date; the constructor, inspector and combined dates below follow the same rule.
        Designer_1_Date.DateTime = c.P1_Designer_1_Date
        DicControlDesc.Add(Designer_1_Date, "Designer 1 date")
        If (c.P1_Designer_1_Date.Year < 1800) Then Designer_1_Date.EditValue = Nothing
        Designer_2_Date.DateTime = c.P1_Designer_2_Date
        DicControlDesc.Add(Designer_2_Date, "Designer 2 date")
        If (c.P1_Designer_2_Date.Year < 1800) Then Designer_2_Date.EditValue = Nothing

        Designer_1.Text = c.P1_Designer_1
        DicControlDesc.Add(Designer_1, "Designer 1")
        ' Here the Tag receives the signature path exactly as saved in the certificate, whereas
        ' SetEngineer stores the result of getRelativeFilePath when an engineer is picked.
        Designer_1.Tag = c.P1_Designer_1_Sign_File
        Designer_2.Text = c.P1_Designer_2
        DicControlDesc.Add(Designer_2, "Designer 2")
        Designer_2.Tag = c.P1_Designer_2_Sign_File

        ' Sign-use flags are restored from the certificate; a later engineer selection can tick
        ' them again through SetEngineer, but never clears them.
        Design_1_Sign_Use.Checked = c.P1_Designer_1_Sign_use
        Design_2_Sign_Use.Checked = c.P1_Designer_2_Sign_use

        Constructor_Reg_120.Text = c.P1_Construction_Reg_120_133
        DicControlDesc.Add(Constructor_Reg_120, "Constructor Departures from Reg")

        Constructor_1_Date.DateTime = c.P1_Construction_1_Date
        DicControlDesc.Add(Constructor_1_Date, "Constructor date")
        If (c.P1_Construction_1_Date.Year < 1800) Then Constructor_1_Date.EditValue = Nothing
        Constructor_1.Text = c.P1_Construction_1
        DicControlDesc.Add(Constructor_1, "Constructor")
        Constructor_1.Tag = c.P1_Construction_1_Sign_File

        Constructor_1_Sign_Use.Checked = c.P1_Construction_1_Sign_use

        Inspector_Reg_120.Text = c.P1_Inspection_Reg_120_133
        DicControlDesc.Add(Inspector_Reg_120, " Inspector 1 Departures from Reg")

        Inspector_1_Date.DateTime = c.P1_Inspection_1_Date
        DicControlDesc.Add(Inspector_1_Date, " Inspector 1 date")
        If (c.P1_Inspection_1_Date.Year < 1800) Then Inspector_1_Date.EditValue = Nothing
        Inspector_2_Date.DateTime = c.P1_Inspection_2_Date
        DicControlDesc.Add(Inspector_2_Date, " Inspector 2 date")
        If (c.P1_Inspection_2_Date.Year < 1800) Then Inspector_2_Date.EditValue = Nothing

        Inspector_1.Text = c.P1_Inspection_1
        DicControlDesc.Add(Inspector_1, "Inspector 1")
        Inspector_1.Tag = c.P1_Inspection_1_Sign_File
        Inspector_2.Text = c.P1_Inspection_2
        DicControlDesc.Add(Inspector_2, "Inspector 2")
        Inspector_2.Tag = c.P1_Inspection_2_Sign_File

        Inspector_1_Sign_Use.Checked = c.P1_Inspection_1_Sign_use
        Inspector_2_Sign_Use.Checked = c.P1_Inspection_2_Sign_use

        DesignerConstructorInspector_Reg_120.Text = c.P1_DesignConstructInspect_Reg_120_133
        DicControlDesc.Add(DesignerConstructorInspector_Reg_120, "Designer, Constructor, Inspector Departures from Reg")

        DesignerConstructorInspector_1_Date.DateTime = c.P1_DesignConstructInspect_1_Date
        DicControlDesc.Add(DesignerConstructorInspector_1_Date, "Designer, Constructor, Inspector date")
        If (c.P1_DesignConstructInspect_1_Date.Year < 1800) Then DesignerConstructorInspector_1_Date.EditValue = Nothing
        DesignerConstructorInspector_2_Date.DateTime = c.P1_DesignConstructInspect_2_Date
        DicControlDesc.Add(DesignerConstructorInspector_2_Date, "Designer, Constructor, Inspector date 2")
        If (c.P1_DesignConstructInspect_2_Date.Year < 1800) Then DesignerConstructorInspector_2_Date.EditValue = Nothing

        DesignerConstructorInspector_1.Text = c.P1_DesignConstructInspect_1
        DicControlDesc.Add(DesignerConstructorInspector_1, "Designer, Constructor, Inspector 1")
        DesignerConstructorInspector_1.Tag = c.P1_DesignConstructInspect_1_Sign_File
        DesignerConstructorInspector_2.Text = c.P1_DesignConstructInspect_2
        DicControlDesc.Add(DesignerConstructorInspector_2, "Designer, Constructor, Inspector 2")
        DesignerConstructorInspector_2.Tag = c.P1_DesignConstructInspect_2_Sign_File

        DesignConstructorInspector_1_Sign_Use.Checked = c.P1_DesignConstructInspect_1_Sign_use
        DesignConstructorInspector_2_Sign_Use.Checked = c.P1_DesignConstructInspect_2_Sign_use

        ' The next inspection interval is loaded as plain text, separately from the next
        ' inspection date and checkbox that init filled from the certificate.
        TextEditNextInspectionYears.Text = c.P1_NextInspection
        DicControlDesc.Add(TextEditNextInspectionYears, "Next Inspection")
    End Sub

End Class
