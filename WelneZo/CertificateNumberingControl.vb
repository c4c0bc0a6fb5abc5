' Stores the chosen certificate type and relabels the group box with that type's description each
' time it is set.
Imports ElectricalOMCommon

Public Class CertificateNumberingControl

    Private _CertificateType As CertificateBase.EnumCertificateType

    Public Property CertificateType As CertificateBase.EnumCertificateType
        Get
            Return _CertificateType
        End Get
        Set(value As CertificateBase.EnumCertificateType)
            _CertificateType = value
            ' The caption tracks the stored type only through this setter.
            GroupBox1.Text = CertificateBase.GetCertificateTypeDescription(value)
        End Set
    End Property
End Class
