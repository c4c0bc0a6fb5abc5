' Suppresses two detail bands of the report at print time, each switched by its own report
' parameter.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Parameters
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class HeaderReport
    Private Sub DetailReport_BeforePrint(sender As Object, e As CancelEventArgs) Handles DetailReport.BeforePrint
        ' Setting Cancel skips this band, so it prints only when ShowWarnings is True;
        ' DetailReport1 follows the same rule with ShowRevisions.
        e.Cancel = CBool(Not Me.Parameters.Item("ShowWarnings").Value)
    End Sub

    Private Sub DetailReport1_BeforePrint(sender As Object, e As CancelEventArgs) Handles DetailReport1.BeforePrint
        e.Cancel = CBool(Not Me.Parameters.Item("ShowRevisions").Value)
    End Sub
End Class
