<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EIC_Report_Page1_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(EIC_Report_Page1_22))
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPictureBoxGB = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPanel7 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel103 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel104 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel105 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel5 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox5 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox4 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel80 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel73 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel74 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel75 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel76 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel77 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel78 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel51 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel52 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel56 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel71 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel72 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox8 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel55 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel59 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel60 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel61 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel63 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel64 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel65 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel66 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel67 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel69 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel70 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox3 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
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
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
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
        XrPanel12 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel283 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel282 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel10 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel93 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel83 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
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
        XrPanel8 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel130 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel131 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel132 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel133 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel134 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel135 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel136 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel137 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel138 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel139 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel129 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel128 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel127 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel118 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel119 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel120 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel121 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel122 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel123 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel124 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel125 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel126 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel106 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel107 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel111 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel112 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel113 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel114 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel115 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel116 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel117 = New DevExpress.XtraReports.UI.XRLabel()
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
        DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel215 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel11 = New DevExpress.XtraReports.UI.XRPanel()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        XrSubreport1 = New DevExpress.XtraReports.UI.XRSubreport()
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBoxGB, XrPictureBox1, XrPanel7, XrLabel18, XrLabel19, XrPanel5, XrPanel4, XrPanel3, XrLabel21, XrLabel20, XrPanel2, XrPanel1})
        Detail.HeightF = 1060.0!
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPictureBoxGB
        '
        XrPictureBoxGB.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]")})
        XrPictureBoxGB.LocationFloat = New DevExpress.Utils.PointFloat(199.5735!, 0.0!)
        XrPictureBoxGB.Name = "XrPictureBoxGB"
        XrPictureBoxGB.SizeF = New System.Drawing.SizeF(156.0!, 64.0!)
        XrPictureBoxGB.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrPictureBox1
        '
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New System.Drawing.SizeF(185.0!, 64.0!)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrPanel7
        '
        XrPanel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel7.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel103, XrLabel104, XrLabel105})
        XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0.0001130281!, 1000.0!)
        XrPanel7.Name = "XrPanel7"
        XrPanel7.SizeF = New System.Drawing.SizeF(748.0!, 60.00012!)
        XrPanel7.StylePriority.UseBackColor = False
        XrPanel7.StylePriority.UseBorders = False
        '
        'XrLabel103
        '
        XrLabel103.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel103.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel103.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_NextInspection]")})
        XrLabel103.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel103.LocationFloat = New DevExpress.Utils.PointFloat(410.0!, 25.0!)
        XrLabel103.Name = "XrLabel103"
        XrLabel103.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel103.SizeF = New System.Drawing.SizeF(332.9933!, 29.99969!)
        XrLabel103.StylePriority.UseBackColor = False
        XrLabel103.StylePriority.UseBorders = False
        XrLabel103.StylePriority.UseFont = False
        XrLabel103.StylePriority.UseTextAlignment = False
        XrLabel103.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel104
        '
        XrLabel104.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel104.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel104.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel104.ForeColor = System.Drawing.Color.White
        XrLabel104.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel104.Name = "XrLabel104"
        XrLabel104.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel104.SizeF = New System.Drawing.SizeF(746.6882!, 23.00002!)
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
        XrLabel105.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel105.LocationFloat = New DevExpress.Utils.PointFloat(10.00112!, 25.0!)
        XrLabel105.Name = "XrLabel105"
        XrLabel105.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel105.SizeF = New System.Drawing.SizeF(399.9988!, 29.99969!)
        XrLabel105.StylePriority.UseBorders = False
        XrLabel105.StylePriority.UseFont = False
        XrLabel105.StylePriority.UseTextAlignment = False
        XrLabel105.Text = "I/We the designer(s), RECOMMEND that this installation is further inspected and t" &
    "ested after an interval of not more than"
        XrLabel105.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel18
        '
        XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 12.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(369.9999!, 0.0!)
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel18.SizeF = New System.Drawing.SizeF(377.0516!, 23.0!)
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseFont = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "ELECTRICAL INSTALLATION CERTIFICATE"
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel19
        '
        XrLabel19.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 6.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(370.0!, 23.00002!)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel19.SizeF = New System.Drawing.SizeF(376.6883!, 17.0!)
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "Issued in accordance with British Standard BS 7671 - Requirements for Electrical " &
    "Installations"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrPanel5
        '
        XrPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel5.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox5, XrPictureBox4, XrLabel80, XrLabel73, XrLabel74, XrLabel75, XrLabel76, XrLabel77, XrLabel78, XrLabel47, XrLabel48, XrLabel49, XrLabel50, XrLabel51, XrLabel52, XrLabel53, XrLabel54, XrLabel56, XrLabel57, XrLabel71, XrLabel72})
        XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 815.0001!)
        XrPanel5.Name = "XrPanel5"
        XrPanel5.SizeF = New System.Drawing.SizeF(748.0001!, 181.9999!)
        XrPanel5.StylePriority.UseBackColor = False
        XrPanel5.StylePriority.UseBorders = False
        '
        'XrPictureBox5
        '
        XrPictureBox5.BackColor = System.Drawing.Color.White
        XrPictureBox5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrPictureBox5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P1_Inspection_2_Sign]")})
        XrPictureBox5.LocationFloat = New DevExpress.Utils.PointFloat(75.34486!, 159.9999!)
        XrPictureBox5.Name = "XrPictureBox5"
        XrPictureBox5.SizeF = New System.Drawing.SizeF(127.778!, 18.99997!)
        XrPictureBox5.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox5.StylePriority.UseBackColor = False
        XrPictureBox5.StylePriority.UseBorders = False
        '
        'XrPictureBox4
        '
        XrPictureBox4.BackColor = System.Drawing.Color.White
        XrPictureBox4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrPictureBox4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P1_Inspection_1_Sign]")})
        XrPictureBox4.LocationFloat = New DevExpress.Utils.PointFloat(76.04301!, 127.9161!)
        XrPictureBox4.Name = "XrPictureBox4"
        XrPictureBox4.SizeF = New System.Drawing.SizeF(127.778!, 18.99997!)
        XrPictureBox4.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox4.StylePriority.UseBackColor = False
        XrPictureBox4.StylePriority.UseBorders = False
        '
        'XrLabel80
        '
        XrLabel80.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel80.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel80.LocationFloat = New DevExpress.Utils.PointFloat(9.304855!, 147.9352!)
        XrLabel80.Name = "XrLabel80"
        XrLabel80.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel80.SizeF = New System.Drawing.SizeF(359.0513!, 12.0643!)
        XrLabel80.StylePriority.UseBorders = False
        XrLabel80.StylePriority.UseFont = False
        XrLabel80.StylePriority.UseTextAlignment = False
        XrLabel80.Text = "Report reviewed and confirmed by:"
        XrLabel80.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel73
        '
        XrLabel73.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel73.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel73.LocationFloat = New DevExpress.Utils.PointFloat(655.3484!, 159.9998!)
        XrLabel73.Name = "XrLabel73"
        XrLabel73.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel73.SizeF = New System.Drawing.SizeF(87.99518!, 20.00026!)
        XrLabel73.StylePriority.UseBorders = False
        XrLabel73.StylePriority.UseFont = False
        XrLabel73.StylePriority.UseTextAlignment = False
        XrLabel73.Text = "Supervisor"
        XrLabel73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel74
        '
        XrLabel74.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel74.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel74.LocationFloat = New DevExpress.Utils.PointFloat(312.8843!, 159.9995!)
        XrLabel74.Name = "XrLabel74"
        XrLabel74.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel74.SizeF = New System.Drawing.SizeF(41.99298!, 20.00021!)
        XrLabel74.StylePriority.UseBorders = False
        XrLabel74.StylePriority.UseFont = False
        XrLabel74.StylePriority.UseTextAlignment = False
        XrLabel74.Text = "Name"
        XrLabel74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel75
        '
        XrLabel75.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel75.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel75.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_2]")})
        XrLabel75.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel75.LocationFloat = New DevExpress.Utils.PointFloat(354.8772!, 159.9994!)
        XrLabel75.Name = "XrLabel75"
        XrLabel75.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel75.SizeF = New System.Drawing.SizeF(300.1229!, 20.00015!)
        XrLabel75.StylePriority.UseBackColor = False
        XrLabel75.StylePriority.UseBorders = False
        XrLabel75.StylePriority.UseFont = False
        XrLabel75.StylePriority.UseTextAlignment = False
        XrLabel75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel75.TextFormatString = "{0}"
        '
        'XrLabel76
        '
        XrLabel76.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel76.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel76.LocationFloat = New DevExpress.Utils.PointFloat(203.8198!, 159.9998!)
        XrLabel76.Name = "XrLabel76"
        XrLabel76.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel76.SizeF = New System.Drawing.SizeF(35.28049!, 20.00021!)
        XrLabel76.StylePriority.UseBorders = False
        XrLabel76.StylePriority.UseFont = False
        XrLabel76.StylePriority.UseTextAlignment = False
        XrLabel76.Text = "Date"
        XrLabel76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel77
        '
        XrLabel77.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel77.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel77.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_2_DateReport]")})
        XrLabel77.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel77.LocationFloat = New DevExpress.Utils.PointFloat(239.1003!, 159.9995!)
        XrLabel77.Name = "XrLabel77"
        XrLabel77.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel77.SizeF = New System.Drawing.SizeF(72.89972!, 20.00021!)
        XrLabel77.StylePriority.UseBackColor = False
        XrLabel77.StylePriority.UseBorders = False
        XrLabel77.StylePriority.UseFont = False
        XrLabel77.StylePriority.UseTextAlignment = False
        XrLabel77.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel77.TextFormatString = "{0:dd/MM/yyyy}"
        '
        'XrLabel78
        '
        XrLabel78.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel78.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel78.LocationFloat = New DevExpress.Utils.PointFloat(9.304855!, 159.9999!)
        XrLabel78.Name = "XrLabel78"
        XrLabel78.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel78.SizeF = New System.Drawing.SizeF(66.04!, 20.0!)
        XrLabel78.StylePriority.UseBorders = False
        XrLabel78.StylePriority.UseFont = False
        XrLabel78.StylePriority.UseTextAlignment = False
        XrLabel78.Text = "Signature"
        XrLabel78.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel47
        '
        XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel47.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(655.3484!, 127.9162!)
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel47.SizeF = New System.Drawing.SizeF(88.34326!, 19.99941!)
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.Text = "Inspector"
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel48
        '
        XrLabel48.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel48.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel48.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_Reg_120_133]")})
        XrLabel48.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(398.8137!, 75.0!)
        XrLabel48.Name = "XrLabel48"
        XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel48.SizeF = New System.Drawing.SizeF(344.8749!, 22.99989!)
        XrLabel48.StylePriority.UseBackColor = False
        XrLabel48.StylePriority.UseBorders = False
        XrLabel48.StylePriority.UseFont = False
        XrLabel48.StylePriority.UseTextAlignment = False
        XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel49
        '
        XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel49.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(10.00003!, 22.99996!)
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel49.SizeF = New System.Drawing.SizeF(733.688!, 52.00004!)
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.Text = resources.GetString("XrLabel49.Text")
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopJustify
        '
        'XrLabel50
        '
        XrLabel50.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel50.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(312.8861!, 127.9162!)
        XrLabel50.Name = "XrLabel50"
        XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel50.SizeF = New System.Drawing.SizeF(42.68741!, 19.99944!)
        XrLabel50.StylePriority.UseBorders = False
        XrLabel50.StylePriority.UseFont = False
        XrLabel50.StylePriority.UseTextAlignment = False
        XrLabel50.Text = "Name"
        XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel51
        '
        XrLabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_1]")})
        XrLabel51.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(355.5733!, 127.9162!)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel51.SizeF = New System.Drawing.SizeF(299.4269!, 19.99947!)
        XrLabel51.StylePriority.UseBackColor = False
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel51.TextFormatString = "{0}"
        '
        'XrLabel52
        '
        XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(203.821!, 127.9166!)
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel52.SizeF = New System.Drawing.SizeF(35.97551!, 19.99953!)
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.Text = "Date"
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel53
        '
        XrLabel53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel53.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel53.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_1_DateReport]")})
        XrLabel53.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(239.7965!, 127.9161!)
        XrLabel53.Name = "XrLabel53"
        XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel53.SizeF = New System.Drawing.SizeF(72.20351!, 19.99966!)
        XrLabel53.StylePriority.UseBackColor = False
        XrLabel53.StylePriority.UseBorders = False
        XrLabel53.StylePriority.UseFont = False
        XrLabel53.StylePriority.UseTextAlignment = False
        XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel53.TextFormatString = "{0:dd/MM/yyyy}"
        '
        'XrLabel54
        '
        XrLabel54.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel54.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(10.00123!, 127.9166!)
        XrLabel54.Name = "XrLabel54"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
    End Sub
End Class
