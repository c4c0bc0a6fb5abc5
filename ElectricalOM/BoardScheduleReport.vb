' Part of a DevExpress report that hides two table cells for rows flagged as switchboards. Before
' each detail-report row prints, the DetailReport BeforePrint handler reads that row's
' "Switchboard" column into the shared IsSwitchBoard field. The BeforePrint handlers for
' XrTableCell35 and XrTableCell36 then cancel printing of their cell whenever that field is True.
' The cells therefore depend on the DetailReport handler having already run for the row being
' printed, because they only read whatever value it stored last. The Friend and Private WithEvents
' fields hold the report's bands, tables, rows, cells, panel and style, so that BeforePrint and
' other events can be handled in this class.
Partial Public Class BoardScheduleReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' XrTableCell35 and XrTableCell36 in this group are the two cells whose printing is suppressed
    ''' row by row through IsSwitchBoard.
    ''' </summary>
    Friend WithEvents XrTableCell35 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell23 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell34 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell36 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell37 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell38 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents GroupHeader2 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrTable5 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow7 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell49 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell50 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell51 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell52 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell53 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell54 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow8 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell55 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell57 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell58 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell59 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell60 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow9 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell61 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell63 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell64 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell65 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell66 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell67 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell70 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell76 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell73 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell68 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell71 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell77 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell74 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell69 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell72 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell78 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell75 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPanel1 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrTableCell62 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell56 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' This style is private to the class, unlike the Friend controls above, so code outside the
    ''' class cannot reach it by name.
    ''' </summary>
    Private WithEvents XrControlStyle1 As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents XrTableRow10 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell81 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell82 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell83 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell84 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell85 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell86 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents XrTableCell79 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell80 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell89 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell90 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell91 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell92 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell87 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell88 As DevExpress.XtraReports.UI.XRTableCell

    ''' <summary>
    ''' Shared between the handlers below: written once per detail row and read by each cell's
    ''' BeforePrint. It starts as False, so cells print normally until a row with Switchboard True
    ''' has been read.
    ''' </summary>
    Dim IsSwitchBoard As Boolean

    ''' <summary>
    ''' Runs before each row of the detail report prints, so the flag is refreshed before the cells
    ''' of that row read it.
    ''' </summary>
    Private Sub DetailReport_BeforePrint(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles DetailReport.BeforePrint
        ' GetCurrentRow returns a row view, and .Row gets the underlying DataRow, so the column
        ' can be read by name.
        Dim currentRow As DataRow = MyBase.GetCurrentRow.Row
        ' Item returns an Object that is implicitly converted to Boolean here. A DBNull value in
        ' the column makes that conversion throw InvalidCastException, so each row needs a real
        ' True or False. For example, a row with Switchboard = True hides both cells for that row.
        IsSwitchBoard = currentRow.Item("Switchboard")
    End Sub

    ''' <summary>
    ''' Although named for XrTableCell22, this handler is attached to XrTableCell35 by its Handles
    ''' clause. Setting Cancel to True skips printing the cell for the current row. Setting it to
    ''' False lets the cell print its bound value normally.
    ''' </summary>
    Private Sub XrTableCell22_BeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrTableCell35.BeforePrint
        e.Cancel = IsSwitchBoard 'To avoid displaying next loop value
    End Sub

    ''' <summary>
    ''' Although named for XrTableCell30, this handler is attached to XrTableCell36. It applies the
    ''' same per-row rule as the handler above, so both cells are either shown or hidden together
    ''' for each row.
    ''' </summary>
    Private Sub XrTableCell30_BeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles XrTableCell36.BeforePrint
        e.Cancel = IsSwitchBoard 'To avoid displaying next loop value
    End Sub
End Class
