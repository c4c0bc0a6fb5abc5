' Declares the ArcFlashLabelReportPFC class, with no members in this declaration.
Imports DevExpress.XtraReports.UI

Public Class ArcFlashLabelReportPFC
End Class
