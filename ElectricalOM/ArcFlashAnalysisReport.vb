' Before each detail row prints, every handler fetches the current row into the shared field r. It
' then styles cells from that row: it tints one cell from RiskColor, and it hides label/value
' pairs whose RText or LText is empty.
Imports System.ComponentModel

Public Class ArcFlashAnalysisReport

    Private Sub Detail_BeforePrint(sender As Object, e As ComponentModel.CancelEventArgs) Handles Detail.BeforePrint
        Dim rowView As Object = GetCurrentRow()
        If rowView IsNot Nothing Then
            r = rowView.Row
            If r IsNot Nothing Then
                ' RiskColor holds a packed ARGB integer. For example, -65536 gives opaque red.
                XrTableCell2.BackColor = Drawing.Color.FromArgb(CInt(r("RiskColor")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every handler reassigns r before reading it, so no handler depends on another having run
    ''' first.
    ''' </summary>
    Dim r As DataRow
    Dim color As Drawing.Color
    Private Sub XrTableCell17_BeforePrint(sender As Object, e As ComponentModel.CancelEventArgs) Handles XrTableCell17.BeforePrint
        Dim rowView As Object = GetCurrentRow()
        If rowView IsNot Nothing Then
            r = rowView.Row
            If r IsNot Nothing Then
                ' The pair is shown or hidden together. A DBNull value also yields empty text, so
                ' it hides them.
                XrTableCell18.Visible = r("RText").ToString.Length > 0
                XrTableCell17.Visible = r("RText").ToString.Length > 0
            End If
        End If
    End Sub

    Private Sub XrTableCell19_BeforePrint(sender As Object, e As ComponentModel.CancelEventArgs) Handles XrTableCell19.BeforePrint
        Dim rowView As Object = GetCurrentRow()
        If rowView IsNot Nothing Then
            r = rowView.Row
            If r IsNot Nothing Then
                ' This follows the same rule as the RText pair, but is driven by LText.
                XrTableCell20.Visible = r("LText").ToString.Length > 0
                XrTableCell19.Visible = r("LText").ToString.Length > 0
            End If
        End If
    End Sub
End Class
