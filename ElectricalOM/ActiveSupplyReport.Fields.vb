' Report controls that the class's handlers name and that its lost designer file declared.
Partial Public Class ActiveSupplyReport
    Friend WithEvents XrLabel48 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel49 As DevExpress.XtraReports.UI.XRLabel
End Class
