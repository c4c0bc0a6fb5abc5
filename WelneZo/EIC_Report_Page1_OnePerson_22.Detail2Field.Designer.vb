Imports DevExpress.XtraReports.UI

Partial Class EIC_Report_Page1_OnePerson_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public WithEvents Detail2 As DetailBand
End Class
