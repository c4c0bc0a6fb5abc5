' Edits a certificate's construction contractor details through five text boxes. Init keeps the
' certificate and copies its values into the boxes, Save writes the box text back, and Close
' releases the certificate, so Save needs an earlier Init and no Close since. The company picker
' fills only the boxes, so the certificate changes only on Save.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon

Public Class ElectricalContractorDetailsGeneral
    Public _cert As CertificateGeneral
    Public Property Title() As String
        Get
            Return GroupControlClient.Text
        End Get
        Set(ByVal value As String)
            GroupControlClient.Text = value
        End Set
    End Property

    Public Sub Close()
        _cert = Nothing
    End Sub
    Public Sub Init(ByVal _c As CertificateGeneral)


        _cert = _c

        J_TradingTitle.Text = _cert.Construction
        J_Address.Text = _cert.Construction_address
        J_PostCode.Text = _cert.Construction_postcode
        J_Reg.Text = _cert.Construction_reg
        J_Tel.Text = _cert.Construction_tel
    End Sub

    Public Sub Save()

        _cert.Construction = J_TradingTitle.Text
        _cert.Construction_address = J_Address.Text
        _cert.Construction_postcode = J_PostCode.Text
        _cert.Construction_reg = J_Reg.Text
        _cert.Construction_tel = J_Tel.Text

    End Sub

    ''' <summary>
    ''' Opens the company list in selection mode, filtered to constructors; the boxes change only on
    ''' OK with a non-null selected row.
    ''' </summary>
    Private Sub SimpleButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SimpleButton3.Click
        Using form As New CompaniesList
            form.ActSelection = True
            form.CheckBoxFilterConstructors.Checked = True
            If form.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim dr As DataSetUKForms.CompanyRow = form.GetSelection
                If dr IsNot Nothing Then
                    J_TradingTitle.Text = dr.Description
                    ' The address comes from UKForms.GetAddress applied to the whole row.
                    J_Address.Text = UKForms.GetAddress(dr)
                    J_Reg.Text = dr.RegNo
                    J_Tel.Text = dr.Tel
                    J_PostCode.Text = dr.PostCode
                End If
            End If
        End Using
    End Sub

End Class
