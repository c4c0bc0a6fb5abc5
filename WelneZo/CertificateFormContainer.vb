''' <summary>
''' A window of its own for a certificate opened outside the UK Forms screen. It stands in the
''' screen's ActiveCertificates while open; closing it closes the certificate.
''' </summary>
Public Class CertificateFormContainer
    Inherits System.Windows.Forms.Form

    Private _ukforms As UKForms

    ''' <summary>The certificate shown in this window.</summary>
    Public ReadOnly Property CertificateForm As CertificateForm

    Public Sub New(certificate As CertificateForm, ukforms As UKForms)
        _CertificateForm = certificate
        _ukforms = ukforms
        Text = certificate.Text
        Size = New Size(1200, 800)
        certificate.Dock = DockStyle.Fill
        Controls.Add(certificate)
        ukforms.ActiveCertificates.Add(Me)
    End Sub

    Private Sub CertificateFormContainer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        _ukforms.ActiveCertificates.Remove(Me)
        If _CertificateForm IsNot Nothing AndAlso Not _CertificateForm.IsDisposed Then _CertificateForm.CloseCertificate(False)
        _CertificateForm = Nothing
    End Sub

End Class
