' Lays out a distribution board schedule report whose detail rows come from each board's
' DB_ELEMENT child rows. For every board row, the Detail handler resets the shared counters,
' colors and page limits that the row and cell handlers then use. On three-phase boards, L1, L2
' and L3 rows are shaded in alternating color bands and outlined as a group. Rows are counted
' against a per-page limit so that Detail2 is shown to force a break before a group that would not
' fit. Each cell's text is autoscaled before printing, and its font size is restored afterwards.
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraPrinting
Imports System.Drawing
Imports DevExpress.Drawing
Imports DevExpress.Pdf
Imports ElectricalOMCommon

Partial Public Class HLDBSchedule
    Inherits DevExpress.XtraReports.UI.XtraReport

    ' WARNING!!! ONLY FOR FIXED 2 PAGE REPORT
    Dim Is3Ph As Boolean
    ''' <summary>
    ''' Color for the next three-phase row; it switches between nextColor1 and nextColor2 after each
    ''' L3 row.
    ''' </summary>
    Dim nextColor As System.Drawing.Color
    Dim nextColor1 As System.Drawing.Color
    Dim nextColor2 As System.Drawing.Color
    Dim r As DataRow
    Dim rows() As DataRow
    ''' <summary>
    ''' Position in rows that XrTableRow11 colors next; it is reset to zero for every board.
    ''' </summary>
    Dim currentIndex As Integer
    Dim total_rows As Integer
    Dim rows_limit_1st_page As Integer
    Dim rows_limit_2nd_page As Integer
    ''' <summary>
    ''' Row limit for the page being filled; it starts at the first-page limit and moves to the
    ''' second-page limit after a break.
    ''' </summary>
    Dim rows_limit_active As Integer
    ''' <summary>
    ''' Rows counted on the current page, as opposed to running_rows_global, which counts every row
    ''' of the board.
    ''' </summary>
    Dim running_rows As Integer
    Dim running_rows_global As Integer
    ''' <summary>
    ''' Font size saved before autoscaling so AfterPrint can restore it.
    ''' </summary>
    Dim FontSizeBefore As Single

    Friend WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell72 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell73 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents GroupFooter2 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents DetailReport1 As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents Detail2 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak

    ''' <summary>
    ''' Gives every row of a three-phase group the same shade. For Phase values L1, L2, L3, L1, the
    ''' first three rows get LightGray, and after L3 the color flips so the fourth gets XrLabel6's
    ''' back color.
    ''' </summary>
    Private Sub XrTableRow11_PrintOnPage(sender As Object, e As DevExpress.XtraReports.UI.PrintOnPageEventArgs) Handles XrTableRow11.BeforePrint
        If Is3Ph AndAlso rows.Length > 0 Then
            Dim Way As String = CType(rows(currentIndex)("Way"), String)
            Dim Phase As String = CType(rows(currentIndex)("Phase"), String)
            Dim tpn As Boolean = CType(rows(currentIndex)("tpn"), Boolean)
            XrTableRow11.BackColor = nextColor
            currentIndex += 1
            If Phase = "L3" Then
                If nextColor = nextColor1 Then
                    nextColor = nextColor2
                Else
                    nextColor = nextColor1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs once per board before its element rows print, so each board restarts coloring, row
    ''' counting and the first-page limit.
    ''' </summary>
    Private Sub Detail_PrintOnPage(sender As Object, e As DevExpress.XtraReports.UI.PrintOnPageEventArgs) Handles Detail.BeforePrint
        currentIndex = 0
        Dim DataRowView = GetCurrentRow()
        If DataRowView IsNot Nothing Then
            r = DataRowView.Row
            If r IsNot Nothing Then
                Is3Ph = CType(r("tpn"), Boolean)
                rows = r.GetChildRows("DB_ELEMENT")
                total_rows = rows.Length
                nextColor = Color.LightGray
                nextColor1 = Color.LightGray
                nextColor2 = XrLabel6.BackColor
                rows_limit_active = rows_limit_1st_page
                running_rows = 0
                running_rows_global = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts each printed element row, draws the three-phase group borders, and decides whether
    ''' Detail2 must be shown. It peeks at the next row's Way and Phase so the break can be placed
    ''' before a group that would overflow.
    ''' </summary>
    Private Sub XrTableCell72_PrintOnPage(sender As Object, e As DevExpress.XtraReports.UI.PrintOnPageEventArgs) Handles XrTableCell72.BeforePrint
        running_rows += 1
        running_rows_global += 1
        Dim Way As Object = XrTableCell72.Report.GetNextColumnValue("Way")
        Dim Phase As Object = XrTableCell72.Report.GetNextColumnValue("Phase")
        Dim Is3Ph As Boolean = Me.Is3Ph
        Dim tpn As Boolean = XrTableCell72.Report.GetCurrentColumnValue("tpn")
        Dim currentWay As Object
        Dim currentPhase As Object
        Dim Is3Ph1 As Boolean
        If Me.Is3Ph Then
            currentWay = XrTableCell72.Report.GetCurrentColumnValue("Way")
            currentPhase = XrTableCell72.Report.GetCurrentColumnValue("Phase")
            Is3Ph1 = Me.Is3Ph
            ' A blank Way marks the first or last row of a group. L1 is drawn as the open top of a
            ' bracket, L3 as the closed bottom, and the other cells form a box on the right when
            ' tpn is set.
            If currentWay = "" Then
                If currentPhase = "L1" Then
                    XrTableCell72.Borders = BorderSide.Left Or BorderSide.Top
                    If tpn Then
                        For Each c As XRTableCell In XrTableRow11.Cells
                            If Not c Is XrTableCell72 AndAlso Not c Is XrTableCell73 Then
                                c.Borders = BorderSide.Top Or BorderSide.Right
                            End If

                        Next
                    Else
                        For Each c As XRTableCell In XrTableRow11.Cells
                            If Not c Is XrTableCell72 AndAlso Not c Is XrTableCell73 Then
                                c.Borders = BorderSide.All
                            End If

                        Next
                    End If
                ElseIf currentPhase = "L3" Then
                    XrTableCell72.Borders = BorderSide.Left Or BorderSide.Bottom
                    If tpn Then
                        For Each c As XRTableCell In XrTableRow11.Cells
                            If Not c Is XrTableCell72 AndAlso Not c Is XrTableCell73 Then
                                c.Borders = BorderSide.Right Or BorderSide.Bottom
                            End If

                        Next
                    Else
                        For Each c As XRTableCell In XrTableRow11.Cells
                            If Not c Is XrTableCell72 AndAlso Not c Is XrTableCell73 Then
                                c.Borders = BorderSide.All
                            End If

                        Next
                    End If
                End If
            ElseIf currentPhase = "L2" Then
                XrTableCell72.Borders = BorderSide.Left
                If tpn Then
                    For Each c As XRTableCell In XrTableRow11.Cells
                        If Not c Is XrTableCell72 AndAlso Not c Is XrTableCell73 Then
                            c.Borders = BorderSide.Right
                        End If

                    Next
                Else
                    For Each c As XRTableCell In XrTableRow11.Cells
                        If Not c Is XrTableCell72 AndAlso Not c Is XrTableCell73 Then
                            c.Borders = BorderSide.All
                        End If
                    Next
                End If
            Else
                XrTableCell72.Borders = BorderSide.Left
            End If
            ' Detail2 is hidden by default and only made visible when a break is needed before the
            ' next row.
            Detail2.Visible = False
            If Not Phase Is Nothing AndAlso Phase = "L1" Then
                ' A new group needs three rows. With a limit of 20 and 18 rows already used, 18 +
                ' 3 > 20, so the page counter restarts and the second-page limit applies.
                If Is3Ph AndAlso running_rows + 3 > rows_limit_active Then
                    running_rows = 0
                    rows_limit_active = rows_limit_2nd_page
                    Detail2.Visible = True
                End If
            End If
        End If


        ' A page that is exactly full restarts the counter without showing Detail2.
        If running_rows >= rows_limit_active Then
            running_rows = 0
            rows_limit_active = rows_limit_2nd_page
        End If
        If running_rows > 0 AndAlso Not Phase Is Nothing Then
            Dim rows_next As Integer = 0
            ' The next unit is three rows for a three-phase L1 start or one row for single-phase;
            ' any other next row skips the check.
            If Is3Ph AndAlso Phase = "L1" Then
                rows_next = 3
            ElseIf Not Is3Ph Then
                rows_next = 1
            End If
            ' Forces a break near the end of the board. With 30 rows in total, 26 printed, 18 on
            ' this page, a limit of 20 and a next group of 3: 26 + 3 + 1 ≥ 30 and 18 + 3 ≥ 20, so
            ' Detail2 is shown.
            If rows_next > 0 AndAlso running_rows_global + rows_next + 1 >= total_rows AndAlso running_rows + rows_next >= rows_limit_active Then
                running_rows = 0
                rows_limit_active = rows_limit_2nd_page
                Detail2.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves each cell's font size before shrinking its text to fit, so the shared FontSizeBefore
    ''' holds the size of the cell being printed.
    ''' </summary>
    Private Sub XrTableCell79_PrintOnPage(sender As Object, e As DevExpress.XtraReports.UI.PrintOnPageEventArgs) Handles XrTableCell72.BeforePrint, XrTableCell73.BeforePrint, XrTableCell74.BeforePrint, XrTableCell75.BeforePrint, XrTableCell76.BeforePrint, XrTableCell77.BeforePrint, XrTableCell78.BeforePrint, XrTableCell79.BeforePrint, XrTableCell80.BeforePrint, XrTableCell81.BeforePrint, XrTableCell82.BeforePrint, XrTableCell83.BeforePrint, XrTableCell84.BeforePrint, XrTableCell85.BeforePrint, XrTableCell86.BeforePrint, XrTableCell87.BeforePrint, XrTableCell88.BeforePrint
        FontSizeBefore = CType(sender, DevExpress.XtraReports.UI.XRControl).Font.Size
        ElectricalOMCommon.ReportFunctions.AutoscaleControlText(CType(sender, DevExpress.XtraReports.UI.XRControl))
    End Sub

    ''' <summary>
    ''' Restores the saved size with the same font name so the next row's autoscaling starts from
    ''' the designed size rather than an already reduced one.
    ''' </summary>
    Private Sub XrTableCell79_AfterPrint(sender As Object, e As System.EventArgs) Handles XrTableCell72.AfterPrint, XrTableCell73.AfterPrint, XrTableCell74.AfterPrint, XrTableCell75.AfterPrint, XrTableCell76.AfterPrint, XrTableCell77.AfterPrint, XrTableCell78.AfterPrint, XrTableCell79.AfterPrint, XrTableCell80.AfterPrint, XrTableCell81.AfterPrint, XrTableCell82.AfterPrint, XrTableCell83.AfterPrint, XrTableCell84.AfterPrint, XrTableCell85.AfterPrint, XrTableCell86.AfterPrint, XrTableCell87.AfterPrint, XrTableCell88.AfterPrint
        CType(sender, XRControl).Font = New DXFont(CType(sender, XRControl).Font.Name, FontSizeBefore)
    End Sub
End Class
