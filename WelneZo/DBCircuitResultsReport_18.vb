''' <summary>
''' The schedule of test results of a distribution board (DBCircuitResultsDataSet): the board's row
''' (table DB), then one row a circuit (table Result).
''' </summary>
Public Class DBCircuitResultsReport_18
    Inherits ListReport

    ''' <summary>
    ''' Passed to ListReport as the columns of table Result. Each row holds a field name, a caption,
    ''' a number and an empty fourth value. BS7909_G2_Report shares this array, so both schedules
    ''' print the same columns.
    ''' </summary>
    Friend Shared ReadOnly ResultColumns As String(,) = {
        {"No", "Cct", "30", ""}, {"Description", "Description", "130", ""}, {"TypeWiring", "Wiring", "40", ""},
        {"ReferenceMethod", "Ref", "30", ""}, {"PointsServed", "Pts", "30", ""}, {"Live", "Live", "30", ""}, {"cpc", "cpc", "30", ""},
        {"maxTime", "Max t", "30", ""}, {"opd_", "BS (EN)", "50", ""}, {"opd_type", "Type", "30", ""}, {"opd_rating", "In", "30", ""},
        {"opd_ka", "kA", "30", ""}, {"maxZs", "Max Zs", "40", ""}, {"ring_r1", "r1", "30", ""}, {"ring_rn", "rn", "30", ""}, {"ring_r2", "r2", "30", ""},
        {"R1R2", "R1+R2", "40", ""}, {"R2", "R2", "30", ""}, {"TestVolts", "V", "30", ""}, {"MOhms_LL", "L-L MΩ", "35", ""}, {"MOhms_LE", "L-E MΩ", "35", ""},
        {"Polarity", "Pol", "30", ""}, {"Zs", "Zs", "35", ""}, {"RCD_ma", "IΔn", "30", ""}, {"RCD_time_In", "ms", "30", ""},
        {"RCD_test_operation", "Test", "30", ""}, {"AFDD", "AFDD", "40", ""}, {"RemarksCircuit", "Remarks", "80", ""}}

    Public Sub New()
        ' "Color" and "HasCalc" are passed on to ListReport as they stand.
        MyBase.New("SCHEDULE OF TEST RESULTS", "Result", ResultColumns, "Color", "HasCalc")
        Landscape = True
        ' Must run after the base constructor has built the report header, because AddBoardRow
        ' edits that header.
        AddBoardRow(Me)
    End Sub

    ''' <summary>The board's row (table DB: designation, location, Zs, Ipf) between the title and its circuits' captions.</summary>
    Friend Shared Sub AddBoardRow(r As ListReport)
        ' First throws if ListReport made no report header band.
        Dim header = r.Bands.OfType(Of DevExpress.XtraReports.UI.ReportHeaderBand).First()
        For Each t In header.Controls.OfType(Of DevExpress.XtraReports.UI.XRTable)()
            ' Every existing header table moves down 25 and the band grows by 25, which makes room
            ' for the board table at top 33. For example, a table at top 40 moves to 65.
            t.TopF += 25
        Next
        header.HeightF += 25
        Dim row As New DevExpress.XtraReports.UI.XRTableRow
        ' Each entry is "caption|field". The caption goes into a 90-wide cell, and the field feeds
        ' a 110-wide cell bound to [DB.field]. Four pairs give 4 × 200 = 800, the board table's
        ' width.
        For Each f In {"DB designation|Description", "Location|Location", "Zs at DB (Ω)|zs", "Ipf at DB (kA)|Ip"}
            row.Cells.Add(New DevExpress.XtraReports.UI.XRTableCell With {.Text = f.Split("|"c)(0), .WidthF = 90})
            Dim cell As New DevExpress.XtraReports.UI.XRTableCell With {.WidthF = 110}
            ' At BeforePrint the cell's Text is set from the named field of table DB.
            cell.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB." & f.Split("|"c)(1) & "]"))
            row.Cells.Add(cell)
        Next
        ' A bordered one-row table, 22 high at top 33, holding the board's details.
        Dim board As New DevExpress.XtraReports.UI.XRTable With {.BoundsF = New RectangleF(0, 33, 800, 22), .Borders = DevExpress.XtraPrinting.BorderSide.All}
        board.Rows.Add(row)
        header.Controls.Add(board)
    End Sub
End Class

''' <summary>
''' The schedule of test results with the readings of a second RCD test (5 IΔn).
''' </summary>
Public Class DBCircuitResultsReport_18_2RCD
    Inherits ListReport

    ''' <summary>
    ''' Has the same title and board row as DBCircuitResultsReport_18 but its own columns: the RCD
    ''' standard and type, and the trip times at IΔn and 5 IΔn.
    ''' </summary>
    Public Sub New()
        MyBase.New("SCHEDULE OF TEST RESULTS", "Result", New String(,) {
            {"No", "Cct", "30", ""}, {"Description", "Description", "150", ""}, {"TypeWiring", "Wiring", "40", ""},
            {"ReferenceMethod", "Ref", "30", ""}, {"Live", "Live", "30", ""}, {"cpc", "cpc", "30", ""},
            {"opd_", "BS (EN)", "50", ""}, {"opd_type", "Type", "30", ""}, {"opd_rating", "In", "30", ""}, {"maxZs", "Max Zs", "40", ""},
            {"ring_r1", "r1", "30", ""}, {"ring_rn", "rn", "30", ""}, {"ring_r2", "r2", "30", ""}, {"R1R2", "R1+R2", "40", ""}, {"R2", "R2", "30", ""},
            {"MOhms_LL", "L-L MΩ", "35", ""}, {"MOhms_LE", "L-E MΩ", "35", ""}, {"Polarity", "Pol", "30", ""}, {"Zs", "Zs", "35", ""},
            {"RCD_BSEN", "RCD BS (EN)", "50", ""}, {"RCDtype", "RCD type", "35", ""}, {"RCD_ma", "IΔn", "30", ""},
            {"RCD_time_In", "ms @IΔn", "35", ""}, {"RCD_time_5In", "ms @5IΔn", "35", ""}, {"RCD_test_operation", "Test", "30", ""},
            {"RemarksCircuit", "Remarks", "80", ""}}, "Color", "HasCalc")
        Landscape = True
        DBCircuitResultsReport_18.AddBoardRow(Me)
    End Sub
End Class

''' <summary>
''' Schedule G2 (test results of a distribution board) of the BS 7909 certificate.
''' </summary>
Public Class BS7909_G2_Report
    Inherits ListReport

    Public Sub New()
        ' Has the same columns and board row as DBCircuitResultsReport_18; only the title differs.
        MyBase.New("SCHEDULE G2 - TEST RESULTS", "Result", DBCircuitResultsReport_18.ResultColumns, "Color", "HasCalc")
        Landscape = True
        DBCircuitResultsReport_18.AddBoardRow(Me)
    End Sub
End Class
