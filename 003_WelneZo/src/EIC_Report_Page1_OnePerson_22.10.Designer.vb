Partial Class EIC_Report_Page1_OnePerson_22
    Inherits DevExpress.XtraReports.UI.XtraReport

End Class
