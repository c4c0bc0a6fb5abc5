''' <summary>
''' Edits a certificate's related-documents text: Init loads it into the text editor, Save writes
''' the edited text back, and Close releases the certificate.
''' </summary>
Public Class RelatedReferenceDocumentsGeneral

    Public _cert As ElectricalOMCommon.CertificateGeneral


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

    Public Sub Init(ByVal _c As ElectricalOMCommon.CertificateGeneral)

        _cert = _c

        TextEditInstallationAddress.Text = _cert.RelatedDocs

    End Sub

    Public Sub Save()

        ' Needs Init first, and fails after Close because _cert is then Nothing.
        _cert.RelatedDocs = TextEditInstallationAddress.Text

    End Sub

End Class
