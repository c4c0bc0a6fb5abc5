' Declares a report type that inherits all behaviour from XtraReport, adding no members.
Imports DevExpress.XtraReports.UI

Public Class BESSScheduleReport
    Inherits XtraReport

End Class
