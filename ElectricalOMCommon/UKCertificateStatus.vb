''' <summary>
''' Status of a board test: the certificate's CertificateStatus + 1, so None (0) means no status.
''' </summary>
Public Enum UKCertificateStatus
    None = 0
    Draft = 1
    UnderReview = 2
    Completed = 3
End Enum
