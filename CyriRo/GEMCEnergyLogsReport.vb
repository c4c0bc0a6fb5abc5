''' <summary>
''' The energy-log report: per master and meter, a chart of the Min, Avg and Max energy values
''' (dtEnergyLog) and a table of the totals per period (dtEnergyLogTotals).
''' </summary>
Public Class GEMCEnergyLogsReport

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
