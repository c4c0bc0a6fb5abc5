' Lays out a DevExpress schedule report in which each master row owns a list of child element
' rows. The child rows are shaded and boxed in phase groups, and the code decides when the detail
' should continue on a new page. For each master row, the Detail band's BeforePrint loads its
' child rows and resets the colour, index and row counters. Then, for each printed child row,
' XrTableRow11 picks the background while XrTableCell72 sets borders, counts rows against the page
' limits and toggles Detail2 to force a break. A shared handler pair scales the text of many cells
' before printing and restores the font size afterwards.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports ElectricalOMCommon

Partial Public Class HLSWSchedule
    Inherits DevExpress.XtraReports.UI.XtraReport

    Friend WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell72 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell73 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTableCell123 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell127 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell126 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell128 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell129 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell130 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell131 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell132 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell133 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell134 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell57 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell69 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell71 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents DetailReport1 As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents Detail2 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak

    ''' <summary>
    ''' Taken from the master row's tpn column; when false, the phase shading and grouped borders
    ''' are skipped and only the row counting and page-break checks run.
    ''' </summary>
    Private Is3Ph As Boolean
    ''' <summary>
    ''' Background for the next printed child row; it alternates between nextColor1 and nextColor2
    ''' after each L3 row, so every L1 to L3 group shares one shade.
    ''' </summary>
    Dim nextColor As Color
    Dim nextColor1 As Color
    Dim nextColor2 As Color
    
    
    
    ''' <summary>
    ''' Current master row and its child rows from the DB_ELEMENT relation, both set in the Detail
    ''' band's BeforePrint.
    ''' </summary>
    Dim r As DataRow
    Dim rows As DataRow()
    
    
    ''' <summary>
    ''' Index into rows of the child row being shaded; reset to 0 per master row and advanced once
    ''' per XrTableRow11 print, so the printed child rows must come in the same order as rows.
    ''' </summary>
    Dim currentIndex As Integer
    
    
    
    ''' <summary>
    ''' Number of child rows for the current master row, used to tell when the end of the list is
    ''' near.
    ''' </summary>
    Dim total_rows As Integer
    
    
    
    ''' <summary>
    ''' Row capacity for the first page of a master row's detail; rows_limit_2nd_page applies to
    ''' every later page.
    ''' </summary>
    Dim rows_limit_1st_page As Integer
    
    
    Dim rows_limit_2nd_page As Integer
    
    
    ''' <summary>
    ''' Limit for the page being filled; it starts at the first-page limit and switches to the
    ''' second-page one after any break.
    ''' </summary>
    Dim rows_limit_active As Integer
    
    
    
    
    ''' <summary>
    ''' Rows counted on the current page, reset to 0 whenever a break is taken.
    ''' </summary>
    Dim running_rows As Integer
    
    
    
    ''' <summary>
    ''' Rows counted across all pages for the current master row; a break does not reset it, and it
    ''' is compared with total_rows.
    ''' </summary>
    Dim running_rows_global As Integer
    
    
    
    ''' <summary>
    ''' Applies nextColor, then flips it after an L3 row. For example, phases L1, L2, L3, L1, L2, L3
    ''' give LightGray to the first three rows and XrLabel6's back colour to the next three. The
    ''' rows.Length check keeps the indexing off an empty child list.
    ''' </summary>
    Private Sub XrTableRow11_PrintOnPage(ByVal sender As Object, ByVal e As PrintOnPageEventArgs) Handles XrTableRow11.BeforePrint
        If Is3Ph AndAlso rows.Length > 0 Then
            Dim way As String = rows(currentIndex)("Way")
            Dim phase As String = rows(currentIndex)("Phase")
            Dim tpn As Boolean = rows(currentIndex)("tpn")

            'Set the current row background
            XrTableRow11.BackColor = nextColor
            currentIndex += 1
            If phase = "L3" Then
                If nextColor = nextColor1 Then
                    nextColor = nextColor2
                Else
                    nextColor = nextColor1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs once per master row before its children print, so every counter and the colour cycle
    ''' restart for each master row; nextColor2 copies XrLabel6's back colour.
    ''' </summary>
    Private Sub Detail_PrintOnPage(ByVal sender As Object, ByVal e As PrintOnPageEventArgs) Handles Detail.BeforePrint
        currentIndex = 0
        Dim row = Me.GetCurrentRow
        If Not row Is Nothing Then
            r = row.Row
            If Not r Is Nothing Then
                Is3Ph = r("tpn")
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
    ''' One field serves all listed cells, so each cell's AfterPrint must run before another listed
    ''' cell's BeforePrint overwrites the saved size.
    ''' </summary>
    Dim FontSizeBefore As Single

    ''' <summary>
    ''' Reads both the current and the next data row: the next row's phase and tpn tell whether a
    ''' whole three-row group or a single row is about to print.
    ''' </summary>
    Private Sub XrTableCell72_PrintOnPage(ByVal sender As Object, ByVal e As PrintOnPageEventArgs) Handles XrTableCell72.BeforePrint
        running_rows += 1
        running_rows_global += 1

        Dim nextway = XrTableCell72.Report.GetNextColumnValue("Way")
        Dim nextphase = XrTableCell72.Report.GetNextColumnValue("Phase")
        Dim nexttpn As Boolean = XrTableCell72.Report.GetNextColumnValue("tpn")

        Dim tpn As Boolean = XrTableCell72.Report.GetCurrentColumnValue("tpn")


        'Hide always the original detail band
        Detail2.Visible = False

        If Is3Ph Then

            Dim way = XrTableCell72.Report.GetCurrentColumnValue("Way")
            Dim phase = XrTableCell72.Report.GetCurrentColumnValue("Phase")
            Dim tpnn As Boolean = XrTableCell72.Report.GetCurrentColumnValue("tpn")

            ' With an empty Way, an L1 row opens the group at the top and an L3 row closes it at
            ' the bottom, while an L2 row keeps the borders set last; with a Way, a tpn row gets
            ' only the left edge.
            If way = "" Then
                If phase = "L1" Then
                    XrTableCell72.Borders = BorderSide.Left + BorderSide.Top
                ElseIf phase = "L3" Then
                    XrTableCell72.Borders = BorderSide.Left + BorderSide.Bottom
                End If
            Else
                If tpnn Then
                    XrTableCell72.Borders = BorderSide.Left
                Else
                    XrTableCell72.Borders = BorderSide.Left + BorderSide.Top
                End If
            End If


            ' For tpn rows the cells other than 72 and 73 form one box over the group (L1 top and
            ' right, L2 right, L3 right and bottom); non-tpn rows get a full box each. BorderSide
            ' values are distinct flags, so adding them combines them.
            If phase = "L1" Then
                If tpn Then
                    Dim i As XRTableCell
                    For Each i In XrTableRow11.Cells
                        If i IsNot XrTableCell72 AndAlso i IsNot XrTableCell73 Then
                            i.Borders = BorderSide.Top + BorderSide.Right
                        End If
                    Next
                Else
                    Dim i As XRTableCell
                    For Each i In XrTableRow11.Cells
                        If i IsNot XrTableCell72 AndAlso i IsNot XrTableCell73 Then
                            i.Borders = BorderSide.Top + BorderSide.Right + BorderSide.Left + BorderSide.Bottom
                        End If
                    Next
                End If


            ElseIf phase = "L2" Then
                If tpn Then
                    Dim i As XRTableCell
                    For Each i In XrTableRow11.Cells
                        If i IsNot XrTableCell72 AndAlso i IsNot XrTableCell73 Then
                            i.Borders = BorderSide.Right
                        End If
                    Next
                Else
                    Dim i As XRTableCell
                    For Each i In XrTableRow11.Cells
                        If i IsNot XrTableCell72 AndAlso i IsNot XrTableCell73 Then
                            i.Borders = BorderSide.Top + BorderSide.Right + BorderSide.Left + BorderSide.Bottom
                        End If
                    Next
                End If


            ElseIf phase = "L3" Then
                If tpn Then
                    Dim i As XRTableCell
                    For Each i In XrTableRow11.Cells
                        If i IsNot XrTableCell72 AndAlso i IsNot XrTableCell73 Then
                            i.Borders = BorderSide.Right + BorderSide.Bottom
                        End If
                    Next
                Else
                    Dim i As XRTableCell
                    For Each i In XrTableRow11.Cells
                        If i IsNot XrTableCell72 AndAlso i IsNot XrTableCell73 Then
                            i.Borders = BorderSide.Top + BorderSide.Right + BorderSide.Left + BorderSide.Bottom
                        End If
                    Next
                End If
            End If

            ' Keeps a three-row group together. With a limit of 20 and running_rows at 18, 18 + 3
            ' = 21 > 20, so the counter resets and Detail2 is shown before the group starts.
            If Not nextphase Is Nothing AndAlso nextphase = "L1" Then
                If nexttpn AndAlso running_rows + 3 > rows_limit_active Then
                    running_rows = 0
                    rows_limit_active = rows_limit_2nd_page
                    'Show next page
                    Detail2.Visible = True
                End If
            End If
        End If

        'Riapetto il blocco precedente in caso di detail su più pagine
        If running_rows >= rows_limit_active Then
            ' This branch switches to the later-page limit but does not make Detail2 visible.
            running_rows = 0
            rows_limit_active = rows_limit_2nd_page
        End If


        ' The space the next item needs is 3 rows for a new tpn group and 1 for a non-tpn row. A
        ' tpn L2 or L3 row gives 0 and never triggers a break here. A Nothing next phase means no
        ' following row, so nothing is checked.
        If running_rows > 0 AndAlso Not nextphase Is Nothing Then

            Dim add_row = 0
            If nexttpn AndAlso nextphase = "L1" Then
                add_row = 3
            ElseIf Not nexttpn Then
                add_row = 1
            End If


            ' Breaks only near the end of the list and on a full page. With total_rows 30,
            ' running_rows_global 28 and add_row 1, 28 + 1 + 1 = 30 >= 30; with running_rows 19
            ' and a limit of 20, 19 + 1 >= 20, so the break is taken.
            If add_row > 0 AndAlso running_rows_global + add_row + 1 >= total_rows AndAlso running_rows + add_row >= rows_limit_active Then
                running_rows = 0
                'Show next page
                rows_limit_active = rows_limit_2nd_page
                Detail2.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the cell's font size before ReportFunctions.AutoscaleControlText works on its text;
    ''' XrTableCell72 is also handled by the border and paging handler above.
    ''' </summary>
    Private Sub XrTableCell79_PrintOnPage(ByVal sender As Object, ByVal e As PrintOnPageEventArgs) Handles _
        XrTableCell72.BeforePrint,
        XrTableCell73.BeforePrint,
        XrTableCell74.BeforePrint,
        XrTableCell75.BeforePrint,
        XrTableCell76.BeforePrint,
        XrTableCell77.BeforePrint,
        XrTableCell78.BeforePrint,
        XrTableCell79.BeforePrint,
        XrTableCell80.BeforePrint,
        XrTableCell81.BeforePrint,
        XrTableCell82.BeforePrint,
        XrTableCell83.BeforePrint,
        XrTableCell84.BeforePrint,
        XrTableCell85.BeforePrint,
        XrTableCell86.BeforePrint,
        XrTableCell87.BeforePrint,
        XrTableCell88.BeforePrint,
        XrTableCell125.BeforePrint,
        XrTableCell131.BeforePrint,
        XrTableCell132.BeforePrint,
        XrTableCell133.BeforePrint,
        XrTableCell134.BeforePrint

        FontSizeBefore = CType(sender, XRControl).Font.Size
        ReportFunctions.AutoscaleControlText(sender)
    End Sub

    ''' <summary>
    ''' Builds a new font from the cell's current font name and the saved size, so the next
    ''' BeforePrint starts from the size the cell had before scaling.
    ''' </summary>
    Private Sub XrTableCell79_AfterPrint(ByVal sender As Object, ByVal e As EventArgs) Handles _
        XrTableCell72.AfterPrint,
        XrTableCell73.AfterPrint,
        XrTableCell74.AfterPrint,
        XrTableCell75.AfterPrint,
        XrTableCell76.AfterPrint,
        XrTableCell77.AfterPrint,
        XrTableCell78.AfterPrint,
        XrTableCell79.AfterPrint,
        XrTableCell80.AfterPrint,
        XrTableCell81.AfterPrint,
        XrTableCell82.AfterPrint,
        XrTableCell83.AfterPrint,
        XrTableCell84.AfterPrint,
        XrTableCell85.AfterPrint,
        XrTableCell86.AfterPrint,
        XrTableCell87.AfterPrint,
        XrTableCell88.AfterPrint,
        XrTableCell125.AfterPrint,
        XrTableCell131.AfterPrint,
        XrTableCell132.AfterPrint,
        XrTableCell133.AfterPrint,
        XrTableCell134.AfterPrint

        CType(sender, XRControl).Font = New DevExpress.Drawing.DXFont(CType(sender, XRControl).Font.Name, FontSizeBefore)
    End Sub

End Class
