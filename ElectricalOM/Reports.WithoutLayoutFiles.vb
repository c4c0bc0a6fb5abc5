''' <summary>
''' Report classes whose layout files are not among the sources. Each is declared here so the
''' report builders that create it and hand it its data set compile and run. A schedule variant
''' takes the layout of the report for the same data set; the others that print have the plain layout of
''' PlainReportLayout.
''' </summary>

Public Class ATSScheduleReport
    Inherits BoardScheduleReport
End Class

Public Class BoardScheduleIscScenarios
    Inherits BoardScheduleReport
End Class

Public Class BoardScheduleReportEnergyLosses
    Inherits BoardScheduleReport
End Class

Public Class BoardScheduleReportPortrade
    Inherits BoardScheduleReport
End Class

Public Class BoardScheduleReportSimple
    Inherits BoardScheduleReport
End Class

Public Class BoardScheduleReportSimple2
    Inherits BoardScheduleReport
End Class

Public Class BoardScheduleReportkWhYear
    Inherits BoardScheduleReport
End Class

Public Class CablesScheduleReport2
    Inherits CablesScheduleReport
End Class

Public Class CablesScheduleReportVD
    Inherits CablesScheduleReport
End Class

Public Class VoltageDropFire
    Inherits CablesScheduleReport
End Class

Public Class DiscriminationSimple
    Inherits DiscriminationReportvb
End Class

Public Class BillofQuantitiesReport
    Inherits BillofQuantitiesByTypeReport
End Class

Public Class AnalyticalCalculationReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Each array after the title expression and the "ELEMENT" name is one column, with its
        ' caption first and its value second, both as expressions. A single-quoted caption such as
        ' 'Circuit' prints as fixed text, while a bracketed one is read from the data. The
        ' voltage-drop column here takes only the L1 value.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "ELEMENT", {"'Circuit'", "[description]"}, {"'Supply from'", "[source]"}, {"'Conductors'", "[conductors]"}, {"'Ib (A)'", "[Ib]"}, {"'In (A)'", "[In]"}, {"'Zs (Ω)'", "[EarthFault_Zs]"}, {"'VD total'", "[VD_FromSource_L1]"})
    End Sub
End Class

Public Class ArcFlashPPECategories
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>Page number in the page footer; hidden when the table is exported on its own.</summary>
    Friend WithEvents XrPageInfo1 As New DevExpress.XtraReports.UI.XRPageInfo With {.Name = "XrPageInfo1", .PageInfo = DevExpress.XtraPrinting.PageInfo.Number, .LocationFloat = New DevExpress.Utils.PointFloat(600, 0), .SizeF = New SizeF(50, 18), .TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight}

    Public Sub New()
        Dim footer As New DevExpress.XtraReports.UI.PageFooterBand With {.HeightF = 25}
        ' The footer is the only band this constructor adds. XrPageInfo1 is a field rather than a
        ' local so that other code in the assembly can reach it; its right edge falls at 600 + 50
        ' = 650.
        footer.Controls.Add(XrPageInfo1)
        Bands.Add(footer)
    End Sub
End Class

Public Class ArcFlashReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class BTSReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class BoardsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' All seven captions are quoted literals, so they print the same whatever the Labels
        ' fields hold.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Board", {"'Description'", "[description]"}, {"'Supply from'", "[supply_from]"}, {"'Phase'", "[phase]"}, {"'Voltage'", "[volts]"}, {"'Protection'", "[protection]"}, {"'Incomer'", "[incomer]"}, {"'Cable'", "[cable]"})
    End Sub
End Class

Public Class BriefCalculationReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' The comparison columns, such as ibVsIn and vdVSvdmax, are read as ready-made values;
        ' this layout only places them beside way, description and status.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "ELEMENT", {"'Way'", "[way]"}, {"'Description'", "[description]"}, {"'Ib ≤ In'", "[ibVsIn]"}, {"'Zs ≤ max Zs'", "[zs_totalVsMaxZs]"}, {"'VD ≤ max VD'", "[vdVSvdmax]"}, {"'Status'", "[status]"})
    End Sub
End Class

Public Class CascadingReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Three captions come from Labels fields and two are literals, so only the fault-level
        ' captions stay fixed when the labels change. "Cacading" is passed as it stands.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Cacading", {"[Labels.Distibution]", "[DB]"}, {"[Labels.Device]", "[PD]"}, {"'Fault in (kA)'", "[FaultIn]"}, {"'Fault out (kA)'", "[FaultOut]"}, {"[Labels.UseLimiting]", "[UseLimiting]"})
    End Sub
End Class

Public Class CircuitNotesReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>The reports tab sets NoWarnings on the page it adds when no board has any.</summary>
    Public Sub New()
        ' Visible = False keeps the parameter out of the preview's parameter panel, so the user is
        ' never asked for it. It stays False unless code sets it.
        Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter With {.Name = "NoWarnings", .Type = GetType(Boolean), .Value = False, .Visible = False})
        ' Unlike most plain layouts here, the title comes from Labels.Report_label, and every
        ' caption is a Labels field rather than a literal.
        ApplyPlainLayout(Me, "[Labels.Report_label]", "ELEMENT", {"[Labels.description_label]", "[Description]"}, {"[Labels.status_label]", "[status]"}, {"[Labels.warning]", "[warning]"}, {"[Labels.note]", "[note]"})
    End Sub
End Class

''' <summary>
''' The contents page of the reports tab: per chapter (Section) its heading, then its entries' titles
''' with the page each starts on (ContentReportDataSet.Contents).
''' </summary>
Public Class ContentReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Binding the Contents member makes the detail band repeat once per Contents row.
        DataMember = "Contents"
        Dim header As New DevExpress.XtraReports.UI.PageHeaderBand With {.HeightF = 60}
        ' The project line sits at y 0 with height 30, and the bold report line sits at y 32 with
        ' height 20. Together they end at 52, inside the 60-unit header.
        header.Controls.AddRange({Field("[Labels.Project_label]", 0, 0, 650, 30, False), Field("[Labels.Report_label]", 0, 32, 650, 20, True)})
        Dim chapter As New DevExpress.XtraReports.UI.GroupHeaderBand With {.HeightF = 24}
        ' Grouping on Section prints the chapter heading again each time the Section value
        ' changes, so the entries of one chapter appear under one heading.
        chapter.GroupFields.Add(New DevExpress.XtraReports.UI.GroupField("Section"))
        chapter.Controls.Add(Field("[Heading]", 0, 2, 650, 20, True))
        Dim detail As New DevExpress.XtraReports.UI.DetailBand With {.HeightF = 20}
        Dim title = Field("[Title]", 10, 0, 580, 18, False)
        ' Single-line, non-wrapping text keeps a long title to one 18-unit row instead of growing
        ' the band. The title spans x 10 to 590, which leaves the page column at 600 to 650 clear.
        title.Multiline = False
        title.WordWrap = False
        detail.Controls.AddRange({title, Field("[Page]", 600, 0, 50, 18, False)})
        Dim footer As New DevExpress.XtraReports.UI.PageFooterBand With {.HeightF = 20}
        footer.Controls.Add(Field("[Labels.License_label]", 0, 0, 650, 18, False))
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {header, chapter, detail, footer})
    End Sub

    ''' <summary>
    ''' Builds a 9-point Arial label at the given position and size, in report units, with bold
    ''' choosing the font style. Multiline is on here, so a caller that wants one line must turn it
    ''' off, as the title does.
    ''' </summary>
    Private Shared Function Field(expression As String, x As Single, y As Single, w As Single, h As Single, bold As Boolean) As DevExpress.XtraReports.UI.XRLabel
        Dim label As New DevExpress.XtraReports.UI.XRLabel With {.LocationFloat = New DevExpress.Utils.PointFloat(x, y), .SizeF = New SizeF(w, h), .Multiline = True,
            .Font = New DevExpress.Drawing.DXFont("Arial", 9, If(bold, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXFontStyle.Regular))}
        ' The BeforePrint binding evaluates the expression each time the label is about to print,
        ' so a label in the detail band shows the current row's value.
        label.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", expression))
        Return label
    End Function
End Class

Public Class DevicesSettingsReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class EAC_707
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class EAC_709
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class EAC_Submit
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class EAC_Submit_PV
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class EqTagReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Four columns per Board row, with the tag first, followed by the same description and
        ' supply_from fields that BoardsReport uses.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Board", {"'Tag'", "[EqTag]"}, {"'Description'", "[description]"}, {"'Supply from'", "[supply_from]"}, {"'Location'", "[location]"})
    End Sub
End Class

Public Class EquipmentTypeTotalLoadsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Reads BoardTotals rows. The spare percentage is shown as the stored SparePer value next
        ' to allowed and used kVA, so the layout does no arithmetic.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "BoardTotals", {"'Board'", "[Board]"}, {"'Allowed (kVA)'", "[TotalAllowed_KVA]"}, {"'Used (kVA)'", "[TotalUsedKVA]"}, {"'Spare (%)'", "[SparePer]"})
    End Sub
End Class

Public Class GEMCReadersReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class HarmonicsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' The three phase columns and the neutral column each show a stored percentage field,
        ' H1_per to H3_per and HN_per.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Board", {"'Description'", "[description]"}, {"'Supply from'", "[supply_from]"}, {"'Phase'", "[phase]"}, {"'L1 (%)'", "[H1_per]"}, {"'L2 (%)'", "[H2_per]"}, {"'L3 (%)'", "[H3_per]"}, {"'N (%)'", "[HN_per]"})
    End Sub
End Class

Public Class ITSystemTouchVoltageReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Touch voltage and its limit sit in adjacent columns and are both read as stored values.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Board", {"'Description'", "[description]"}, {"'Supply from'", "[supply_from]"}, {"'Cable'", "[cable]"}, {"'Touch voltage'", "[ITTouchVolts]"}, {"'Limit'", "[ITTouchVoltsLimit]"})
    End Sub
End Class

Public Class ITSystemTouchVoltageReport1stFault
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' This first-fault variant shows FirstFault, the calculated touch voltage and RAmax in
        ' place of a limit column.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Board", {"'Description'", "[description]"}, {"'Supply from'", "[supply_from]"}, {"'First fault'", "[FirstFault]"}, {"'Touch voltage'", "[TouchVoltsCalculated]"}, {"'RA max'", "[RAmax]"})
    End Sub
End Class

Public Class LightingColumnsReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class LoadDensitiesReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class LoadTypesReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Load and diversified load are separate columns, TotalLoad and TotalLoadDF, read from
        ' LoadType rows.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "LoadType", {"'Load type'", "[LoadType]"}, {"'Phase'", "[Phase]"}, {"'Number'", "[Number]"}, {"'Load (kVA)'", "[TotalLoad]"}, {"'Diversified (kVA)'", "[TotalLoadDF]"})
    End Sub
End Class

Public Class MobileEOMTestResultsReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class MotorStartingAnalysisReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class PowerFactorCorrectionReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class ProtectiveDevicesCommissioningReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Reads Commissioning rows, each showing a device with its rating, Icu and settings text.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Commissioning", {"'Circuit'", "[CircuitDescription]"}, {"'Supplied from'", "[SuppliedFrom]"}, {"'Device'", "[DeviceDescription]"}, {"'Rating'", "[DeviceRating]"}, {"'Icu'", "[Icu]"}, {"'Settings'", "[Settings]"})
    End Sub
End Class

Public Class SupplyAndDBsList
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Every caption is a Labels field, and phase is the first column here, unlike the other
        ' board lists.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "Board", {"[Labels.phase]", "[phase]"}, {"[Labels.description]", "[description]"}, {"[Labels.supply_from]", "[supply_from]"}, {"[Labels.cable]", "[cable]"}, {"[Labels.volts]", "[volts]"})
    End Sub
End Class

Public Class TopFrameReport
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class

Public Class VoltageDropReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>The reports tab sets CtVisible from the project's use of current transformers.</summary>
    Public Sub New()
        ' Registered hidden with a default of False, the same way as NoWarnings, so the preview
        ' never prompts for it.
        Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter With {.Name = "CtVisible", .Type = GetType(Boolean), .Value = False, .Visible = False})
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "ELEMENT", {"[Labels.way_label]", "[way]"}, {"[Labels.description_label]", "[Description]"}, {"[Labels.cable_label]", "[Cable]"}, {"'Ib (A)'", "[Ib]"}, {"[Labels.vd_circuit_label]", "[vd_circuit]"}, {"[Labels.vd_total_label]", "[vd_total]"})
    End Sub
End Class

Public Class WarningReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>The reports tab sets NoWarnings on the page it adds when no board has any.</summary>
    Public Sub New()
        Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter With {.Name = "NoWarnings", .Type = GetType(Boolean), .Value = False, .Visible = False})
        ' The parameter and columns match CircuitNotesReport, so both read the same four ELEMENT
        ' fields under Labels captions.
        ApplyPlainLayout(Me, "[Labels.Report_label]", "ELEMENT", {"[Labels.description_label]", "[Description]"}, {"[Labels.status_label]", "[status]"}, {"[Labels.warning]", "[warning]"}, {"[Labels.note]", "[note]"})
    End Sub
End Class

Public Class ZsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Seven columns per ELEMENT row: R1R2 and t come between the protective device and the
        ' status.
        ApplyPlainLayout(Me, "[TopFrame.ReportTitle]", "ELEMENT", {"'Way'", "[way]"}, {"'Description'", "[Description]"}, {"'Cable'", "[Cable]"}, {"'Protective device'", "[ProtectiveDevices]"}, {"'R1+R2 (Ω)'", "[R1R2]"}, {"'t (s)'", "[t]"}, {"'Status'", "[status]"})
    End Sub
End Class

''' <summary>
''' The arc flash door label: one Arc row of ArcFlashLabelDataSet per page. PageHeader carries the project
''' line (hidden when the label is a subreport of the analysis report); SubBand1, hidden until the capacitor
''' (PFC) data is added, holds XrSubreport1 for ArcFlashLabelReportPFC. These three are Public because the
''' callers reach them late-bound.
''' </summary>
Public Class ArcFlashLabelReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' The 30-high page header holds a 14-high project line, and it repeats on every page, so it
    ''' appears on each label.
    ''' </summary>
    Public WithEvents PageHeader As New DevExpress.XtraReports.UI.PageHeaderBand With {.HeightF = 30}
    ''' <summary>
    ''' AfterBandExceptLastEntry starts a new page after each Arc row but not after the last one.
    ''' Three rows therefore give three pages, with no blank page at the end.
    ''' </summary>
    Friend WithEvents Detail As New DevExpress.XtraReports.UI.DetailBand With {.PageBreak = DevExpress.XtraReports.UI.PageBreak.AfterBandExceptLastEntry}
    ''' <summary>
    ''' A report footer prints once after all rows, so its content appears only after the last
    ''' label, and only once the band is made visible.
    ''' </summary>
    Public WithEvents SubBand1 As New DevExpress.XtraReports.UI.ReportFooterBand With {.HeightF = 25, .Visible = False}
    ''' <summary>
    ''' Its 23-unit height fits inside the 25-unit footer band it is placed in.
    ''' </summary>
    Public WithEvents XrSubreport1 As New DevExpress.XtraReports.UI.XRSubreport With {.Name = "XrSubreport1", .SizeF = New SizeF(650, 23)}

    Public Sub New()
        ' Binding the Arc member makes the detail band, and with it one page, repeat for each Arc
        ' row.
        DataMember = "Arc"
        PageHeader.Controls.Add(Field("[project]", 0, 0, 650, 14, False))
        ' The heading reads DANGER when Danger is true and WARNING otherwise. Its height of 40 is
        ' over 30, so Field gives it the 20-point font.
        Dim title = Field("Iif([Danger], 'DANGER', 'WARNING')", 0, 0, 650, 40, True)
        ' BackColor is bound to the row's Color field, so the heading colour comes from the data
        ' independently of the Danger flag.
        title.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "BackColor", "[Color]"))
        Detail.Controls.Add(title)
        ' Caption, value, and the flag that shows the row ("" = always shown).
        Dim rows = {({"'Equipment ID:'", "[ID]", ""}), ({"'Voltage:'", "[V]", ""}), ({"'Working distance (mm):'", "[D]", ""}),
                    ({"'Incident energy (cal/cm²):'", "[cal]", "[ShowEnergy]"}), ({"'Arc flash boundary (mm):'", "[Cb]", ""}),
                    ({"'PPE category:'", "[RiskCategory]", ""}), ({"'Glove class:'", "[Gloves]", ""}),
                    ({"[Ltext]", "[L]", "[ShowLimited]"}), ({"[Rtext]", "[R]", "[ShowRestricted]"}), ({"'Date:'", "[Date]", ""})}
        ' Row i starts at y = 50 + i * 22, below the 40-high heading: row 0 starts at 50, and row
        ' 9 (Date) starts at 248 and ends at 268.
        For i As Integer = 0 To rows.Length - 1
            ' Captions span x 0 to 300 and values span x 310 to 650, with the values in bold.
            Dim caption = Field(rows(i)(0), 0, 50 + i * 22, 300, 20, False)
            Dim value = Field(rows(i)(1), 310, 50 + i * 22, 340, 20, True)
            ' An empty flag adds no Visible binding, so those rows always print.
            If rows(i)(2) <> "" Then
                ' Caption and value get the same Visible binding, so they hide and show together.
                ' For example, a false ShowEnergy hides both the incident-energy caption and its
                ' value.
                caption.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", rows(i)(2)))
                value.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", rows(i)(2)))
            End If
            Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {caption, value})
        Next
        ' Ten rows give 50 + 10 * 22 = 270, which covers the last row's bottom edge at 268.
        Detail.HeightF = 50 + rows.Length * 22
        ' Because XrSubreport1 sits inside SubBand1, hiding the band also hides the subreport.
        SubBand1.Controls.Add(XrSubreport1)
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {PageHeader, Detail, SubBand1})
    End Sub

    ''' <summary>
    ''' Works like ContentReport's helper but without Multiline and with a size rule. Heights over
    ''' 30 get 20 point and others get 10, so the 40-high heading is large and the 20-high rows are
    ''' not.
    ''' </summary>
    Private Shared Function Field(expression As String, x As Single, y As Single, w As Single, h As Single, bold As Boolean) As DevExpress.XtraReports.UI.XRLabel
        Dim label As New DevExpress.XtraReports.UI.XRLabel With {.LocationFloat = New DevExpress.Utils.PointFloat(x, y), .SizeF = New SizeF(w, h),
            .Font = New DevExpress.Drawing.DXFont("Arial", If(h > 30, 20, 10), If(bold, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXFontStyle.Regular))}
        label.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", expression))
        Return label
    End Function
End Class

''' <summary>The second label layout (ArcFlashLabelStyle = 1); it takes the layout of the default label.</summary>
Public Class ArcFlashLabelReport2
    Inherits ArcFlashLabelReport
End Class

''' <summary>
''' The additional circuit notes under the cable schedule: the CircuitNote rows of the schedule's
''' CablesScheduleDataSet, one line each.
''' </summary>
Public Class ExtraCircuitNotesReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' Each CircuitNote row prints as one detail line.
        DataMember = "CircuitNote"
        Dim detail As New DevExpress.XtraReports.UI.DetailBand With {.HeightF = 20}
        Dim x As Single = 0
        ' Each pair holds a bound expression and a width as text. The widths 110, 150, 250, 150
        ' and 440 add up to 1100.
        For Each col In {({"[From]", "110"}), ({"[To]", "150"}), ({"[CircuitNote]", "250"}), ({"[Category]", "150"}), ({"[Details]", "440"})}
            ' CSng turns the width text into a Single, and every label is 20 high to match the
            ' detail band.
            Dim label As New DevExpress.XtraReports.UI.XRLabel With {.LocationFloat = New DevExpress.Utils.PointFloat(x, 0), .SizeF = New SizeF(CSng(col(1)), 20)}
            label.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", col(0)))
            detail.Controls.Add(label)
            ' x advances by each width, so the columns start at 0, 110, 260, 510 and 660 and abut
            ' without gaps.
            x += CSng(col(1))
        Next
        ' Only a detail band is added, so the notes print without column headings.
        Bands.Add(detail)
    End Sub
End Class
