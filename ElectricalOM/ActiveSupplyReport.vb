' Hides two labels on a DevExpress report for any data row whose earthing notes are missing or
' empty.
Imports DevExpress.XtraReports.UI
Imports System.ComponentModel

Partial Public Class ActiveSupplyReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Friend WithEvents XrTable5 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow18 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableTailsCable As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell61 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow21 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell71 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell72 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell73 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell74 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell75 As DevExpress.XtraReports.UI.XRTableCell

    Public WithEvents XrPanelLoads As DevExpress.XtraReports.UI.XRPanel

    ''' <summary>
    ''' One handler serves both labels and runs before each prints, so visibility is decided again
    ''' for every data row.
    ''' </summary>
    Private Sub XrLabel48_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel48.BeforePrint, XrLabel49.BeforePrint
        Dim currentRowValue = Me.GetCurrentRow()
        ' A label shows only when notes_for_earthing has at least one character; a database null
        ' or "" gives Length 0 and hides it. Because sender is typed Object, Visible is resolved
        ' at run time.
        sender.Visible = (currentRowValue.Row("notes_for_earthing") IsNot Nothing AndAlso currentRowValue.Row("notes_for_earthing").ToString().Length > 0)

    End Sub
End Class
