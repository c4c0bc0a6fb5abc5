' Cable schedule report that, just before printing, switches one column heading's length unit from
' metres to feet under US core regulation.
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon.GlobalData

Public Class CablesScheduleReport
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Report_BeforePrint(sender As Object, e As EventArgs) Handles MyBase.BeforePrint
        If CoreRegulation = EnumCoreRegulation.USCore Then
            ' Only the literal "(m)" is replaced, so a heading without it prints unchanged.
            XrTableCell17.Text = XrTableCell17.Text.Replace("(m)", "(ft)")
        End If
    End Sub
End Class
