Imports DevExpress.XtraReports.UI

''' <summary>
''' The plain layout of the reports whose designer files are not among the sources: the project line and
''' the report's title at the top of each page, a caption row, then one line per row of the report's table
''' of its data set (a caption and a value expression for each column) and the licence line at the foot.
''' </summary>
Friend Module PlainReportLayout

    Friend Sub ApplyPlainLayout(report As XtraReport, title As String, dataMember As String, ParamArray columns As String()())
        report.DataMember = dataMember
        Dim header As New PageHeaderBand With {.HeightF = 80}
        header.Controls.AddRange({Field("[Labels.Project_label]", 0, 0, 650, 30, False), Field(title, 0, 32, 650, 20, True)})
        Dim detail As New DetailBand With {.HeightF = 20}
        Dim width As Single = 650.0F / columns.Length
        For i = 0 To columns.Length - 1
            header.Controls.Add(Field(columns(i)(0), i * width, 56, width, 20, True))
            detail.Controls.Add(Field(columns(i)(1), i * width, 0, width, 18, False))
        Next
        Dim footer As New PageFooterBand With {.HeightF = 20}
        footer.Controls.Add(Field("[Labels.License_label]", 0, 0, 650, 18, False))
        report.Bands.AddRange(New Band() {header, detail, footer})
    End Sub

    Private Function Field(expression As String, x As Single, y As Single, w As Single, h As Single, bold As Boolean) As XRLabel
        Dim label As New XRLabel With {.LocationFloat = New DevExpress.Utils.PointFloat(x, y), .SizeF = New SizeF(w, h), .Multiline = True, .CanGrow = True,
            .Font = New DevExpress.Drawing.DXFont("Arial", 8, If(bold, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXFontStyle.Regular))}
        label.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", expression))
        Return label
    End Function

End Module
