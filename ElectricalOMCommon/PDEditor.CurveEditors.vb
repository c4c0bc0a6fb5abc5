Partial Public Class PDEditor

    ' The curve editor traces a curve (from a picture of the catalogue) and gives its points;
    ' they are put in the grid of the curve, and Save stores them.
    Private Shared Sub TraceInto(owner As IWin32Window, timeCurrent As Boolean, max As DataGridView, min As DataGridView)
        Using f As New CurveEditor With {.IsTimeCurrent = timeCurrent}
            f.ShowDialog(owner)
            For Each pair In {(f.DataGridViewMaxCurve, max), (f.DataGridViewMinCurve, min)}
                If pair.Item2 Is Nothing OrElse pair.Item1.Rows.Count = 0 Then Continue For
                pair.Item2.Rows.Clear()
                For Each r As DataGridViewRow In pair.Item1.Rows
                    If Not r.IsNewRow Then pair.Item2.Rows.Add(r.Cells(0).Value, r.Cells(1).Value)
                Next
            Next
        End Using
    End Sub

    Private Sub ToolStripButtonCETA_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCETA.Click
        TraceInto(Me, True, DataGridViewTimeAmpearsMax, DataGridViewTimeAmpearsMin)
    End Sub

    Private Sub ToolStripButtonCLE_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCLE.Click
        TraceInto(Me, False, DataGridViewCurrentLimitingAmps, Nothing)
    End Sub

    Private Sub ToolStripButtonLTE_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLTE.Click
        TraceInto(Me, False, DataGridViewLetThrougAmps, Nothing)
    End Sub

End Class
