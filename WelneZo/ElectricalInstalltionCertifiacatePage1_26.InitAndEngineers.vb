' Shows page one of an electrical installation certificate, formats its date editors, fills the
' engineer pickers from the engineers table, and loads certificate values into the editors. init
' runs once per instance, guarded by _isInit: it stores the certificate, sets date formats, and
' fills every engineer combo in engineer-row order. LoadData then copies the certificate fields,
' stores the tab-page container in _ukctrl, and registers a description for each editor in the
' parent's shared dictionary. Choosing an engineer calls SetEngineer, which sets the combo's Tag
' to a signature path, may tick its sign box, and copies company details into
' ElectricalInstalltionCertifiacatePage21 once _cert and _ukctrl are set. Close drops the
' certificate, engineers table and container references.
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraPrinting

Partial Public Class ElectricalInstalltionCertifiacatePage1_26
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Uses the culture's short date pattern "d" for display, editing and the mask, so each date
    ''' editor shows and accepts one format. The advancing-caret mask moves the caret to the next
    ''' date part as the user types. UseMaskAsDisplayFormat makes the unfocused text match the mask.
    ''' </summary>
    Public Shared Sub setDateFormt(dateEd As DevExpress.XtraEditors.DateEdit)
        dateEd.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        dateEd.Properties.DisplayFormat.FormatString = "d"
        dateEd.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard

        dateEd.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        dateEd.Properties.EditFormat.FormatString = "d"
        dateEd.Properties.Mask.MaskType = MaskType.DateTimeAdvancingCaret
        dateEd.Properties.Mask.EditMask = "d"
        dateEd.Properties.Mask.UseMaskAsDisplayFormat = True

    End Sub
    ''' <summary>
    ''' After Close, EngineersData is Nothing, so SetEngineer with an index of 0 or more can no
    ''' longer look up rows until init runs on a fresh instance.
    ''' </summary>
    Sub Close()

        _cert = Nothing
        EngineersData = Nothing
        _ukctrl = Nothing

    End Sub
    ''' <summary>
    ''' Only the first call does anything, because _isInit stays True afterwards; later calls are
    ''' ignored, even with a different certificate. The CType cast throws InvalidCastException if
    ''' cert is not an ElectricalInstallationCertificate.
    ''' </summary>
    Sub init(cert As ElectricalOMCommon.CertificateBase)
        If _isInit = False Then
            _cert = CType(cert, ElectricalOMCommon.ElectricalInstallationCertificate)
            setDateFormt(Designer_1_Date)
            setDateFormt(Designer_2_Date)
            setDateFormt(Constructor_1_Date)
            setDateFormt(Inspector_1_Date)
            setDateFormt(Inspector_2_Date)
            setDateFormt(DesignerConstructorInspector_1_Date)
            setDateFormt(DesignerConstructorInspector_2_Date)
            setDateFormt(DateNextInspection)
            ' The next-inspection flag and date are read from the base certificate, while the
            ' single-engineer flag on the next step is read from the cast _cert.
            CheckEditSetNextInspectionDate.Checked = cert.SetNextInsepctionDate
            DateNextInspection.DateTime = cert.NextInsepctionDate

            CheckBoxOneEngineer.Checked = _cert.OneEngineer

            FixGroups()

            ' EngineersData must stay the same table that fills the combos: SetEngineer maps a
            ' combo's SelectedIndex straight to a row index in it.
            EngineersData = UKForms.EngineersTA.GetData()

            ' Every combo is listed here, so each one gets one item per engineer row, in row
            ' order.
            Dim combos = New List(Of DevExpress.XtraEditors.ComboBoxEdit) From {Designer_1, Designer_2, Constructor_1, Inspector_1, Inspector_2, DesignerConstructorInspector_1, DesignerConstructorInspector_2}
            FillEgnineers(combos, EngineersData)

            ' For the two 2022 EICR categories, "3:2024" in the four label texts becomes "2:2022".
            ' Because of the _isInit guard this happens at most once per instance.
            If (cert.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_Live_2022 OrElse
                cert.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.EICR_Shock_2022) Then
                'Replace the years
                Label2.Text = Label2.Text.Replace("3:2024", "2:2022")
                Label3.Text = Label3.Text.Replace("3:2024", "2:2022")
                Label4.Text = Label4.Text.Replace("3:2024", "2:2022")
                Label5.Text = Label5.Text.Replace("3:2024", "2:2022")

            End If

            _isInit = True
        End If
    End Sub
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is selected, and SetEngineer ignores negative indexes.
    ''' </summary>
    Private Sub EngineerSelected(sender As Object, e As EventArgs)
        Dim combo = CType(sender, DevExpress.XtraEditors.ComboBoxEdit)

        SetEngineer(combo, combo.SelectedIndex)

    End Sub
    ''' <summary>
    ''' Adds one item per engineer row to every combo, so item index i always matches row i of data.
    ''' Names already present in a combo get trailing spaces, which keeps each item distinct.
    ''' Example with two rows named "A Smith": the second row finds the name in the first combo,
    ''' same becomes 1 and two spaces are added. In the second combo same becomes 2 and three spaces
    ''' are added.
    ''' </summary>
    Public Sub FillEgnineers(combos As List(Of DevExpress.XtraEditors.ComboBoxEdit), data As DataSetUKForms.EngineersDataTable)
        ' same is never reset, so the padding grows across all rows and combos. The loop 0 To same
        ' runs same+1 times, which is why the padding is one space longer than the counter.
        Dim same As Integer = 0
        For Each row As DataSetUKForms.EngineersRow In data.Rows
            For Each combo In combos
                If combo.Properties.Items.Contains(row.FullName) Then
                    same += 1
                    Dim space As String = ""
                    For i = 0 To same
                        space += " "
                    Next
                    combo.Properties.Items.Add(row.FullName & space)
                Else

                    combo.Properties.Items.Add(row.FullName)
                End If
            Next
        Next

        ' Each call attaches another handler, so calling this twice on the same combos would run
        ' SetEngineer twice per selection.
        For Each combo In combos
            AddHandler combo.SelectedIndexChanged, AddressOf EngineerSelected
        Next
    End Sub
    ''' <summary>
    ''' index is treated as a row index into EngineersData. That holds only while each combo's items
    ''' were added by FillEgnineers alone and in the same row order.
    ''' </summary>
    Public Sub SetEngineer(combo As DevExpress.XtraEditors.ComboBoxEdit, index As Integer)
        If index >= 0 Then
            Dim row As DataSetUKForms.EngineersRow = CType(EngineersData.Rows(index), DataSetUKForms.EngineersRow)
            Dim sign As DevExpress.XtraEditors.CheckEdit = Nothing
            ' Matches the combo by reference to its paired sign-use check box. A combo outside
            ' these seven leaves sign as Nothing, which skips the signature step.
            If combo Is Designer_1 Then
                sign = Design_1_Sign_Use
            ElseIf combo Is Designer_2 Then
                sign = Design_2_Sign_Use
            ElseIf combo Is Constructor_1 Then
                sign = Constructor_1_Sign_Use
            ElseIf combo Is Inspector_1 Then
                sign = Inspector_1_Sign_Use
            ElseIf combo Is Inspector_2 Then
                sign = Inspector_2_Sign_Use
            ElseIf combo Is DesignerConstructorInspector_1 Then
                sign = DesignConstructorInspector_1_Sign_Use
            ElseIf combo Is DesignerConstructorInspector_2 Then
                sign = DesignConstructorInspector_2_Sign_Use
            End If


            ' The Tag takes the resolved signature path. The box is ticked only if that file
            ' exists, and is never unticked here. Any exception from resolving or checking the
            ' path is swallowed, leaving the box unchanged.
            If sign IsNot Nothing Then
                combo.Tag = ElectricalOMCommon.CertificateBase.getRelativeFilePath(row.SignatureFile)
                Try
                    If IO.File.Exists(ElectricalOMCommon.CertificateBase.getRelativeFilePath(row.SignatureFile)) Then
                        sign.Checked = True
                    End If
                Catch ex As Exception

                End Try

            End If


            ' Company details are copied only after LoadData has supplied the certificate and the
            ' container. Before that, or after Close, a selection sets only the signature data.
            If _cert IsNot Nothing AndAlso _ukctrl IsNot Nothing Then

                ' The company is looked up by the engineer row's CompanyID, and only the first
                ' returned row is used. An empty result leaves page 21 unchanged.
                Dim data = UKForms.CompanyTA.GetDataByID(row.CompanyID)
                If data IsNot Nothing AndAlso data.Rows.Count > 0 Then
                    Dim companyrow As DataSetUKForms.CompanyRow = CType(data.Rows(0), DataSetUKForms.CompanyRow)

                    ' Designer_1 and DesignerConstructorInspector_1 both write the same Design_1
                    ' fields on page 21. Inspector_2 and DesignerConstructorInspector_2 copy
                    ' nothing.
                    If combo Is Designer_1 Then

                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = companyrow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(companyrow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = companyrow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = companyrow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = companyrow.RegNo

                    ElseIf combo Is Designer_2 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2.Text = companyrow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Address.Text = UKForms.GetAddress(companyrow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_PostCode.Text = companyrow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Tel.Text = companyrow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_2_Reg.Text = companyrow.RegNo

                    ElseIf combo Is Constructor_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction.Text = companyrow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_address.Text = UKForms.GetAddress(companyrow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_postcode.Text = companyrow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_tel.Text = companyrow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Construction_reg.Text = companyrow.RegNo

                    ElseIf combo Is Inspector_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection.Text = companyrow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_address.Text = UKForms.GetAddress(companyrow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_postcode.Text = companyrow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_tel.Text = companyrow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Inspection_reg.Text = companyrow.RegNo

                    ElseIf combo Is Inspector_2 Then

                    ElseIf combo Is DesignerConstructorInspector_1 Then
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1.Text = companyrow.Description
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Address.Text = UKForms.GetAddress(companyrow)
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_PostCode.Text = companyrow.PostCode
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Tel.Text = companyrow.Tel
                        _ukctrl.ElectricalInstalltionCertifiacatePage21.Design_1_Reg.Text = companyrow.RegNo

                    ElseIf combo Is DesignerConstructorInspector_2 Then

                    End If

                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Adds each editor to the parent's DicControlDesc with Dictionary.Add. Calling this again with
    ''' the same parent throws ArgumentException on the first control already registered.
    ''' </summary>
    Public Sub LoadData(c As ElectricalOMCommon.ElectricalInstallationCertificate, ukctrl As EIC_TabPages_26)
        Dim description As Dictionary(Of Control, String)
        ' Setting _cert and _ukctrl before the combo texts are assigned means SetEngineer can
        ' reach page 21 from here on.
        _cert = c
        _ukctrl = ukctrl
        description = ukctrl._parent.DicControlDesc

        TextEditClient.Text = c.P1_Client
        description.Add(TextEditClient, "Client name")

        TextEditClientAddress.Text = c.P1_ClientAddress
        description.Add(TextEditClientAddress, "Client address")
        TextEditPostCode.Text = c.P1_ClientPostCode
        description.Add(TextEditPostCode, "Client post code")

        TextEditInstallationAddress.Text = c.P1_InstallationAddress
        description.Add(TextEditInstallationAddress, "Installation address")

        TextEditInstallationReference.Text = c.P1_InstallationAddressReference
        description.Add(TextEditInstallationReference, "Installation address reference")

        TextEditInstallationPostCode.Text = c.P1_InstallationPostcode
        description.Add(TextEditInstallationPostCode, "Installation post code")

        MemoEditInstallationExtent.Text = c.P1_InstallationExtent
        description.Add(MemoEditInstallationExtent, "Installation extent")

        ' Each stored option is compared with the tick symbol, and the first match in the order
        ' new, existing, alteration, addition-and-alteration wins. If none matches, the radio
        ' group keeps its current selection.
        If c.P1_InstallationNew = ElectricalOMCommon.Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 0
        ElseIf c.P1_InstallationExisting = ElectricalOMCommon.Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 1
        ElseIf c.P1_InstallationAlernation = ElectricalOMCommon.Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 2
        ElseIf c.P1_InstallationAdditionAndAlernation = ElectricalOMCommon.Functions.TickSymbol() Then
            RadioGroupInstallation.SelectedIndex = 3
        End If


        Design_Reg_120.Text = c.P1_Design_Reg_120_133
        description.Add(Design_Reg_120, "Design 1 Departures from Reg")

        Design_Reg_411.Text = c.P1_Design_Reg_411
        description.Add(Design_Reg_411, "Design 1 Permited Exceptions")
        ' The same stored exceptions text fills both Design_Reg_411 and this memo, so the two
        ' editors start identical.
        MemoEditExceptions_One.Text = c.P1_Design_Reg_411
        description.Add(MemoEditExceptions_One, "Design Permited Exceptions")

        ' Both risk-assessment boxes mirror one stored value: ticked only when it equals the tick
        ' symbol, cleared otherwise.
        If c.RiskAssesment = ElectricalOMCommon.Functions.TickSymbol Then
            RiskAssessment.Checked = True
            CheckEditRiskAssessment_One.Checked = True
        Else
            RiskAssessment.Checked = False
            CheckEditRiskAssessment_One.Checked = False

        End If

        ' The date is assigned first, then cleared when its year is before 1800. For example, an
        ' unset DateTime has year 1, so the editor shows empty instead of that date. The other
        ' date editors below follow the same rule.
        Designer_1_Date.DateTime = c.P1_Designer_1_Date
        description.Add(Designer_1_Date, "Designer 1 date")
        If c.P1_Designer_1_Date.Year < 1800 Then
            Designer_1_Date.EditValue = Nothing
        End If

        Designer_2_Date.DateTime = c.P1_Designer_2_Date
        description.Add(Designer_2_Date, "Designer 2 date")
        If c.P1_Designer_2_Date.Year < 1800 Then
            Designer_2_Date.EditValue = Nothing
        End If

        Designer_1.Text = c.P1_Designer_1
        description.Add(Designer_1, "Designer 1")
        ' The Tag holds the signature file path saved in the certificate. Choosing a different
        ' engineer later replaces it through SetEngineer.
        Designer_1.Tag = c.P1_Designer_1_Sign_File

        Designer_2.Text = c.P1_Designer_2
        description.Add(Designer_2, "Designer 2")
        Designer_2.Tag = c.P1_Designer_2_Sign_File

        Design_1_Sign_Use.Checked = c.P1_Designer_1_Sign_use

        Design_2_Sign_Use.Checked = c.P1_Designer_2_Sign_use

        Constructor_Reg_120.Text = c.P1_Construction_Reg_120_133
        description.Add(Constructor_Reg_120, "Constructor Departures from Reg")

        Constructor_1_Date.DateTime = c.P1_Construction_1_Date
        description.Add(Constructor_1_Date, "Constructor date")
        If c.P1_Construction_1_Date.Year < 1800 Then
            Constructor_1_Date.EditValue = Nothing
        End If

        Constructor_1.Text = c.P1_Construction_1
        description.Add(Constructor_1, "Constructor")
        Constructor_1.Tag = c.P1_Construction_1_Sign_File

        Constructor_1_Sign_Use.Checked = c.P1_Construction_1_Sign_use
        Inspector_Reg_120.Text = c.P1_Inspection_Reg_120_133
        description.Add(Inspector_Reg_120, " Inspector 1 Departures from Reg")

        Inspector_1_Date.DateTime = c.P1_Inspection_1_Date
        description.Add(Inspector_1_Date, " Inspector 1 date")
        If c.P1_Inspection_1_Date.Year < 1800 Then
            Inspector_1_Date.EditValue = Nothing
        End If

        Inspector_2_Date.DateTime = c.P1_Inspection_2_Date
        description.Add(Inspector_2_Date, " Inspector 2 date")
        If c.P1_Inspection_2_Date.Year < 1800 Then
            Inspector_2_Date.EditValue = Nothing
        End If

        Inspector_1.Text = c.P1_Inspection_1
        description.Add(Inspector_1, "Inspector 1")
        Inspector_1.Tag = c.P1_Inspection_1_Sign_File

        Inspector_2.Text = c.P1_Inspection_2
        description.Add(Inspector_2, "Inspector 2")
        Inspector_2.Tag = c.P1_Inspection_2_Sign_File

        Inspector_1_Sign_Use.Checked = c.P1_Inspection_1_Sign_use
        Inspector_2_Sign_Use.Checked = c.P1_Inspection_2_Sign_use


        DesignerConstructorInspector_Reg_120.Text = c.P1_DesignConstructInspect_Reg_120_133
        description.Add(DesignerConstructorInspector_Reg_120, "Designer, Constructor, Inspector Departures from Reg")

        DesignerConstructorInspector_1_Date.DateTime = c.P1_DesignConstructInspect_1_Date
        description.Add(DesignerConstructorInspector_1_Date, "Designer, Constructor, Inspector date")
        If c.P1_DesignConstructInspect_1_Date.Year < 1800 Then
            DesignerConstructorInspector_1_Date.EditValue = Nothing
        End If

        DesignerConstructorInspector_2_Date.DateTime = c.P1_DesignConstructInspect_2_Date
        description.Add(DesignerConstructorInspector_2_Date, "Designer, Constructor, Inspector date 2")
        If c.P1_DesignConstructInspect_2_Date.Year < 1800 Then
            DesignerConstructorInspector_2_Date.EditValue = Nothing
        End If

        DesignerConstructorInspector_1.Text = c.P1_DesignConstructInspect_1
        description.Add(DesignerConstructorInspector_1, "Designer, Constructor, Inspector 1")
        DesignerConstructorInspector_1.Tag = c.P1_DesignConstructInspect_1_Sign_File

        DesignerConstructorInspector_2.Text = c.P1_DesignConstructInspect_2
        description.Add(DesignerConstructorInspector_2, "Designer, Constructor, Inspector 2")
        DesignerConstructorInspector_2.Tag = c.P1_DesignConstructInspect_2_Sign_File
        DesignConstructorInspector_1_Sign_Use.Checked = c.P1_DesignConstructInspect_1_Sign_use
        DesignConstructorInspector_2_Sign_Use.Checked = c.P1_DesignConstructInspect_2_Sign_use

        ' The next-inspection interval is loaded as plain text.
        TextEditNextInspectionYears.Text = c.P1_NextInspection
        description.Add(TextEditNextInspectionYears, "Next Inspection")

    End Sub

End Class
