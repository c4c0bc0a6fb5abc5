Partial Class ObservationsDataSet
    Partial Class ResultsDataTable

    End Class

End Class
