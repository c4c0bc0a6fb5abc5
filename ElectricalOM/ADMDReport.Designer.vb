Imports DevExpress.XtraReports.UI

''' <summary>
''' The designer part of the maximum demand report, not among the sources, in its plainest form: the project
''' line and the report's title at the top of each page, the column headings the class's handlers rename
''' (XrTableCell68, 69, 73) in GroupHeader2, then one line per board of the supply (ActiveSupplyDataSet.DBLoads)
''' with its currents and loads, each cell's lines connected, diversified and design.
''' </summary>
Partial Public Class ADMDReport

    Friend WithEvents XrTableCell73 As DevExpress.XtraReports.UI.XRTableCell

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DataMember = "DBLoads"
        Dim header As New PageHeaderBand With {.HeightF = 55}
        header.Controls.AddRange({Label("[Labels.Project_label]", 0, 30, False), Label("[TopFrame.ReportTitle]", 32, 20, True)})
        XrTableCell68 = New XRTableCell With {.Text = "Diversified load (A)"}
        XrTableCell69 = New XRTableCell With {.Text = "Load (kVA)"}
        XrTableCell73 = New XRTableCell With {.Text = "Diversified + Spare load (kVA)"}
        GroupHeader2 = New GroupHeaderBand With {.HeightF = 30, .RepeatEveryPage = True}
        GroupHeader2.Controls.Add(Table(30, New XRTableCell With {.Text = "Board"}, New XRTableCell With {.Text = "Connected load (A)"}, XrTableCell68, XrTableCell69, XrTableCell73))
        Dim detail As New DetailBand With {.HeightF = 45}
        detail.Controls.Add(Table(45, Cell("[DB]"), Cell("[connected_amps]"), Cell("[diversified_amps]"), Cell("[Load_Total]"), Cell("[diversified_spare_kva]")))
        Dim footer As New PageFooterBand With {.HeightF = 20}
        footer.Controls.Add(Label("[Labels.License_label]", 0, 18, False))
        Bands.AddRange(New Band() {header, GroupHeader2, detail, footer})
    End Sub

    Private Shared Function Label(expression As String, y As Single, h As Single, bold As Boolean) As XRLabel
        Dim l As New XRLabel With {.LocationFloat = New DevExpress.Utils.PointFloat(0, y), .SizeF = New SizeF(650, h), .Multiline = True,
            .Font = New DevExpress.Drawing.DXFont("Arial", 8, If(bold, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXFontStyle.Regular))}
        l.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        Return l
    End Function

    Private Shared Function Cell(expression As String) As XRTableCell
        Dim c As New XRTableCell With {.Multiline = True, .Weight = 1, .Font = New DevExpress.Drawing.DXFont("Arial", 8)}
        c.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        Return c
    End Function

    Private Shared Function Table(h As Single, ParamArray cells As XRTableCell()) As XRTable
        Dim row As New XRTableRow With {.Weight = 1}
        row.Cells.AddRange(cells)
        Dim t As New XRTable With {.LocationFloat = New DevExpress.Utils.PointFloat(0, 0), .SizeF = New SizeF(650, h), .Borders = DevExpress.XtraPrinting.BorderSide.All}
        t.Rows.Add(row)
        Return t
    End Function

End Class
