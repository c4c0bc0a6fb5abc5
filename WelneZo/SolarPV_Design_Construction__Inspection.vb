' Shows one solar PV verification certificate's design and installer details on a form and lets
' the user edit them. Init copies certificate fields into the controls and fills the two engineer
' combos from the engineers table. Save writes the control values back to the same certificate
' object. Picking an engineer, either in a combo or through the EngineersList dialog, fills that
' engineer's qualification or signature path and can tick the matching signature checkbox. Init
' must run before Save or any selection, because _cert and EngineersData are set there.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

Public Class SolarPV_Design_Construction__Inspection
    Public _cert As Solar_PV_System_Verification_Certificate
    Private _ukctrl As Solar_PV_TabPage
    Private EngineersData As DataSetUKForms.EngineersDataTable

    ''' <summary>
    ''' Drops the references taken in Init, so Save or SetEngineer called after this would fail on
    ''' Nothing.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        EngineersData = Nothing
    End Sub

    Public Sub Init(_c As Solar_PV_System_Verification_Certificate, ukctrl As Solar_PV_TabPage)
        _cert = _c
        _ukctrl = ukctrl

        ' EngineersData's row order matters: SetEngineer reads row N for combo item N, so
        ' FillEgnineers must build its items from this same table.
        EngineersData = EngineersTA.GetData()

        txtTrading.Text = _cert.Trading_Title
        txtAddress.Text = _cert.Address_Design
        txtTown.Text = _cert.Town
        txtCountry.Text = _cert.Country
        txtPostCode.Text = _cert.Postcode
        txtTelephone.Text = _cert.Telephone_no
        txtMobile.Text = _cert.Mobile_Number
        txtEnrolment.Text = _cert.Enrolment_no
        txtCompEmail.Text = _cert.Company_email
        txtWebsite.Text = _cert.Website

        txtInspector.Text = _cert.Position_S
        txtSupervisor.Text = _cert.Position1_S

        Inspector_1_Date.DateTime = _cert.P1_Inspection_1_Date
        ' A year before 1800 counts as no date, so the editor is cleared to show blank rather than
        ' an unset placeholder date.
        If _cert.P1_Inspection_1_Date.Year < 1800 Then
            Inspector_1_Date.EditValue = Nothing
        End If

        Inspector_2_Date.DateTime = _cert.P1_Inspection_2_Date
        If _cert.P1_Inspection_2_Date.Year < 1800 Then
            Inspector_2_Date.EditValue = Nothing
        End If

        ' Text and Tag are set before FillEgnineers adds the SelectedIndexChanged handler, so
        ' loading saved values doesn't run SetEngineer and overwrite the saved qualification text.
        Inspector_1.Text = _cert.P1_Inspection_1
        Inspector_1.Tag = _cert.P1_Inspection_1_Sign_File

        Inspector_2.Text = _cert.P1_Inspection_2
        Inspector_2.Tag = _cert.P1_Inspection_2_Sign_File

        Inspector_1_Sign_Use.Checked = _cert.P1_Inspection_1_Sign_use
        Inspector_2_Sign_Use.Checked = _cert.P1_Inspection_2_Sign_use


        Dim combos = New List(Of ComboBoxEdit)({Inspector_1, Inspector_2})
        FillEgnineers(combos, EngineersData)

    End Sub

    Public Sub Save()
        _cert.Trading_Title = txtTrading.Text
        _cert.Address_Design = txtAddress.Text
        _cert.Town = txtTown.Text
        _cert.Country = txtCountry.Text
        _cert.Postcode = txtPostCode.Text
        _cert.Telephone_no = txtTelephone.Text
        _cert.Mobile_Number = txtMobile.Text
        _cert.Enrolment_no = txtEnrolment.Text
        _cert.Company_email = txtCompEmail.Text
        _cert.Website = txtWebsite.Text

        _cert.Position_S = txtInspector.Text
        _cert.Position1_S = txtSupervisor.Text

        ' Going through ToShortDateString and back with CDate keeps only the date, so any time of
        ' day in the editor is not stored.
        _cert.P1_Inspection_1_Date = CDate(Inspector_1_Date.DateTime.ToShortDateString)
        _cert.P1_Inspection_2_Date = CDate(Inspector_2_Date.DateTime.ToShortDateString)

        _cert.P1_Inspection_1 = Inspector_1.Text
        _cert.P1_Inspection_2 = Inspector_2.Text


        ' Tag holds the signature file path set in Init, SetEngineer or a dialog pick; CStr turns
        ' a Nothing Tag into Nothing.
        _cert.P1_Inspection_1_Sign_File = CStr(Inspector_1.Tag)
        _cert.P1_Inspection_2_Sign_File = CStr(Inspector_2.Tag)

        _cert.P1_Inspection_1_Sign_use = Inspector_1_Sign_Use.Checked
        _cert.P1_Inspection_2_Sign_use = Inspector_2_Sign_Use.Checked
    End Sub

    Private Sub EngineerSelected(sender As Object, e As EventArgs)
        Dim combo As DevExpress.XtraEditors.ComboBoxEdit = DirectCast(sender, DevExpress.XtraEditors.ComboBoxEdit)
        SetEngineer(combo, combo.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Adds one item per engineer row to each combo, so item index N matches row N of the table. A
    ''' name already in a combo gets trailing spaces so the item text stays distinct. count rises
    ''' with every duplicate in any combo, and the loop adds count+1 spaces. For example, a repeated
    ''' name gets 2 spaces in the first combo (count 1) and 3 in the second (count 2).
    ''' </summary>
    Sub FillEgnineers(combos As List(Of ComboBoxEdit), data As DataSetUKForms.EngineersDataTable)

        Dim count = 0
        For Each row As DataSetUKForms.EngineersRow In data.Rows
            For Each combo In combos
                If combo.Properties.Items.Contains(row.FullName) Then
                    Dim blanks As String = ""
                    count += 1
                    For i = 0 To count
                        blanks &= " "
                    Next
                    combo.Properties.Items.Add(row.FullName & blanks)
                Else
                    combo.Properties.Items.Add(row.FullName)
                End If

            Next
        Next

        ' Handlers are attached only after all items exist, so filling the lists runs no selection
        ' logic.
        For Each combo As ComboBoxEdit In combos
            AddHandler combo.SelectedIndexChanged, AddressOf EngineerSelected
        Next
    End Sub

    ''' <summary>
    ''' index is a combo item index and is used directly as a row index into EngineersData. A
    ''' negative index, meaning no selection, changes nothing.
    ''' </summary>
    Public Sub SetEngineer(combo As ComboBoxEdit, index As Integer)
        If index >= 0 Then
            Dim row As DataSetUKForms.EngineersRow = DirectCast(EngineersData.Rows(index), DataSetUKForms.EngineersRow)

            Dim ischecked As DevExpress.XtraEditors.CheckEdit = Nothing
            If combo Is Inspector_1 Then
                ischecked = Inspector_1_Sign_Use
                txtInspector.Text = row.Qualification
            ElseIf combo Is Inspector_2 Then
                ischecked = Inspector_2_Sign_Use
                txtSupervisor.Text = row.Qualification
            End If

            ' The Tag is always updated, but the checkbox is only ever ticked here, never cleared.
            ' An exception from the path lookup or the existence check is swallowed and leaves the
            ' checkbox as it was.
            If ischecked IsNot Nothing Then
                combo.Tag = CertificateBase.getRelativeFilePath(row.SignatureFile)
                Try
                    If System.IO.File.Exists(CertificateBase.getRelativeFilePath(row.SignatureFile)) Then
                        ischecked.Checked = True
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the engineer picker filtered to testers, and to the certificate's company when one is
    ''' set. On OK it sets Inspector_1 the same way SetEngineer does, but does not set the
    ''' qualification text.
    ''' </summary>
    Private Sub SimpleButtonTester_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_1.Click
        Dim f As New EngineersList
        f.ActSelection = True
        f.CheckBoxFilterTester.Checked = True
        If _cert.AssociatedCompanyID IsNot Nothing Then
            f.SelectedCompanyID = _cert.AssociatedCompanyID
        End If
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Inspector_1.Text = f.GetSelectionFullName
            If f.SelectionEngineer IsNot Nothing Then
                Inspector_1.Tag = CertificateBase.getRelativeFilePath(f.SelectionEngineer._row.SignatureFile)
                Try
                    If System.IO.File.Exists(CertificateBase.getRelativeFilePath(f.SelectionEngineer._row.SignatureFile)) Then
                        Inspector_1_Sign_Use.Checked = True
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Same as the first button, but filtered to supervisors and applied to Inspector_2 and its
    ''' checkbox.
    ''' </summary>
    Private Sub SimpleButtonTester_2_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_2.Click
        Dim f As New EngineersList
        f.ActSelection = True
        f.CheckBoxFilterSupervisor.Checked = True
        If _cert.AssociatedCompanyID IsNot Nothing Then
            f.SelectedCompanyID = _cert.AssociatedCompanyID
        End If
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Inspector_2.Text = f.GetSelectionFullName
            If f.SelectionEngineer IsNot Nothing Then
                Inspector_2.Tag = CertificateBase.getRelativeFilePath(f.SelectionEngineer._row.SignatureFile)
                Try
                    If System.IO.File.Exists(CertificateBase.getRelativeFilePath(f.SelectionEngineer._row.SignatureFile)) Then
                        Inspector_2_Sign_Use.Checked = True
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        f.Dispose()
    End Sub



End Class
