' A serializable CertificateBase whose overrides do no work; both CertificateType and Clone return
' Nothing.
Imports ElectricalOMCommon.ServicesForms.FileOrganization


<Serializable()>
Public Class EmptyCertificate
    Inherits CertificateBase

    Public Overrides ReadOnly Property CertificateType As String
        Get

        End Get
    End Property

    Public Overrides Sub Init()

    End Sub

    Public Overrides Function Clone() As CertificateBase

    End Function
End Class
