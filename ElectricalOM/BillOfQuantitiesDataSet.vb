Partial Class BillOfQuantitiesDataSet
    Partial Class ItemDataTable

    End Class

End Class
