Partial Public Class ContentReportDataSet

End Class
