Partial Class Solar_PV_Verification_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.Color.Visible = False
        Me.DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail1, Me.ReportHeader, Me.ReportFooter1})
        Me.DetailReport.DataMember = "String_Array"
        Me.DetailReport.DataSource = Me.ObjectDataSource1
        Me.DetailReport.Dpi = 254.0!
        Me.DetailReport.Level = 0
        Me.DetailReport.Name = "DetailReport"

        Me.Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable1})
        Me.Detail1.Dpi = 254.0!
        Me.Detail1.HeightF = 101.2238!
        Me.Detail1.HierarchyPrintOptions.Indent = 50.8!
        Me.Detail1.Name = "Detail1"
        '
        'XrTable1
        '
        Me.XrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable1.Dpi = 254.0!
        Me.XrTable1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(4.475825!, 0!)
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 96.0!)
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.SizeF = New System.Drawing.SizeF(1904.0!, 98.62939!)
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseFont = False
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell1, Me.XrTableCell2, Me.XrTableCell3, Me.XrTableCell4, Me.XrTableCell5, Me.XrTableCell6, Me.XrTableCell58, Me.XrTableCell7, Me.XrTableCell8, Me.XrTableCell9, Me.XrTableCell10, Me.XrTableCell11, Me.XrTableCell12, Me.XrTableCell13, Me.XrTableCell14, Me.XrTableCell15, Me.XrTableCell16, Me.XrTableCell17, Me.XrTableCell18, Me.XrTableCell19, Me.XrTableCell20, Me.XrTableCell21, Me.XrTableCell22, Me.XrTableCell23, Me.XrTableCell24})
        Me.XrTableRow1.Dpi = 254.0!
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1.0R
        '
        'XrTableCell1
        '
        Me.XrTableCell1.Dpi = 254.0!
        Me.XrTableCell1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[No]")})
        Me.XrTableCell1.Multiline = True
        Me.XrTableCell1.Name = "XrTableCell1"
        Me.XrTableCell1.Weight = 1.0246716884106597R
        '
        'XrTableCell2
        '
        Me.XrTableCell2.Dpi = 254.0!
        Me.XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Module_Array]")})
        Me.XrTableCell2.Multiline = True
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.Weight = 0.99583460688888768R
        '
        'XrTableCell3
        '
        Me.XrTableCell3.Dpi = 254.0!
        Me.XrTableCell3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Quantity]")})
        Me.XrTableCell3.Multiline = True
        Me.XrTableCell3.Name = "XrTableCell3"
        Me.XrTableCell3.Weight = 1.0023493116239934R
        '
        'XrTableCell4
        '
        Me.XrTableCell4.Dpi = 254.0!
        Me.XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Voc_stc]")})
        Me.XrTableCell4.Multiline = True
        Me.XrTableCell4.Name = "XrTableCell4"
        Me.XrTableCell4.Weight = 0.98932038882672776R
        '
        'XrTableCell5
        '
        Me.XrTableCell5.Dpi = 254.0!
        Me.XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Isc_stc]")})
        Me.XrTableCell5.Multiline = True
        Me.XrTableCell5.Name = "XrTableCell5"
        Me.XrTableCell5.Weight = 1.0250590364116251R
        '
        'XrTableCell6
        '
        Me.XrTableCell6.Dpi = 254.0!
        Me.XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Type]")})
        Me.XrTableCell6.Multiline = True
        Me.XrTableCell6.Name = "XrTableCell6"
        Me.XrTableCell6.Weight = 0.94497579519598415R
        '
        'XrTableCell58
        '
        Me.XrTableCell58.Dpi = 254.0!
        Me.XrTableCell58.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[A_Rating]")})
        Me.XrTableCell58.Multiline = True
        Me.XrTableCell58.Name = "XrTableCell58"
        Me.XrTableCell58.Weight = 1.0174677937616181R
        '
        'XrTableCell7
        '
        Me.XrTableCell7.Dpi = 254.0!
        Me.XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[D_Rating]")})
        Me.XrTableCell7.Multiline = True
        Me.XrTableCell7.Name = "XrTableCell7"
        Me.XrTableCell7.Weight = 0.962248860594743R
        '
        'XrTableCell8
        '
        Me.XrTableCell8.Dpi = 254.0!
        Me.XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Capacity]")})
        Me.XrTableCell8.Multiline = True
        Me.XrTableCell8.Name = "XrTableCell8"
        Me.XrTableCell8.Weight = 1.0000013554761857R
        '
        'XrTableCell9
        '
        Me.XrTableCell9.Dpi = 254.0!
        Me.XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Type_W]")})
        Me.XrTableCell9.Multiline = True
        Me.XrTableCell9.Name = "XrTableCell9"
        Me.XrTableCell9.Weight = 1.0000005809183654R
        '
        'XrTableCell10
        '
        Me.XrTableCell10.Dpi = 254.0!
        Me.XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P_mm2]")})
        Me.XrTableCell10.Multiline = True
        Me.XrTableCell10.Name = "XrTableCell10"
        Me.XrTableCell10.Weight = 1.0210861588668745R
        '
        'XrTableCell11
        '
        Me.XrTableCell11.Dpi = 254.0!
        Me.XrTableCell11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[E_mm2]")})
        Me.XrTableCell11.Multiline = True
        Me.XrTableCell11.Name = "XrTableCell11"
        Me.XrTableCell11.Weight = 1.0792643905114963R
        '
        'XrTableCell12
        '
        Me.XrTableCell12.Dpi = 254.0!
        Me.XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Voc_V]")})
        Me.XrTableCell12.Multiline = True
        Me.XrTableCell12.Name = "XrTableCell12"
        Me.XrTableCell12.Weight = 0.89964886970326388R
        '
        'XrTableCell13
        '
        Me.XrTableCell13.Dpi = 254.0!
        Me.XrTableCell13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Isc_A]")})
        Me.XrTableCell13.Multiline = True
        Me.XrTableCell13.Name = "XrTableCell13"
        Me.XrTableCell13.Weight = 0.99999903180272437R
        '
        'XrTableCell14
        '
        Me.XrTableCell14.Dpi = 254.0!
        Me.XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Irradiance]")})
        Me.XrTableCell14.Multiline = True
        Me.XrTableCell14.Name = "XrTableCell14"
        Me.XrTableCell14.Weight = 0.9999990321733698R
        '
        'XrTableCell15
        '
        Me.XrTableCell15.Dpi = 254.0!
        Me.XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Polarity]")})
        Me.XrTableCell15.Multiline = True
        Me.XrTableCell15.Name = "XrTableCell15"
        Me.XrTableCell15.Weight = 1.0000016455647232R
        '
        'XrTableCell16
        '
        Me.XrTableCell16.Dpi = 254.0!
        Me.XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Test_Voltage]")})
        Me.XrTableCell16.Multiline = True
        Me.XrTableCell16.Name = "XrTableCell16"
        Me.XrTableCell16.Weight = 0.99609340124074621R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.Dpi = 254.0!
        Me.XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Pos_Earth]")})
        Me.XrTableCell17.Multiline = True
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.Weight = 0.99583048795978342R
        '
        'XrTableCell18
        '
        Me.XrTableCell18.Dpi = 254.0!
        Me.XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Ng_Earth]")})
        Me.XrTableCell18.Multiline = True
        Me.XrTableCell18.Name = "XrTableCell18"
        Me.XrTableCell18.Weight = 1.0375490151114861R
        '
        'XrTableCell19
        '
        Me.XrTableCell19.Dpi = 254.0!
        Me.XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Earth_Continuity]")})
        Me.XrTableCell19.Multiline = True
        Me.XrTableCell19.Name = "XrTableCell19"
        Me.XrTableCell19.Weight = 0.88001315075107443R
        '
        'XrTableCell20
        '
        Me.XrTableCell20.Dpi = 254.0!
        Me.XrTableCell20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Switch_Gear_Functioning]")})
        Me.XrTableCell20.Multiline = True
        Me.XrTableCell20.Name = "XrTableCell20"
        Me.XrTableCell20.Weight = 1.0000036203436633R
        '
        'XrTableCell21
        '
        Me.XrTableCell21.Dpi = 254.0!
        Me.XrTableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Make]")})
        Me.XrTableCell21.Multiline = True
        Me.XrTableCell21.Name = "XrTableCell21"
        Me.XrTableCell21.Weight = 1.0657661356508907R
        '
        'XrTableCell22
        '
        Me.XrTableCell22.Dpi = 254.0!
        Me.XrTableCell22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Serial]")})
        Me.XrTableCell22.Multiline = True
        Me.XrTableCell22.Name = "XrTableCell22"
        Me.XrTableCell22.Weight = 1.0247488362892785R
        '
        'XrTableCell23
        '
        Me.XrTableCell23.Dpi = 254.0!
        Me.XrTableCell23.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Functioning]")})
        Me.XrTableCell23.Multiline = True
        Me.XrTableCell23.Name = "XrTableCell23"
        Me.XrTableCell23.Weight = 0.99999593357144274R
        '
        'XrTableCell24
        '
        Me.XrTableCell24.Dpi = 254.0!
        Me.XrTableCell24.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Loss_Of_Mains]")})
        Me.XrTableCell24.Multiline = True
        Me.XrTableCell24.Name = "XrTableCell24"
        Me.XrTableCell24.Weight = 0.88574497590815358R
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel5})
        Me.ReportHeader.Dpi = 254.0!
        Me.ReportHeader.HeightF = 510.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel10, Me.XrPanel11})
        Me.ReportFooter1.Dpi = 254.0!
        Me.ReportFooter1.HeightF = 838.476!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'XrPanel10
        '
        Me.XrPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel10.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPanel10.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel84, Me.XrLabel89, Me.XrLabel90})
        Me.XrPanel10.Dpi = 254.0!
        Me.XrPanel10.LocationFloat = New DevExpress.Utils.PointFloat(0.0003662109!, 49.04901!)
        Me.XrPanel10.Name = "XrPanel10"
        Me.XrPanel10.SizeF = New System.Drawing.SizeF(1904.0!, 339.6485!)
        Me.XrPanel10.StylePriority.UseBackColor = False
        Me.XrPanel10.StylePriority.UseBorders = False
        '
        'XrLabel84
        '
        Me.XrLabel84.BackColor = System.Drawing.Color.White
        Me.XrLabel84.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel84.CanGrow = False
        Me.XrLabel84.Dpi = 254.0!
        Me.XrLabel84.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Comments_Array]")})
        Me.XrLabel84.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel84.LocationFloat = New DevExpress.Utils.PointFloat(14.02087!, 168.3954!)
        Me.XrLabel84.Multiline = True
        Me.XrLabel84.Name = "XrLabel84"
        Me.XrLabel84.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel84.SizeF = New System.Drawing.SizeF(1866.659!, 146.253!)
        Me.XrLabel84.StylePriority.UseBackColor = False
        Me.XrLabel84.StylePriority.UseBorders = False
        Me.XrLabel84.StylePriority.UseFont = False
        Me.XrLabel84.StylePriority.UseTextAlignment = False
        Me.XrLabel84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel89
        '
        Me.XrLabel89.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel89.CanGrow = False
        Me.XrLabel89.Dpi = 254.0!
        Me.XrLabel89.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(38.26503!, 94.26815!)
        Me.XrLabel89.Multiline = True
        Me.XrLabel89.Name = "XrLabel89"
        Me.XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel89.SizeF = New System.Drawing.SizeF(471.5341!, 50.31476!)
        Me.XrLabel89.StylePriority.UseBackColor = False
        Me.XrLabel89.StylePriority.UseBorders = False
        Me.XrLabel89.StylePriority.UseFont = False
        Me.XrLabel89.StylePriority.UseTextAlignment = False
        Me.XrLabel89.Text = "Comments on the array tests"
        Me.XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel90
        '
        Me.XrLabel90.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel90.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel90.Dpi = 254.0!
        Me.XrLabel90.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel90.ForeColor = System.Drawing.Color.White
        Me.XrLabel90.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel90.Name = "XrLabel90"
        Me.XrLabel90.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel90.SizeF = New System.Drawing.SizeF(1901.0!, 58.41968!)
        Me.XrLabel90.StylePriority.UseBackColor = False
        Me.XrLabel90.StylePriority.UseBorders = False
        Me.XrLabel90.StylePriority.UseFont = False
        Me.XrLabel90.StylePriority.UseForeColor = False
        Me.XrLabel90.StylePriority.UseTextAlignment = False
        Me.XrLabel90.Text = "COMMENTS"
        Me.XrLabel90.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel11
        '
        Me.XrPanel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel11.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPanel11.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox5, Me.XrLabel93, Me.XrLabel88, Me.XrLabel91, Me.XrLabel86, Me.XrLabel87, Me.XrLabel83, Me.XrLabel85, Me.XrLabel77, Me.XrLabel78, Me.XrLabel79, Me.XrLabel80, Me.XrLabel75, Me.XrLabel76, Me.XrLabel59, Me.XrLabel67, Me.XrLabel74})
        Me.XrPanel11.Dpi = 254.0!
        Me.XrPanel11.LocationFloat = New DevExpress.Utils.PointFloat(0.0003662109!, 420.4475!)
        Me.XrPanel11.Name = "XrPanel11"
        Me.XrPanel11.SizeF = New System.Drawing.SizeF(1904.0!, 392.5652!)
        Me.XrPanel11.StylePriority.UseBackColor = False
        Me.XrPanel11.StylePriority.UseBorders = False
        '
        'XrPictureBox5
        '
        Me.XrPictureBox5.BackColor = System.Drawing.Color.White
        Me.XrPictureBox5.Dpi = 254.0!
        Me.XrPictureBox5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Signature_ETS_Sign]")})
        Me.XrPictureBox5.LocationFloat = New DevExpress.Utils.PointFloat(699.5079!, 305.0409!)
        Me.XrPictureBox5.Name = "XrPictureBox5"
        Me.XrPictureBox5.SizeF = New System.Drawing.SizeF(530.6419!, 76.94104!)
        Me.XrPictureBox5.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox5.StylePriority.UseBackColor = False
        '
        'XrLabel93
        '
        Me.XrLabel93.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel93.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel93.CanGrow = False
        Me.XrLabel93.Dpi = 254.0!
        Me.XrLabel93.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel93.LocationFloat = New DevExpress.Utils.PointFloat(778.205!, 238.851!)
        Me.XrLabel93.Multiline = True
        Me.XrLabel93.Name = "XrLabel93"
        Me.XrLabel93.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel93.SizeF = New System.Drawing.SizeF(193.9641!, 50.31476!)
        Me.XrLabel93.StylePriority.UseBackColor = False
        Me.XrLabel93.StylePriority.UseBorders = False
        Me.XrLabel93.StylePriority.UseFont = False
        Me.XrLabel93.StylePriority.UseTextAlignment = False
        Me.XrLabel93.Text = "Signature"
        Me.XrLabel93.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel88
        '
        Me.XrLabel88.BackColor = System.Drawing.Color.White
        Me.XrLabel88.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel88.CanGrow = False
        Me.XrLabel88.Dpi = 254.0!
        Me.XrLabel88.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Date_ETS]")})
        Me.XrLabel88.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel88.LocationFloat = New DevExpress.Utils.PointFloat(1576.0!, 305.0408!)
        Me.XrLabel88.Multiline = True
        Me.XrLabel88.Name = "XrLabel88"
        Me.XrLabel88.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel88.SizeF = New System.Drawing.SizeF(304.6793!, 51.94104!)
        Me.XrLabel88.StylePriority.UseBackColor = False
        Me.XrLabel88.StylePriority.UseBorders = False
        Me.XrLabel88.StylePriority.UseFont = False
        Me.XrLabel88.StylePriority.UseTextAlignment = False
        Me.XrLabel88.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel91
        '
        Me.XrLabel91.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel91.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel91.CanGrow = False
        Me.XrLabel91.Dpi = 254.0!
        Me.XrLabel91.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel91.LocationFloat = New DevExpress.Utils.PointFloat(1590.719!, 238.851!)
        Me.XrLabel91.Multiline = True
        Me.XrLabel91.Name = "XrLabel91"
        Me.XrLabel91.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel91.SizeF = New System.Drawing.SizeF(220.3493!, 50.31476!)
        Me.XrLabel91.StylePriority.UseBackColor = False
        Me.XrLabel91.StylePriority.UseBorders = False
        Me.XrLabel91.StylePriority.UseFont = False
        Me.XrLabel91.StylePriority.UseTextAlignment = False
        Me.XrLabel91.Text = "Date"
        Me.XrLabel91.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel86
        '
        Me.XrLabel86.BackColor = System.Drawing.Color.White
        Me.XrLabel86.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel86.CanGrow = False
        Me.XrLabel86.Dpi = 254.0!
        Me.XrLabel86.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Tested_by]")})
        Me.XrLabel86.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel86.LocationFloat = New DevExpress.Utils.PointFloat(18.98075!, 305.0409!)
        Me.XrLabel86.Multiline = True
        Me.XrLabel86.Name = "XrLabel86"
        Me.XrLabel86.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel86.SizeF = New System.Drawing.SizeF(369.0828!, 51.9411!)
        Me.XrLabel86.StylePriority.UseBackColor = False
        Me.XrLabel86.StylePriority.UseBorders = False
        Me.XrLabel86.StylePriority.UseFont = False
        Me.XrLabel86.StylePriority.UseTextAlignment = False
        Me.XrLabel86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel87
        '
        Me.XrLabel87.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel87.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel87.CanGrow = False
        Me.XrLabel87.Dpi = 254.0!
        Me.XrLabel87.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel87.LocationFloat = New DevExpress.Utils.PointFloat(20.76052!, 238.851!)
        Me.XrLabel87.Multiline = True
        Me.XrLabel87.Name = "XrLabel87"
        Me.XrLabel87.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel87.SizeF = New System.Drawing.SizeF(319.2414!, 50.31476!)
        Me.XrLabel87.StylePriority.UseBackColor = False
        Me.XrLabel87.StylePriority.UseBorders = False
        Me.XrLabel87.StylePriority.UseFont = False
        Me.XrLabel87.StylePriority.UseTextAlignment = False
        Me.XrLabel87.Text = "Tested by (Capitals)"
        Me.XrLabel87.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel83
        '
        Me.XrLabel83.BackColor = System.Drawing.Color.White
        Me.XrLabel83.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel83.CanGrow = False
        Me.XrLabel83.Dpi = 254.0!
        Me.XrLabel83.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Insulation_Resistance]")})
        Me.XrLabel83.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel83.LocationFloat = New DevExpress.Utils.PointFloat(760.4864!, 144.5829!)
        Me.XrLabel83.Multiline = True
        Me.XrLabel83.Name = "XrLabel83"
        Me.XrLabel83.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel83.SizeF = New System.Drawing.SizeF(470.0876!, 51.94107!)
        Me.XrLabel83.StylePriority.UseBackColor = False
        Me.XrLabel83.StylePriority.UseBorders = False
        Me.XrLabel83.StylePriority.UseFont = False
        Me.XrLabel83.StylePriority.UseTextAlignment = False
        Me.XrLabel83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel85
        '
        Me.XrLabel85.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel85.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel85.CanGrow = False
        Me.XrLabel85.Dpi = 254.0!
        Me.XrLabel85.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel85.LocationFloat = New DevExpress.Utils.PointFloat(775.205!, 78.39313!)
        Me.XrLabel85.Multiline = True
        Me.XrLabel85.Name = "XrLabel85"
        Me.XrLabel85.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel85.SizeF = New System.Drawing.SizeF(327.995!, 50.31476!)
        Me.XrLabel85.StylePriority.UseBackColor = False
        Me.XrLabel85.StylePriority.UseBorders = False
        Me.XrLabel85.StylePriority.UseFont = False
        Me.XrLabel85.StylePriority.UseTextAlignment = False
        Me.XrLabel85.Text = "Insulation resistance"
        Me.XrLabel85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel77
        '
        Me.XrLabel77.BackColor = System.Drawing.Color.White
        Me.XrLabel77.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel77.CanGrow = False
        Me.XrLabel77.Dpi = 254.0!
        Me.XrLabel77.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Rcd_tester]")})
        Me.XrLabel77.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel77.LocationFloat = New DevExpress.Utils.PointFloat(1571.442!, 144.5829!)
        Me.XrLabel77.Multiline = True
        Me.XrLabel77.Name = "XrLabel77"
        Me.XrLabel77.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel77.SizeF = New System.Drawing.SizeF(309.2377!, 51.9411!)
        Me.XrLabel77.StylePriority.UseBackColor = False
        Me.XrLabel77.StylePriority.UseBorders = False
        Me.XrLabel77.StylePriority.UseFont = False
        Me.XrLabel77.StylePriority.UseTextAlignment = False
        Me.XrLabel77.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel78
        '
        Me.XrLabel78.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel78.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel78.CanGrow = False
        Me.XrLabel78.Dpi = 254.0!
        Me.XrLabel78.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel78.LocationFloat = New DevExpress.Utils.PointFloat(1586.161!, 78.39313!)
        Me.XrLabel78.Multiline = True
        Me.XrLabel78.Name = "XrLabel78"
        Me.XrLabel78.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel78.SizeF = New System.Drawing.SizeF(220.3493!, 50.31476!)
        Me.XrLabel78.StylePriority.UseBackColor = False
        Me.XrLabel78.StylePriority.UseBorders = False
        Me.XrLabel78.StylePriority.UseFont = False
        Me.XrLabel78.StylePriority.UseTextAlignment = False
        Me.XrLabel78.Text = "RCD tester"
        Me.XrLabel78.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel79
        '
        Me.XrLabel79.BackColor = System.Drawing.Color.White
        Me.XrLabel79.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel79.CanGrow = False
        Me.XrLabel79.Dpi = 254.0!
        Me.XrLabel79.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Irradiance]")})
        Me.XrLabel79.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel79.LocationFloat = New DevExpress.Utils.PointFloat(1252.14!, 144.5829!)
        Me.XrLabel79.Multiline = True
        Me.XrLabel79.Name = "XrLabel79"
        Me.XrLabel79.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel79.SizeF = New System.Drawing.SizeF(300.8419!, 51.94107!)
        Me.XrLabel79.StylePriority.UseBackColor = False
        Me.XrLabel79.StylePriority.UseBorders = False
        Me.XrLabel79.StylePriority.UseFont = False
        Me.XrLabel79.StylePriority.UseTextAlignment = False
        Me.XrLabel79.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel80
        '
        Me.XrLabel80.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel80.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel80.CanGrow = False
        Me.XrLabel80.Dpi = 254.0!
        Me.XrLabel80.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel80.LocationFloat = New DevExpress.Utils.PointFloat(1266.859!, 78.39313!)
        Me.XrLabel80.Multiline = True
        Me.XrLabel80.Name = "XrLabel80"
        Me.XrLabel80.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel80.SizeF = New System.Drawing.SizeF(220.3493!, 50.31476!)
        Me.XrLabel80.StylePriority.UseBackColor = False
        Me.XrLabel80.StylePriority.UseBorders = False
        Me.XrLabel80.StylePriority.UseFont = False
        Me.XrLabel80.StylePriority.UseTextAlignment = False
        Me.XrLabel80.Text = "Irradiance"
        Me.XrLabel80.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel75
        '
        Me.XrLabel75.BackColor = System.Drawing.Color.White
        Me.XrLabel75.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel75.CanGrow = False
        Me.XrLabel75.Dpi = 254.0!
        Me.XrLabel75.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Continuity]")})
        Me.XrLabel75.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel75.LocationFloat = New DevExpress.Utils.PointFloat(431.3938!, 144.5829!)
        Me.XrLabel75.Multiline = True
        Me.XrLabel75.Name = "XrLabel75"
        Me.XrLabel75.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel75.SizeF = New System.Drawing.SizeF(309.6731!, 51.94107!)
        Me.XrLabel75.StylePriority.UseBackColor = False
        Me.XrLabel75.StylePriority.UseBorders = False
        Me.XrLabel75.StylePriority.UseFont = False
        Me.XrLabel75.StylePriority.UseTextAlignment = False
        Me.XrLabel75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel76
        '
        Me.XrLabel76.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel76.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel76.CanGrow = False
        Me.XrLabel76.Dpi = 254.0!
        Me.XrLabel76.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel76.LocationFloat = New DevExpress.Utils.PointFloat(446.1125!, 78.39313!)
        Me.XrLabel76.Multiline = True
        Me.XrLabel76.Name = "XrLabel76"
        Me.XrLabel76.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel76.SizeF = New System.Drawing.SizeF(220.3493!, 50.31476!)
        Me.XrLabel76.StylePriority.UseBackColor = False
        Me.XrLabel76.StylePriority.UseBorders = False
        Me.XrLabel76.StylePriority.UseFont = False
        Me.XrLabel76.StylePriority.UseTextAlignment = False
        Me.XrLabel76.Text = "Continuity"
        Me.XrLabel76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel59
        '
        Me.XrLabel59.BackColor = System.Drawing.Color.White
        Me.XrLabel59.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel59.CanGrow = False
        Me.XrLabel59.Dpi = 254.0!
        Me.XrLabel59.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Multifunction]")})
        Me.XrLabel59.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel59.LocationFloat = New DevExpress.Utils.PointFloat(21.52065!, 144.5829!)
        Me.XrLabel59.Multiline = True
        Me.XrLabel59.Name = "XrLabel59"
        Me.XrLabel59.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel59.SizeF = New System.Drawing.SizeF(364.4264!, 51.94116!)
        Me.XrLabel59.StylePriority.UseBackColor = False
        Me.XrLabel59.StylePriority.UseBorders = False
        Me.XrLabel59.StylePriority.UseFont = False
        Me.XrLabel59.StylePriority.UseTextAlignment = False
        Me.XrLabel59.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel67
        '
        Me.XrLabel67.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel67.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel67.CanGrow = False
        Me.XrLabel67.Dpi = 254.0!
        Me.XrLabel67.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel67.LocationFloat = New DevExpress.Utils.PointFloat(25.0!, 78.39313!)
        Me.XrLabel67.Multiline = True
        Me.XrLabel67.Name = "XrLabel67"
        Me.XrLabel67.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel67.SizeF = New System.Drawing.SizeF(220.3493!, 50.31476!)
        Me.XrLabel67.StylePriority.UseBackColor = False
        Me.XrLabel67.StylePriority.UseBorders = False
        Me.XrLabel67.StylePriority.UseFont = False
        Me.XrLabel67.StylePriority.UseTextAlignment = False
        Me.XrLabel67.Text = "Multifunction"
        Me.XrLabel67.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel74
        '
        Me.XrLabel74.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel74.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel74.Dpi = 254.0!
        Me.XrLabel74.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel74.ForeColor = System.Drawing.Color.White
        Me.XrLabel74.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 3.051758E-05!)
        Me.XrLabel74.Name = "XrLabel74"
        Me.XrLabel74.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel74.SizeF = New System.Drawing.SizeF(1901.886!, 58.41962!)
        Me.XrLabel74.StylePriority.UseBackColor = False
        Me.XrLabel74.StylePriority.UseBorders = False
        Me.XrLabel74.StylePriority.UseFont = False
        Me.XrLabel74.StylePriority.UseForeColor = False
        Me.XrLabel74.StylePriority.UseTextAlignment = False
        Me.XrLabel74.Text = "ENGINEER AND TEST INSTRUMENTS"
        Me.XrLabel74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel92, Me.XrSubreport1, Me.XrPanel9, Me.XrPanel8, Me.XrPanel7, Me.XrPanel6})
        Me.ReportFooter.Dpi = 254.0!

    End Sub

End Class
