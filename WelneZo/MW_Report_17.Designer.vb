<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MW_Report_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(MW_Report_17))
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        panel_review = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel134 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel135 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel132 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel133 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel130 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel131 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel128 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel129 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel127 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel125 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel126 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel123 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel124 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel109 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel121 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel117 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel118 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel115 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel116 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel113 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel114 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel111 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel112 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel110 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel160 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel144 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel143 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel140 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel141 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel142 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel137 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel138 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel139 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel136 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel105 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel106 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel107 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel108 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel103 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel104 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel101 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel102 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel97 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel99 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel96 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel94 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel95 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel119 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel88 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel83 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel80 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel79 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel77 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel78 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel75 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel76 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel98 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel100 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel120 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel122 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel74 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel72 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel73 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel71 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel70 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel68 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel69 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel65 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel66 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel67 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel64 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel63 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel60 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel61 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel58 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel59 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel51 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel52 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel55 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel56 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel89 = New DevExpress.XtraReports.UI.XRLabel()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Title = New DevExpress.XtraReports.UI.XRControlStyle()
        FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        UseReview = New DevExpress.XtraReports.Parameters.Parameter()
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel4, XrPanel3, XrPanel2, XrPictureBox1, XrLabel18, XrLabel19, XrLabel21, XrLabel20, XrPanel1})
        Detail.HeightF = 1094F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPanel4
        ' 
        XrPanel4.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel4.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left
        XrPanel4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {panel_review, XrLabel125, XrLabel126, XrLabel123, XrLabel124, XrLabel109, XrLabel121, XrLabel117, XrLabel118, XrLabel115, XrLabel116, XrLabel113, XrLabel114, XrLabel111, XrLabel112, XrLabel110, XrLabel160})
        XrPanel4.LocationFloat = New DevExpress.Utils.PointFloat(0.000278155F, 848F)
        XrPanel4.Name = "XrPanel4"
        XrPanel4.SizeF = New SizeF(747.9999F, 246F)
        XrPanel4.StylePriority.UseBackColor = False
        XrPanel4.StylePriority.UseBorders = False
        ' 
        ' panel_review
        ' 
        panel_review.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel134, XrLabel135, XrLabel132, XrLabel133, XrLabel130, XrLabel131, XrLabel128, XrLabel129, XrLabel127})
        panel_review.LocationFloat = New DevExpress.Utils.PointFloat(435.9996F, 65.9999F)
        panel_review.Name = "panel_review"
        panel_review.SizeF = New SizeF(306.0064F, 174.0002F)
        ' 
        ' XrLabel134
        ' 
        XrLabel134.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel134.Font = New Font("Arial", 8F)
        XrLabel134.LocationFloat = New DevExpress.Utils.PointFloat(4.000068F, 118F)
        XrLabel134.Name = "XrLabel134"
        XrLabel134.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel134.SizeF = New SizeF(58.00306F, 20.00014F)
        XrLabel134.StylePriority.UseBorders = False
        XrLabel134.StylePriority.UseFont = False
        XrLabel134.StylePriority.UseTextAlignment = False
        XrLabel134.Text = "Signature:"
        XrLabel134.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel135
        ' 
        XrLabel135.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel135.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel135.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Review_Signature")})
        XrLabel135.Font = New Font("Arial", 8F)
        XrLabel135.LocationFloat = New DevExpress.Utils.PointFloat(4.000147F, 139.0001F)
        XrLabel135.Name = "XrLabel135"
        XrLabel135.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel135.SizeF = New SizeF(296.0001F, 30.99998F)
        XrLabel135.StylePriority.UseBackColor = False
        XrLabel135.StylePriority.UseBorders = False
        XrLabel135.StylePriority.UseFont = False
        XrLabel135.StylePriority.UseTextAlignment = False
        XrLabel135.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel135.TextFormatString = "{0:dd/MM/yyyy}"
        ' 
        ' XrLabel132
        ' 
        XrLabel132.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel132.Font = New Font("Arial", 8F)
        XrLabel132.LocationFloat = New DevExpress.Utils.PointFloat(202.0002F, 73.99998F)
        XrLabel132.Name = "XrLabel132"
        XrLabel132.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel132.SizeF = New SizeF(51.99999F, 15.99981F)
        XrLabel132.StylePriority.UseBorders = False
        XrLabel132.StylePriority.UseFont = False
        XrLabel132.StylePriority.UseTextAlignment = False
        XrLabel132.Text = "Date:"
        XrLabel132.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel133
        ' 
        XrLabel133.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel133.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel133.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Review_Date")})
        XrLabel133.Font = New Font("Arial", 8F)
        XrLabel133.LocationFloat = New DevExpress.Utils.PointFloat(202.0002F, 90.00002F)
        XrLabel133.Name = "XrLabel133"
        XrLabel133.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel133.SizeF = New SizeF(97.99995F, 22.99995F)
        XrLabel133.StylePriority.UseBackColor = False
        XrLabel133.StylePriority.UseBorders = False
        XrLabel133.StylePriority.UseFont = False
        XrLabel133.StylePriority.UseTextAlignment = False
        XrLabel133.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel133.TextFormatString = "{0:dd/MM/yyyy}"
        ' 
        ' XrLabel130
        ' 
        XrLabel130.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel130.Font = New Font("Arial", 8F)
        XrLabel130.LocationFloat = New DevExpress.Utils.PointFloat(4.000101F, 73.99994F)
        XrLabel130.Name = "XrLabel130"
        XrLabel130.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel130.SizeF = New SizeF(51.99999F, 15.99992F)
        XrLabel130.StylePriority.UseBorders = False
        XrLabel130.StylePriority.UseFont = False
        XrLabel130.StylePriority.UseTextAlignment = False
        XrLabel130.Text = "Position:"
        XrLabel130.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel131
        ' 
        XrLabel131.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel131.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel131.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Review_Position")})
        XrLabel131.Font = New Font("Arial", 8F)
        XrLabel131.LocationFloat = New DevExpress.Utils.PointFloat(4.000092F, 89.9999F)
        XrLabel131.Name = "XrLabel131"
        XrLabel131.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel131.SizeF = New SizeF(194F, 23.00002F)
        XrLabel131.StylePriority.UseBackColor = False
        XrLabel131.StylePriority.UseBorders = False
        XrLabel131.StylePriority.UseFont = False
        XrLabel131.StylePriority.UseTextAlignment = False
        XrLabel131.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel128
        ' 
        XrLabel128.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel128.Font = New Font("Arial", 8F)
        XrLabel128.LocationFloat = New DevExpress.Utils.PointFloat(4.000101F, 26F)
        XrLabel128.Name = "XrLabel128"
        XrLabel128.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel128.SizeF = New SizeF(43.99994F, 16.00001F)
        XrLabel128.StylePriority.UseBorders = False
        XrLabel128.StylePriority.UseFont = False
        XrLabel128.StylePriority.UseTextAlignment = False
        XrLabel128.Text = "Name:"
        XrLabel128.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel129
        ' 
        XrLabel129.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel129.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel129.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Review_Name")})
        XrLabel129.Font = New Font("Arial", 8F)
        XrLabel129.LocationFloat = New DevExpress.Utils.PointFloat(4.000101F, 42.00006F)
        XrLabel129.Name = "XrLabel129"
        XrLabel129.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel129.SizeF = New SizeF(296F, 22.99998F)
        XrLabel129.StylePriority.UseBackColor = False
        XrLabel129.StylePriority.UseBorders = False
        XrLabel129.StylePriority.UseFont = False
        XrLabel129.StylePriority.UseTextAlignment = False
        XrLabel129.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel127
        ' 
        XrLabel127.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel127.Font = New Font("Arial", 8F, FontStyle.Bold)
        XrLabel127.LocationFloat = New DevExpress.Utils.PointFloat(4.000101F, 2.000075F)
        XrLabel127.Name = "XrLabel127"
        XrLabel127.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel127.SizeF = New SizeF(202F, 22.99998F)
        XrLabel127.StylePriority.UseBorders = False
        XrLabel127.StylePriority.UseFont = False
        XrLabel127.StylePriority.UseTextAlignment = False
        XrLabel127.Text = "Report reviewed and confirmed by:"
        XrLabel127.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel125
        ' 
        XrLabel125.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel125.Font = New Font("Arial", 8F)
        XrLabel125.LocationFloat = New DevExpress.Utils.PointFloat(5.999749F, 210F)
        XrLabel125.Name = "XrLabel125"
        XrLabel125.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel125.SizeF = New SizeF(97.99994F, 22.99998F)
        XrLabel125.StylePriority.UseBorders = False
        XrLabel125.StylePriority.UseFont = False
        XrLabel125.StylePriority.UseTextAlignment = False
        XrLabel125.Text = "Signature:"
        XrLabel125.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel126
        ' 
        XrLabel126.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel126.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel126.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Signature")})
        XrLabel126.Font = New Font("Arial", 8F)
        XrLabel126.LocationFloat = New DevExpress.Utils.PointFloat(105.9997F, 210F)
        XrLabel126.Name = "XrLabel126"
        XrLabel126.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel126.SizeF = New SizeF(326.0002F, 31.00003F)
        XrLabel126.StylePriority.UseBackColor = False
        XrLabel126.StylePriority.UseBorders = False
        XrLabel126.StylePriority.UseFont = False
        XrLabel126.StylePriority.UseTextAlignment = False
        XrLabel126.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel126.TextFormatString = "{0:dd/MM/yyyy}"
        ' 
        ' XrLabel123
        ' 
        XrLabel123.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel123.Font = New Font("Arial", 8F)
        XrLabel123.LocationFloat = New DevExpress.Utils.PointFloat(303.9996F, 186F)
        XrLabel123.Name = "XrLabel123"
        XrLabel123.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel123.SizeF = New SizeF(35.99997F, 23F)
        XrLabel123.StylePriority.UseBorders = False
        XrLabel123.StylePriority.UseFont = False
        XrLabel123.StylePriority.UseTextAlignment = False
        XrLabel123.Text = "Date:"
        XrLabel123.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel124
        ' 
        XrLabel124.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel124.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel124.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Inspection_Date")})
        XrLabel124.Font = New Font("Arial", 8F)
        XrLabel124.LocationFloat = New DevExpress.Utils.PointFloat(341.9998F, 186F)
        XrLabel124.Name = "XrLabel124"
        XrLabel124.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel124.SizeF = New SizeF(90.00006F, 23F)
        XrLabel124.StylePriority.UseBackColor = False
        XrLabel124.StylePriority.UseBorders = False
        XrLabel124.StylePriority.UseFont = False
        XrLabel124.StylePriority.UseTextAlignment = False
        XrLabel124.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel124.TextFormatString = "{0:dd/MM/yyyy}"
        ' 
        ' XrLabel109
        ' 
        XrLabel109.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel109.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel109.Font = New Font("Arial", 8F)
        XrLabel109.LocationFloat = New DevExpress.Utils.PointFloat(306.7632F, 158F)
        XrLabel109.Name = "XrLabel109"
        XrLabel109.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel109.SizeF = New SizeF(61.23651F, 23.00001F)
        XrLabel109.StylePriority.UseBackColor = False
        XrLabel109.StylePriority.UseBorders = False
        XrLabel109.StylePriority.UseFont = False
        XrLabel109.StylePriority.UseTextAlignment = False
        XrLabel109.Text = "Postcode:"
        XrLabel109.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        ' 
        ' XrLabel121
        ' 
        XrLabel121.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel121.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel121.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "InstallationPostCode")})
        XrLabel121.Font = New Font("Arial", 8F)
        XrLabel121.LocationFloat = New DevExpress.Utils.PointFloat(367.9997F, 158F)
        XrLabel121.Name = "XrLabel121"
        XrLabel121.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel121.SizeF = New SizeF(62.76343F, 22.99998F)
        XrLabel121.StylePriority.UseBackColor = False
        XrLabel121.StylePriority.UseBorders = False
        XrLabel121.StylePriority.UseFont = False
        XrLabel121.StylePriority.UseTextAlignment = False
        XrLabel121.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        ' 
        ' XrLabel117
        ' 
        XrLabel117.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel117.Font = New Font("Arial", 8F)
        XrLabel117.LocationFloat = New DevExpress.Utils.PointFloat(5.999748F, 118F)
        XrLabel117.Name = "XrLabel117"
        XrLabel117.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel117.SizeF = New SizeF(97.99994F, 22.99998F)
        XrLabel117.StylePriority.UseBorders = False
        XrLabel117.StylePriority.UseFont = False
        XrLabel117.StylePriority.UseTextAlignment = False
        XrLabel117.Text = "Address:"
        XrLabel117.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel118
        ' 
        XrLabel118.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel118.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel118.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Inspection_Address")})
        XrLabel118.Font = New Font("Arial", 8F)
        XrLabel118.LocationFloat = New DevExpress.Utils.PointFloat(105.9997F, 118F)
        XrLabel118.Name = "XrLabel118"
        XrLabel118.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel118.SizeF = New SizeF(326.0001F, 63.99998F)
        XrLabel118.StylePriority.UseBackColor = False
        XrLabel118.StylePriority.UseBorders = False
        XrLabel118.StylePriority.UseFont = False
        XrLabel118.StylePriority.UseTextAlignment = False
        XrLabel118.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel115
        ' 
        XrLabel115.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel115.Font = New Font("Arial", 8F)
        XrLabel115.LocationFloat = New DevExpress.Utils.PointFloat(4.763039F, 186F)
        XrLabel115.Name = "XrLabel115"
        XrLabel115.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel115.SizeF = New SizeF(97.99994F, 22.99998F)
        XrLabel115.StylePriority.UseBorders = False
        XrLabel115.StylePriority.UseFont = False
        XrLabel115.StylePriority.UseTextAlignment = False
        XrLabel115.Text = "Position:"
        XrLabel115.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel116
        ' 
        XrLabel116.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel116.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel116.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Inspection_Possition")})
        XrLabel116.Font = New Font("Arial", 8F)
        XrLabel116.LocationFloat = New DevExpress.Utils.PointFloat(105.9997F, 186F)
        XrLabel116.Name = "XrLabel116"
        XrLabel116.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel116.SizeF = New SizeF(190F, 23F)
        XrLabel116.StylePriority.UseBackColor = False
        XrLabel116.StylePriority.UseBorders = False
        XrLabel116.StylePriority.UseFont = False
        XrLabel116.StylePriority.UseTextAlignment = False
        XrLabel116.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel113
        ' 
        XrLabel113.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel113.Font = New Font("Arial", 8F)
        XrLabel113.LocationFloat = New DevExpress.Utils.PointFloat(5.999761F, 91.99995F)
        XrLabel113.Name = "XrLabel113"
        XrLabel113.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel113.SizeF = New SizeF(97.99994F, 22.99998F)
        XrLabel113.StylePriority.UseBorders = False
        XrLabel113.StylePriority.UseFont = False
        XrLabel113.StylePriority.UseTextAlignment = False
        XrLabel113.Text = "For and behalf of:"
        XrLabel113.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel114
        ' 
        XrLabel114.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel114.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel114.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Inspection_OnBehalfOf")})
        XrLabel114.Font = New Font("Arial", 8F)
        XrLabel114.LocationFloat = New DevExpress.Utils.PointFloat(105.9997F, 91.99995F)
        XrLabel114.Name = "XrLabel114"
        XrLabel114.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel114.SizeF = New SizeF(326.0001F, 22.99998F)
        XrLabel114.StylePriority.UseBackColor = False
        XrLabel114.StylePriority.UseBorders = False
        XrLabel114.StylePriority.UseFont = False
        XrLabel114.StylePriority.UseTextAlignment = False
        XrLabel114.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel111
        ' 
        XrLabel111.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel111.Font = New Font("Arial", 8F)
        XrLabel111.LocationFloat = New DevExpress.Utils.PointFloat(5.999766F, 65.99994F)
        XrLabel111.Name = "XrLabel111"
        XrLabel111.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel111.SizeF = New SizeF(43.99994F, 22.99998F)
        XrLabel111.StylePriority.UseBorders = False
        XrLabel111.StylePriority.UseFont = False
        XrLabel111.StylePriority.UseTextAlignment = False
        XrLabel111.Text = "Name:"
        XrLabel111.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel112
        ' 
        XrLabel112.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel112.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel112.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Inspection_Name")})
        XrLabel112.Font = New Font("Arial", 8F)
        XrLabel112.LocationFloat = New DevExpress.Utils.PointFloat(105.9997F, 65.99994F)
        XrLabel112.Name = "XrLabel112"
        XrLabel112.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel112.SizeF = New SizeF(326.0001F, 22.99998F)
        XrLabel112.StylePriority.UseBackColor = False
        XrLabel112.StylePriority.UseBorders = False
        XrLabel112.StylePriority.UseFont = False
        XrLabel112.StylePriority.UseTextAlignment = False
        XrLabel112.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel110
        ' 
        XrLabel110.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel110.Font = New Font("Arial", 8F)
        XrLabel110.LocationFloat = New DevExpress.Utils.PointFloat(5.999756F, 23.99998F)
        XrLabel110.Multiline = True
        XrLabel110.Name = "XrLabel110"
        XrLabel110.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel110.SizeF = New SizeF(736.0062F, 40.00002F)
        XrLabel110.StylePriority.UseBorders = False
        XrLabel110.StylePriority.UseFont = False
        XrLabel110.StylePriority.UseTextAlignment = False
        XrLabel110.Text = resources.GetString("XrLabel110.Text")
        XrLabel110.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomJustify
        ' 
        ' XrLabel160
        ' 
        XrLabel160.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel160.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel160.Font = New Font("Arial", 10F, FontStyle.Bold)
        XrLabel160.ForeColor = System.Drawing.Color.White
        XrLabel160.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel160.Name = "XrLabel160"
        XrLabel160.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel160.SizeF = New SizeF(181.9997F, 23.00002F)
        XrLabel160.StylePriority.UseBackColor = False
        XrLabel160.StylePriority.UseBorders = False
        XrLabel160.StylePriority.UseFont = False
        XrLabel160.StylePriority.UseForeColor = False
        XrLabel160.StylePriority.UseTextAlignment = False
        XrLabel160.Text = "PART4. DECLARATION"
        XrLabel160.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel3
        ' 
        XrPanel3.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel3.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left
        XrPanel3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel144, XrLabel143, XrLabel140, XrLabel141, XrLabel142, XrLabel137, XrLabel138, XrLabel139, XrLabel136, XrLabel105, XrLabel106, XrLabel107, XrLabel108, XrLabel103, XrLabel104, XrLabel101, XrLabel102, XrLabel97, XrLabel99, XrLabel96, XrLabel94, XrLabel95, XrLabel119, XrLabel92, XrLabel88, XrLabel90, XrLabel91, XrLabel87, XrLabel85, XrLabel86, XrLabel84, XrLabel81, XrLabel82, XrLabel83, XrLabel80, XrLabel79, XrLabel77, XrLabel78, XrLabel75, XrLabel76, XrLabel25, XrLabel26, XrLabel98, XrLabel100, XrLabel120, XrLabel122})
        XrPanel3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 625.9999F)
        XrPanel3.Name = "XrPanel3"
        XrPanel3.SizeF = New SizeF(748.0001F, 220.0001F)
        XrPanel3.StylePriority.UseBackColor = False
        XrPanel3.StylePriority.UseBorders = False
        ' 
        ' XrLabel144
        ' 
        XrLabel144.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel144.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left
        XrLabel144.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_RCD_TestButton")})
        XrLabel144.Font = New Font("DejaVu Sans", 8F)
        XrLabel144.LocationFloat = New DevExpress.Utils.PointFloat(499.9999F, 128.0001F)
        XrLabel144.Name = "XrLabel144"
        XrLabel144.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel144.SizeF = New SizeF(43.05249F, 23.00006F)
        XrLabel144.StylePriority.UseBackColor = False
        XrLabel144.StylePriority.UseBorders = False
        XrLabel144.StylePriority.UseFont = False
        XrLabel144.StylePriority.UseTextAlignment = False
        XrLabel144.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel143
        ' 
        XrLabel143.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel143.Font = New Font("Arial", 8F)
        XrLabel143.LocationFloat = New DevExpress.Utils.PointFloat(330F, 128.0002F)
        XrLabel143.Name = "XrLabel143"
        XrLabel143.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel143.SizeF = New SizeF(170F, 23F)
        XrLabel143.StylePriority.UseBorders = False
        XrLabel143.StylePriority.UseFont = False
        XrLabel143.StylePriority.UseTextAlignment = False
        XrLabel143.Text = "Satisfactory test button operation:"
        XrLabel143.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel140
        ' 
        XrLabel140.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel140.Font = New Font("Arial", 8F)
        XrLabel140.LocationFloat = New DevExpress.Utils.PointFloat(719.9998F, 104.0002F)
        XrLabel140.Name = "XrLabel140"
        XrLabel140.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel140.SizeF = New SizeF(21.99979F, 23F)
        XrLabel140.StylePriority.UseBorders = False
        XrLabel140.StylePriority.UseFont = False
        XrLabel140.StylePriority.UseTextAlignment = False
        XrLabel140.Text = "ms"
        XrLabel140.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel141
        ' 
        XrLabel141.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel141.Font = New Font("Arial", 8F)
        XrLabel141.LocationFloat = New DevExpress.Utils.PointFloat(535.0029F, 104.0002F)
        XrLabel141.Name = "XrLabel141"
        XrLabel141.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel141.SizeF = New SizeF(144.997F, 23F)
        XrLabel141.StylePriority.UseBorders = False
        XrLabel141.StylePriority.UseFont = False
        XrLabel141.StylePriority.UseTextAlignment = False
        XrLabel141.Text = "Disconnection time at 5xlΔn:"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
