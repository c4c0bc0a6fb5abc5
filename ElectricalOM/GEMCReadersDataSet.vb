Partial Class GEMCReadersDataSet

    Partial Public Class TopFrameDataTable

    End Class

End Class
