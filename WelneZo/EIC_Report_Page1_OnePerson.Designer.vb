<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EIC_Report_Page1_OnePerson
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel12 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel283 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel282 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel8 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel127 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel88 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel99 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel68 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel79 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel58 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel108 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel109 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel110 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBoxGB = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPanel7 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel103 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel104 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel105 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel6 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox6 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox7 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel102 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel83 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel93 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel94 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel95 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel96 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel97 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel98 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel100 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel101 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine9 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel284 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel285 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel89 = New DevExpress.XtraReports.UI.XRLabel()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Title = New DevExpress.XtraReports.UI.XRControlStyle()
        FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel9 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel221 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel220 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel219 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel218 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel217 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel216 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel198 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel199 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel196 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel197 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel194 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel195 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel192 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel193 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel191 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel189 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel190 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel187 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel188 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel185 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel186 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel183 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel184 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel181 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel182 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel180 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel177 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel179 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel176 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel174 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel175 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine3 = New DevExpress.XtraReports.UI.XRLine()
        XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel172 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel173 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel170 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel171 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel168 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel169 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel165 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel167 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel166 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel164 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel162 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel163 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel158 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel159 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel160 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel161 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel156 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel157 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel154 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel155 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel152 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel153 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel151 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel149 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel150 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel147 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel148 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel145 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel146 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel143 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel144 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel142 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel141 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel140 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel178 = New DevExpress.XtraReports.UI.XRLabel()
        XrSubreport1 = New DevExpress.XtraReports.UI.XRSubreport()
        XrPanel11 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel215 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel10 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel281 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel280 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel278 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel279 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel276 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel277 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel274 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel275 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel272 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel273 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel270 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel271 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel268 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel269 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel267 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel261 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel262 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel263 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel264 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel265 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel254 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel253 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel251 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel252 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel250 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel249 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel248 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel239 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel236 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel234 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine7 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel242 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel243 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel240 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel241 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel238 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel237 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel235 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel233 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel231 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel232 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel227 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel228 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel229 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel230 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel225 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel226 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel223 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel224 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel222 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel213 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel214 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel211 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel212 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine6 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel209 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel210 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel208 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel207 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel205 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel206 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel203 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel204 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel202 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine5 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel200 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel201 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine8 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel256 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel257 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel258 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel259 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel266 = New DevExpress.XtraReports.UI.XRLabel()
        DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel12, XrPanel8, XrPictureBoxGB, XrPictureBox1, XrPanel7, XrPanel6, XrLabel18, XrLabel19, XrLabel21, XrLabel20, XrPanel2, XrPanel1})
        Detail.HeightF = 1060.0!
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPanel12
        '
        XrPanel12.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel12.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel12.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel283, XrLabel282})
        XrPanel12.LocationFloat = New DevExpress.Utils.PointFloat(1.304808F, 888.0!)
        XrPanel12.Name = "XrPanel12"
        XrPanel12.SizeF = New SizeF(746.6949F, 165.9999F)
        XrPanel12.StylePriority.UseBackColor = False
        XrPanel12.StylePriority.UseBorders = False
        '
        'XrLabel283
        '
        XrLabel283.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel283.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel283.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Comments]")})
        XrLabel283.Font = New Drawing.Font("Arial", 9F)
        XrLabel283.LocationFloat = New DevExpress.Utils.PointFloat(2.304849F, 26.00007F)
        XrLabel283.Multiline = True
        XrLabel283.Name = "XrLabel283"
        XrLabel283.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel283.SizeF = New SizeF(741.6951F, 133.9999F)
        XrLabel283.StylePriority.UseBackColor = False
        XrLabel283.StylePriority.UseBorders = False
        XrLabel283.StylePriority.UseFont = False
        XrLabel283.StylePriority.UseTextAlignment = False
        XrLabel283.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel282
        '
        XrLabel282.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel282.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel282.Font = New Drawing.Font("Arial", 10F, Drawing.FontStyle.Bold)
        XrLabel282.ForeColor = System.Drawing.Color.White
        XrLabel282.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel282.Multiline = True
        XrLabel282.Name = "XrLabel282"
        XrLabel282.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel282.SizeF = New SizeF(745.7468F, 23.00001F)
        XrLabel282.StylePriority.UseBackColor = False
        XrLabel282.StylePriority.UseBorders = False
        XrLabel282.StylePriority.UseFont = False
        XrLabel282.StylePriority.UseForeColor = False
        XrLabel282.StylePriority.UseTextAlignment = False
        XrLabel282.Text = "COMMENTS ON EXISTING INSTALLATION"
        XrLabel282.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel8
        '
        XrPanel8.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel8.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel8.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel127, XrLabel88, XrLabel99, XrLabel68, XrLabel79, XrLabel58, XrLabel45, XrLabel29, XrLabel108, XrLabel109, XrLabel110})
        XrPanel8.LocationFloat = New DevExpress.Utils.PointFloat(0F, 666.0!)
        XrPanel8.Name = "XrPanel8"
        XrPanel8.SizeF = New SizeF(747.9998F, 150.0F)
        XrPanel8.StylePriority.UseBackColor = False
        XrPanel8.StylePriority.UseBorders = False
        '
        'XrLabel127
        '
        XrLabel127.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel127.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel127.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_postcode]")})
        XrLabel127.Font = New Drawing.Font("Arial", 9F)
        XrLabel127.LocationFloat = New DevExpress.Utils.PointFloat(325.3016F, 124.0F)
        XrLabel127.Name = "XrLabel127"
        XrLabel127.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel127.SizeF = New SizeF(152.6984F, 19.00001F)
        XrLabel127.StylePriority.UseBackColor = False
        XrLabel127.StylePriority.UseBorders = False
        XrLabel127.StylePriority.UseFont = False
        XrLabel127.StylePriority.UseTextAlignment = False
        XrLabel127.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        XrLabel127.TextFormatString = "Postcode: {0}"
        '
        'XrLabel88
        '
        XrLabel88.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel88.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel88.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_tel]")})
        XrLabel88.Font = New Drawing.Font("Arial", 9F)
        XrLabel88.LocationFloat = New DevExpress.Utils.PointFloat(587.3015F, 124.0002F)
        XrLabel88.Name = "XrLabel88"
        XrLabel88.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel88.SizeF = New SizeF(152.6984F, 19.00001F)
        XrLabel88.StylePriority.UseBackColor = False
        XrLabel88.StylePriority.UseBorders = False
        XrLabel88.StylePriority.UseFont = False
        XrLabel88.StylePriority.UseTextAlignment = False
        XrLabel88.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel99
        '
        XrLabel99.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel99.Font = New Drawing.Font("Arial", 8F)
        XrLabel99.LocationFloat = New DevExpress.Utils.PointFloat(479.9998F, 124.0F)
        XrLabel99.Multiline = True
        XrLabel99.Name = "XrLabel99"
        XrLabel99.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel99.SizeF = New SizeF(106.0F, 19.00001F)
        XrLabel99.StylePriority.UseBorders = False
        XrLabel99.StylePriority.UseFont = False
        XrLabel99.StylePriority.UseTextAlignment = False
        XrLabel99.Text = "Telephone Number:"
        XrLabel99.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel68
        '
        XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel68.Font = New Drawing.Font("Arial", 8F)
        XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(480.0F, 92.00001F)
        XrLabel68.Multiline = True
        XrLabel68.Name = "XrLabel68"
        XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel68.SizeF = New SizeF(105.9999F, 30.00001F)
        XrLabel68.StylePriority.UseBorders = False
        XrLabel68.StylePriority.UseFont = False
        XrLabel68.StylePriority.UseTextAlignment = False
        XrLabel68.Text = "Registration Number (if applicable):" & vbCrLf
        XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel79
        '
        XrLabel79.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel79.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel79.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_reg]")})
        XrLabel79.Font = New Drawing.Font("Arial", 9F)
        XrLabel79.LocationFloat = New DevExpress.Utils.PointFloat(587.9999F, 92.00001F)
        XrLabel79.Name = "XrLabel79"
        XrLabel79.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel79.SizeF = New SizeF(152.6985F, 19.00002F)
        XrLabel79.StylePriority.UseBackColor = False
        XrLabel79.StylePriority.UseBorders = False
        XrLabel79.StylePriority.UseFont = False
        XrLabel79.StylePriority.UseTextAlignment = False
        XrLabel79.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel58
        '
        XrLabel58.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel58.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel58.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1]")})
        XrLabel58.Font = New Drawing.Font("Arial", 9F)
        XrLabel58.LocationFloat = New DevExpress.Utils.PointFloat(83.99998F, 62.00002F)
        XrLabel58.Name = "XrLabel58"
        XrLabel58.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel58.SizeF = New SizeF(656.0F, 19.00001F)
        XrLabel58.StylePriority.UseBackColor = False
        XrLabel58.StylePriority.UseBorders = False
        XrLabel58.StylePriority.UseFont = False
        XrLabel58.StylePriority.UseTextAlignment = False
        XrLabel58.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel45
        '
        XrLabel45.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel45.Font = New Drawing.Font("Arial", 8F)
        XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(1.304849F, 61.99999F)
        XrLabel45.Name = "XrLabel45"
        XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel45.SizeF = New SizeF(80.69514F, 19.00001F)
        XrLabel45.StylePriority.UseBorders = False
        XrLabel45.StylePriority.UseFont = False
        XrLabel45.StylePriority.UseTextAlignment = False
        XrLabel45.Text = " Trading Title:"
        XrLabel45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel29
        '
        XrLabel29.BackColor = System.Drawing.Color.Gray
        XrLabel29.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel29.Font = New Drawing.Font("Arial", 10F, Drawing.FontStyle.Bold)
        XrLabel29.ForeColor = System.Drawing.Color.White
        XrLabel29.LocationFloat = New DevExpress.Utils.PointFloat(0F, 22.99995F)
        XrLabel29.Name = "XrLabel29"
        XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel29.SizeF = New SizeF(315.9999F, 29.99998F)
        XrLabel29.StylePriority.UseBackColor = False
        XrLabel29.StylePriority.UseBorders = False
        XrLabel29.StylePriority.UseFont = False
        XrLabel29.StylePriority.UseForeColor = False
        XrLabel29.StylePriority.UseTextAlignment = False
        XrLabel29.Text = "Design, Construction, Inspection and Testing"
        XrLabel29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel108
        '
        XrLabel108.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel108.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel108.Font = New Drawing.Font("Arial", 10F, Drawing.FontStyle.Bold)
        XrLabel108.ForeColor = System.Drawing.Color.White
        XrLabel108.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel108.Multiline = True
        XrLabel108.Name = "XrLabel108"
        XrLabel108.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel108.SizeF = New SizeF(747.9999F, 23.0F)
        XrLabel108.StylePriority.UseBackColor = False
        XrLabel108.StylePriority.UseBorders = False
        XrLabel108.StylePriority.UseFont = False
        XrLabel108.StylePriority.UseForeColor = False
        XrLabel108.StylePriority.UseTextAlignment = False
        XrLabel108.Text = "DETAILS OF THE ELECTRICAL CONTRACTOR" & vbCrLf
        XrLabel108.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel109
        '
        XrLabel109.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel109.Font = New Drawing.Font("Arial", 8F)
        XrLabel109.LocationFloat = New DevExpress.Utils.PointFloat(1.304849F, 92.00001F)
        XrLabel109.Name = "XrLabel109"
        XrLabel109.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel109.SizeF = New SizeF(50.69516F, 15.91668F)
        XrLabel109.StylePriority.UseBorders = False
        XrLabel109.StylePriority.UseFont = False
        XrLabel109.StylePriority.UseTextAlignment = False
        XrLabel109.Text = "Address:"
        XrLabel109.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel110
        '
        XrLabel110.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel110.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel110.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_address]")})
        XrLabel110.Font = New Drawing.Font("Arial", 9F)
        XrLabel110.LocationFloat = New DevExpress.Utils.PointFloat(83.99997F, 91.99997F)
        XrLabel110.Multiline = True
        XrLabel110.Name = "XrLabel110"
        XrLabel110.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel110.SizeF = New SizeF(394.0F, 51.00015F)
        XrLabel110.StylePriority.UseBackColor = False
        XrLabel110.StylePriority.UseBorders = False
        XrLabel110.StylePriority.UseFont = False
        XrLabel110.StylePriority.UseTextAlignment = False
        XrLabel110.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPictureBoxGB
        '
        XrPictureBoxGB.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]")})
        XrPictureBoxGB.LocationFloat = New DevExpress.Utils.PointFloat(200.0F, 0F)
        XrPictureBoxGB.Name = "XrPictureBoxGB"
        XrPictureBoxGB.SizeF = New SizeF(156.0F, 64.0F)
        XrPictureBoxGB.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrPictureBox1
        '
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(185.0F, 64.0F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrPanel7
        '
        XrPanel7.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel7.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel103, XrLabel104, XrLabel105})
        XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0F, 822.0!)
        XrPanel7.Name = "XrPanel7"
        XrPanel7.SizeF = New SizeF(748.0F, 60.00012F)
        XrPanel7.StylePriority.UseBackColor = False
        XrPanel7.StylePriority.UseBorders = False
        '
        'XrLabel103
        '
        XrLabel103.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel103.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel103.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_NextInspection]")})
        XrLabel103.Font = New Drawing.Font("Arial", 9F)
        XrLabel103.LocationFloat = New DevExpress.Utils.PointFloat(410.0F, 25.0F)
        XrLabel103.Name = "XrLabel103"
        XrLabel103.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel103.SizeF = New SizeF(332.9933F, 29.99969F)
        XrLabel103.StylePriority.UseBackColor = False
        XrLabel103.StylePriority.UseBorders = False
        XrLabel103.StylePriority.UseFont = False
        XrLabel103.StylePriority.UseTextAlignment = False
        XrLabel103.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel104
        '
        XrLabel104.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel104.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel104.Font = New Drawing.Font("Arial", 10F, Drawing.FontStyle.Bold)
        XrLabel104.ForeColor = System.Drawing.Color.White
        XrLabel104.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel104.Name = "XrLabel104"
        XrLabel104.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel104.SizeF = New SizeF(747.0516F, 23.00005F)
        XrLabel104.StylePriority.UseBackColor = False
        XrLabel104.StylePriority.UseBorders = False
        XrLabel104.StylePriority.UseFont = False
        XrLabel104.StylePriority.UseForeColor = False
        XrLabel104.StylePriority.UseTextAlignment = False
        XrLabel104.Text = "NEXT INSPECTION"
        XrLabel104.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel105
        '
        XrLabel105.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel105.Font = New Drawing.Font("Arial", 9F)
        XrLabel105.LocationFloat = New DevExpress.Utils.PointFloat(10.00112F, 25.0F)
        XrLabel105.Name = "XrLabel105"
        XrLabel105.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel105.SizeF = New SizeF(399.9988F, 29.99969F)
        XrLabel105.StylePriority.UseBorders = False
        XrLabel105.StylePriority.UseFont = False
        XrLabel105.StylePriority.UseTextAlignment = False
        XrLabel105.Text = "I/We the designer(s), RECOMMEND that this installation is further inspected and t" &
    "ested after an interval of not more than"
        XrLabel105.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel6
        '
        XrPanel6.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel6.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel6.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel36, XrLabel38, XrLabel33, XrLabel37, XrPictureBox6, XrPictureBox7, XrLabel102, XrLabel81, XrLabel82, XrLabel83, XrLabel84, XrLabel85, XrLabel86, XrLabel87, XrLabel90, XrLabel91, XrLabel92, XrLabel93, XrLabel94, XrLabel95, XrLabel96, XrLabel97, XrLabel98, XrLabel100, XrLabel101})
        XrPanel6.LocationFloat = New DevExpress.Utils.PointFloat(0F, 412.0!)
        XrPanel6.Name = "XrPanel6"
        XrPanel6.SizeF = New SizeF(748.0001F, 248.0F)
        XrPanel6.StylePriority.UseBackColor = False
        XrPanel6.StylePriority.UseBorders = False
        '
        'XrLabel36
        '
        XrLabel36.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel36.Font = New Drawing.Font("Arial", 8F)
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(9.304683F, 100.0001F)
        XrLabel36.Name = "XrLabel36"
        XrLabel36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel36.SizeF = New SizeF(274.0002F, 17.99991F)
        XrLabel36.StylePriority.UseBorders = False
        XrLabel36.StylePriority.UseFont = False
        XrLabel36.StylePriority.UseTextAlignment = False
        XrLabel36.Text = "Details of permitted exceptions (Regulations 411.3.3):"
        XrLabel36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel38
        '
        XrLabel38.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel38.Font = New Drawing.Font("Arial", 8F)
        XrLabel38.LocationFloat = New DevExpress.Utils.PointFloat(561.305F, 102.0!)
        XrLabel38.Name = "XrLabel38"
        XrLabel38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel38.SizeF = New SizeF(142.0569F, 14.99995F)
        XrLabel38.StylePriority.UseBorders = False
        XrLabel38.StylePriority.UseFont = False
        XrLabel38.StylePriority.UseTextAlignment = False
        XrLabel38.Text = "Risk assessment attached"
        XrLabel38.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel33
        '
        XrLabel33.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel33.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel33.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Design_Reg_411]")})
        XrLabel33.Font = New Drawing.Font("Arial", 8F)
        XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(9.304873F, 120.0F)
        XrLabel33.Name = "XrLabel33"
        XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel33.SizeF = New SizeF(733.6914F, 17.99999F)
        XrLabel33.StylePriority.UseBackColor = False
        XrLabel33.StylePriority.UseBorders = False
        XrLabel33.StylePriority.UseFont = False
        XrLabel33.StylePriority.UseTextAlignment = False
        XrLabel33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel37
        '
        XrLabel37.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel37.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel37.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RiskAssesment]")})
        XrLabel37.Font = New Drawing.Font("DejaVu Sans", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel37.LocationFloat = New DevExpress.Utils.PointFloat(703.955F, 101.9999F)
        XrLabel37.Name = "XrLabel37"
        XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel37.SizeF = New SizeF(39.03821F, 14.99997F)
        XrLabel37.StylePriority.UseBackColor = False
        XrLabel37.StylePriority.UseBorders = False
        XrLabel37.StylePriority.UseFont = False
        XrLabel37.StylePriority.UseTextAlignment = False
        XrLabel37.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPictureBox6
        '
        XrPictureBox6.BackColor = System.Drawing.Color.White
        XrPictureBox6.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrPictureBox6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P1_DesignConstructInspect_2_Sign]")})
        XrPictureBox6.LocationFloat = New DevExpress.Utils.PointFloat(75.74657F, 223.8335F)
        XrPictureBox6.Name = "XrPictureBox6"
        XrPictureBox6.SizeF = New SizeF(127.0798F, 19.0F)
        XrPictureBox6.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox6.StylePriority.UseBackColor = False
        XrPictureBox6.StylePriority.UseBorders = False
        '
        'XrPictureBox7
        '
        XrPictureBox7.BackColor = System.Drawing.Color.White
        XrPictureBox7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrPictureBox7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P1_DesignConstructInspect_1_Sign]")})
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
