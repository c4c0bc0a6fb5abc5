''' <summary>
''' Edits a fire alarm device-list certificate. init loads the certificate once, and LoadData copies
''' the client, installation, company and inspector details into the editors. FillCertificate writes
''' the editors back to the same certificate. FillEngineers fills the inspector combo from the
''' engineers table in row order, so SetEngineer can use the selected index to find the engineer's
''' signature file and position. Two dialogs let the user pick a company or an engineer and copy its
''' details into the fields, and Close releases the held references.
''' </summary>
Public Class FireAlarmControl_4_DeviceList

    ''' <summary>
    ''' Guards init so that repeated calls do nothing until Close resets the flag.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As ElectricalOMCommon.FireAlarm4_DeviceList
    Private _ukctrl As FireAlarm_4_DeviceList_TabPage
    Private EngineersData As DataSetUKForms.EngineersDataTable

    ''' <summary>
    ''' Maps a combo item index to the engineer's title. Items are added one per row in table order,
    ''' so each key also equals the row index in EngineersData.
    ''' </summary>
    Private engineers_Positions_Dic As New Dictionary(Of Integer, String)

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' After this call the dictionary is Nothing. LoadData, through FillEngineers, must run again
    ''' before SetEngineer is used.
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

    ''' <summary>
    ''' Only the first call loads data. Later calls keep the certificate and tab page already held.
    ''' </summary>
    Public Sub init(cert As ElectricalOMCommon.CertificateBase, ukctrl As FireAlarm_4_DeviceList_TabPage)
        If Not _isInit Then
            _ukctrl = ukctrl
            _cert = cert
            LoadData(cert, ukctrl)
            _isInit = True
        End If
    End Sub

    ''' <summary>
    ''' "d" is the .NET short date pattern, so display, editing and the mask all follow the current
    ''' culture's short date.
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

    ''' <summary>
    ''' FillEngineers runs before the inspector combo's Text and Tag are set, because it clears the
    ''' items. The Tag comes from the certificate's stored signature file, not from an engineer row.
    ''' </summary>
    Public Sub LoadData(c As ElectricalOMCommon.FireAlarm4_DeviceList, ukctrl As FireAlarm_4_DeviceList_TabPage)
        _cert = c
        _ukctrl = ukctrl

        ClientInfoGeneral1.Init(c)
        InstallationInfoSimple1.Init(c)


        J_TradingTitle.Text = _cert.Construction
        J_Address.Text = _cert.Construction_address
        J_PostCode.Text = _cert.Construction_postcode
        J_Reg.Text = _cert.Construction_reg
        J_Tel.Text = _cert.Construction_tel

        MemoEdit_AdditionalComments.Text = _cert.AdditionalComments

        setDateFormt(DateEdit_Inspector)
        FillEngineers()
        ComboBoxEdit_Inspector.Text = _cert.Contractor_Name
        ComboBoxEdit_Inspector.Tag = _cert.Contractor_SignatureFile
        TextEdit_InspectorPosition.Text = _cert.Contractor_Position
        CheckEdit_Signature.Checked = _cert.Contractor_SignatureUse
        DateEdit_Inspector.DateTime = _cert.Contractor_Date

    End Sub

    ''' <summary>
    ''' Values go into _cert, the certificate last given to LoadData, after the two sub-controls
    ''' save their own fields.
    ''' </summary>
    Public Sub FillCertificate(c As ElectricalOMCommon.FireAlarm4_DeviceList)
        ClientInfoGeneral1.Save()
        InstallationInfoSimple1.Save()

        _cert.Construction = J_TradingTitle.Text
        _cert.Construction_address = J_Address.Text
        _cert.Construction_postcode = J_PostCode.Text
        _cert.Construction_reg = J_Reg.Text
        _cert.Construction_tel = J_Tel.Text

        _cert.AdditionalComments = MemoEdit_AdditionalComments.Text

        ' Tag holds the signature file path set by LoadData, SetEngineer or the engineer dialog.
        _cert.Contractor_SignatureFile = ComboBoxEdit_Inspector.Tag
        _cert.Contractor_Position = TextEdit_InspectorPosition.Text
        _cert.Contractor_Name = ComboBoxEdit_Inspector.Text
        _cert.Contractor_SignatureUse = CheckEdit_Signature.Checked
        _cert.Contractor_Date = DateEdit_Inspector.DateTime

    End Sub

    Private Sub EngineerSelected(ByVal sender As Object, ByVal e As System.EventArgs)
        SetEngineer()
    End Sub

    Public Sub SetEngineer()
        ' SelectedIndex is -1 when the combo text matches no item, and then nothing is changed.
        Dim idx = ComboBoxEdit_Inspector.SelectedIndex
        If idx >= 0 Then
            ' This relies on FillEngineers having added exactly one item per table row, in order.
            Dim row As DataSetUKForms.EngineersRow = CType(EngineersData.Rows(idx), DataSetUKForms.EngineersRow)
            Dim cb = CheckEdit_Signature

            ComboBoxEdit_Inspector.Tag = row.SignatureFile

            ' The signature box is ticked only when the file exists. An exception from
            ' File.Exists leaves the box as it was.
            Try
                If System.IO.File.Exists(row.SignatureFile) Then
                    cb.Checked = True
                Else
                    cb.Checked = False
                End If
            Catch ex As Exception

            End Try


            TextEdit_InspectorPosition.Text = engineers_Positions_Dic(idx)
        End If
    End Sub

    Public Sub FillEngineers()
        ' The table is reloaded on every call, so the combo reflects engineers added or edited
        ' elsewhere.
        engineers_Positions_Dic = New Dictionary(Of Integer, String)

        EngineersData = UKForms.EngineersTA.GetData()

        ' popolo la combobox per la scelta dell'elettricista
        Dim dupScount As Integer = 0
        With ComboBoxEdit_Inspector
            .Properties.Items.Clear()
            For Each r As DataSetUKForms.EngineersRow In EngineersData.Rows
                ' Duplicate names get trailing spaces so that items stay distinct. The counter is
                ' shared across all names, and the loop adds dupScount + 1 spaces. For rows A, A,
                ' B, B the items are "A", "A  ", "B" and "B   ".
                If .Properties.Items.Contains(r.FullName) Then
                    dupScount += 1
                    Dim spb = ""
                    For i = 0 To dupScount
                        spb = spb & " "
                    Next
                    .Properties.Items.Add(r.FullName & spb)
                Else
                    .Properties.Items.Add(r.FullName)
                End If

                ' The key is the index of the item just added.
                engineers_Positions_Dic.Add(.Properties.Items.Count - 1, r.Title)
            Next
            ' Removing the handler before adding it leaves a single handler, so SetEngineer runs
            ' once per change however often this method runs.
            RemoveHandler .SelectedIndexChanged, AddressOf Me.EngineerSelected
            AddHandler .SelectedIndexChanged, AddressOf Me.EngineerSelected
        End With
    End Sub

    ''' <summary>
    ''' Cancelling, or making no selection, leaves the company fields unchanged. The dialog is
    ''' disposed either way.
    ''' </summary>
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim l As New CompaniesList
        l.ActSelection = True
        If l.ShowDialog() = DialogResult.OK Then
            Dim selection As DataSetUKForms.CompanyRow = l.GetSelection()
            If selection IsNot Nothing Then
                J_TradingTitle.Text = selection.Description
                J_Address.Text = UKForms.GetAddress(selection)
                J_Reg.Text = selection.RegNo
                J_Tel.Text = selection.Tel
                J_PostCode.Text = selection.PostCode

            End If
        End If
        l.Dispose()
    End Sub

    Private Sub SimpleButton_InspectorList_Click(sender As Object, e As EventArgs) Handles SimpleButton_InspectorList.Click
        Dim l As New EngineersList
        l.ActSelection = True
        ' The engineer dialog opens filtered to the certificate's associated company when one is
        ' set.
        If _cert.AssociatedCompanyID IsNot Nothing Then
            l.SelectedCompanyID = _cert.AssociatedCompanyID
        End If
        If l.ShowDialog() = DialogResult.OK Then
            If l.SelectionEngineer() IsNot Nothing Then
                ComboBoxEdit_Inspector.Tag = l.SelectionEngineer()._row.SignatureFile
                TextEdit_InspectorPosition.Text = l.SelectionEngineer()._row.Title
                ComboBoxEdit_Inspector.Text = l.SelectionEngineer()._row.FullName

                Try
                    If System.IO.File.Exists(l.SelectionEngineer()._row.SignatureFile) Then
                        CheckEdit_Signature.Checked = True
                    Else
                        CheckEdit_Signature.Checked = False
                    End If
                Catch ex As Exception

                End Try

            End If
        End If

        ' The combo is rebuilt even when the dialog is cancelled, so engineers edited in the
        ' dialog appear in the list.
        FillEngineers()
        l.Dispose()
    End Sub

End Class
