<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Solar_PV_Verification_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrCheckBox2 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrCheckBox1 = New DevExpress.XtraReports.UI.XRCheckBox()
        XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox3 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel72 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel73 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel64 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel65 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel66 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel68 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel69 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel70 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel71 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel56 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel58 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel60 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel61 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel63 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel55 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel51 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel52 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBoxGB = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel5 = New DevExpress.XtraReports.UI.XRPanel()
        XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell49 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell50 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell51 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell52 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell53 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell54 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell55 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell56 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell25 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell26 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell27 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell28 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell29 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell30 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell57 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell31 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell32 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell34 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell35 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell36 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell37 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell38 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell39 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell40 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell41 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell42 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell43 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell44 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell45 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell46 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell47 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell48 = New DevExpress.XtraReports.UI.XRTableCell()
        XrLabel138 = New DevExpress.XtraReports.UI.XRLabel()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell58 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell22 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell24 = New DevExpress.XtraReports.UI.XRTableCell()
        ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        ReportFooter1 = New DevExpress.XtraReports.UI.ReportFooterBand()
        XrPanel10 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel89 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel11 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox5 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel93 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel88 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel83 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel77 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel78 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel79 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel80 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel75 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel76 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel59 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel67 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel74 = New DevExpress.XtraReports.UI.XRLabel()
        ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrSubreport1 = New DevExpress.XtraReports.UI.XRSubreport()
        XrPanel9 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox4 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel176 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel183 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel184 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel187 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel191 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel192 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel193 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel194 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel195 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel196 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel197 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel198 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel199 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel200 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel201 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel202 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel203 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel205 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel206 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel207 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel208 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel209 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel210 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel211 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel212 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel213 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel214 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel215 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel8 = New DevExpress.XtraReports.UI.XRPanel()
        XrTable5 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell65 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell66 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell67 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell68 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell69 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell70 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTable4 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell59 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell60 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell61 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell62 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell63 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell64 = New DevExpress.XtraReports.UI.XRTableCell()
        XrLabel204 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel7 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel163 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel164 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel146 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel147 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel148 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel149 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel150 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel151 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel152 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel153 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel154 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel155 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel156 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel157 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel158 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel159 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel160 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel161 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel162 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel6 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel141 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel136 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel137 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel139 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel140 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel134 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel135 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel142 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel143 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel144 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel145 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel165 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel166 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel167 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel168 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel169 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel170 = New DevExpress.XtraReports.UI.XRLabel()
        CType(XrTable3, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, ComponentModel.ISupportInitialize).BeginInit()
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable1, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable5, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable4, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' TopMargin
        ' 
        TopMargin.Dpi = 254F
        TopMargin.HeightF = 26.45833F
        TopMargin.Name = "TopMargin"
        ' 
        ' BottomMargin
        ' 
        BottomMargin.Dpi = 254F
        BottomMargin.HeightF = 383.1697F
        BottomMargin.Name = "BottomMargin"
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel2, XrPanel3, XrPanel4, XrLabel18, XrPictureBoxGB, XrPictureBox1, XrLabel21, XrPanel1, XrLabel20})
        Detail.Dpi = 254F
        Detail.HeightF = 2558.264F
        Detail.Name = "Detail"
        ' 
        ' XrPanel2
        ' 
        XrPanel2.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrCheckBox2, XrCheckBox1, XrLabel45, XrLabel43, XrLabel38, XrLabel39, XrLabel40, XrLabel42, XrLabel41, XrLabel44, XrLabel37, XrLabel6, XrLabel7, XrLabel8, XrLabel9, XrLabel10, XrLabel11, XrLabel12})
        XrPanel2.Dpi = 254F
        XrPanel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0003662109F, 459.6044F)
        XrPanel2.Name = "XrPanel2"
        XrPanel2.SizeF = New Drawing.SizeF(1904F, 606.9072F)
        XrPanel2.StylePriority.UseBackColor = False
        XrPanel2.StylePriority.UseBorders = False
        ' 
        ' XrCheckBox2
        ' 
        XrCheckBox2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox2.Dpi = 254F
        XrCheckBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[Periodic_Verification]")})
        XrCheckBox2.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrCheckBox2.LocationFloat = New DevExpress.Utils.PointFloat(799.4264F, 531.8483F)
        XrCheckBox2.Name = "XrCheckBox2"
        XrCheckBox2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox2.SizeF = New Drawing.SizeF(391.0375F, 58.41992F)
        XrCheckBox2.StylePriority.UseBorders = False
        XrCheckBox2.StylePriority.UseFont = False
        XrCheckBox2.Text = "Periodic verification"
        ' 
        ' XrCheckBox1
        ' 
        XrCheckBox1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrCheckBox1.Dpi = 254F
        XrCheckBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "CheckBoxState", "[Initial_Verification]")})
        XrCheckBox1.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrCheckBox1.LocationFloat = New DevExpress.Utils.PointFloat(801.6879F, 473.4283F)
        XrCheckBox1.Name = "XrCheckBox1"
        XrCheckBox1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrCheckBox1.SizeF = New Drawing.SizeF(361.9333F, 58.41992F)
        XrCheckBox1.StylePriority.UseBorders = False
        XrCheckBox1.StylePriority.UseFont = False
        XrCheckBox1.Text = "Initial verification"
        ' 
        ' XrLabel45
        ' 
        XrLabel45.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel45.Dpi = 254F
        XrLabel45.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(801.6879F, 425.5916F)
        XrLabel45.Multiline = True
        XrLabel45.Name = "XrLabel45"
        XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel45.SizeF = New Drawing.SizeF(388.776F, 47.83667F)
        XrLabel45.StylePriority.UseBorders = False
        XrLabel45.StylePriority.UseFont = False
        XrLabel45.Text = "This certificate is for"
        ' 
        ' XrLabel43
        ' 
        XrLabel43.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel43.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel43.Dpi = 254F
        XrLabel43.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Circuits_Tested]")})
        XrLabel43.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(1379.037F, 341.9775F)
        XrLabel43.Name = "XrLabel43"
        XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel43.SizeF = New Drawing.SizeF(479.8416F, 63.71167F)
        XrLabel43.StylePriority.UseBackColor = False
        XrLabel43.StylePriority.UseBorders = False
        XrLabel43.StylePriority.UseFont = False
        XrLabel43.StylePriority.UseTextAlignment = False
        XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel38
        ' 
        XrLabel38.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel38.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel38.Dpi = 254F
        XrLabel38.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Rated_Power]")})
        XrLabel38.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel38.LocationFloat = New DevExpress.Utils.PointFloat(806.98F, 219.075F)
        XrLabel38.Name = "XrLabel38"
        XrLabel38.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel38.SizeF = New Drawing.SizeF(388.889F, 58.42004F)
        XrLabel38.StylePriority.UseBackColor = False
        XrLabel38.StylePriority.UseBorders = False
        XrLabel38.StylePriority.UseFont = False
        XrLabel38.StylePriority.UseTextAlignment = False
        XrLabel38.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel39
        ' 
        XrLabel39.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel39.Dpi = 254F
        XrLabel39.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel39.LocationFloat = New DevExpress.Utils.PointFloat(806.9799F, 294.141F)
        XrLabel39.Multiline = True
        XrLabel39.Name = "XrLabel39"
        XrLabel39.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel39.SizeF = New Drawing.SizeF(254F, 47.83661F)
        XrLabel39.StylePriority.UseBorders = False
        XrLabel39.StylePriority.UseFont = False
        XrLabel39.Text = "Location"
        ' 
        ' XrLabel40
        ' 
        XrLabel40.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel40.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel40.Dpi = 254F
        XrLabel40.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LocationPV]")})
        XrLabel40.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel40.LocationFloat = New DevExpress.Utils.PointFloat(801.688F, 341.9775F)
        XrLabel40.Name = "XrLabel40"
        XrLabel40.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel40.SizeF = New Drawing.SizeF(394.1811F, 58.42004F)
        XrLabel40.StylePriority.UseBackColor = False
        XrLabel40.StylePriority.UseBorders = False
        XrLabel40.StylePriority.UseFont = False
        XrLabel40.StylePriority.UseTextAlignment = False
        XrLabel40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel42
        ' 
        XrLabel42.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel42.Dpi = 254F
        XrLabel42.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(1367.016F, 160.6551F)
        XrLabel42.Multiline = True
        XrLabel42.Name = "XrLabel42"
        XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel42.SizeF = New Drawing.SizeF(494.8044F, 58.41986F)
        XrLabel42.StylePriority.UseBorders = False
        XrLabel42.StylePriority.UseFont = False
        XrLabel42.Text = "Estimated System Performance"
        ' 
        ' XrLabel41
        ' 
        XrLabel41.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel41.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel41.Dpi = 254F
        XrLabel41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Performance]")})
        XrLabel41.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel41.LocationFloat = New DevExpress.Utils.PointFloat(1379.037F, 219.075F)
        XrLabel41.Name = "XrLabel41"
        XrLabel41.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel41.SizeF = New Drawing.SizeF(479.8414F, 58.42004F)
        XrLabel41.StylePriority.UseBackColor = False
        XrLabel41.StylePriority.UseBorders = False
        XrLabel41.StylePriority.UseFont = False
        XrLabel41.StylePriority.UseTextAlignment = False
        XrLabel41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel44
        ' 
        XrLabel44.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel44.Dpi = 254F
        XrLabel44.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(1379.037F, 294.141F)
        XrLabel44.Multiline = True
        XrLabel44.Name = "XrLabel44"
        XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel44.SizeF = New Drawing.SizeF(254F, 47.83661F)
        XrLabel44.StylePriority.UseBorders = False
        XrLabel44.StylePriority.UseFont = False
        XrLabel44.Text = "Circuits tested"
        ' 
        ' XrLabel37
        ' 
        XrLabel37.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel37.Dpi = 254F
        XrLabel37.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel37.LocationFloat = New DevExpress.Utils.PointFloat(806.9799F, 160.6549F)
        XrLabel37.Multiline = True
        XrLabel37.Name = "XrLabel37"
        XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel37.SizeF = New Drawing.SizeF(254F, 58.42F)
        XrLabel37.StylePriority.UseBorders = False
        XrLabel37.StylePriority.UseFont = False
        XrLabel37.Text = "Rated Power"
        ' 
        ' XrLabel6
        ' 
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel6.Dpi = 254F
        XrLabel6.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(13.61779F, 160.6549F)
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel6.SizeF = New Drawing.SizeF(230.3656F, 58.42F)
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.Text = "Description"
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel7
        ' 
        XrLabel7.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel7.Dpi = 254F
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Installation_Details]")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(16.13435F, 219.075F)
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel7.SizeF = New Drawing.SizeF(729.2681F, 352.2489F)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel8
        ' 
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel8.Dpi = 254F
        XrLabel8.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(1452.55F, 68.79147F)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel8.SizeF = New Drawing.SizeF(155.5408F, 58.42001F)
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Postcode:"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel9
        ' 
        XrLabel9.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel9.Dpi = 254F
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationPostCode]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(1630.426F, 68.7915F)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel9.SizeF = New Drawing.SizeF(228.4525F, 58.41992F)
        XrLabel9.StylePriority.UseBackColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "XrLabel5"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel10
        ' 
        XrLabel10.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel10.Dpi = 254F
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel10.ForeColor = System.Drawing.Color.White
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel10.SizeF = New Drawing.SizeF(1901.638F, 58.41986F)
        XrLabel10.StylePriority.UseBackColor = False
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseForeColor = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.Text = "DETAILS OF THE INSTALLATION AND SOLAR PV SYSTEM"
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel11
        ' 
        XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel11.Dpi = 254F
        XrLabel11.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(9.908309F, 68.7915F)
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel11.SizeF = New Drawing.SizeF(270.5504F, 58.41998F)
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = "Installation Address"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel12
        ' 
        XrLabel12.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel12.Dpi = 254F
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAddress]")})
        XrLabel12.Font = New DevExpress.Drawing.DXFont("8.25", 8.25F)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(280.4589F, 68.79147F)
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel12.SizeF = New Drawing.SizeF(1155.653F, 58.42004F)
        XrLabel12.StylePriority.UseBackColor = False
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel3
        ' 
        XrPanel3.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel3.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel15, XrLabel16, XrLabel25, XrLabel26, XrLabel14, XrLabel13, XrLabel17, XrLabel19, XrLabel22})
        XrPanel3.Dpi = 254F
        XrPanel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0003662109F, 1066.512F)
        XrPanel3.Name = "XrPanel3"
        XrPanel3.SizeF = New Drawing.SizeF(1904F, 383.1697F)
        XrPanel3.StylePriority.UseBackColor = False
        XrPanel3.StylePriority.UseBorders = False
        ' 
        ' XrLabel15
        ' 
        XrLabel15.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel15.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel15.Dpi = 254F
        XrLabel15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Array_Test_Report]")})
        XrLabel15.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(975.5135F, 313.7955F)
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel15.SizeF = New Drawing.SizeF(883.3651F, 58.42004F)
        XrLabel15.StylePriority.UseBackColor = False
        XrLabel15.StylePriority.UseBorders = False
        XrLabel15.StylePriority.UseFont = False
        XrLabel15.StylePriority.UseTextAlignment = False
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel16
        ' 
        XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel16.Dpi = 254F
        XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(975.5135F, 238.1248F)
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel16.SizeF = New Drawing.SizeF(580.7697F, 58.42004F)
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UseTextAlignment = False
        XrLabel16.Text = "PV array test report reference"
        XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel25
        ' 
        XrLabel25.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel25.Dpi = 254F
        XrLabel25.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel25.LocationFloat = New DevExpress.Utils.PointFloat(980.4735F, 76.72913F)
        XrLabel25.Name = "XrLabel25"
        XrLabel25.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel25.SizeF = New Drawing.SizeF(567.2671F, 58.42004F)
        XrLabel25.StylePriority.UseBorders = False
        XrLabel25.StylePriority.UseFont = False
        XrLabel25.StylePriority.UseTextAlignment = False
        XrLabel25.Text = "IEC 60364-6 test report reference"
        XrLabel25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel26
        ' 
        XrLabel26.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel26.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel26.Dpi = 254F
        XrLabel26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Test_Report]")})
        XrLabel26.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel26.LocationFloat = New DevExpress.Utils.PointFloat(975.5135F, 150.8123F)
        XrLabel26.Name = "XrLabel26"
        XrLabel26.Padding = New DevExpress.XtraPrinting.PaddingInfo(5F, 5F, 0F, 0F, 254F)
        XrLabel26.SizeF = New Drawing.SizeF(883.3651F, 58.42004F)
        XrLabel26.StylePriority.UseBackColor = False
        XrLabel26.StylePriority.UseBorders = False
        XrLabel26.StylePriority.UseFont = False
        XrLabel26.StylePriority.UseTextAlignment = False
        XrLabel26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel14
        ' 
        XrLabel14.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel14.Dpi = 254F
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
