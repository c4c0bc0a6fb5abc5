''' <summary>
''' The schedule of RCD circuits of the installation: a block of board details (DBCircuitResultsDataSet,
''' table DB) with the board's RCD circuits under it (relation DB_Result).
''' </summary>
Partial Public Class RCDScheduleReport

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
