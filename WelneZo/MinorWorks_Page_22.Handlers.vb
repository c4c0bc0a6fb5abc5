Imports System.IO
Imports ElectricalOMCommon.CertificateBase
' Handlers of the 2022 minor works page, as the 2026 page has them (its controls carry the same names).
Partial Public Class MinorWorks_Page_22
    Private Sub Use_Reviewed_CheckedChanged(sender As Object, e As EventArgs) Handles Use_Reviewed.CheckedChanged
        ' Reviewer details can only be edited while a review is in use.
        Panel1.Enabled = Use_Reviewed.Checked
    End Sub
    Private Sub SimpleButtonTester_1_Click(sender As Object, e As EventArgs) Handles SimpleButtonTester_1.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        ' Each instrument button opens the same list with a different filter preset. On OK, the
        ' field is overwritten with whatever GetSelection returns; on cancel it keeps its text.
        List.CheckBoxFilterMultiFunctional.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_MultiFunctional.Text = List.GetSelection()
        End If
    End Sub
    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterContinuity.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_Continuity.Text = List.GetSelection()
        End If
    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterInsulation.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_Instulation.Text = List.GetSelection()
        End If
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterZs.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_Zs.Text = List.GetSelection()
        End If
    End Sub
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim List As New TestInstrumentDevicesList
        List.ActSelection = True
        List.CheckBoxFilterRCD.Checked = True
        If List.ShowDialog = DialogResult.OK Then
            Instrument_RCD.Text = List.GetSelection()
        End If
    End Sub
    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        Dim list As New ClientsList
        list.ActSelection = True
        If list.ShowDialog = DialogResult.OK Then
            Dim x As DataSetUKForms.ClientRow = list.GetSelection
            If x IsNot Nothing Then
                ' Stores the client ID alongside the text, so the record can be linked back to the
                ' client row.
                _cert.AssociatedClientID = x.ID
                ' The client block is the description on its own line, followed by the formatted
                ' address. The postcode goes in a separate field.
                ClientAddress.Text = x.Description & vbNewLine & UKForms.GetAddress(x)
                ClientPostCode.Text = x.PostCode
            End If
        End If
    End Sub
    ''' <summary>
    ''' Public, and shared by the bar item and the drop-down button, so every route sets the address
    ''' ID and the text together. Cancelling, or an empty selection, leaves both unchanged.
    ''' </summary>
    Public Sub AddInstallationAddress()
        Dim list As New AddressList
        list.ActSelection = True
        If list.ShowDialog = DialogResult.OK Then
            Dim x As DataSetUKForms.AddressesRow = list.GetSelection
            If x IsNot Nothing Then
                _cert.AssociatedAddressID = x.ID
                InstallationAddress.Text = x.Installation & vbNewLine & UKForms.GetAddress(x)
                InstallationPostCode.Text = x.PostCode
            End If
        End If
    End Sub
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        AddInstallationAddress()
    End Sub
    Private Sub DropDownButton1_ItemClick(sender As Object, e As EventArgs) Handles DropDownButton1.Click
        AddInstallationAddress()
    End Sub
    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' Only the text is copied. AssociatedAddressID is not changed, so the installation text
        ' can differ from the address record the certificate points to.
        InstallationAddress.Text = ClientAddress.Text
        InstallationPostCode.Text = ClientPostCode.Text
    End Sub
    Private Sub SimpleButton_Inspector_Click(sender As Object, e As EventArgs) Handles SimpleButton_Inspector.Click
        Dim List As New EngineersList
        List.ActSelection = True
        ' The engineer list is limited to the certificate's company only when one is associated.
        ' Otherwise the list opens with its own default.
        If _cert.AssociatedCompanyID IsNot Nothing Then List.SelectedCompanyID = _cert.AssociatedCompanyID
        If List.ShowDialog = DialogResult.OK Then
            ' The name is taken from GetSelectionFullName even when GetSelection below returns
            ' Nothing. In that case the position, signature and company fields keep their old
            ' values.
            Inspector_Name.Text = List.GetSelectionFullName()
            Dim s As DataSetUKForms.EngineersRow = List.GetSelection
            If s IsNot Nothing Then
                ' Stored as a relative path, and FillCertificate later copies it into
                ' Inspection_SignatureFile.
                Inspector_Name.Tag = getRelativeFilePath(s.SignatureFile)
                Inspector_Position.Text = s.Title
                Try
                    ' The sign-use box is only ever set to True here, never cleared. A missing
                    ' file, or a failing check, leaves it as it was, possibly still ticked from an
                    ' earlier engineer.
                    If (File.Exists(getRelativeFilePath(s.SignatureFile))) Then Inspector_Sign_Use.Checked = True
                Catch ex As Exception

                End Try
                Try
                    ' SingleOrDefault gives Nothing when the company has no row, and the fields
                    ' below are skipped. More than one row throws, which the Catch absorbs, so the
                    ' company fields keep their previous text.
                    Dim c As DataSetUKForms.CompanyRow = List.CompanyTableAdapter.GetDataByID(s.CompanyID).SingleOrDefault
                    If c IsNot Nothing Then
                        Inspector_for_and_behalf_of.Text = c.Description
                        Inspection_Reg.Text = c.RegNo
                        Inspector_Address.Text = UKForms.GetAddress(c)
                        Inspector_Post_Code.Text = c.PostCode
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click
        Dim List As New EngineersList
        List.ActSelection = True
        ' Only engineers passing the supervisor filter are offered as reviewers.
        List.CheckBoxFilterSupervisor.Checked = True
        If _cert.AssociatedCompanyID IsNot Nothing Then List.SelectedCompanyID = _cert.AssociatedCompanyID
        If List.ShowDialog = DialogResult.OK Then
            Confirmed_Name.Text = List.GetSelectionFullName()
            Dim s As DataSetUKForms.EngineersRow = List.GetSelection
            If s IsNot Nothing Then
                Confirmed_Name.Tag = getRelativeFilePath(s.SignatureFile)
                Confirmed_Position.Text = s.Title
                Try
                    ' As with the inspector, this only ever sets the box to True, and a failing
                    ' check leaves it unchanged.
                    If (File.Exists(getRelativeFilePath(s.SignatureFile))) Then Confirmed_Sign_Use.Checked = True
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
End Class
