' Builds DevExpress report layouts in code. The base constructor reflects over a certificate type
' and makes one bordered table row per simple property, with the value cell bound by expression to
' the field of the same name. It also adds hidden integer parameters. Derived reports choose the
' title, the type and the parameter names, and place subreports either in the footer through
' AddSubreport or in their own detail report band.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Parameters

''' <summary>
''' A certificate printed as a list of its entries: for each text, number, date or yes/no property
''' of the certificate type, its name and the value of the certificate the report is bound to.
''' </summary>
Public Class CertificateFieldsReport
    Inherits XtraReport

    Protected ReadOnly Detail As DetailBand
    Protected ReadOnly Footer As ReportFooterBand

    ''' <summary>
    ''' Each name in parameterNames becomes a hidden Integer parameter starting at 0; every derived
    ''' report here passes at least Color.
    ''' </summary>
    Public Sub New(title As String, certificateType As Type, ParamArray parameterNames As String())
        Margins = New DevExpress.Drawing.DXMargins(50, 50, 50, 50)
        Dim header As New ReportHeaderBand With {.HeightF = 40}
        header.Controls.Add(New XRLabel With {.Text = title, .BoundsF = New RectangleF(0, 0, 700, 30)})
        Detail = New DetailBand
        Dim table As New XRTable With {.Borders = DevExpress.XtraPrinting.BorderSide.All}
        Dim y As Single = 0
        For Each p In certificateType.GetProperties()
            ' Nullable properties are judged by their underlying type, so an Integer? or Date?
            ' property still gets a row.
            Dim t = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
            ' Indexers get no row, and neither does any type other than String, a primitive, Date,
            ' Decimal or an enum.
            If p.GetIndexParameters().Length > 0 OrElse Not (t Is GetType(String) OrElse t.IsPrimitive OrElse t Is GetType(Date) OrElse t Is GetType(Decimal) OrElse t.IsEnum) Then Continue For
            Dim row As New XRTableRow
            ' The label is the property name with underscores turned to spaces, so Date_Of_Test
            ' prints as Date Of Test.
            row.Cells.Add(New XRTableCell With {.Text = p.Name.Replace("_", " "), .WidthF = 250})
            Dim value As New XRTableCell With {.WidthF = 450}
            ' The value is bound at BeforePrint to the data field named like the property, so the
            ' data source must expose the certificate's properties under the same names.
            value.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", "[" & p.Name & "]"))
            row.Cells.Add(value)
            table.Rows.Add(row)
            ' Each row counts as 20 units of height; with 12 simple properties, the table and the
            ' detail band are both 240 high.
            y += 20
        Next
        table.BoundsF = New RectangleF(0, 0, 700, y)
        Detail.Controls.Add(table)
        Detail.HeightF = y
        Footer = New ReportFooterBand With {.HeightF = 30}
        Bands.AddRange(New Band() {header, Detail, Footer})
        For Each n In parameterNames
            Parameters.Add(New Parameter With {.Name = n, .Visible = False, .Type = GetType(Integer), .Value = 0})
        Next
    End Sub

    Protected Function AddSubreport(name As String) As XRSubreport
        ' Subreports stack down the footer 30 units apart, counting every control already there. A
        ' label added first, as in BS7909_G1_G2_Report, puts the first subreport at y = 30 and
        ' makes the footer 60 high.
        Dim s As New XRSubreport With {.Name = name, .BoundsF = New RectangleF(0, Footer.Controls.Count * 30, 700, 25)}
        Footer.Controls.Add(s)
        Footer.HeightF = (Footer.Controls.Count) * 30
        Return s
    End Function
End Class

''' <summary>Fire alarm certificate 1: acceptance.</summary>
Public Class FireAlarm1_Report
    Inherits CertificateFieldsReport
    ''' <summary>
    ''' Only the Color parameter and no subreports, so the footer stays empty at its starting height
    ''' of 30.
    ''' </summary>
    Public Sub New()
        MyBase.New("FIRE DETECTION AND FIRE ALARM SYSTEM - ACCEPTANCE CERTIFICATE", GetType(ElectricalOMCommon.FireAlarm1_Acceptance), "Color")
    End Sub
End Class

''' <summary>Fire alarm certificate 2: commissioning.</summary>
Public Class FireAlarm2_Commissioning_Report
    Inherits CertificateFieldsReport
    Public Sub New()
        MyBase.New("FIRE DETECTION AND FIRE ALARM SYSTEM - COMMISSIONING CERTIFICATE", GetType(ElectricalOMCommon.FireAlarm2_Commissioning), "Color")
    End Sub
End Class

''' <summary>Fire alarm certificate 4: device list.</summary>
Public Class FireAlarm4_DeviceList_Report
    Inherits CertificateFieldsReport
    Public Sub New()
        MyBase.New("FIRE DETECTION AND FIRE ALARM SYSTEM - DEVICE LIST", GetType(ElectricalOMCommon.FireAlarm4_DeviceList), "Color")
    End Sub
End Class

''' <summary>Fire alarm certificate 7: modification.</summary>
Public Class FireAlarm7_Modification_Report
    Inherits CertificateFieldsReport
    Public Sub New()
        MyBase.New("FIRE DETECTION AND FIRE ALARM SYSTEM - MODIFICATION CERTIFICATE", GetType(ElectricalOMCommon.FireAlarm7_Modification), "Color")
    End Sub
End Class

''' <summary>Fire alarm certificate 5: inspection and servicing, with its schedule and observations.</summary>
Public Class FireAlarm5_Inspection_report
    Inherits CertificateFieldsReport
    Friend ReadOnly XrSubreport1 As XRSubreport
    Friend ReadOnly XrSubreport2 As XRSubreport
    Friend ReadOnly DetailReport1 As DetailReportBand
    Public Sub New()
        MyBase.New("FIRE DETECTION AND FIRE ALARM SYSTEM - INSPECTION AND SERVICING CERTIFICATE", GetType(ElectricalOMCommon.FireAlarm5_Inspection), "Color", "Status", "LimDetails")
        DetailReport1 = New DetailReportBand
        ' XrSubreport1 gets its own DetailReportBand, so it prints after the detail rows and
        ' before the report footer, where AddSubreport puts XrSubreport2.
        Dim d As New DetailBand With {.HeightF = 30}
        XrSubreport1 = New XRSubreport With {.Name = "XrSubreport1", .BoundsF = New RectangleF(0, 0, 700, 25)}
        d.Controls.Add(XrSubreport1)
        DetailReport1.Bands.Add(d)
        Bands.Add(DetailReport1)
        XrSubreport2 = AddSubreport("XrSubreport2")
    End Sub
End Class

''' <summary>BS 7909 certificate (G1) with the schedule of inspections.</summary>
Public Class BS7909_G1_G2_Report
    Inherits CertificateFieldsReport
    Friend ReadOnly XrSubreport1 As XRSubreport
    Friend ReadOnly XrLabel215 As XRLabel
    Public Sub New()
        MyBase.New("BS 7909 - TEMPORARY ELECTRICAL SYSTEMS - CERTIFICATE (G1)", GetType(ElectricalOMCommon.BS7909_G1), "Color")
        ' The label goes into the footer before AddSubreport runs, so the subreport is placed
        ' below it.
        XrLabel215 = New XRLabel With {.Text = "SCHEDULE OF INSPECTION", .BoundsF = New RectangleF(0, 0, 700, 25)}
        Footer.Controls.Add(XrLabel215)
        XrSubreport1 = AddSubreport("XrSubreport1")
    End Sub
End Class
