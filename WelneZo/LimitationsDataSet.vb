Partial Class LimitationsDataSet
    Partial Public Class LimitationDataTable
    End Class

End Class
