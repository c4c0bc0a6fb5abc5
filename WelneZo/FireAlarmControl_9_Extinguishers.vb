''' <summary>
''' Binds a fire-extinguisher certificate to this form's editors. LoadData copies the certificate's
''' construction details, comments and contractor sign-off into the fields, and FillCertificate
''' writes the same fields back after telling the embedded client and installation controls to save.
''' FillEngineers rebuilds the inspector combo from the engineers table, in the same row order that
''' SetEngineer uses to look up a row and its position by the selected index. Two buttons open
''' picker dialogs for a company or an engineer and copy the chosen row into the fields. init loads
''' only once until Close clears the flag and the references.
''' </summary>
Public Class FireAlarmControl_9_Extinguishers
    Private _isInit As Boolean = False
    Private _cert As ElectricalOMCommon.FireAlarm9_Extinguishers
    Private _ukctrl As FireAlarm_9_Extinguishers_TabPage

    Private EngineersData As DataSetUKForms.EngineersDataTable
    Private engineers_Positions_Dic As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Because Close sets engineers_Positions_Dic and EngineersData to Nothing, SetEngineer must
    ''' not run again until FillEngineers rebuilds them.
    ''' </summary>
    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
        _isInit = False
        EngineersData = Nothing
        engineers_Positions_Dic = Nothing

        ClientInfoGeneral1.Close()
        InstallationInfoSimple1.Close()
    End Sub
    Public Sub init(cert As ElectricalOMCommon.CertificateBase, ukctrl As FireAlarm_9_Extinguishers_TabPage)
        ' Repeat calls do nothing while loaded, so the first certificate and tab page stay bound.
        If _isInit = True Then Return

        _ukctrl = ukctrl
        _cert = cert
        LoadData(cert, ukctrl)
        _isInit = True
    End Sub
    ''' <summary>
    ''' "d" is the current culture's short date pattern, used for display, editing and the mask
    ''' alike. With UseMaskAsDisplayFormat set, the shown text follows the mask.
    ''' </summary>
    Public Shared Sub setDateFormt(dateEd As DevExpress.XtraEditors.DateEdit)
        dateEd.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        dateEd.Properties.DisplayFormat.FormatString = "d"
        dateEd.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        dateEd.Properties.EditFormat.FormatString = "d"
        dateEd.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTimeAdvancingCaret
        dateEd.Properties.Mask.EditMask = "d"
        dateEd.Properties.Mask.UseMaskAsDisplayFormat = True
    End Sub

    Public Sub LoadData(c As ElectricalOMCommon.FireAlarm9_Extinguishers, ukctrl As FireAlarm_9_Extinguishers_TabPage)
        _cert = c
        _ukctrl = ukctrl

        ClientInfoGeneral1.Init(c)
        InstallationInfoSimple1.Init(c)

        Me.J_TradingTitle.Text = _cert.Construction
        Me.J_Address.Text = _cert.Construction_address
        Me.J_PostCode.Text = _cert.Construction_postcode
        Me.J_Reg.Text = _cert.Construction_reg
        Me.J_Tel.Text = _cert.Construction_tel
        MemoEdit_AdditionalComments.Text = _cert.AdditionalComments
        setDateFormt(DateEdit_Inspector)
        FillEngineers()

        ' This runs after FillEngineers has cleared and refilled the items, so the saved name
        ' comes back even if it is no longer in the list. The Tag carries the signature path that
        ' FillCertificate reads back.
        ComboBoxEdit_Inspector.Text = _cert.Contractor_Name
        ComboBoxEdit_Inspector.Tag = _cert.Contractor_SignatureFile
        TextEdit_InspectorPosition.Text = _cert.Contractor_Position
        CheckEdit_Signature.Checked = _cert.Contractor_SignatureUse

        DateEdit_Inspector.DateTime = _cert.Contractor_Date
    End Sub
    Public Sub FillCertificate(c As ElectricalOMCommon.FireAlarm9_Extinguishers)
        ClientInfoGeneral1.Save()
        InstallationInfoSimple1.Save()

        c.Construction = J_TradingTitle.Text
        c.Construction_address = J_Address.Text
        c.Construction_postcode = J_PostCode.Text
        c.Construction_reg = J_Reg.Text
        c.Construction_tel = J_Tel.Text
        c.AdditionalComments = MemoEdit_AdditionalComments.Text

        c.Contractor_SignatureFile = CStr(ComboBoxEdit_Inspector.Tag)
        c.Contractor_Position = TextEdit_InspectorPosition.Text
        c.Contractor_Name = ComboBoxEdit_Inspector.Text
        c.Contractor_SignatureUse = CheckEdit_Signature.Checked

        c.Contractor_Date = DateEdit_Inspector.DateTime
    End Sub
    Private Sub EngineerSelected(sender As Object, e As EventArgs)
        SetEngineer()
    End Sub
    Public Sub SetEngineer()
        Dim ComboBox As DevExpress.XtraEditors.ComboBoxEdit = Me.ComboBoxEdit_Inspector
        Dim CheckEdit As DevExpress.XtraEditors.CheckEdit = Me.CheckEdit_Signature
        ' SelectedIndex is -1 when no list item is chosen, and then nothing is changed. Any other
        ' index is a row position in EngineersData, because FillEngineers adds exactly one item
        ' per row, in row order.
        Dim index As Integer = ComboBox.SelectedIndex
        If index >= 0 Then
            Dim row As DataSetUKForms.EngineersRow = EngineersData.Rows.Item(index)
            ComboBox.Tag = row.SignatureFile

            Try
                ' The box is ticked only when the file exists. If the file check throws, the
                ' box is left as it was.
                If IO.File.Exists(row.SignatureFile) Then
                    CheckEdit.Checked = True
                Else
                    CheckEdit.Checked = False
                End If
            Catch ex As Exception
            End Try

            ' The dictionary is keyed by combo item index, which equals the row index.
            Me.TextEdit_InspectorPosition.Text = engineers_Positions_Dic(index)

        End If

    End Sub
    Public Sub FillEngineers()
        engineers_Positions_Dic = New Dictionary(Of Integer, String)

        EngineersData = UKForms.EngineersTA.GetData

        Dim count As Integer = 0
        Dim comboBox As DevExpress.XtraEditors.ComboBoxEdit = Me.ComboBoxEdit_Inspector
        comboBox.Properties.Items.Clear()
        For Each row As DataSetUKForms.EngineersRow In EngineersData.Rows
            ' Duplicate names get trailing spaces so each item stays distinct. Because count is
            ' shared across all names, each duplicate gets a longer suffix than the last. For
            ' example, the first duplicate has count 1 and gets two spaces ("Ann Lee  "), and the
            ' next duplicate of any name gets three.
            If comboBox.Properties.Items.Contains(row.FullName) Then
                count += 1
                Dim spaces As String = ""
                For k As Integer = 0 To count
                    spaces &= " "
                Next
                comboBox.Properties.Items.Add(row.FullName & spaces)

            Else
                comboBox.Properties.Items.Add(row.FullName)

            End If

            ' Items.Count - 1 is the index of the item just added.
            engineers_Positions_Dic.Add(comboBox.Properties.Items.Count - 1, row.Title)
        Next

        ' Removing the handler before adding it leaves exactly one subscription, however often
        ' FillEngineers runs.
        RemoveHandler comboBox.SelectedIndexChanged, AddressOf EngineerSelected
        AddHandler comboBox.SelectedIndexChanged, AddressOf EngineerSelected
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim ele As New CompaniesList
        ele.ActSelection = True
        Dim r As DialogResult = ele.ShowDialog
        ' Fields change only when the dialog returns OK and a row was selected. On cancel, the
        ' current text is kept.
        If r = Windows.Forms.DialogResult.OK Then
            Dim row As DataSetUKForms.CompanyRow = ele.GetSelection
            If row IsNot Nothing Then
                J_TradingTitle.Text = row.Description
                J_Address.Text = UKForms.GetAddress(row)
                J_Reg.Text = row.RegNo
                J_Tel.Text = row.Tel
                J_PostCode.Text = row.PostCode
            End If
        End If
        ele.Dispose()
    End Sub

    Private Sub SimpleButton_InspectorList_Click(sender As Object, e As EventArgs) Handles SimpleButton_InspectorList.Click
        Dim ele As New EngineersList()
        ele.ActSelection = True
        ' When the certificate has an associated company, that company is passed on to the
        ' engineer picker.
        If _cert.AssociatedCompanyID IsNot Nothing Then
            ele.SelectedCompanyID = _cert.AssociatedCompanyID
        End If
        Dim r As DialogResult = ele.ShowDialog
        If r = Windows.Forms.DialogResult.OK Then
            If ele.SelectionEngineer IsNot Nothing Then
                Me.ComboBoxEdit_Inspector.Tag = ele.SelectionEngineer._row.SignatureFile
                Me.TextEdit_InspectorPosition.Text = ele.SelectionEngineer._row.Title
                Me.ComboBoxEdit_Inspector.Text = ele.SelectionEngineer._row.FullName

                Try
                    If IO.File.Exists(ele.SelectionEngineer._row.SignatureFile) Then
                        Me.CheckEdit_Signature.Checked = True
                    Else
                        Me.CheckEdit_Signature.Checked = False
                    End If
                Catch er As Exception
                End Try
            End If
        End If
        ' The engineers table and combo items are reloaded after the dialog, whatever its result,
        ' so that SetEngineer's index lookups match the current rows.
        FillEngineers()
        ele.Dispose()
    End Sub

End Class
