''' <summary>
''' Plain settings holder for an export: result and certificate choices, plus an optional date
''' range.
''' </summary>
Public Class MobileEOMExportOptions
    Public ExportResults As Boolean
    Public FromOpenedCertificate As Boolean
    Public ObservationsFromOpenedCertificate As Boolean
    Public UseDateRange As Boolean
    Public DateFrom As Date
    Public DateTo As Date
End Class
