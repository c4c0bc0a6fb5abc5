Partial Public Class db
    ''' <summary>
    ''' The board form of element.SkipReport: skipped when the board is unchecked for the reports,
    ''' or when existing parts are being skipped and this board is excluded from checks.
    ''' </summary>
    Public Function SkipReportDB(skip_existing As Boolean) As Boolean
        Return Me.ReportUnChecked OrElse (skip_existing AndAlso Me.ExcludeFromChecks)
    End Function
End Class
