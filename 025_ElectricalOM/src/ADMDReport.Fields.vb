' Report controls that the class's handlers name and that its lost designer file declared.
Partial Public Class ADMDReport
    Friend WithEvents XrTableCell73 As DevExpress.XtraReports.UI.XRTableCell
End Class
